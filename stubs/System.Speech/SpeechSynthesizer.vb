' Stand-in for System.Speech that speaks through espeak-ng (Mono has no System.Speech).
' Prompts are queued and spoken first in, first out on one background thread per synthesizer:
' espeak-ng writes each to a WAV file, and the prompt "speaks" for that file's duration (there
' is no audio device). SpeakCompleted is raised once per prompt on the SynchronizationContext
' of the thread that made the synthesizer.

Imports System.Collections.ObjectModel
Imports System.Threading

Namespace System.Speech.Synthesis

    Public Class SpeechSynthesizer
        Implements IDisposable

        ''' <summary>One queued prompt, with the settings that were current when it was queued.</summary>
        Private NotInheritable Class QueuedPrompt
            Public Text As String
            Public IsSsml As Boolean
            Public Voice As VoiceInfo
            Public Rate As Integer
            Public Volume As Integer
            Public Context As SynchronizationContext
            Public Cancelled As Boolean
            Public Prompt As New Prompt()
        End Class

        Private ReadOnly _lock As New Object()
        Private ReadOnly _context As SynchronizationContext
        Private ReadOnly _queue As New Queue(Of QueuedPrompt)()
        Private ReadOnly _clock As New Stopwatch()   ' how long the current prompt has been speaking
        Private _current As QueuedPrompt              ' dequeued, not yet completed
        Private _workerRunning As Boolean
        Private _paused As Boolean
        Private _voice As VoiceInfo
        Private _rate As Integer = 0
        Private _volume As Integer = 100

        ''' <summary>Raised once for every prompt, spoken, cancelled or failed; never from inside
        ''' the call that queued it.</summary>
        Public Event SpeakCompleted As EventHandler(Of SpeakCompletedEventArgs)

        ''' <summary>Cheap: no thread and no process until something is spoken.</summary>
        Public Sub New()
            _context = SynchronizationContext.Current
        End Sub

        ''' <summary>espeak-ng's voices, English first.</summary>
        Public Function GetInstalledVoices() As ReadOnlyCollection(Of InstalledVoice)
            Return EspeakNg.InstalledVoices
        End Function

        ''' <summary>The selected voice, or else the first installed voice.</summary>
        Public ReadOnly Property Voice As VoiceInfo
            Get
                SyncLock _lock
                    If _voice IsNot Nothing Then Return _voice
                End SyncLock
                Dim voices = EspeakNg.InstalledVoices
                Return If(voices.Count > 0, voices(0).VoiceInfo, Nothing)
            End Get
        End Property

        ''' <summary>Selects an installed voice by name; any other name throws ArgumentException.</summary>
        Public Sub SelectVoice(name As String)
            If name Is Nothing Then Throw New ArgumentNullException(NameOf(name))
            For Each installed In EspeakNg.InstalledVoices
                If installed.Enabled AndAlso String.Equals(installed.VoiceInfo.Name, name, StringComparison.Ordinal) Then
                    SyncLock _lock
                        _voice = installed.VoiceInfo
                    End SyncLock
                    Return
                End If
            Next
            Throw New ArgumentException("Cannot set voice: no installed, enabled voice is named '" & name & "'.", NameOf(name))
        End Sub

        ''' <summary>Speaking rate, -10 to 10 (0 is espeak-ng's 175 words per minute).</summary>
        Public Property Rate As Integer
            Get
                Return _rate
            End Get
            Set(value As Integer)
                If value < -10 OrElse value > 10 Then Throw New ArgumentOutOfRangeException(NameOf(value), value, "Rate must be between -10 and 10.")
                _rate = value
            End Set
        End Property

        ''' <summary>Volume, 0 to 100 (espeak-ng's amplitude, where 100 is its default).</summary>
        Public Property Volume As Integer
            Get
                Return _volume
            End Get
            Set(value As Integer)
                If value < 0 OrElse value > 100 Then Throw New ArgumentOutOfRangeException(NameOf(value), value, "Volume must be between 0 and 100.")
                _volume = value
            End Set
        End Property

        ''' <summary>Paused while paused, Speaking while any prompt is pending, else Ready.</summary>
        Public ReadOnly Property State As SynthesizerState
            Get
                SyncLock _lock
                    If _paused Then Return SynthesizerState.Paused
                    If _current IsNot Nothing OrElse _queue.Count > 0 Then Return SynthesizerState.Speaking
                    Return SynthesizerState.Ready
                End SyncLock
            End Get
        End Property

        ''' <summary>Queues plain text and returns at once.</summary>
        Public Function SpeakAsync(textToSpeak As String) As Prompt
            If textToSpeak Is Nothing Then Throw New ArgumentNullException(NameOf(textToSpeak))
            Return Enqueue(textToSpeak, False)
        End Function

        ''' <summary>Queues SSML (spoken by espeak-ng -m) and returns at once.</summary>
        Public Function SpeakSsmlAsync(textToSpeak As String) As Prompt
            If textToSpeak Is Nothing Then Throw New ArgumentNullException(NameOf(textToSpeak))
            Return Enqueue(textToSpeak, True)
        End Function

        ''' <summary>Cancels every pending prompt; each then completes once, as cancelled, in
        ''' order. With nothing pending nothing is raised.</summary>
        Public Sub SpeakAsyncCancelAll()
            SyncLock _lock
                For Each queued In _queue
                    queued.Cancelled = True
                Next
                If _current IsNot Nothing Then _current.Cancelled = True
                Monitor.PulseAll(_lock)
            End SyncLock
        End Sub

        ''' <summary>Cancels every pending prompt, as SpeakAsyncCancelAll does.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            SpeakAsyncCancelAll()
        End Sub

        ''' <summary>Holds the current prompt (and any queued after it).</summary>
        Public Sub Pause()
            SyncLock _lock
                If Not _paused Then
                    _paused = True
                    _clock.Stop()
                    Monitor.PulseAll(_lock)
                End If
            End SyncLock
        End Sub

        ''' <summary>Goes on with the held prompt.</summary>
        Public Sub [Resume]()
            SyncLock _lock
                If _paused Then
                    _paused = False
                    If _current IsNot Nothing Then _clock.Start()
                    Monitor.PulseAll(_lock)
                End If
            End SyncLock
        End Sub

        Private Function Enqueue(text As String, isSsml As Boolean) As Prompt
            Dim prompt As New QueuedPrompt With {
                .Text = text,
                .IsSsml = isSsml,
                .Rate = _rate,
                .Volume = _volume,
                .Context = If(_context, SynchronizationContext.Current)
            }
            SyncLock _lock
                prompt.Voice = _voice
                _queue.Enqueue(prompt)
                If _workerRunning Then
                    Monitor.PulseAll(_lock)
                Else
                    _workerRunning = True
                    Dim worker As New Thread(AddressOf Work) With {.IsBackground = True, .Name = "espeak-ng synthesizer"}
                    worker.Start()
                End If
            End SyncLock
            Return prompt.Prompt
        End Function

        ''' <summary>The worker thread: speaks the queue empty, then ends.</summary>
        Private Sub Work()
            Do
                Dim prompt As QueuedPrompt
                SyncLock _lock
                    If _queue.Count = 0 Then
                        _workerRunning = False
                        Return
                    End If
                    prompt = _queue.Dequeue()
                    _current = prompt
                    _clock.Reset()
                End SyncLock

                Dim failure As Exception = Nothing
                Dim seconds As Double = 0
                If Not prompt.Cancelled Then
                    Try
                        Dim voice = If(prompt.Voice, Me.Voice)
                        seconds = EspeakNg.Synthesize(prompt.Text, prompt.IsSsml, voice, prompt.Rate, prompt.Volume)
                    Catch ex As Exception
                        failure = ex
                    End Try
                End If

                Dim cancelled As Boolean
                SyncLock _lock
                    If failure Is Nothing Then
                        ' "Speak": let the WAV file's duration pass, not counting paused time.
                        _clock.Reset()
                        If Not _paused Then _clock.Start()
                        Dim length = TimeSpan.FromSeconds(seconds)
                        Do While Not prompt.Cancelled
                            Dim remaining = length - _clock.Elapsed
                            If remaining <= TimeSpan.Zero Then Exit Do
                            If _paused Then
                                Monitor.Wait(_lock)
                            Else
                                Monitor.Wait(_lock, Math.Max(1, CInt(Math.Ceiling(remaining.TotalMilliseconds))))
                            End If
                        Loop
                        _clock.Reset()
                    End If
                    cancelled = prompt.Cancelled
                    _current = Nothing
                End SyncLock

                RaiseSpeakCompleted(prompt.Context, New SpeakCompletedEventArgs(prompt.Prompt, If(cancelled, Nothing, failure), cancelled, Nothing))
            Loop
        End Sub

        ''' <summary>Raises SpeakCompleted on the prompt's context; without one, on a thread-pool
        ''' thread, waiting for the handlers so that completions stay in order.</summary>
        Private Sub RaiseSpeakCompleted(context As SynchronizationContext, e As SpeakCompletedEventArgs)
            If context IsNot Nothing Then
                context.Post(Sub(state) RaiseEvent SpeakCompleted(Me, e), Nothing)
            Else
                Using done As New ManualResetEvent(False)
                    ThreadPool.QueueUserWorkItem(
                        Sub(state)
                            Try
                                RaiseEvent SpeakCompleted(Me, e)
                            Finally
                                done.Set()
                            End Try
                        End Sub)
                    done.WaitOne()
                End Using
            End If
        End Sub

    End Class

End Namespace
