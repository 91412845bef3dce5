' Stand-in for System.Speech that speaks through espeak-ng (Mono has no System.Speech).
' Arguments of SpeechSynthesizer.SpeakCompleted: Error holds an espeak-ng failure, Cancelled
' says the prompt was dropped by SpeakAsyncCancelAll.

Imports System.ComponentModel

Namespace System.Speech.Synthesis

    Public Class SpeakCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Friend Sub New([error] As Exception, cancelled As Boolean, userState As Object)
            MyBase.New([error], cancelled, userState)
        End Sub

    End Class

End Namespace
