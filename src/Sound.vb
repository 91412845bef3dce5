' One sound kept as serializable data: name, volume, file name, comments, version, author, lock
' and sample flags, and creation and modification dates. The properties only store values, with no
' range check on Volume and no check that FileName names an existing file. Clone makes a separate
' copy through a BinaryFormatter round trip and returns Nothing after handing any exception to the
' handler.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary  'this includes the binaryformatter
<Serializable()> Public Class Sound
    Inherits Common
    Private _Name As String

    Private _Volume As Integer
    Private _FileName As String

    Private _Comments As String
    ''' <summary>
    ''' Defaults to 0.0 until a version is assigned; SavedApplicationVersion is a separate object
    ''' with the same default.
    ''' </summary>
    Private _Version As New Version
    Private _IsASample As Boolean

    Private _DateCreated As Date
    Private _DateModified As Date
    ''' <summary>
    ''' The body is empty; the Version and Author objects come from field initializers before it
    ''' runs.
    ''' </summary>
    Public Sub New()
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private _SavedApplicationVersion As New Version
    Public Property SavedApplicationVersion As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(value As Version)
            _SavedApplicationVersion = value
        End Set
    End Property
    Public Property Author As New Author
    Public Property IsLocked As Boolean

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
    ''' <summary>
    ''' Starts at 0; any Integer, negative ones included, is accepted.
    ''' </summary>
    Public Property Volume() As Integer
        Get
            Return _Volume
        End Get
        Set(ByVal value As Integer)
            _Volume = value
        End Set
    End Property
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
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


    Public Property Version() As Version
        Get
            Return _Version
        End Get
        Set(ByVal value As Version)
            _Version = value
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

    Public Property DateCreated As Date
        Get
            Return _DateCreated
        End Get
        Set(value As Date)
            _DateCreated = value
        End Set
    End Property

    ''' <summary>
    ''' The copy carries its own Author and Version objects, so editing them on the copy leaves this
    ''' sound unchanged.
    ''' </summary>
    Public Function Clone() As Sound
        Try
            Dim NewSound As New Sound
            Dim ms As New MemoryStream
            Dim serializer As New BinaryFormatter
            serializer.Serialize(ms, Me)
            ' Rewinds so Deserialize starts at the first byte Serialize wrote.
            ms.Position = 0
            NewSound = serializer.Deserialize(ms)
            ms.Close()
            Return NewSound
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
#End Region

    'Beta Release only properties
    Public Property BetaVersionIsOver As Boolean
    Public Property IsCreatedFromBetaVersion As Boolean
    Public Property FileNameSavedToFile As String
End Class
