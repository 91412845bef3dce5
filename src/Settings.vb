' Holds a named settings object with a list of ListView column headers and the path of its
' settings file, and looks headers up by name. GetColumnHeaderViaName asks
' GetColumnHeaderObjectFromColumnHeaderObjectListViaName for the stored header, which in turn gets
' its position from GetIndexOfColumnHeaderObjectInColumnHeaderObjectList, and then returns a clone
' of that header. Clone copies the whole settings object through a BinaryFormatter round trip.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
<Serializable()> Public Class Settings
    Private _Name As String
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property


    Private _ListViewColumnHeaders As New System.Collections.Generic.List(Of System.Windows.Forms.ColumnHeader)
    Public Property ListViewColumnHeaders As System.Collections.Generic.List(Of System.Windows.Forms.ColumnHeader)
        Get
            Return _ListViewColumnHeaders
        End Get
        Set(value As System.Collections.Generic.List(Of System.Windows.Forms.ColumnHeader))
            _ListViewColumnHeaders = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a copy made by ColumnHeader.Clone, so changes to the result do not touch the stored
    ''' header. With no match the lookup gives Nothing, calling Clone on it throws, and the handler
    ''' receives that exception before Nothing is returned.
    ''' </summary>
    Public Function GetColumnHeaderViaName(ByVal Name As String) As System.Windows.Forms.ColumnHeader
        Try
            Dim ColumnHeaderObject As System.Windows.Forms.ColumnHeader

            ColumnHeaderObject = GetColumnHeaderObjectFromColumnHeaderObjectListViaName(Name, _ListViewColumnHeaders).Clone
            Return ColumnHeaderObject
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' When names repeat, the first match wins. FindIndex gives -1 when there is no match. An
    ''' exception also gives -1, so it is not taken for a match at the first position.
    ''' </summary>
    Public Function GetIndexOfColumnHeaderObjectInColumnHeaderObjectList(ByVal ColumnHeaderObjectName As String, ByVal ListOfColumnHeaderObjects As System.Collections.Generic.List(Of System.Windows.Forms.ColumnHeader)) As Integer
        Try
            Return ListOfColumnHeaderObjects.FindIndex(Function(item As System.Windows.Forms.ColumnHeader) item.Name = ColumnHeaderObjectName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function
    Public Function GetColumnHeaderObjectFromColumnHeaderObjectListViaName(ByVal ColumnHeaderObjectName As String, ByVal ListOfColumnHeaderObjects As System.Collections.Generic.List(Of System.Windows.Forms.ColumnHeader)) As System.Windows.Forms.ColumnHeader
        Try
            Dim Index As Integer
            Index = GetIndexOfColumnHeaderObjectInColumnHeaderObjectList(ColumnHeaderObjectName, ListOfColumnHeaderObjects)
            Dim NewColumnHeaderObject As System.Windows.Forms.ColumnHeader
            ' When the lookup gave -1, Item throws ArgumentOutOfRangeException, which is caught
            ' below and turned into Nothing; on a match the stored instance itself is returned,
            ' not a copy.
            NewColumnHeaderObject = ListOfColumnHeaderObjects.Item(Index)
            Return NewColumnHeaderObject
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Any exception while writing or reading the stream goes to the handler and Nothing is
    ''' returned.
    ''' </summary>
    Public Function Clone() As Settings
        Try
            Dim NewSettings As New Settings
            Dim ms As New MemoryStream
            Dim serializer As New BinaryFormatter
            serializer.Serialize(ms, Me)
            ms.Position = 0
            NewSettings = serializer.Deserialize(ms)
            ms.Close()
            Return NewSettings
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
    Public Property PathToSettingsFile As String

End Class
