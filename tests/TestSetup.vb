Imports System.Reflection
Imports System.Threading
Imports Xunit.Sdk

' The program keeps its state in ModuleManager, shared by every test: run them one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' As at the program's start, every test runs on a thread with a window context, and the shared
''' synthesizer (which sends its completions to the context it was made on) is made there once.
''' After the test, what the program still has running or posted there is let run to its end, so
''' that none of it reaches the next test.
''' </summary>
<AttributeUsage(AttributeTargets.Class)>
Public Class WindowThreadAttribute
    Inherits BeforeAfterTestAttribute

    Private Shared SynthesizerMade As Boolean
    Private _SavedContext As SynchronizationContext

    Public Overrides Sub Before(methodUnderTest As MethodInfo)
        _SavedContext = SynchronizationContext.Current
        SynchronizationContext.SetSynchronizationContext(WindowContext.Current)
        If Not SynthesizerMade Then
            ModuleManager.SpeechSynthesizerObject = New System.Speech.Synthesis.SpeechSynthesizer
            SynthesizerMade = True
        End If
    End Sub

    Public Overrides Sub After(methodUnderTest As MethodInfo)
        Try
            Assert.True(RunUntil(Function() WindowContext.Current.Pending = 0, 10), "The program's workers or completions had not ended 10 s after the test.")
        Finally
            SynchronizationContext.SetSynchronizationContext(_SavedContext)
        End Try
    End Sub
End Class

''' <summary>
''' A window context that counts the workers started on it (a BackgroundWorker, from RunWorkerAsync until it has
''' posted its completion) and what is posted to it and has not run yet.
''' </summary>
Friend Class WindowContext
    Inherits SynchronizationContext

    Friend Shared ReadOnly Current As New WindowContext
    Friend Pending As Integer
    Private ReadOnly _Window As New WindowsFormsSynchronizationContext

    Public Overrides Sub OperationStarted()
        Interlocked.Increment(Pending)
    End Sub

    Public Overrides Sub OperationCompleted()
        Interlocked.Decrement(Pending)
    End Sub

    Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
        Interlocked.Increment(Pending)
        _Window.Post(Sub(s)
                         Try
                             d(s)
                         Finally
                             Interlocked.Decrement(Pending)
                         End Try
                     End Sub, state)
    End Sub

    Public Overrides Sub Send(d As SendOrPostCallback, state As Object)
        _Window.Send(d, state)
    End Sub
End Class

''' <summary>
''' What the test classes share: the program's main window and its members, settings, and objects filled as the editors fill them.
''' </summary>
Friend Module WindowTestSupport

    Friend Const AnyMember As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    ''' <summary>
    ''' The main window as the program uses it (My.Forms.FormOpening, which the count technique
    ''' worker calls back), shown with a voice set so that no message box is raised.
    ''' </summary>
    Friend Function MainWindow() As FormOpening
        UseWindowContext()
        StoreTestVoice()
        ModuleManager.StartUp()
        Dim Window As FormOpening = DefaultForm(Of FormOpening)()
        ' Shown and loaded first, as at the program's start (Load opens the sample, where there is one).
        Window.Show()
        RunUntil(Function() Window.Visible, 5)
        Return Window
    End Function

    ''' <summary>
    ''' A window's default instance (My.Forms), the one that the program's other windows call.
    ''' </summary>
    Friend Function DefaultForm(Of T As Form)() As T
        Dim Forms As Object = GetType(FormOpening).Assembly.GetType("CanLucidDream.My.MyProject").GetProperty("Forms", AnyMember).GetValue(Nothing)
        Return CType(Forms.GetType().GetProperty(GetType(T).Name, AnyMember).GetValue(Forms), T)
    End Function

    ''' <summary>
    ''' A control or field of a window, by its name in the designer or the code.
    ''' </summary>
    Friend Function Member(Window As Form, Name As String) As Object
        Dim PropertyFound As PropertyInfo = Window.GetType().GetProperty(Name, AnyMember)
        If PropertyFound IsNot Nothing Then Return PropertyFound.GetValue(Window)
        Return Window.GetType().GetField(Name, AnyMember).GetValue(Window)
    End Function

    ''' <summary>
    ''' An Author with every field that FormAuthor fills, as the list forms show them all.
    ''' </summary>
    Friend Function NewAuthor(Name As String) As Author
        Return New Author With {.Name = Name, .Version = New Version("1.0.0.0"), .Email = "", .WebsiteAddress = "", .Comments = ""}
    End Function

    ''' <summary>
    ''' My.Settings (CanLucidDream.My.MySettings is Friend, so it is reached by reflection).
    ''' </summary>
    Friend Function ProgramSettings() As Object
        Return GetType(FormOpening).Assembly.GetType("CanLucidDream.My.MySettings").GetProperty("Default", BindingFlags.Public Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ''' <summary>
    ''' A voice the forms accept, stored as the Settings dialog stores it, so that no message box is raised.
    ''' </summary>
    Friend Sub StoreTestVoice()
        ProgramSettings.Item("Voice") = "English (Great Britain)"
        ProgramSettings.Item("Speed") = 10
        ProgramSettings.Item("Volume") = 100
    End Sub

    ''' <summary>
    ''' Lets the windows' timers and speech events run until the condition holds or the deadline passes.
    ''' </summary>
    Friend Function RunUntil(Condition As Func(Of Boolean), Seconds As Integer) As Boolean
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        Do Until Condition() OrElse Now > Deadline
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return Condition()
    End Function

    ''' <summary>
    ''' Puts the test's window context in place of the one that xunit wraps around it for the test method. xunit
    ''' waits, when the method returns, for what was posted through its wrapper; a speech or worker completion
    ''' posted as the test ends would wait there for this thread, which no longer pumps, and the run would hang.
    ''' After lets such work end instead. Called first by the tests that speak or play.
    ''' </summary>
    Friend Sub UseWindowContext()
        SynchronizationContext.SetSynchronizationContext(WindowContext.Current)
    End Sub

    ''' <summary>
    ''' Answers the program's message boxes and file dialog in turn, as a user would while the program waits on
    ''' them: a box with the button of the next answer, the file dialog with the next answer as its file name. A
    ''' box past the answers is closed with its first button and its caption kept in Unexpected.
    ''' </summary>
    Friend Function AnswerDialogs(Answers As Queue(Of String), Unexpected As List(Of String)) As System.Windows.Forms.Timer
        Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Answerer.Tick,
            Sub()
                For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    Dim Buttons As List(Of Button) = Dialog.Controls.OfType(Of Button)().ToList()
                    If Dialog.GetType().Name = "MessageBoxForm" Then
                        If Answers.Count = 0 Then
                            Unexpected.Add(Dialog.Text)
                            Buttons.First().PerformClick()
                        Else
                            Dim Answer As String = Answers.Dequeue()
                            Buttons.First(Function(b) b.Text = Answer).PerformClick()
                        End If
                    ElseIf Dialog.GetType().Name = "DialogForm" Then
                        ' A file name is typed and opened; "Cancel" cancels the dialog.
                        Dim Answer As String = Answers.Dequeue()
                        If Answer = "Cancel" Then
                            Buttons.First(Function(b) b.Text = "Cancel").PerformClick()
                        Else
                            Dialog.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Answer
                            Buttons.First(Function(b) b.Text = "Open").PerformClick()
                        End If
                    End If
                Next
            End Sub
        Answerer.Start()
        Return Answerer
    End Function

End Module
