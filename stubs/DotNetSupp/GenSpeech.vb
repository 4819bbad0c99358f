' Replacement for the DotNetSupp support library (GenSpeech), written from its callers in src/.

''' <summary>
''' Text to speech. This machine has no speech engine, so nothing is spoken or recorded: each
''' call writes a line saying so to the console and returns False.
''' </summary>
Public Module GenSpeech

    ''' <summary>
    ''' Would speak the text at the given rate (-10 to 10, 0 normal).
    ''' </summary>
    Public Function Speak(ByVal SpkTxt As String, ByVal SpkRat As Integer) As Boolean
        Console.WriteLine("Speech is not available here (no speech engine); not spoken: " & If(SpkTxt, ""))
        Return False
    End Function

    ''' <summary>
    ''' Would record the spoken text to a WAV file; no file is written.
    ''' </summary>
    Public Function Speak(ByVal SpkTxt As String, ByVal WavFil As String) As Boolean
        Console.WriteLine("Speech is not available here (no speech engine); no audio file written: " & If(WavFil, ""))
        Return False
    End Function

End Module
