''' <summary>
''' Holds the name, dates, lock and sample flags and comments shared by derived classes such as
''' BinauralBeat, and makes independent copies of itself through Clone, which writes the object to a
''' memory stream with BinaryFormatter and reads it back, returning Nothing if that fails.
''' </summary>
<System.Serializable()>
Public Class Common

    Public Property Name As String
    Public Property DateCreated As Date
    Public Property DateModified As Date
    Public Property IsLocked As Boolean
    Public Property IsSample As Boolean
    Public Property Comments As String

    'This function Clone a class and return the clone, NOT a reference on the class !
    Public Function Clone() As Common
        Try
            Dim _Common As New Common
            Dim m As New System.IO.MemoryStream()
            Dim b As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            b.Serialize(m, Me)
            m.Position = 0
            _Common = CType(b.Deserialize(m), Common)
            m.Close()
            Return _Common
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

End Class
