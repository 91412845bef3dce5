' Stand-in for System.Speech that speaks through espeak-ng (Mono has no System.Speech).
' Arguments of SpeechSynthesizer.SpeakCompleted: Error holds an espeak-ng failure, Cancelled
' says the prompt was dropped by SpeakAsyncCancelAll; Prompt is the prompt that completed.

Imports System.ComponentModel

Namespace System.Speech.Synthesis

    Public Class SpeakCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Friend Sub New(prompt As Prompt, [error] As Exception, cancelled As Boolean, userState As Object)
            MyBase.New([error], cancelled, userState)
            Me.Prompt = prompt
        End Sub

        ''' <summary>The prompt that completed, as returned by SpeakAsync or SpeakSsmlAsync.</summary>
        Public ReadOnly Property Prompt As Prompt

    End Class

End Namespace
