''' <summary>
''' A .wav file that can be played without holding up the form.
''' </summary>
Public Class Sound
    Dim player As System.Media.SoundPlayer

    Public Sub New(ByVal filename As String)
        player = New System.Media.SoundPlayer(filename)
    End Sub

    Public Sub Play()
        player.Play()       ' Plays on its own thread
    End Sub
End Class
