' A serializable schedule: a named, versioned list of ScheduleListItem entries with comments,
' author, creation and modification dates, start and end times, and flags that record how those
' times were obtained. Every property only stores its value with no checks, so keeping dates,
' times and flags consistent is up to the callers. Clone makes an independent deep copy by writing
' the whole object graph to a memory stream with BinaryFormatter and reading it back, so the copy
' shares no items, author or version object with the original.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
<Serializable()> Public Class ScheduleList
    Inherits Common
    Private _Name As String
    Public Property IsLocked As Boolean

    ''' <summary>
    ''' A new Version() reads 0.0, so a list reports version 0.0 until a real version is assigned.
    ''' </summary>
    Private _Version As New System.Version
#Region "List Properties"
    ''' <summary>
    ''' The getter hands out the live list, so adding or removing items through ItemList changes
    ''' this schedule directly; the setter swaps the whole reference and accepts Nothing.
    ''' </summary>
    Private _ItemList As New System.Collections.Generic.List(Of ScheduleListItem)
    Private _Comments As String
#End Region
    Private _StartTime As Date 'date and time when the playtime first starts
    ''' <summary>
    ''' Stored apart from _StartTime; nothing in this class sets or clears it when the start time
    ''' changes, and the same holds for the end-time flag below.
    ''' </summary>
    Private _IsStartTimeDerivedFromPlayButton As Boolean
    Private _EndTime As Date 'date and time when the play time finishes
    Private _IsEndTimeDerivedFromAfterScheduleListHasFinishedPlaying As Boolean
    Private _IsASample As Boolean
    Private _Author As New Author
    Private _DateCreated As Date
    Private _DateModified As Date
#Region "Methods"
    Public Property DateModified As Date
        Get
            Return _DateModified
        End Get
        Set(value As Date)
            _DateModified = value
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
    Public Property Version() As Version
        Get
            Return _Version
        End Get
        Set(ByVal value As Version)
            _Version = value
        End Set
    End Property
    Public Property ItemList() As System.Collections.Generic.List(Of ScheduleListItem)
        Get
            Return _ItemList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ScheduleListItem))
            _ItemList = value
        End Set
    End Property
    Public Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property
    Public Property StartTime As Date
        Get
            Return _StartTime
        End Get
        Set(value As Date)
            _StartTime = value
        End Set
    End Property
    Public Property IsStartTimeDerivedFromPlayButton As Boolean
        Get
            Return _IsStartTimeDerivedFromPlayButton
        End Get
        Set(value As Boolean)
            _IsStartTimeDerivedFromPlayButton = value
        End Set
    End Property
    Public Property EndTime As Date
        Get
            Return _EndTime
        End Get
        Set(value As Date)
            _EndTime = value
        End Set
    End Property
    Public Property IsEndTimeDerivedFromAfterScheduleListHasFinishedPlaying As Boolean
        Get
            Return _IsEndTimeDerivedFromAfterScheduleListHasFinishedPlaying
        End Get
        Set(value As Boolean)
            _IsEndTimeDerivedFromAfterScheduleListHasFinishedPlaying = value
        End Set
    End Property
    Public Property IsASample() As Boolean
        Get
            Return _IsASample
        End Get
        Set(ByVal value As Boolean)
            _IsASample = value
        End Set
    End Property
    Public Property Author As Author
        Get
            Return _Author
        End Get
        Set(value As Author)
            _Author = value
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
    Public Property SavedApplicationVersion As New Version
    ''' <summary>
    ''' Every object reachable from this one, including each item, its author and version, is
    ''' written out, and each must be serializable for the copy to succeed. On any exception the
    ''' handler is called and Nothing is returned, so callers must test the result.
    ''' </summary>
    Public Function Clone() As ScheduleList
        Try
            Dim NewScheduleList As New ScheduleList
            Dim ms As New MemoryStream
            Dim serializer As New BinaryFormatter
            serializer.Serialize(ms, Me)
            ' Serialize leaves the stream at its end; rewinding to 0 lets Deserialize read the
            ' bytes just written instead of hitting end of stream.
            ms.Position = 0
            ' BinaryFormatter rebuilds the object without running New or the field initializers,
            ' so every field comes from the stream; the instance created on the declaration line
            ' is replaced.
            NewScheduleList = serializer.Deserialize(ms)
            ms.Close()
            Return NewScheduleList
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
    Public Property BetaVersionIsOver As Boolean
    Public Property IsCreatedFromBetaVersion As Boolean
    Public Property FileNameSavedToFile As String
#End Region

#Region "Constructors Destructors"
    ''' <summary>
    ''' The fields are already set up by their initializers before this body runs.
    ''' </summary>
    Public Sub New()
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region
End Class
