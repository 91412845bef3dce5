' Speaks a count aloud from a start number to an end number and can mix dream script passages into
' it. The work is spread over two background workers and two speech synthesizers: one worker
' drives the count and the other pauses between numbers. PlayCountTechnique stores the settings,
' resets state and starts the main worker. That worker's loop speaks the next number only when no
' number, pause or dream script is in progress. The number synthesizer's completion handler starts
' the pause, steps the counter and may start a dream script, and the Boolean flags are the only
' coordination between these threads and handlers, so the order in which they are raised and
' lowered matters.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Speech.Synthesis

<Serializable()> Public Class CountTechniqueBackGroundWorker

#Region "Public Properties"
    Private _Name As String
    Private WithEvents _BackGroundWorker As New Global.System.ComponentModel.BackgroundWorker
    Private _DisplayProgress As Boolean
    ''' <summary>
    ''' Next number to speak: ResetValues sets it to StartCount, and each finished number moves it
    ''' one step toward EndCount, which is itself spoken.
    ''' </summary>
    Private _CountTechniqueCounter As Long
    ''' <summary>
    ''' Numbers spoken since the last dream script; compared with DreamScriptCountInterval and set
    ''' back to 0 when a dream script starts.
    ''' </summary>
    Private _CountTechniqueDreamScriptIntervalCounter As Long
    ''' <summary>
    ''' Index of the next dream script in list order; wraps to 0 after the last item of
    ''' ListOfDreamScript.
    ''' </summary>
    Private _CountTechniqueDreamScriptPlayItemInListCounter As Integer
    ''' <summary>
    ''' Raised when a dream script is chosen and lowered when it finishes; while raised, the main
    ''' loop speaks no numbers.
    ''' </summary>
    Private _CountTechniquePlayingDreamScript As Boolean
    ''' <summary>
    ''' Raised just before a number is queued and lowered in its SpeakCompleted handler, so the main
    ''' loop queues one number at a time.
    ''' </summary>
    Private _CountTechniquePlayingCount As Boolean
    Private _CountTechniquePlayingWaiting As Boolean
    ''' <summary>
    ''' Polled by the main loop and checked when a number finishes; once raised, no further number
    ''' is spoken.
    ''' </summary>
    Private _CountTechniqueStopCountTechniqueNow As Boolean
    ''' <summary>
    ''' Speaks only the numbers; its SpeakCompleted handler advances the count.
    ''' </summary>
    Private WithEvents _CountTechniqueSpeechSynthesizerObject As New System.Speech.Synthesis.SpeechSynthesizer
    ''' <summary>
    ''' Speaks only dream script text, so its completion is handled apart from the numbers.
    ''' </summary>
    Private WithEvents _CountTechniqueDreamScriptSpeechSynthesizerObject As New System.Speech.Synthesis.SpeechSynthesizer
    Private _CountTechniqueObject As New CountTechnique
    ''' <summary>
    ''' Sleeps through the pause on its own thread, so the main loop and the speech events keep
    ''' running meanwhile.
    ''' </summary>
    Private WithEvents _BackgroundWorkerCountTechniqueWait As New Global.System.ComponentModel.BackgroundWorker

#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Raising this ends the main loop at its next check but, unlike StopCountTechnique, does not
    ''' cancel speech already queued.
    ''' </summary>
    Public Property CountTechniqueStopCountTechniqueNow() As Boolean
        Get
            Return _CountTechniqueStopCountTechniqueNow
        End Get
        Set(ByVal value As Boolean)
            _CountTechniqueStopCountTechniqueNow = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property DisplayProgress() As Boolean
        Get
            Return _DisplayProgress
        End Get
        Set(ByVal value As Boolean)
            _DisplayProgress = value
        End Set
    End Property

    ''' <summary>
    ''' The field is WithEvents, so assigning a new worker here moves the DoWork and
    ''' RunWorkerCompleted handlers to that worker; the synthesizer and pause worker properties
    ''' below behave the same way.
    ''' </summary>
    Public Property BackGroundWorker() As System.ComponentModel.BackgroundWorker
        Get
            Return _BackGroundWorker
        End Get
        Set(ByVal value As System.ComponentModel.BackgroundWorker)
            _BackGroundWorker = value
        End Set
    End Property

    Public Property CountTechniqueCounter() As Long
        Get
            Return _CountTechniqueCounter
        End Get
        Set(ByVal value As Long)
            _CountTechniqueCounter = value
        End Set
    End Property

    Public Property CountTechniqueDreamScriptIntervalCounter() As Long
        Get
            Return _CountTechniqueDreamScriptIntervalCounter
        End Get
        Set(ByVal value As Long)
            _CountTechniqueDreamScriptIntervalCounter = value
        End Set
    End Property

    Public Property CountTechniqueDreamScriptPlayItemInListCounter() As Integer
        Get
            Return _CountTechniqueDreamScriptPlayItemInListCounter
        End Get
        Set(ByVal value As Integer)
            _CountTechniqueDreamScriptPlayItemInListCounter = value
        End Set
    End Property

    Public Property CountTechniquePlayingDreamScript() As Boolean
        Get
            Return _CountTechniquePlayingDreamScript
        End Get
        Set(ByVal value As Boolean)
            _CountTechniquePlayingDreamScript = value
        End Set
    End Property

    Public Property CountTechniquePlayingCount() As Boolean
        Get
            Return _CountTechniquePlayingCount
        End Get
        Set(ByVal value As Boolean)
            _CountTechniquePlayingCount = value
        End Set
    End Property

    Public Property CountTechniquePlayingWaiting() As Boolean
        Get
            Return _CountTechniquePlayingWaiting
        End Get
        Set(ByVal value As Boolean)
            _CountTechniquePlayingWaiting = value
        End Set
    End Property

    Public Property CountTechniqueSpeechSynthesizerObject() As System.Speech.Synthesis.SpeechSynthesizer
        Get
            Return _CountTechniqueSpeechSynthesizerObject
        End Get
        Set(ByVal value As System.Speech.Synthesis.SpeechSynthesizer)
            _CountTechniqueSpeechSynthesizerObject = value
        End Set
    End Property

    Public Property CountTechniqueDreamScriptSpeechSynthesizerObject() As System.Speech.Synthesis.SpeechSynthesizer
        Get
            Return _CountTechniqueDreamScriptSpeechSynthesizerObject
        End Get
        Set(ByVal value As System.Speech.Synthesis.SpeechSynthesizer)
            _CountTechniqueDreamScriptSpeechSynthesizerObject = value
        End Set
    End Property

    Public Property CountTechniqueObject() As CountTechnique
        Get
            Return _CountTechniqueObject
        End Get
        Set(ByVal value As CountTechnique)
            _CountTechniqueObject = value
        End Set
    End Property

    Public Property BackgroundWorkerCountTechniqueWait() As System.ComponentModel.BackgroundWorker
        Get
            Return _BackgroundWorkerCountTechniqueWait
        End Get
        Set(ByVal value As System.ComponentModel.BackgroundWorker)
            _BackgroundWorkerCountTechniqueWait = value
        End Set
    End Property

    ''' <summary>
    ''' Deep copy made by serializing this object to memory and reading it back; any failure,
    ''' including a field whose type cannot be serialized, goes to the shared exception handler and
    ''' the result is Nothing.
    ''' </summary>
    Public Function Clone() As CountTechniqueBackGroundWorker

        Try

#Disable Warning BC42016
            'The approach taken here was found at http://www.dotnetperls.com/memorystream
            Dim ReturnDreamScenario As New CountTechniqueBackGroundWorker
            ' Create a stream
            Dim DataStream As New MemoryStream

            ' Create the (de)serialiser
            Dim DataSerialiser As New Runtime.Serialization.Formatters.Binary.BinaryFormatter

            ' Covert to stream
            DataSerialiser.Serialize(DataStream, Me)

            ' Reset the position to the beginning of the stream
            DataStream.Position = 0

            ' Covert the stream back to the specified data type
            ReturnDreamScenario = DirectCast(DataSerialiser.Deserialize(DataStream), CountTechniqueBackGroundWorker)

            ' Close the stream
            DataStream.Close()

            ' Return the copy
            Return ReturnDreamScenario
#Enable Warning BC42016

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing

        End Try

    End Function


#End Region

#Region "Event Handlers"
#Region "CountTechniqueWait"
    ''' <summary>
    ''' Runs on the pause worker's thread and sleeps WaitBetweenCount.SecondsValue seconds, e.g. a
    ''' value of 2 becomes a 2000 ms sleep.
    ''' </summary>
    Private Sub _BackgroundWorkerCountTechniqueWait_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _BackgroundWorkerCountTechniqueWait.DoWork

        Try

            _CountTechniquePlayingWaiting = True

            Threading.Thread.Sleep(_CountTechniqueObject.WaitBetweenCount.SecondsValue * 1000)

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Lowering the flag lets the main loop speak the next number on its next pass.
    ''' </summary>
    Private Sub _BackgroundWorkerCountTechniqueWait_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _BackgroundWorkerCountTechniqueWait.RunWorkerCompleted

        Try

            _CountTechniquePlayingWaiting = False

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

#Region "CountTechniqueDoWork"
    ''' <summary>
    ''' Main loop on the worker thread; it leaves only through Exit Sub or a caught exception, and
    ''' leaving raises RunWorkerCompleted.
    ''' </summary>
    Private Sub _BackGroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _BackGroundWorker.DoWork

        Try

            ' 1 <> 1 is never true, so the loop repeats until one of the exits below.
            Do Until 1 <> 1

                If _CountTechniqueStopCountTechniqueNow = True Then
                    Exit Sub
                End If

                If _CountTechniquePlayingWaiting = True Then
                    Continue Do
                End If

                'NOTE: the playing of the dreamscript happens in the completed event of the CountTechniqueSpeechSynthesizer
                If _CountTechniquePlayingDreamScript = False Then
                    'Don't want to play the count technique if we are playing the DreamScript
                    'NOTE: It is intentional that after the dreamscript plays the count, again, technique gets played.
                    If _CountTechniquePlayingCount = False Then
                        ' End test before every number: ascending stops once the counter exceeds
                        ' EndCount, descending once it drops below it. With StartCount 1 and
                        ' EndCount 3 ascending, 1, 2 and 3 are spoken and 4 ends the loop; a start
                        ' already past the end speaks nothing.
                        If _CountTechniqueObject.CountAscending = True Then
                            If _CountTechniqueCounter > _CountTechniqueObject.EndCount Then
                                Exit Sub
                            End If
                        Else
                            If _CountTechniqueCounter < _CountTechniqueObject.EndCount Then
                                Exit Sub
                            End If
                        End If
                        ' Checked again right before speaking, so a stop raised while the range
                        ' checks ran still prevents the next number.
                        If _CountTechniqueStopCountTechniqueNow = True Then
                            Exit Sub
                        End If

                        'Note: The completed event of this speech synthesizer handles the logic of calling the next count.
                        _CountTechniquePlayingCount = True
                        ' If the shared helper cannot configure the number synthesizer, the whole
                        ' run is stopped instead of speaking.
                        If ModuleManager.SetupSettingsForSpeechSynthesizerObject(_CountTechniqueSpeechSynthesizerObject, Nothing, 0, 0, True) = False Then
                            Call StopCountTechnique()
                            Exit Sub
                        End If

                        ' "N0" gives group separators and no decimals in the current culture, e.g.
                        ' 1500 becomes "1,500" under an English culture; SpeakAsync returns at
                        ' once, and the flag raised above holds off the next number.
                        _CountTechniqueSpeechSynthesizerObject.SpeakAsync(_CountTechniqueCounter.ToString("N0"))
                    End If
                End If
            Loop

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

#Region "CountTechniqueWait"
    ''' <summary>
    ''' The waiting flag is raised on the calling thread before the pause worker starts, so the main
    ''' loop sees it before the number's playing flag is lowered.
    ''' </summary>
    Private Sub CountTechniqueWait()

        Try
            'BackgroundWorkerCountTechniqueWait are handled in the DoWork and RunWorkerCompleted events of the background worker
            _CountTechniquePlayingWaiting = True
            BackgroundWorkerCountTechniqueWait.RunWorkerAsync()

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

#Region "DetermineToPlayCountTechniqueDreamScript"
    ''' <summary>
    ''' A dream script is due only when the list is non-empty, the interval is positive and the
    ''' count since the last one has reached the interval; with an interval of 3, the third number
    ''' pushes the counter to 3 and this returns True.
    ''' </summary>
    Private Function DetermineToPlayCountTechniqueDreamScript() As Boolean

        Try
            If (_CountTechniqueObject.ListOfDreamScript.Count > 0 AndAlso _CountTechniqueObject.DreamScriptCountInterval > 0) Then
                'NOTE: It is intentional that after the dreamscript plays the count, again, technique gets played.
                Return _CountTechniqueDreamScriptIntervalCounter >= _CountTechniqueObject.DreamScriptCountInterval
            Else
                Return False
            End If

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False

        End Try

    End Function
#End Region

#Region "PlayCountTechniqueDreamScript"
    Private Sub PlayCountTechniqueDreamScript()

        Try

            Dim dreamscriptObject As DreamScript
            If _CountTechniqueObject.RandomizeDreamScript = True Then
                ' Seeded from the tick count; Next(0, Count) yields 0 to Count - 1, so with 4
                ' items k is 0 to 3.
                Dim RandomInstance As New Random(My.Computer.Clock.TickCount)
                Dim k As Integer = RandomInstance.Next(0, _CountTechniqueObject.ListOfDreamScript.Count)
                dreamscriptObject = _CountTechniqueObject.ListOfDreamScript(k)
            Else
                dreamscriptObject = _CountTechniqueObject.ListOfDreamScript(_CountTechniqueDreamScriptPlayItemInListCounter)
            End If
            If ModuleManager.SetupSettingsForSpeechSynthesizerObject(_CountTechniqueDreamScriptSpeechSynthesizerObject, Nothing, 0, 0, True) = False Then
                Call StopCountTechnique()
                Exit Sub
            End If
            ' SSML text is wrapped in the manager's header and footer before SpeakSsmlAsync; plain
            ' text is spoken as it is.
            If dreamscriptObject.UseSSML = True Then
                _CountTechniqueDreamScriptSpeechSynthesizerObject.SpeakSsmlAsync(ModuleManager.ManagerObject.ManagerReturnSSMLHeader() & dreamscriptObject.Text & ModuleManager.ManagerObject.ManagerReturnSSMLFooter())
            Else
                _CountTechniqueDreamScriptSpeechSynthesizerObject.SpeakAsync(dreamscriptObject.Text)
            End If
            'Increment our counter
            If _CountTechniqueDreamScriptPlayItemInListCounter >= _CountTechniqueObject.ListOfDreamScript.Count - 1 Then
                _CountTechniqueDreamScriptPlayItemInListCounter = 0
            Else
                _CountTechniqueDreamScriptPlayItemInListCounter += 1
            End If
            ' Restarting the interval means the next dream script waits for another full
            ' DreamScriptCountInterval numbers.
            _CountTechniqueDreamScriptIntervalCounter = 0

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

#Region "PlayCountTechnique"
    ''' <summary>
    ''' The settings must be stored before ResetValues, which reads StartCount from them, and both
    ''' must happen before the worker starts its loop.
    ''' </summary>
    Public Sub PlayCountTechnique(ByVal CountTechniqueObject As CountTechnique)
        Try

            'We need to have a copy of the count technique object in order to call the speech synthesizer
            _CountTechniqueObject = CountTechniqueObject
            'All states must be reset
            Call ResetValues()
            'This will start the Do Loop in _BackGroundWorker
            _BackGroundWorker.RunWorkerAsync()

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

#Region "StopCountTechnique"
    ''' <summary>
    ''' Raises the stop flag that the loop and the number handler check, then cancels current and
    ''' queued speech on both synthesizers.
    ''' </summary>
    Public Sub StopCountTechnique()
        Try

            _CountTechniqueStopCountTechniqueNow = True
            'Setting this value and waiting a bit will stop the countTechnique in the _BackGroundWorker
            'NOTE: It happens automatically from the RunWorkerCompleted event of the _BackGroundWorker
            _CountTechniqueSpeechSynthesizerObject.SpeakAsyncCancelAll()
            _CountTechniqueDreamScriptSpeechSynthesizerObject.SpeakAsyncCancelAll()

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

#Region "ReComputeCountTechniqueValues"
    ''' <summary>
    ''' Returns the run to its start: counter at StartCount, counters at 0 and every flag lowered.
    ''' The stop flag is lowered too, so an earlier stop does not end the new run at once;
    ''' _CountTechniqueObject must already be set.
    ''' </summary>
    Public Sub ResetValues()

        Try

            _CountTechniqueDreamScriptIntervalCounter = 0
            _CountTechniqueDreamScriptPlayItemInListCounter = 0
            _CountTechniqueCounter = _CountTechniqueObject.StartCount
            _CountTechniquePlayingCount = False
            _CountTechniquePlayingDreamScript = False
            _CountTechniquePlayingWaiting = False
            _CountTechniqueStopCountTechniqueNow = False

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

#Region "CountTechniqueRunWorkerCompleted"
    ''' <summary>
    ''' Raised when the main loop returns, whether the count ended, a stop was requested or setup
    ''' failed, and hands over to FormOpening.StopCountTechnique.
    ''' </summary>
    Private Sub _BackGroundWorker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _BackGroundWorker.RunWorkerCompleted

        Try
            'This code is executed when the _BackGroundWorker finishes working and the user runs the count technique but does not cancel


            FormOpening.StopCountTechnique()

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

#Region "CountTechniqueSpeechSynthesizerSpeakCompleted"
    Private Sub _CountTechniqueSpeechSynthesizerObject_SpeakCompleted(ByVal sender As Object, ByVal e As System.Speech.Synthesis.SpeakCompletedEventArgs) Handles _CountTechniqueSpeechSynthesizerObject.SpeakCompleted

        Try

            ' A cancelled number or a raised stop flag ends here without advancing the count.
            If e.Cancelled = True OrElse _CountTechniqueStopCountTechniqueNow = True Then
                Exit Sub
            End If

            ' The pause starts before the playing flag is lowered below, so the main loop on the
            ' other thread cannot speak the next number early.
            CountTechniqueWait()

            'Increment our counter
            If _CountTechniqueObject.CountAscending = True Then
                _CountTechniqueCounter += 1
            Else
                _CountTechniqueCounter -= 1
            End If
            _CountTechniquePlayingCount = False
            ' Every spoken number counts toward the next dream script.
            _CountTechniqueDreamScriptIntervalCounter += 1
            If DetermineToPlayCountTechniqueDreamScript() = True Then
                ' Raised before playback so the main loop stays silent after the pause ends, until
                ' the dream script completes.
                _CountTechniquePlayingDreamScript = True
                PlayCountTechniqueDreamScript()
            End If

            'Determine if we should stop playing the count technique
            If _CountTechniqueObject.CountAscending = True Then
                If _CountTechniqueCounter > _CountTechniqueObject.EndCount Then
                    Exit Sub
                End If
            Else
                If _CountTechniqueCounter < _CountTechniqueObject.EndCount Then
                    Exit Sub
                End If
            End If

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

#Region "CountTechniqueDreamScriptSpeechSynthesizerObjectSpeakCompleted"
    Private Sub _CountTechniqueDreamScriptSpeechSynthesizerObject_SpeakCompleted(ByVal sender As Object, ByVal e As System.Speech.Synthesis.SpeakCompletedEventArgs) Handles _CountTechniqueDreamScriptSpeechSynthesizerObject.SpeakCompleted

        Try

            ' Lowering the flag lets counting resume; if the counter has already passed EndCount,
            ' the stop flag is raised below so the loop ends.
            _CountTechniquePlayingDreamScript = False

            If _CountTechniqueObject.CountAscending = True Then
                If _CountTechniqueCounter > _CountTechniqueObject.EndCount Then
                    _CountTechniqueStopCountTechniqueNow = True
                End If
            Else
                If _CountTechniqueCounter < _CountTechniqueObject.EndCount Then
                    _CountTechniqueStopCountTechniqueNow = True
                End If
            End If


        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
#End Region

    Private _datecheck1 As Date

    Private _datecheck2 As Date
#End Region

End Class
