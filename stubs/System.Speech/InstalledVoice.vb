' Stand-in for System.Speech that speaks through espeak-ng (Mono has no System.Speech).
' One espeak-ng voice, as GetInstalledVoices lists it.

Namespace System.Speech.Synthesis

    Public Class InstalledVoice

        Private ReadOnly _voiceInfo As VoiceInfo

        Friend Sub New(voiceInfo As VoiceInfo)
            _voiceInfo = voiceInfo
        End Sub

        ''' <summary>Every voice espeak-ng lists is usable, so this is always True.</summary>
        Public ReadOnly Property Enabled As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property VoiceInfo As VoiceInfo
            Get
                Return _voiceInfo
            End Get
        End Property

    End Class

End Namespace
