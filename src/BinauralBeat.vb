''' <summary>
''' The attribute lets Clone pass the object through BinaryFormatter; Common is marked too, because
''' the inherited fields are written along with these.
''' </summary>
<Serializable()>
Public Class BinauralBeat
    Inherits Common

    'This Class holds the informations about the 2 tones (left and right)to be played in a headphone

    Public Sub New()

        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private _IsLocked As Boolean
    ''' <summary>
    ''' Same name as Common's IsLocked, so this property hides the base one; code holding the object
    ''' as Common reads and writes the base value, not this field. Name, Comments, DateCreated and
    ''' DateModified below behave the same way.
    ''' </summary>
    Public Property IsLocked As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal value As Boolean)
            _IsLocked = value
        End Set
    End Property

    Private _Name As String
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Private _Volume As Integer
    Public Property Volume As Integer
        Get
            Return _Volume
        End Get
        Set(ByVal value As Integer)
            _Volume = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; no range or sign check is made here, and the same holds for Volume and
    ''' RightToneFrequency.
    ''' </summary>
    Private _LeftToneFrequency As Integer
    Public Property LeftToneFrequency As Integer
        Get
            Return _LeftToneFrequency
        End Get
        Set(ByVal value As Integer)
            _LeftToneFrequency = value
        End Set
    End Property

    Private _RightToneFrequency As Integer
    Public Property RightToneFrequency As Integer
        Get
            Return _RightToneFrequency
        End Get
        Set(ByVal value As Integer)
            _RightToneFrequency = value
        End Set
    End Property

    Private _Comments As String
    Public Property Comments As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as a new Version rather than Nothing, so a freshly made object already has a value to
    ''' read and serialize; SavedApplicationVersion is set up the same way.
    ''' </summary>
    Private _Version As New Version
    Public Property Version As Version
        Get
            Return _Version
        End Get
        Set(ByVal value As Version)
            _Version = value
        End Set
    End Property

    ''' <summary>
    ''' A different name from Common's IsSample, so the two flags are held separately and setting
    ''' one leaves the other unchanged.
    ''' </summary>
    Private _IsASample As Boolean
    Public Property IsASample As Boolean
        Get
            Return _IsASample
        End Get
        Set(ByVal value As Boolean)
            _IsASample = value
        End Set
    End Property

    Private _DateCreated As Date
    Public Property DateCreated As Date
        Get
            Return _DateCreated
        End Get
        Set(ByVal value As Date)
            _DateCreated = value
        End Set
    End Property

    Private _DateModified As Date
    Public Property DateModified As Date
        Get
            Return _DateModified
        End Get
        Set(ByVal value As Date)
            _DateModified = value
        End Set
    End Property

    Private _SavedApplicationVersion As New Version
    Public Property SavedApplicationVersion As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(ByVal value As Version)
            _SavedApplicationVersion = value
        End Set
    End Property

    Private _BetaVersionIsOver As Boolean
    Public Property BetaVersionIsOver As Boolean
        Get
            Return _BetaVersionIsOver
        End Get
        Set(value As Boolean)
            _BetaVersionIsOver = value
        End Set
    End Property

    Private _IsCreatedFromBetaVersion As Boolean
    Public Property IsCreatedFromBetaVersion As Boolean
        Get
            Return _IsCreatedFromBetaVersion
        End Get
        Set(value As Boolean)
            _IsCreatedFromBetaVersion = value
        End Set
    End Property

    Private _FileNameSavedToFile As String
    Public Property FileNameSavedToFile As String
        Get
            Return _FileNameSavedToFile
        End Get
        Set(value As String)
            _FileNameSavedToFile = value
        End Set
    End Property

    'This function Clone a class and return the clone, NOT a reference on the class !
    Public Function Clone() As BinauralBeat
        ' Also hides Common.Clone. Makes a deep copy by serializing this object to memory and
        ' reading it back, so nested objects such as the Version values come back as new
        ' instances, not shared references.
        Try
            Dim _BinauralBeat As New BinauralBeat
            Dim m As New System.IO.MemoryStream()
            Dim b As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            b.Serialize(m, Me)
            ' Rewinds the stream after writing; without this, Deserialize would start reading at
            ' the end and fail.
            m.Position = 0
            _BinauralBeat = CType(b.Deserialize(m), BinauralBeat)
            m.Close()
            Return _BinauralBeat
        Catch ex As Exception
            ' On any failure the error goes to the handler and Nothing is returned, so callers
            ' must check the result before using it.
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

End Class
