' Stand-in for System.Speech that speaks through espeak-ng (Mono has no System.Speech).
' An audio format a voice supports; espeak-ng writes 16-bit mono PCM.

Namespace System.Speech.AudioFormat

    Public Class SpeechAudioFormatInfo

        Private ReadOnly _encodingFormat As EncodingFormat

        Friend Sub New(encodingFormat As EncodingFormat)
            _encodingFormat = encodingFormat
        End Sub

        Public ReadOnly Property EncodingFormat As EncodingFormat
            Get
                Return _encodingFormat
            End Get
        End Property

    End Class

End Namespace
