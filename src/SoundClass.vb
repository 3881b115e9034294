''' <summary>
''' Plays the WAV file at the given path without waiting for it to finish.
''' </summary>
Public Class SoundClass

    Sub PlaySoundFile(ByVal wavfile As String)
        Dim player As New Media.SoundPlayer(wavfile)
        player.Play()
    End Sub

End Class
