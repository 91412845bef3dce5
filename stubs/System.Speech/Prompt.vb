' Stand-in for System.Speech that speaks through espeak-ng (Mono has no System.Speech).
' A queued prompt, returned by SpeechSynthesizer.SpeakAsync and SpeakSsmlAsync and handed back
' in SpeakCompletedEventArgs.Prompt.

Namespace System.Speech.Synthesis

    Public Class Prompt

        Friend Sub New()
        End Sub

    End Class

End Namespace
