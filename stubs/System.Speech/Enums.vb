' Stand-in for System.Speech that speaks through espeak-ng (Mono has no System.Speech).
' The enumerations the program uses, with System.Speech's numeric values.

Namespace System.Speech.Synthesis

    Public Enum VoiceGender
        NotSet = 0
        Male = 1
        Female = 2
        Neutral = 3
    End Enum

    Public Enum VoiceAge
        NotSet = 0
        Child = 10
        Teen = 15
        Adult = 30
        Senior = 65
    End Enum

    Public Enum SynthesizerState
        Ready = 0
        Speaking = 1
        Paused = 2
    End Enum

End Namespace

Namespace System.Speech.AudioFormat

    Public Enum EncodingFormat
        Pcm = 1
        ALaw = 6
        ULaw = 7
    End Enum

End Namespace
