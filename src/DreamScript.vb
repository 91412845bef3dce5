' Holds one script's text and its descriptive details as a serializable object: name, author,
' version, category, comments, dates, the saved file name, and flags for sample, SSML, lock and
' beta status. Every property reads and writes its own private field with no checks, so any value,
' including Nothing, is stored exactly as given. Clone makes an independent copy by passing the
' whole object graph through binary serialization, so every type it reaches must stay
' serializable.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary


''' <summary>
''' Marked Serializable so BinaryFormatter in Clone can copy it; the base class and the Author and
''' Version field types must be serializable too, or Clone fails.
''' </summary>
<Serializable()> Public Class DreamScript
    Inherits Common


    Private _Name As String
    ''' <summary>
    ''' Author, Version and SavedApplicationVersion start as new instances on construction, while
    ''' the string fields start as Nothing and the Date fields hold their default value.
    ''' </summary>
    Private _Author As New Author
    Private _Version As New Version
    Private _Text As String
    Private _DateCreated As Date
    Private _Comments As String
    Private _Category As String
    Private _SavedApplicationVersion As New Version
    Private _IsASample As Boolean
    Private _UseSSML As Boolean
    Private _DateModified As Date
    Private _BetaVersionIsOver As Boolean
    Private _IsCreatedFromBetaVersion As Boolean
    Private _IsLocked As Boolean
    Private _FileNameSavedToFile As String

    Sub New()

        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Property IsLocked As Boolean
        Get
            Return _IsLocked
        End Get
        Set(value As Boolean)
            _IsLocked = value
        End Set
    End Property
    Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Property Author As Author
        Get
            Return _Author
        End Get
        Set(ByVal value As Author)
            _Author = value
        End Set
    End Property

    Property Version As Version
        Get
            Return _Version
        End Get
        Set(ByVal value As Version)
            _Version = value
        End Set
    End Property
    Property Text As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property
    Property DateCreated As Date
        Get
            Return _DateCreated
        End Get
        Set(ByVal value As Date)
            _DateCreated = value
        End Set
    End Property
    Property Comments As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property
    Property Category As String
        Get
            Return _Category
        End Get
        Set(ByVal value As String)
            _Category = value
        End Set
    End Property
    Property SavedApplicationVersion As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(ByVal value As Version)
            _SavedApplicationVersion = value
        End Set
    End Property
    Property IsASample As Boolean
        Get
            Return _IsASample
        End Get
        Set(ByVal value As Boolean)
            _IsASample = value
        End Set
    End Property
    Property UseSSML As Boolean
        Get
            Return _UseSSML
        End Get
        Set(ByVal value As Boolean)
            _UseSSML = value
        End Set
    End Property
    Property DateModified As Date
        Get
            Return _DateModified
        End Get
        Set(ByVal value As Date)
            _DateModified = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a deep copy that shares no Author or Version instances with this object, so edits to
    ''' the copy don't reach back to it; on any failure it reports through the exception handler and
    ''' returns Nothing, so callers must check the result.
    ''' </summary>
    Function Clone() As DreamScript

        Try
            Dim ObjectToPerformCloneOn As New DreamScript

            Dim mstream As New MemoryStream
            Dim binaryFormatter As New BinaryFormatter
            binaryFormatter.Serialize(mstream, Me)
            ' Rewinds the stream to its start; without this, Deserialize would begin reading at
            ' the end of the written data and fail.
            mstream.Position = 0
            ObjectToPerformCloneOn = binaryFormatter.Deserialize(mstream)
            mstream.Close()


            Return ObjectToPerformCloneOn
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try


    End Function


    Property BetaVersionIsOver As Boolean
        Get
            Return _BetaVersionIsOver
        End Get
        Set(ByVal value As Boolean)
            _BetaVersionIsOver = value
        End Set
    End Property
    Property IsCreatedFromBetaVersion As Boolean
        Get
            Return _IsCreatedFromBetaVersion
        End Get
        Set(ByVal value As Boolean)
            _IsCreatedFromBetaVersion = value
        End Set
    End Property
    ''' <summary>
    ''' Copied by Clone along with every other field, since binary serialization includes private
    ''' fields.
    ''' </summary>
    Property FileNameSavedToFile As String
        Get
            Return _FileNameSavedToFile
        End Get
        Set(value As String)
            _FileNameSavedToFile = value
        End Set
    End Property
End Class
