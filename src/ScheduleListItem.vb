' Data classes for scheduled playback. ScheduleListItem is one saved schedule step that bundles a
' DreamScript, a Sound and a Wait with play-count, duration, loop and stop settings.
' ScheduleListPlayingItem and SchedulePlayingItem carry similar content plus run-time state such
' as play counts, end times, started and stopped flags, and speech and media player objects.
' ScheduleListItemBackGroundWorker pairs a BackgroundWorker with one ScheduleListPlayingItem, a
' list index and an end date. Each class stores values without validating them, and each Clone
' copies through a BinaryFormatter round trip, returning Nothing on failure.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
''' <summary>
''' Marked serializable so a schedule and its items can be written by BinaryFormatter; the
''' DreamScript, Sound, Wait, Author and Version objects referenced here are written along with the
''' item and must be serializable too.
''' </summary>
<Serializable()> Public Class ScheduleListItem
    Inherits Common
    Private _Name As String
    ''' <summary>
    ''' Stored only; nothing in this class consults IsLocked before a setter changes a value.
    ''' </summary>
    Public Property IsLocked As Boolean
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Private _DateCreated As Date
    Private _DateModified As Date
    Public Property DateModified As Date
        Get
            Return _DateModified
        End Get
        Set(value As Date)
            _DateModified = value
        End Set
    End Property
    ''' <summary>
    ''' Created with a new Author, so an item built in code has a non-null author before any is
    ''' assigned.
    ''' </summary>
    Public Property Author As New Author
    Private _Type As String
    ''' <summary>
    ''' Type is a free-form string; nothing here restricts its value or ties it to which of
    ''' DreamScript, Sound or Wait is meant to be played.
    ''' </summary>
    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(ByVal value As String)
            _Type = value
        End Set
    End Property
    ''' <summary>
    ''' Each new item creates its own DreamScript, Sound and Wait, so all three are non-null on a
    ''' fresh item even when only one is used; the setters accept Nothing, after which callers
    ''' reading them must check.
    ''' </summary>
    Private _DreamScript As New DreamScript
    Public Property DreamScript() As DreamScript
        Get
            Return _DreamScript
        End Get
        Set(ByVal value As DreamScript)
            _DreamScript = value
        End Set
    End Property
    Private _Sound As New Sound
    Public Property Sound() As Sound
        Get
            Return _Sound
        End Get
        Set(ByVal value As Sound)
            _Sound = value
        End Set
    End Property
    Private _Wait As New Wait
    Public Property Wait() As Wait
        Get
            Return _Wait
        End Get
        Set(ByVal value As Wait)
            _Wait = value
        End Set
    End Property
    Private _Comments As String
    Public Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property

    ''' <summary>
    ''' A new Version() reads 0.0 until a real version is assigned.
    ''' </summary>
    Private _Version As New Version
    Public Property Version() As Version
        Get
            Return _Version
        End Get
        Set(ByVal value As Version)
            _Version = value
        End Set
    End Property

    Private _WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem As Boolean
    ''' <summary>
    ''' Stored only; the code that plays the schedule decides whether to wait on this item before
    ''' starting the next.
    ''' </summary>
    Public Property WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem() As Boolean
        Get
            Return _WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem
        End Get
        Set(ByVal value As Boolean)
            _WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem = value
        End Set
    End Property

    ''' <summary>
    ''' Integer fields start at 0; nothing here rejects negative values or relates PlayXTimes to
    ''' PlayForXSecondsValue or PlayContinuously.
    ''' </summary>
    Private _PlayXTimes As Integer
    Public Property PlayXTimes As Integer
        Get
            Return _PlayXTimes
        End Get
        Set(value As Integer)
            _PlayXTimes = value
        End Set
    End Property
    Private _PlayForXSecondsValue As Integer
    Public Property PlayForXSecondsValue As Integer
        Get
            Return _PlayForXSecondsValue
        End Get
        Set(value As Integer)
            _PlayForXSecondsValue = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text beside the integer PlayForXSecondsValue; the two are stored separately and this
    ''' class never converts one into the other, so callers that change one must update the other.
    ''' </summary>
    Private _PlayForXSeconds24HourFormatValue As String
    Public Property PlayForXSeconds24HourFormatValue As String
        Get
            Return _PlayForXSeconds24HourFormatValue
        End Get
        Set(value As String)
            _PlayForXSeconds24HourFormatValue = value
        End Set
    End Property

    ''' <summary>
    ''' StopScheduleListItemIndex and StopScheduleListItemName are set independently; nothing here
    ''' keeps them in step, so callers that reorder or rename items must update both.
    ''' </summary>
    Private _StopScheduleListItemIndex As Integer
    Public Property StopScheduleListItemIndex As Integer
        Get
            Return _StopScheduleListItemIndex
        End Get
        Set(value As Integer)
            _StopScheduleListItemIndex = value
        End Set
    End Property

    Private _PlayContinuously As Boolean
    Public Property PlayContinuously As Boolean
        Get
            Return _PlayContinuously
        End Get
        Set(value As Boolean)
            _PlayContinuously = value
        End Set
    End Property

    Private _PlayType As String
    ''' <summary>
    ''' PlayType is a free string with no list of allowed values in this class.
    ''' </summary>
    Public Property PlayType As String
        Get
            Return _PlayType
        End Get
        Set(value As String)
            _PlayType = value
        End Set
    End Property
    Private _IsASample As Boolean
    Public Property IsASample As Boolean
        Get
            Return _IsASample
        End Get
        Set(value As Boolean)
            _IsASample = value
        End Set
    End Property

    Public Property DateCreated As Date
        Get
            Return _DateCreated
        End Get
        Set(value As Date)
            _DateCreated = value
        End Set
    End Property
    ''' <summary>
    ''' Refers to another item by name only; no lookup or check that the named item exists happens
    ''' here.
    ''' </summary>
    Private _LoopScheduleListItemName As String
    Public Property LoopScheduleListItemName As String
        Get
            Return _LoopScheduleListItemName
        End Get
        Set(value As String)
            _LoopScheduleListItemName = value
        End Set
    End Property
    Private _StopScheduleListItemName As String
    Public Property StopScheduleListItemName As String
        Get
            Return _StopScheduleListItemName
        End Get
        Set(value As String)
            _StopScheduleListItemName = value

        End Set
    End Property


    ''' <summary>
    ''' Defaults to 0.0 like Version; the two are separate objects and setting one leaves the other
    ''' unchanged.
    ''' </summary>
    Private _SavedApplicationVersion As New Version
    Public Property SavedApplicationVersion As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(value As Version)
            _SavedApplicationVersion = value
        End Set
    End Property

    ''' <summary>
    ''' The copy gets its own DreamScript, Sound, Wait, Author and Version objects, so editing the
    ''' copy leaves this item unchanged. If serialization throws, the handler receives the exception
    ''' and Nothing is returned.
    ''' </summary>
    Public Function Clone() As ScheduleListItem
        Try
            Dim NewScheduleListItem As New ScheduleListItem
            Dim ms As New MemoryStream
            Dim serializer As New BinaryFormatter
            serializer.Serialize(ms, Me)
            ' Rewinds after writing so Deserialize reads from the first byte.
            ms.Position = 0
            ' The deserialized object replaces the one made on the declaration line; its
            ' constructor and field initializers do not run.
            NewScheduleListItem = serializer.Deserialize(ms)
            ms.Close()
            Return NewScheduleListItem
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
    'Beta Release only properties
    Public Property BetaVersionIsOver As Boolean
    ''' <summary>
    ''' Plain stored values; FileNameSavedToFile starts as Nothing and both flags as False.
    ''' </summary>
    Public Property IsCreatedFromBetaVersion As Boolean
    Public Property FileNameSavedToFile As String

#Region "Constructors Destructors"
    ''' <summary>
    ''' The body is empty; all defaults come from the field initializers.
    ''' </summary>
    Public Sub New()
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region
End Class

''' <summary>
''' Groups a BackgroundWorker with the ScheduleListPlayingItem it is paired with, that item's
''' position in a playing-item list, an end date and a type string.
''' </summary>
<Serializable()> Public Class ScheduleListItemBackGroundWorker
    Inherits Common
    Private _Name As String
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property
    ''' <summary>
    ''' Stored only; nothing here changes the worker's WorkerReportsProgress setting to match.
    ''' </summary>
    Private _DisplayProgress As Boolean
    Public Property DisplayProgress As Boolean
        Get
            Return _DisplayProgress
        End Get
        Set(value As Boolean)
            _DisplayProgress = value
        End Set
    End Property
    ''' <summary>
    ''' Each instance constructs its own BackgroundWorker and ScheduleListPlayingItem; the setter
    ''' replaces the reference without disposing the worker it replaces.
    ''' </summary>
    Private _BackGroundWorker As New ComponentModel.BackgroundWorker
    Public Property BackGroundWorker As System.ComponentModel.BackgroundWorker
        Get
            Return _BackGroundWorker
        End Get
        Set(value As System.ComponentModel.BackgroundWorker)
            _BackGroundWorker = value
        End Set
    End Property
    Private _ScheduleListPlayingItem As New ScheduleListPlayingItem
    Public Property ScheduleListPlayingItem As ScheduleListPlayingItem
        Get
            Return _ScheduleListPlayingItem
        End Get
        Set(value As ScheduleListPlayingItem)
            _ScheduleListPlayingItem = value
        End Set
    End Property

    Private _EndDate As Date
    Public Property EndDate As Date
        Get
            Return _EndDate
        End Get
        Set(value As Date)
            _EndDate = value
        End Set
    End Property
    ''' <summary>
    ''' Not checked against any list here; it points at the intended item only while that list keeps
    ''' its order.
    ''' </summary>
    Private _IndexInScheduleListPlayingItemList As Integer
    Public Property IndexInScheduleListPlayingItemList As Integer
        Get
            Return _IndexInScheduleListPlayingItemList
        End Get
        Set(value As Integer)
            _IndexInScheduleListPlayingItemList = value
        End Set
    End Property

    Private _Type As String
    Public Property Type As String
        Get
            Return _Type
        End Get
        Set(value As String)
            _Type = value
        End Set
    End Property

#Region "Methods"
    ''' <summary>
    ''' Copies the worker, its playing item and the other fields through a BinaryFormatter round
    ''' trip; whenever serialization or deserialization throws, the handler is called and Nothing is
    ''' returned.
    ''' </summary>
    Public Function Clone() As ScheduleListItemBackGroundWorker
        Try
            Dim NewScheduleListItemBackGroundWorker As New ScheduleListItemBackGroundWorker
            Dim ms As New MemoryStream
            Dim serializer As New BinaryFormatter
            serializer.Serialize(ms, Me)
            ms.Position = 0
            NewScheduleListItemBackGroundWorker = serializer.Deserialize(ms)
            ms.Close()
            Return NewScheduleListItemBackGroundWorker
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
#End Region
End Class
#Region "Scheduled Items"
''' <summary>
''' Run-time form of a schedule entry while it plays: besides content and play settings it tracks
''' how often it has played, when it should end, whether it has started or stopped, and references
''' to a SpeechSynthesizer and an AxWindowsMediaPlayer.
''' </summary>
Public Class ScheduleListPlayingItem
    Inherits Common
    Private _Name As String
    ''' <summary>
    ''' Properties declared without an access modifier are Public in a VB class, so Name, LoopName,
    ''' StopName and the others like them are as visible as the rest.
    ''' </summary>
    Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Private _LoopName As String
    Property LoopName() As String
        Get
            Return _LoopName
        End Get
        Set(ByVal value As String)
            _LoopName = value
        End Set
    End Property

    Private _StopName As String
    Property StopName() As String
        Get
            Return _StopName
        End Get
        Set(ByVal value As String)
            _StopName = value
        End Set
    End Property

    Private _DreamScript As New DreamScript
    Property DreamScript() As DreamScript
        Get
            Return _DreamScript
        End Get
        Set(ByVal value As DreamScript)
            _DreamScript = value
        End Set
    End Property
    Private _Sound As New Sound
    Property Sound() As Sound
        Get
            Return _Sound
        End Get
        Set(ByVal value As Sound)
            _Sound = value
        End Set
    End Property
    Private _Wait As New Wait
    Property Wait() As Wait
        Get
            Return _Wait
        End Get
        Set(ByVal value As Wait)
            _Wait = value
        End Set
    End Property
    Private _PlayType As String
    Property PlayType() As String
        Get
            Return _PlayType
        End Get
        Set(ByVal value As String)
            _PlayType = value
        End Set
    End Property


    ''' <summary>
    ''' Kept alongside PlayType as a separate string; this class does not relate the two.
    ''' </summary>
    Private _ScheduleListPlayingType As String
    Public Property ScheduleListPlayingType As String
        Get
            Return _ScheduleListPlayingType
        End Get
        Set(value As String)
            _ScheduleListPlayingType = value
        End Set
    End Property
    Private _PlayXTimes As Integer
    Public Property PlayXTimes As Integer
        Get
            Return _PlayXTimes
        End Get
        Set(value As Integer)
            _PlayXTimes = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing in this class increments PlayCount or compares it with PlayXTimes; both start at 0
    ''' and the playing code owns the counting.
    ''' </summary>
    Private _PlayCount As Integer
    Public Property PlayCount As Integer
        Get
            Return _PlayCount
        End Get
        Set(value As Integer)
            _PlayCount = value
        End Set
    End Property
    ''' <summary>
    ''' No synthesizer is created here, so this property is Nothing until one is assigned and
    ''' callers must check before using it.
    ''' </summary>
    Private _SpeechSynthesizerObject As Speech.Synthesis.SpeechSynthesizer
    Public Property SpeechSynthesizerObject As Speech.Synthesis.SpeechSynthesizer
        Get
            Return _SpeechSynthesizerObject
        End Get
        Set(value As Speech.Synthesis.SpeechSynthesizer)
            _SpeechSynthesizerObject = value
        End Set
    End Property
    Private _WaitUntilPlayingItemHasFinishedBeforePlayingNextItem As Boolean
    Public Property WaitUntilPlayingItemHasFinishedBeforePlayingNextItem As Boolean
        Get
            Return _WaitUntilPlayingItemHasFinishedBeforePlayingNextItem
        End Get
        Set(value As Boolean)
            _WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = value
        End Set
    End Property

    ''' <summary>
    ''' Likewise Nothing until a player control is assigned.
    ''' </summary>
    Private _AxWindowsMediaPlayerObject As AxWMPLib.AxWindowsMediaPlayer
    Public Property AxWindowsMediaPlayerObject As AxWMPLib.AxWindowsMediaPlayer
        Get
            Return _AxWindowsMediaPlayerObject
        End Get
        Set(value As AxWMPLib.AxWindowsMediaPlayer)
            _AxWindowsMediaPlayerObject = value
        End Set
    End Property
    ''' <summary>
    ''' An unset Date holds Date.MinValue; this class has no flag showing whether EndTime was set.
    ''' </summary>
    Private _EndTime As Date
    Public Property EndTime As Date
        Get
            Return _EndTime
        End Get
        Set(value As Date)
            _EndTime = value
        End Set
    End Property
    Private _PlayForXSecondsValue As Integer
    Public Property PlayForXSecondsValue As Integer
        Get
            Return _PlayForXSecondsValue
        End Get
        Set(value As Integer)
            _PlayForXSecondsValue = value
        End Set
    End Property
    Private _Enabled As Boolean
    Public Property Enabled As Boolean
        Get
            Return _Enabled
        End Get
        Set(value As Boolean)
            _Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' HasStartedToPlay and HasStopped are independent flags; nothing here clears one when the
    ''' other is set, so both can be True at once.
    ''' </summary>
    Private _HasStartedToPlay As Boolean
    Public Property HasStartedToPlay As Boolean
        Get
            Return _HasStartedToPlay
        End Get
        Set(value As Boolean)
            _HasStartedToPlay = value
        End Set
    End Property
    Private _HasStopped As Boolean
    Public Property HasStopped As Boolean
        Get
            Return _HasStopped
        End Get
        Set(value As Boolean)
            _HasStopped = value
        End Set
    End Property
    Private _PlayContiniously As Boolean
    Public Property PlayContiniously As Boolean
        Get
            Return _PlayContiniously
        End Get
        Set(value As Boolean)
            _PlayContiniously = value
        End Set
    End Property


    Private _IsASample As Boolean
    Public Property IsASample As Boolean
        Get
            Return _IsASample
        End Get
        Set(value As Boolean)
            _IsASample = value
        End Set
    End Property
    ''' <summary>
    ''' A stored string unrelated to GetHashCode; nothing in this class computes or checks it.
    ''' </summary>
    Private _HashCode As String
    Public Property HashCode As String
        Get
            Return _HashCode
        End Get
        Set(value As String)
            _HashCode = value
        End Set
    End Property
    Private _FileName As String


    ''' <summary>
    ''' The same memory-stream round trip as the other Clone methods; any exception goes to the
    ''' handler and the caller receives Nothing.
    ''' </summary>
    Public Function Clone() As ScheduleListPlayingItem
        Try
            Dim NewScheduleListPlayingItem As New ScheduleListPlayingItem
            Dim ms As New MemoryStream
            Dim serializer As New BinaryFormatter
            serializer.Serialize(ms, Me)
            ms.Position = 0
            NewScheduleListPlayingItem = serializer.Deserialize(ms)
            ms.Close()
            Return NewScheduleListPlayingItem
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

End Class
''' <summary>
''' Carries much the same playback state as ScheduleListPlayingItem but adds StartTime, Type and
''' EndTimeIsSet, has no Wait, loop or stop names, and creates its speech synthesizer and media
''' player when constructed.
''' </summary>
Public Class SchedulePlayingItem
    Inherits Common
    Private _Name As String
    Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property


    Private _PlayXTimes As Integer
    Public Property PlayXTimes As Integer
        Get
            Return _PlayXTimes
        End Get
        Set(value As Integer)
            _PlayXTimes = value
        End Set
    End Property
    Private _PlayCount As Integer
    Public Property PlayCount As Integer
        Get
            Return _PlayCount
        End Get
        Set(value As Integer)
            _PlayCount = value
        End Set
    End Property
    ''' <summary>
    ''' Each instance builds a new SpeechSynthesizer and AxWindowsMediaPlayer as soon as it is
    ''' constructed; replacing them through the setters does not dispose the earlier objects.
    ''' </summary>
    Private _SpeechSynthesizerObject As New Speech.Synthesis.SpeechSynthesizer
    Public Property SpeechSynthesizerObject As Speech.Synthesis.SpeechSynthesizer
        Get
            Return _SpeechSynthesizerObject
        End Get
        Set(value As Speech.Synthesis.SpeechSynthesizer)
            _SpeechSynthesizerObject = value
        End Set
    End Property

    Private _AxWindowsMediaPlayerObject As New AxWMPLib.AxWindowsMediaPlayer
    Public Property AxWindowsMediaPlayerObject As AxWMPLib.AxWindowsMediaPlayer
        Get
            Return _AxWindowsMediaPlayerObject
        End Get
        Set(value As AxWMPLib.AxWindowsMediaPlayer)
            _AxWindowsMediaPlayerObject = value
        End Set
    End Property
    Private _EndTime As Date
    Public Property EndTime As Date
        Get
            Return _EndTime
        End Get
        Set(value As Date)
            _EndTime = value
        End Set
    End Property
    Private _PlayForXSecondsValue As Integer
    Public Property PlayForXSecondsValue As Integer
        Get
            Return _PlayForXSecondsValue
        End Get
        Set(value As Integer)
            _PlayForXSecondsValue = value
        End Set
    End Property
    Private _Enabled As Boolean
    Public Property Enabled As Boolean
        Get
            Return _Enabled
        End Get
        Set(value As Boolean)
            _Enabled = value
        End Set
    End Property
    Private _HasStartedToPlay As Boolean
    Public Property HasStartedToPlay As Boolean
        Get
            Return _HasStartedToPlay
        End Get
        Set(value As Boolean)
            _HasStartedToPlay = value
        End Set
    End Property
    Private _HasStopped As Boolean
    Public Property HasStopped As Boolean
        Get
            Return _HasStopped
        End Get
        Set(value As Boolean)
            _HasStopped = value
        End Set
    End Property
    Private _PlayContiniously As Boolean
    Public Property PlayContiniously As Boolean
        Get
            Return _PlayContiniously
        End Get
        Set(value As Boolean)
            _PlayContiniously = value
        End Set
    End Property
    Private _IsASample As Boolean
    Public Property IsASample As Boolean
        Get
            Return _IsASample
        End Get
        Set(value As Boolean)
            _IsASample = value
        End Set
    End Property
    Private _HashCode As String
    Public Property HashCode As String
        Get
            Return _HashCode
        End Get
        Set(value As String)
            _HashCode = value
        End Set
    End Property
    ''' <summary>
    ''' StartTime and EndTime both default to Date.MinValue; nothing here checks that EndTime falls
    ''' after StartTime.
    ''' </summary>
    Private _StartTime As Date
    Public Property StartTime As Date
        Get
            Return _StartTime
        End Get
        Set(value As Date)
            _StartTime = value
        End Set
    End Property
    Private _Type As String
    Public Property Type As String
        Get
            Return _Type
        End Get
        Set(value As String)
            _Type = value
        End Set
    End Property

    Private _PlayType As String
    Public Property PlayType As String
        Get
            Return _PlayType
        End Get
        Set(value As String)
            _PlayType = value
        End Set
    End Property
    Private _DreamScript As New DreamScript
    Public Property DreamScript As DreamScript
        Get
            Return _DreamScript
        End Get
        Set(value As DreamScript)
            _DreamScript = value
        End Set
    End Property
    Private _Sound As New Sound
    Public Property Sound As Sound
        Get
            Return _Sound
        End Get
        Set(value As Sound)
            _Sound = value
        End Set
    End Property
    ''' <summary>
    ''' EndTime alone cannot show whether an end was chosen, since an unset Date still holds
    ''' Date.MinValue; this flag is stored separately and is not updated when EndTime is assigned.
    ''' </summary>
    Private _EndTimeIsSet As Boolean
    Public Property EndTimeIsSet As Boolean
        Get
            Return _EndTimeIsSet
        End Get
        Set(value As Boolean)
            _EndTimeIsSet = value
        End Set
    End Property
    Private _FileName As String

    ''' <summary>
    ''' On any exception during the round trip the handler is called and Nothing is returned.
    ''' </summary>
    Public Function Clone() As SchedulePlayingItem
        Try
            Dim NewSchedulePlayingItem As New SchedulePlayingItem
            Dim ms As New MemoryStream
            Dim serializer As New BinaryFormatter
            serializer.Serialize(ms, Me)
            ms.Position = 0
            NewSchedulePlayingItem = serializer.Deserialize(ms)
            ms.Close()
            Return NewSchedulePlayingItem
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

End Class

#End Region
