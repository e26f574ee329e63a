' Stand-in for the OpenNETCF library's registry classes for the Pocket PC, which can't be had
' here. It hands on to Microsoft.Win32.Registry; Mono keeps that in files under the home folder.
Namespace OpenNETCF.Win32
    Public Class Registry
        Public Shared ReadOnly CurrentUser As New RegistryKey(Microsoft.Win32.Registry.CurrentUser)
    End Class

    Public Class RegistryKey
        Private mykey As Microsoft.Win32.RegistryKey

        Friend Sub New(ByVal key As Microsoft.Win32.RegistryKey)
            mykey = key
        End Sub

        Public Function CreateSubKey(ByVal subkey As String) As RegistryKey
            Return New RegistryKey(mykey.CreateSubKey(subkey))
        End Function

        ' Gives Nothing for a missing key
        Public Function OpenSubKey(ByVal subkey As String) As RegistryKey
            Dim found As Microsoft.Win32.RegistryKey = mykey.OpenSubKey(subkey)
            If found Is Nothing Then Return Nothing
            Return New RegistryKey(found)
        End Function

        Public Sub SetValue(ByVal name As String, ByVal value As Object)
            mykey.SetValue(name, value)
        End Sub

        Public Function GetValue(ByVal name As String) As Object
            Return mykey.GetValue(name)
        End Function

        Public Sub Close()
            mykey.Close()
        End Sub
    End Class
End Namespace
