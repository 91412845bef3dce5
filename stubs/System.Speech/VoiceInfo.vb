' Stand-in for System.Speech that speaks through espeak-ng (Mono has no System.Speech).
' What is known about one espeak-ng voice, taken from `espeak-ng --voices`.

Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.Speech.AudioFormat

Namespace System.Speech.Synthesis

    Public Class VoiceInfo

        Private ReadOnly _name As String
        Private ReadOnly _id As String
        Private ReadOnly _gender As VoiceGender
        Private ReadOnly _age As VoiceAge
        Private ReadOnly _culture As CultureInfo
        Private ReadOnly _description As String
        Private ReadOnly _formats As ReadOnlyCollection(Of SpeechAudioFormatInfo)

        ''' <param name="espeakVoice">What espeak-ng's -v option takes for this voice (its file, e.g. gmw/en-US).</param>
        Friend Sub New(name As String, espeakVoice As String, gender As VoiceGender, age As VoiceAge,
                       culture As CultureInfo, description As String)
            _name = name
            _id = espeakVoice
            _gender = gender
            _age = age
            _culture = culture
            _description = description
            _formats = New ReadOnlyCollection(Of SpeechAudioFormatInfo)(
                New List(Of SpeechAudioFormatInfo) From {New SpeechAudioFormatInfo(EncodingFormat.Pcm)})
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        ''' <summary>The espeak-ng voice file, which is also what is passed to espeak-ng -v.</summary>
        Public ReadOnly Property Id As String
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property Gender As VoiceGender
            Get
                Return _gender
            End Get
        End Property

        Public ReadOnly Property Age As VoiceAge
            Get
                Return _age
            End Get
        End Property

        Public ReadOnly Property Culture As CultureInfo
            Get
                Return _culture
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return _description
            End Get
        End Property

        Public ReadOnly Property SupportedAudioFormats As ReadOnlyCollection(Of SpeechAudioFormatInfo)
            Get
                Return _formats
            End Get
        End Property

    End Class

End Namespace
