' Stand-in for System.Speech that speaks through espeak-ng (Mono has no System.Speech).
' The calls to Debian's espeak-ng: listing its voices, and writing one prompt to a WAV file
' whose duration is how long the prompt "speaks" (there is no audio device).

Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace System.Speech.Synthesis

    Friend Module EspeakNg

        Private Const Program As String = "espeak-ng"

        Private ReadOnly _voices As New Lazy(Of ReadOnlyCollection(Of InstalledVoice))(AddressOf ListVoices)

        ''' <summary>espeak-ng's voices, English first; empty when espeak-ng cannot be run.</summary>
        Friend ReadOnly Property InstalledVoices As ReadOnlyCollection(Of InstalledVoice)
            Get
                Return _voices.Value
            End Get
        End Property

        Private Function ListVoices() As ReadOnlyCollection(Of InstalledVoice)
            Dim found As New List(Of InstalledVoice)
            Dim output As String
            Try
                output = Run("--voices", Nothing)
            Catch
                Return New ReadOnlyCollection(Of InstalledVoice)(found)
            End Try

            ' Columns: Pty Language Age/Gender VoiceName File [Other languages...]; the voice
            ' names use underscores for spaces, so whitespace splits the columns.
            Dim rows As New List(Of Tuple(Of Boolean, Integer, Integer, InstalledVoice))
            Dim lines = output.Split({ControlChars.Lf, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
            For Each line In lines
                Dim cols = line.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If cols.Length < 5 Then Continue For
                Dim priority As Integer
                If Not Integer.TryParse(cols(0), priority) Then Continue For ' the heading row
                Dim language = cols(1)
                Dim file = cols(4)
                ' MBROLA voices need the separate mbrola program, and variants are not voices.
                If file.StartsWith("mb/", StringComparison.Ordinal) OrElse file.StartsWith("!v", StringComparison.Ordinal) Then Continue For

                Dim name = cols(3).Replace("_"c, " "c)
                Dim ageGender = cols(2).Split("/"c)
                Dim gender = VoiceGender.NotSet
                Dim age = VoiceAge.NotSet
                If ageGender.Length = 2 Then
                    Select Case ageGender(1).ToUpperInvariant()
                        Case "M" : gender = VoiceGender.Male
                        Case "F" : gender = VoiceGender.Female
                    End Select
                    Dim years As Integer
                    If Integer.TryParse(ageGender(0), years) Then
                        If years < 13 Then
                            age = VoiceAge.Child
                        ElseIf years < 20 Then
                            age = VoiceAge.Teen
                        ElseIf years < 65 Then
                            age = VoiceAge.Adult
                        Else
                            age = VoiceAge.Senior
                        End If
                    End If
                End If

                Dim info As New VoiceInfo(name, file, gender, age, CultureFor(language),
                                          "eSpeak NG voice " & name & " (" & language & ")")
                Dim english = language.Equals("en", StringComparison.OrdinalIgnoreCase) OrElse
                              language.StartsWith("en-", StringComparison.OrdinalIgnoreCase)
                rows.Add(Tuple.Create(english, priority, rows.Count, New InstalledVoice(info)))
            Next

            ' English first, then by espeak-ng's priority, otherwise in espeak-ng's order.
            Dim ordered = rows.OrderByDescending(Function(r) r.Item1).ThenBy(Function(r) r.Item2).ThenBy(Function(r) r.Item3)
            For Each r In ordered
                found.Add(r.Item4)
            Next
            Return New ReadOnlyCollection(Of InstalledVoice)(found)
        End Function

        Private Function CultureFor(language As String) As CultureInfo
            Try
                Return CultureInfo.GetCultureInfo(language)
            Catch
                Return CultureInfo.InvariantCulture
            End Try
        End Function

        ''' <summary>espeak-ng -s (words per minute) for a Rate of -10 to 10: 175 at 0, a third
        ''' as fast at -10 and three times as fast at 10, kept within espeak-ng's 80 to 450.</summary>
        Private Function WordsPerMinute(rate As Integer) As Integer
            Dim wpm = CInt(Math.Round(175 * Math.Pow(3, rate / 10.0)))
            Return Math.Max(80, Math.Min(450, wpm))
        End Function

        ''' <summary>
        ''' Has espeak-ng write the prompt to a WAV file and returns that file's duration in
        ''' seconds. Throws when espeak-ng fails.
        ''' </summary>
        Friend Function Synthesize(text As String, isSsml As Boolean, voice As VoiceInfo, rate As Integer, volume As Integer) As Double
            Dim textFile = Path.GetTempFileName()
            Dim wavFile = textFile & ".wav"
            Try
                File.WriteAllText(textFile, text, New UTF8Encoding(False))
                Dim args As New StringBuilder("-b 1")
                If isSsml Then args.Append(" -m")
                If voice IsNot Nothing Then args.Append(" -v """).Append(voice.Id).Append(""""c)
                args.Append(" -s ").Append(WordsPerMinute(rate).ToString(CultureInfo.InvariantCulture))
                args.Append(" -a ").Append(volume.ToString(CultureInfo.InvariantCulture))
                args.Append(" -w """).Append(wavFile).Append(""" -f """).Append(textFile).Append(""""c)
                Run(args.ToString(), wavFile)
                Return WavSeconds(wavFile)
            Finally
                TryDelete(textFile)
                TryDelete(wavFile)
            End Try
        End Function

        ''' <summary>Runs espeak-ng and returns its standard output; throws when it exits with a
        ''' failure or (when a WAV file is expected) writes none.</summary>
        Private Function Run(arguments As String, wavFile As String) As String
            Dim start As New ProcessStartInfo(Program, arguments) With {
                .UseShellExecute = False,
                .CreateNoWindow = True,
                .RedirectStandardOutput = True,
                .RedirectStandardError = True,
                .StandardOutputEncoding = Encoding.UTF8,
                .StandardErrorEncoding = Encoding.UTF8
            }
            Using p = Process.Start(start)
                Dim errorText = p.StandardError.ReadToEndAsync()
                Dim outputText = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Dim message = errorText.Result.Trim()
                If p.ExitCode <> 0 OrElse (wavFile IsNot Nothing AndAlso Not File.Exists(wavFile)) Then
                    Throw New InvalidOperationException("espeak-ng failed (exit code " & p.ExitCode & ")" &
                                                        If(message.Length > 0, ": " & message, "."))
                End If
                Return outputText
            End Using
        End Function

        ''' <summary>Duration of a PCM WAV file from its header: data bytes / bytes per second.</summary>
        Private Function WavSeconds(wavFile As String) As Double
            Dim bytes = File.ReadAllBytes(wavFile)
            If bytes.Length < 12 OrElse Encoding.ASCII.GetString(bytes, 0, 4) <> "RIFF" OrElse Encoding.ASCII.GetString(bytes, 8, 4) <> "WAVE" Then
                Throw New InvalidDataException("espeak-ng did not write a WAV file.")
            End If
            Dim bytesPerSecond As Long = 0
            Dim position = 12
            Do While position + 8 <= bytes.Length
                Dim chunkId = Encoding.ASCII.GetString(bytes, position, 4)
                Dim chunkSize As Long = BitConverter.ToUInt32(bytes, position + 4)
                Dim body = position + 8
                If chunkId = "fmt " AndAlso body + 12 <= bytes.Length Then
                    bytesPerSecond = BitConverter.ToUInt32(bytes, body + 8)
                ElseIf chunkId = "data" Then
                    ' espeak-ng may leave the size unset when it cannot seek back; then the data
                    ' runs to the end of the file.
                    Dim available = bytes.Length - body
                    If chunkSize = 0 OrElse chunkSize > available Then chunkSize = available
                    If bytesPerSecond <= 0 Then Exit Do
                    Return chunkSize / CDbl(bytesPerSecond)
                End If
                position = CInt(Math.Min(Integer.MaxValue, body + chunkSize + (chunkSize And 1)))
            Loop
            Throw New InvalidDataException("The WAV file espeak-ng wrote has no readable format or data chunk.")
        End Function

        Private Sub TryDelete(path As String)
            Try
                If File.Exists(path) Then File.Delete(path)
            Catch
            End Try
        End Sub

    End Module

End Namespace
