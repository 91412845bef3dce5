' Holds a dream scenario: descriptive data, author and version details, flags and an ordered list
' of DreamScenarioItem objects. It can also return an independent deep copy of itself. The copy is
' made by serialization, so the class and everything it references must be serializable.
Imports System.IO

<Serializable()> Public Class DreamScenario
    Inherits Common

#Region "Public Properties"
    Private _Name As String
    ''' <summary>
    ''' Author and both version objects are created along with the scenario, so they start out
    ''' non-Nothing until a setter assigns Nothing.
    ''' </summary>
    Private _Author As New Author
    Private _Version As New Version
    Private _DateCreated As DateTime
    Private _Comments As String
    Private _SavedApplicationVersion As New Version
    Private _IsASample As Boolean
    Private _UseSSML As Boolean
    Private _DateModified As Date
    Private _IsLocked As Boolean

#End Region

#Region "Data items being used"
    ''' <summary>
    ''' Starts empty; the getter hands out this same list, so callers adding or removing items
    ''' change the scenario directly.
    ''' </summary>
    Private _ListOfDreamScenarioItems As New List(Of DreamScenarioItem)


#End Region

#Region "Public Functions"
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property Author() As Author
        Get
            Return _Author
        End Get
        Set(ByVal value As Author)
            _Author = value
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

    Public Property DateCreated() As DateTime
        Get
            Return _DateCreated
        End Get
        Set(ByVal value As DateTime)
            _DateCreated = value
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

    Public Property SavedApplicationVersion() As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(ByVal value As Version)
            _SavedApplicationVersion = value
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

    Public Property UseSSML() As Boolean
        Get
            Return _UseSSML
        End Get
        Set(ByVal value As Boolean)
            _UseSSML = value
        End Set
    End Property

    Public Property DateModified() As Date
        Get
            Return _DateModified
        End Get
        Set(ByVal value As Date)
            _DateModified = value
        End Set
    End Property

    Public Property IsLocked() As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal value As Boolean)
            _IsLocked = value
        End Set
    End Property

    Public Property ListOfDreamScenarioItems() As List(Of DreamScenarioItem)
        Get
            Return _ListOfDreamScenarioItems
        End Get
        Set(ByVal value As List(Of DreamScenarioItem))
            ' Replaces the whole list reference; a list shared with another scenario stays shared.
            _ListOfDreamScenarioItems = value
        End Set
    End Property

    ''' <summary>
    ''' Binary serialization gives the copy new list and item objects and copies of every other
    ''' serialized field, so editing it leaves the original untouched. If serialization fails, for
    ''' example because a referenced type is not serializable, the error goes to the shared
    ''' exception handler and Nothing is returned, so callers must check for Nothing.
    ''' </summary>
    Public Function Clone() As DreamScenario

        Try

            'The approach taken here was found at http://www.dotnetperls.com/memorystream
#Disable Warning BC42016
            ' This fresh instance is discarded when the deserialized result is assigned below.
            Dim ReturnDreamScenario As New DreamScenario
            ' Create a stream
            Dim DataStream As New MemoryStream

            ' Create the (de)serialiser
            Dim DataSerialiser As New Runtime.Serialization.Formatters.Binary.BinaryFormatter

            ' Covert to stream
            DataSerialiser.Serialize(DataStream, Me)

            ' Reset the position to the beginning of the stream
            DataStream.Position = 0

            ' Covert the stream back to the specified data type
            ReturnDreamScenario = DirectCast(DataSerialiser.Deserialize(DataStream), DreamScenario)

            ' Close the stream
            DataStream.Close()

            ' Return the dream scenario
            Return ReturnDreamScenario
#Enable Warning BC42016

        Catch ex As Exception

            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing

        End Try

    End Function


#End Region



End Class
