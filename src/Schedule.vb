Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
''' <summary>
''' Holds a named list of ScheduleItem entries together with descriptive data: comments, author,
''' versions, creation and modification dates, and sample, beta and locked flags. Clone round-trips
''' the whole object through BinaryFormatter. That requires every type reachable from here to be
''' serializable, which includes the Common base class, ScheduleItem, Version and Author. A
''' non-serializable member makes Clone fail and return Nothing.
''' </summary>
<Serializable()> Public Class Schedule
    Inherits Common
    ' -----------------------------------------------------------
    ' __Schedule
    ' -----------------------------------------------------------
    Private _Name As String
    ''' <summary>
    ''' The list is created along with the instance, so a new Schedule starts with an empty list
    ''' rather than Nothing. The getter hands out this same list object, so Add or Remove through
    ''' ScheduleItemList changes this schedule directly. The setter can replace it with any list,
    ''' including Nothing.
    ''' </summary>
    Private _ScheduleItemList As New List(Of ScheduleItem)
    Private _Comments As String
    Private _IsASample As Boolean
    ''' <summary>
    ''' DateTime fields hold DateTime.MinValue until a caller assigns them. Nothing in the class
    ''' stamps creation or modification times itself.
    ''' </summary>
    Private _DateCreated As DateTime
    Private _DateModified As DateTime
    ''' <summary>
    ''' Version and Author instances are created eagerly so their getters return an object on a
    ''' fresh Schedule. Clone copies them as separate objects.
    ''' </summary>
    Private _Version As New Version
    Private _Author As New Author
    Private _SavedApplicationVersion As New Version
    Private _BetaVersionIsOver As Boolean
    Private _IsCreatedFromBetaVersion As Boolean
    Private _IsLocked As Boolean
    ''' <summary>
    ''' The string fields start as Nothing, not as empty strings, until assigned.
    ''' </summary>
    Private _FileNameSavedToFile As String

    ''' <summary>
    ''' The Try block is empty, so construction does nothing beyond the field initializers. Those
    ''' initializers run before this body, so an exception raised by one of them is not caught by
    ''' this handler.
    ''' </summary>
    Public Sub New()
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Property IsLocked() As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal value As Boolean)
            _IsLocked = value
        End Set
    End Property

    Property DateModified() As DateTime
        Get
            Return _DateModified
        End Get
        Set(ByVal value As DateTime)
            _DateModified = value
        End Set
    End Property

    Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property


    Property Version() As Version
        Get
            Return _Version
        End Get
        Set(ByVal value As Version)
            _Version = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing the list through the setter detaches any list previously obtained from the getter.
    ''' Edits made through that older reference no longer affect this schedule.
    ''' </summary>
    Property ScheduleItemList() As List(Of ScheduleItem)
        Get
            Return _ScheduleItemList
        End Get
        Set(ByVal value As List(Of ScheduleItem))
            _ScheduleItemList = value
        End Set
    End Property

    Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property

    Property IsASample() As Boolean
        Get
            Return _IsASample
        End Get
        Set(ByVal value As Boolean)
            _IsASample = value
        End Set
    End Property

    Property DateCreated() As DateTime
        Get
            Return _DateCreated
        End Get
        Set(ByVal value As DateTime)
            _DateCreated = value
        End Set
    End Property

    Property Author() As Author
        Get
            Return _Author
        End Get
        Set(ByVal value As Author)
            _Author = value
        End Set
    End Property

    Property SavedApplicationVersion() As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(ByVal value As Version)
            _SavedApplicationVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a deep copy by binary-serializing Me into memory and deserializing it again. The
    ''' returned Schedule therefore has its own item list, its own ScheduleItem objects and its own
    ''' nested Sound, DreamScript, Author and Version objects, none of them shared with the
    ''' original. On any exception the handler receives it and Nothing is returned, so callers must
    ''' check for Nothing before using the copy.
    ''' </summary>
    Function Clone() As Schedule
        ' -----------------------------------------------------------------------------------------------------------------
        ' Function to Clone (Deep Copy) This Class
        ' Please note the following:
        '   1) The Class top level must be serializable - IE. Add the <Serializable()> statement before the classname 
        '   2) The Class can not have a control as a property.
        ' -----------------------------------------------------------------------------------------------------------------

        Try
            ' Shallow Copies
            Dim CloneState As Schedule = New Schedule
            ' The serialized bytes live only in this in-memory stream for the duration of the
            ' call. No file is involved.
            Dim memoryStream As New MemoryStream()
            Dim binaryFormatter As New BinaryFormatter()

            ' Deep Copy / Clone
            binaryFormatter.Serialize(memoryStream, Me)

            ' After Serialize the stream position sits at the end of the written bytes. Without
            ' rewinding to zero, Deserialize would start reading past the data and throw.
            memoryStream.Position = 0
            ' The stream holds exactly the graph serialized from Me, so the root object comes back
            ' with the same runtime type and DirectCast to Schedule succeeds.
            CloneState = DirectCast(binaryFormatter.Deserialize(memoryStream), Schedule) 'Deserialize method 

            memoryStream.Close()

            Return CloneState

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' Nothing is the failure signal. It is distinct from a valid clone, which always has a
            ' non-Nothing item list because that list is initialized on creation.
            Return Nothing
        End Try
    End Function


    Property BetaVersionIsOver() As Boolean
        Get
            Return _BetaVersionIsOver
        End Get
        Set(ByVal value As Boolean)
            _BetaVersionIsOver = value
        End Set
    End Property

    Property IsCreatedFromBetaVersion() As Boolean
        Get
            Return _IsCreatedFromBetaVersion
        End Get
        Set(ByVal value As Boolean)
            _IsCreatedFromBetaVersion = value
        End Set
    End Property

    Property FileNameSavedToFile() As String
        Get
            Return _FileNameSavedToFile
        End Get
        Set(ByVal value As String)
            _FileNameSavedToFile = value
        End Set
    End Property
End Class


''' <summary>
''' One entry of a Schedule's item list. It records start and end times, how the item plays (type,
''' repeat count, seconds, a time string), the Sound and DreamScript it uses, and the same metadata
''' and flags as Schedule. It must stay serializable, because Schedule.Clone serializes every item
''' in the list and ScheduleItem.Clone serializes the item on its own.
''' </summary>
<Serializable()> Public Class ScheduleItem
     Inherits Common
    ' -----------------------------------------------------------
    ' _ScheduleItem
    ' -----------------------------------------------------------
    Private _Name As String
    Private _Version As New Version
    ''' <summary>
    ''' StartTime and EndTime default to DateTime.MinValue. EndTimeIsSet and
    ''' IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying are stored separately, and nothing
    ''' in the class keeps these four values consistent with each other. Callers that change one
    ''' must update the others.
    ''' </summary>
    Private _StartTime As DateTime
    Private _EndTime As DateTime
    Private _ItemType As String
    ''' <summary>
    ''' Sound and DreamScript objects are created with the item, so ItemSound and ItemDreamScript
    ''' are never Nothing on a new instance unless a caller assigns Nothing.
    ''' </summary>
    Private _ItemSound As New Sound
    Private _ItemDreamScript As New DreamScript
    Private _Comments As String
    Private _Started As Boolean
    Private _Author As New Author
    Private _IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying As Boolean
    ''' <summary>
    ''' ItemPlayType and ItemPlay24HourFormat are free strings. The setters accept any text without
    ''' checking it against a list of allowed values.
    ''' </summary>
    Private _ItemPlayType As String
    ''' <summary>
    ''' The counts default to 0 and their setters do no range checks. Zero and negative values are
    ''' stored as given.
    ''' </summary>
    Private _ItemPlayXTimes As Integer
    Private _ItemPlayXSeconds As Integer
    Private _ItemPlay24HourFormat As String
    Private _IsASample As Boolean

    Private _DateCreated As DateTime
    Private _DateModified As DateTime

    Private _EndTimeIsSet As Boolean
    Private _SavedApplicationVersion As New Version
    Private _BetaVersionIsOver As Boolean
    Private _IsCreatedFromBetaVersion As Boolean
    Private _IsLocked As Boolean
    Private _FileNameSavedToFile As String


    ''' <summary>
    ''' As with Schedule, the empty Try means the constructor adds nothing to the field
    ''' initializers. Exceptions raised by those initializers are not caught here.
    ''' </summary>
    Public Sub New()
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Property IsLocked() As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal value As Boolean)
            _IsLocked = value
        End Set
    End Property

    Property Version() As Version
        Get
            Return _Version
        End Get
        Set(ByVal value As Version)
            _Version = value
        End Set
    End Property

    Property DateModified() As DateTime
        Get
            Return _DateModified
        End Get
        Set(ByVal value As DateTime)
            _DateModified = value
        End Set
    End Property

    Property [Name]() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property



    Property StartTime() As DateTime
        Get
            Return _StartTime
        End Get
        Set(value As DateTime)
            _StartTime = value
        End Set
    End Property

    Property EndTime() As DateTime
        Get
            Return _EndTime
        End Get
        Set(value As DateTime)
            _EndTime = value
        End Set
    End Property

    Property [ItemType]() As String
        Get
            Return _ItemType
        End Get
        Set(ByVal value As String)
            _ItemType = value
        End Set
    End Property


    Property [ItemSound]() As Sound
        Get
            Return _ItemSound
        End Get
        Set(ByVal value As Sound)
            _ItemSound = value
        End Set
    End Property


    Property [ItemDreamScript]() As DreamScript
        Get
            Return _ItemDreamScript
        End Get
        Set(ByVal value As DreamScript)
            _ItemDreamScript = value
        End Set
    End Property


    Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property

    Property [Started]() As Boolean
        Get
            Return _Started
        End Get
        Set(ByVal value As Boolean)
            _Started = value
        End Set
    End Property

    Property Author() As Author
        Get
            Return _Author
        End Get
        Set(ByVal value As Author)
            _Author = value
        End Set
    End Property


    Property IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying() As Boolean
        Get
            Return _IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying
        End Get
        Set(value As Boolean)
            _IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = value
        End Set
    End Property

    Property ItemPlayType() As String
        Get
            Return _ItemPlayType
        End Get
        Set(ByVal value As String)
            _ItemPlayType = value
        End Set
    End Property

    Property ItemPlayXTimes() As Integer
        Get
            Return _ItemPlayXTimes
        End Get
        Set(value As Integer)
            _ItemPlayXTimes = value
        End Set
    End Property

    Property ItemPlayXSeconds() As Integer
        Get
            Return _ItemPlayXSeconds
        End Get
        Set(value As Integer)
            _ItemPlayXSeconds = value
        End Set
    End Property


    Property ItemPlay24HourFormat() As String
        Get
            Return _ItemPlay24HourFormat
        End Get
        Set(ByVal value As String)
            _ItemPlay24HourFormat = value
        End Set
    End Property

    Property IsASample() As Boolean
        Get
            Return _IsASample
        End Get
        Set(ByVal value As Boolean)
            _IsASample = value
        End Set
    End Property

    Property DateCreated() As DateTime
        Get
            Return _DateCreated
        End Get
        Set(ByVal value As DateTime)
            _DateCreated = value
        End Set
    End Property

    Property EndTimeIsSet() As Boolean
        Get
            Return _EndTimeIsSet
        End Get
        Set(ByVal value As Boolean)
            _EndTimeIsSet = value
        End Set
    End Property

    Property SavedApplicationVersion() As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(ByVal value As Version)
            _SavedApplicationVersion = value
        End Set
    End Property


    ''' <summary>
    ''' Deep-copies this item through an in-memory BinaryFormatter round trip, as Schedule.Clone
    ''' does for a whole schedule. Edits to the copy's Sound, DreamScript, Author or Version
    ''' therefore do not reach the original item or any schedule that contains it. On any exception
    ''' the handler receives it and Nothing is returned.
    ''' </summary>
    Function Clone() As ScheduleItem
        ' -----------------------------------------------------------------------------------------------------------------
        ' Function to Clone (Deep Copy) This Class
        ' Please note the following:
        '   1) The Class top level must be serializable - IE. Add the <Serializable()> statement before the classname 
        '   2) The Class can not have a control as a property.
        ' -----------------------------------------------------------------------------------------------------------------

        Try
            ' Shallow Copies
            Dim CloneState As ScheduleItem = New ScheduleItem
            Dim memoryStream As New MemoryStream()
            Dim binaryFormatter As New BinaryFormatter()

            ' Deep Copy / Clone
            binaryFormatter.Serialize(memoryStream, Me)

            ' The stream must be rewound to position zero after Serialize. Otherwise Deserialize
            ' reads from the end of the data and throws.
            memoryStream.Position = 0
            CloneState = DirectCast(binaryFormatter.Deserialize(memoryStream), ScheduleItem) 'Deserialize method 

            memoryStream.Close()

            Return CloneState

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' Callers must treat Nothing as a failed clone.
            Return Nothing
        End Try
    End Function

    Property BetaVersionIsOver() As Boolean
        Get
            Return _BetaVersionIsOver
        End Get
        Set(ByVal value As Boolean)
            _BetaVersionIsOver = value
        End Set
    End Property

    Property IsCreatedFromBetaVersion() As Boolean
        Get
            Return _IsCreatedFromBetaVersion
        End Get
        Set(ByVal value As Boolean)
            _IsCreatedFromBetaVersion = value
        End Set
    End Property

    Property FileNameSavedToFile() As String
        Get
            Return _FileNameSavedToFile
        End Get
        Set(ByVal value As String)
            _FileNameSavedToFile = value
        End Set
    End Property
End Class
