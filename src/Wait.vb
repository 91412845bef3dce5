''' <summary>
''' Holds a set of values (name, lock flag, text and seconds values, comments, dates, versions and
''' author) as properties, each backed by a private field, and can make an independent deep copy of
''' itself. Clone writes the whole object graph to a memory stream with BinaryFormatter and reads it
''' back. That graph includes the Author and Version objects and the fields inherited from Common,
''' so the copy shares no references with the original. The Serializable attribute here is what lets
''' that round trip run.
''' </summary>
<Serializable()>
Public Class Wait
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

    Private _IsLocked As Boolean
    Property IsLocked() As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal value As Boolean)
            _IsLocked = value
        End Set
    End Property

    Private _StringValue As String
    Property StringValue As String
        Get
            Return _StringValue
        End Get
        Set(value As String)
            _StringValue = value
        End Set
    End Property


    Private _SecondsSelected As Boolean
    Property SecondsSelected As Boolean
        Get
            Return _SecondsSelected
        End Get
        Set(value As Boolean)
            _SecondsSelected = value
        End Set
    End Property

    Private _Comments As String
    Property Comments As String
        Get
            Return _Comments
        End Get
        Set(value As String)
            _Comments = value
        End Set
    End Property

    Private _SecondsValue As Integer
    Property SecondsValue As Integer
        Get
            Return _SecondsValue
        End Get
        Set(value As Integer)
            _SecondsValue = value
        End Set
    End Property

    ''' <summary>
    ''' This field is created up front, like _SavedApplicationVersion and _Author, so a new instance
    ''' does not return Nothing from these getters until a caller assigns Nothing.
    ''' </summary>
    Private _Version As New Version
    Property Version() As Version
        Get
            Return _Version
        End Get
        Set(ByVal value As Version)
            _Version = value
        End Set
    End Property

    Private _IsASample As Boolean
    Property IsASample() As Boolean
        Get
            Return _IsASample
        End Get
        Set(ByVal value As Boolean)
            _IsASample = value
        End Set
    End Property

    ''' <summary>
    ''' Not filled in automatically; it holds the default Date value until a caller assigns one.
    ''' </summary>
    Private _DateCreated As Date
    Property DateCreated() As Date
        Get
            Return _DateCreated
        End Get
        Set(ByVal value As Date)
            _DateCreated = value
        End Set
    End Property

    Private _DateModified As Date
    Property DateModified() As Date
        Get
            Return _DateModified
        End Get
        Set(ByVal value As Date)
            _DateModified = value
        End Set
    End Property

    Private _SavedApplicationVersion As New Version
    Property SavedApplicationVersion() As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(ByVal value As Version)
            _SavedApplicationVersion = value
        End Set
    End Property

    Private _Author As New Author
    Property Author() As Author
        Get
            Return _Author
        End Get
        Set(ByVal value As Author)
            _Author = value
        End Set
    End Property

    ''' <summary>
    ''' This performs a deep clone
    ''' </summary>
    Public Function Clone() As Wait
        Try
            Dim o As New Wait
            Dim stream As New System.IO.MemoryStream()
            Dim serializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            ' Serializes every field reachable from this object. A field whose type lacks the
            ' Serializable attribute makes this throw, which ends in the Catch and a Nothing
            ' result.
            serializer.Serialize(stream, Me)
            ' Rewinds to the start, because after writing, the position sits at the end and
            ' Deserialize would find no data.
            stream.Position = 0
            ' Deserializing builds fresh copies of every referenced object, which is why the clone
            ' is deep rather than sharing Author or Version with the original.
            o = CType(serializer.Deserialize(stream), Wait)
            stream.Close()
            Return o
        Catch ex As Exception
            ' Any failure is reported through the shared exception handler and Clone returns
            ' Nothing, so callers must check the result before using it.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    Private _BetaVersionIsOver As Boolean
    Property BetaVersionIsOver() As Boolean
        Get
            Return _BetaVersionIsOver
        End Get
        Set(ByVal value As Boolean)
            _BetaVersionIsOver = value
        End Set
    End Property

    Private _IsCreatedFromBetaVersion As Boolean
    Property IsCreatedFromBetaVersion() As Boolean
        Get
            Return _IsCreatedFromBetaVersion
        End Get
        Set(ByVal value As Boolean)
            _IsCreatedFromBetaVersion = value
        End Set
    End Property

    Private _FileNameSavedToFile As String
    Property FileNameSavedToFile() As String
        Get
            Return _FileNameSavedToFile
        End Get
        Set(ByVal value As String)
            _FileNameSavedToFile = value
        End Set
    End Property


End Class
