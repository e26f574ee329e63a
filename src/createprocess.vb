''' <summary>
''' Starts another program, such as the owner application of a file.
''' </summary>
Public Class createprocess
    ' The parameter is quoted so a path with spaces stays one argument
    Public Sub runwithparam(ByVal program As String, ByVal parameter As String)
        Process.Start(program, """" & parameter & """")
    End Sub
End Class
