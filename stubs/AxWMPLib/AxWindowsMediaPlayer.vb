' Stand-in for AxWMPLib.AxWindowsMediaPlayer, the Windows Media Player ActiveX control (no COM,
' no Windows Media Player and no audio device here). It is a plain WinForms control that shows
' nothing. "Playing" a file is its length (read through sox's soxi) passing: play() announces
' wmppsPlaying, and once the file's length times settings.playCount has passed (never in "loop"
' mode) it announces wmppsStopped. stop() announces wmppsStopped only when it ends a playing.
' Announcements are never raised inside play() or stop(): they come later, in order, on the
' control's thread when its handle exists, else through the SynchronizationContext of the thread
' that called play()/stop() or created the control, else on a thread-pool thread.
Imports System
Imports System.Collections.Concurrent
Imports System.Threading
Imports System.Windows.Forms
Imports WMPLib

Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Control

        ''' <summary>Raised after the play state changed; playState reads the announced state
        ''' while the handlers run. sender is this control.</summary>
        Public Event PlayStateChange(sender As Object, e As _WMPOCXEvents_PlayStateChangeEvent)

        Private ReadOnly _gate As New Object()
        Private ReadOnly _settings As New PlayerSettings()
        Private ReadOnly _controls As PlayerControls
        Private ReadOnly _creatorContext As SynchronizationContext
        Private _callerContext As SynchronizationContext
        Private _url As String = ""
        Private _state As WMPPlayState = WMPPlayState.wmppsUndefined
        ' Bumped by every play, stop and dispose, so that a timer of an earlier playing is void.
        Private _generation As Integer
        Private _endTimer As System.Threading.Timer

        ' States waiting to be announced, oldest first, and the lock that keeps them in order.
        Private ReadOnly _pending As New ConcurrentQueue(Of WMPPlayState)()
        Private ReadOnly _raiseGate As New Object()
        ' While handlers run: the announced state, and the thread they run on (0 otherwise).
        Private _announcedState As WMPPlayState
        Private _announcingThread As Integer

        Public Sub New()
            MyBase.New()
            _controls = New PlayerControls(Me)
            _creatorContext = UsableContext()
        End Sub

        ''' <summary>The file that play() plays. Setting it only records it; a playing in
        ''' progress goes on until it ends or stop() is called.</summary>
        Public Property URL As String
            Get
                SyncLock _gate
                    Return _url
                End SyncLock
            End Get
            Set(value As String)
                SyncLock _gate
                    _url = If(value, "")
                End SyncLock
            End Set
        End Property

        Public ReadOnly Property settings As IWMPSettings
            Get
                Return _settings
            End Get
        End Property

        Public ReadOnly Property Ctlcontrols As IWMPControls
            Get
                Return _controls
            End Get
        End Property

        Public ReadOnly Property playState As WMPPlayState
            Get
                SyncLock _gate
                    If _announcingThread <> 0 AndAlso _announcingThread = Thread.CurrentThread.ManagedThreadId Then
                        Return _announcedState
                    End If
                    Return _state
                End SyncLock
            End Get
        End Property

        ''' <summary>A media object for the file at bstrURL (see WMPLib.WindowsMediaPlayer).</summary>
        Public Function newMedia(bstrURL As String) As IWMPMedia
            Return New WindowsMediaPlayer().newMedia(bstrURL)
        End Function

        ''' <summary>Ctlcontrols.play(): starts playing URL unless already playing.</summary>
        Friend Sub StartPlaying()
            NoteCaller()
            Dim path As String
            SyncLock _gate
                ForgetAnnouncement()
                If _state = WMPPlayState.wmppsPlaying OrElse IsDisposed Then Return
                path = _url
            End SyncLock

            ' A file sox cannot read counts as zero seconds long, so its playing ends at once.
            Dim seconds As Double = 0
            If path.Length > 0 Then seconds = newMedia(path).duration

            SyncLock _gate
                If _state = WMPPlayState.wmppsPlaying OrElse IsDisposed Then Return
                _generation += 1
                DropTimer()
                _state = WMPPlayState.wmppsPlaying
                _pending.Enqueue(WMPPlayState.wmppsPlaying)
                If Not _settings.IsLooping Then
                    Dim milliseconds = Math.Round(seconds * _settings.TimesToPlay * 1000.0)
                    Dim due = CLng(Math.Max(0.0, Math.Min(milliseconds, 4294967294.0)))
                    _endTimer = New System.Threading.Timer(AddressOf PlayingEnded, _generation, due, Timeout.Infinite)
                End If
            End SyncLock
            Dispatch()
        End Sub

        ''' <summary>Ctlcontrols.stop(): ends a playing; does nothing (and announces nothing)
        ''' when not playing.</summary>
        Friend Sub StopPlaying()
            NoteCaller()
            SyncLock _gate
                ForgetAnnouncement()
                If _state <> WMPPlayState.wmppsPlaying Then Return
                _generation += 1
                DropTimer()
                _state = WMPPlayState.wmppsStopped
                _pending.Enqueue(WMPPlayState.wmppsStopped)
            End SyncLock
            Dispatch()
        End Sub

        Private Sub PlayingEnded(state As Object)
            SyncLock _gate
                If CInt(state) <> _generation OrElse _state <> WMPPlayState.wmppsPlaying Then Return
                _generation += 1
                DropTimer()
                _state = WMPPlayState.wmppsStopped
                _pending.Enqueue(WMPPlayState.wmppsStopped)
            End SyncLock
            Dispatch()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            SyncLock _gate
                _generation += 1
                DropTimer()
            End SyncLock
            MyBase.Dispose(disposing)
        End Sub

        ' Called with _gate held.
        Private Sub DropTimer()
            If _endTimer IsNot Nothing Then
                _endTimer.Dispose()
                _endTimer = Nothing
            End If
        End Sub

        ' Called with _gate held: once play() or stop() runs inside a handler, playState reads
        ' the player's own state again.
        Private Sub ForgetAnnouncement()
            If _announcingThread = Thread.CurrentThread.ManagedThreadId Then _announcingThread = 0
        End Sub

        Private Sub NoteCaller()
            Dim context = UsableContext()
            If context IsNot Nothing Then
                SyncLock _gate
                    _callerContext = context
                End SyncLock
            End If
        End Sub

        ' The calling thread's SynchronizationContext, unless none is set or the thread is a
        ' thread-pool one (a context there would never be pumped).
        Private Shared Function UsableContext() As SynchronizationContext
            If Thread.CurrentThread.IsThreadPoolThread Then Return Nothing
            Dim context = SynchronizationContext.Current
            If context Is Nothing OrElse context.GetType() Is GetType(SynchronizationContext) Then Return Nothing
            Return context
        End Function

        ''' <summary>Has the waiting announcements raised later, never on the calling stack.</summary>
        Private Sub Dispatch()
            If IsHandleCreated AndAlso Not IsDisposed Then
                Try
                    BeginInvoke(New MethodInvoker(AddressOf RaisePending))
                    Return
                Catch ex As InvalidOperationException
                    ' The handle went away meanwhile; use another way below.
                End Try
            End If
            Dim context As SynchronizationContext
            SyncLock _gate
                context = If(_callerContext, _creatorContext)
            End SyncLock
            If context IsNot Nothing Then
                Try
                    context.Post(AddressOf RaisePendingCallback, Nothing)
                    Return
                Catch ex As Exception
                End Try
            End If
            ThreadPool.QueueUserWorkItem(AddressOf RaisePendingCallback)
        End Sub

        Private Sub RaisePendingCallback(state As Object)
            RaisePending()
        End Sub

        ' Raises every waiting announcement in order. Whoever holds the lock raises what others
        ' queued meanwhile, so a second caller just leaves.
        Private Sub RaisePending()
            Do
                If Not Monitor.TryEnter(_raiseGate) Then Return
                Try
                    Dim announced As WMPPlayState
                    While _pending.TryDequeue(announced)
                        If IsDisposed Then Continue While
                        ' Saved and put back, in case a handler's modal loop raises another.
                        Dim outerState As WMPPlayState
                        Dim outerThread As Integer
                        SyncLock _gate
                            outerState = _announcedState
                            outerThread = _announcingThread
                            _announcedState = announced
                            _announcingThread = Thread.CurrentThread.ManagedThreadId
                        End SyncLock
                        Try
                            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(CInt(announced)))
                        Finally
                            SyncLock _gate
                                _announcedState = outerState
                                _announcingThread = outerThread
                            End SyncLock
                        End Try
                    End While
                Finally
                    Monitor.Exit(_raiseGate)
                End Try
            Loop While Not _pending.IsEmpty
        End Sub

    End Class

End Namespace
