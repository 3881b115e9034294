''' <summary>
''' playSound hands a WAV path to a new SoundClass instance for playback.
''' </summary>
Module Sound
    Sub playSound(ByVal wavfile As String)
        Dim snd As New SoundClass
        snd.PlaySoundFile(wavfile)
    End Sub
End Module
