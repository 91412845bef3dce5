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
