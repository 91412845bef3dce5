Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
<Serializable()> Public Class ResourceSound
    Inherits Common
    ' -----------------------------------------------------------
    ' k_ResourceSound
    ' -----------------------------------------------------------

    Private _Name As String
    Private _FileName As String
    Private _MD5Hash As String
    Private _FullFileName As String
    Private _Duration As Double

    Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

    Property MD5Hash() As String
        Get
            Return _MD5Hash
        End Get
        Set(ByVal value As String)
            _MD5Hash = value
        End Set
    End Property


    Property FullFileName() As String
        Get
            Return _FullFileName
        End Get
        Set(ByVal value As String)
            _FullFileName = value
        End Set
    End Property

    Property Duration() As Double
        Get
            Return _Duration
        End Get
        Set(ByVal value As Double)
            _Duration = value
        End Set
    End Property


    Function Clone() As ResourceSound
        ' -----------------------------------------------------------------------------------------------------------------
        ' Function to Clone (Deep Copy) This Class
        ' Please note the following:
        '   1) The Class top level must be serializable - IE. Add the <Serializable()> statement before the classname 
        '   2) The Class can not have a control as a property.
        ' -----------------------------------------------------------------------------------------------------------------

        Try
            ' Shallow Copies
            Dim CloneState As ResourceSound = New ResourceSound
            Dim memoryStream As New MemoryStream()
            Dim binaryFormatter As New BinaryFormatter()

            ' Deep Copy / Clone
            binaryFormatter.Serialize(memoryStream, Me)

            memoryStream.Position = 0
            CloneState = DirectCast(binaryFormatter.Deserialize(memoryStream), ResourceSound) 'Deserialize method 

            memoryStream.Close()

            Return CloneState

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
End Class


<Serializable()> Public Class ResourceSoundPackage
    Inherits Common
    ' -----------------------------------------------------------
    ' _Sound_Package
    ' -----------------------------------------------------------

    Private _Name As String
    Private _ResourceSoundList As New List(Of ResourceSound)

    Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Property ResourceSoundList() As List(Of ResourceSound)
        Get
            Return _ResourceSoundList
        End Get
        Set(ByVal value As List(Of ResourceSound))
            _ResourceSoundList = value
        End Set
    End Property

    Function Clone() As ResourceSoundPackage
        ' -----------------------------------------------------------------------------------------------------------------
        ' Function to Clone (Deep Copy) This Class
        ' Please note the following:
        '   1) The Class top level must be serializable - IE. Add the <Serializable()> statement before the classname 
        '   2) The Class can not have a control as a property.
        ' -----------------------------------------------------------------------------------------------------------------

        Try
            ' Shallow Copies
            Dim CloneState As ResourceSoundPackage = New ResourceSoundPackage
            Dim memoryStream As New MemoryStream()
            Dim binaryFormatter As New BinaryFormatter()

            ' Deep Copy / Clone
            binaryFormatter.Serialize(memoryStream, Me)

            memoryStream.Position = 0
            CloneState = DirectCast(binaryFormatter.Deserialize(memoryStream), ResourceSoundPackage) 'Deserialize method 

            memoryStream.Close()

            Return CloneState

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
End Class
