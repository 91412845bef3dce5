Imports System.Reflection
Imports System.Threading
Imports Xunit.Sdk

' The program keeps its state in ModuleManager, shared by every test: run them one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' As at the program's start, every test runs on a thread with a window context, and the shared
''' synthesizer (which sends its completions to the context it was made on) is made there once.
''' </summary>
<AttributeUsage(AttributeTargets.Class)>
Public Class WindowThreadAttribute
    Inherits BeforeAfterTestAttribute

    Private Shared SynthesizerMade As Boolean

    Public Overrides Sub Before(methodUnderTest As MethodInfo)
        If Not TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
            SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        End If
        If Not SynthesizerMade Then
            ModuleManager.SpeechSynthesizerObject = New System.Speech.Synthesis.SpeechSynthesizer
            SynthesizerMade = True
        End If
    End Sub
End Class

''' <summary>
''' What the tests that drive the program's windows share.
''' </summary>
Friend Module WindowTestSupport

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

End Module
