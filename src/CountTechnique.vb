' Holds the settings of one count technique as a serializable data object and makes deep copies of
' it. Clone writes the whole object graph to an in-memory binary stream and reads it back, so the
' copy shares no lists or nested objects with the original.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

''' <summary>
''' Clone depends on this attribute, since BinaryFormatter rejects types not marked serializable,
''' and the same holds for every object reachable from these properties.
''' </summary>
<Serializable()>
Public Class CountTechnique
  Inherits Common

#Region "Properties Region"

  Public Property Name As String
  Public Property StartCount As Long
  Public Property EndCount As Long
  Public Property CountAscending As Boolean
  Public Property WaitBetweenCount As Wait = New Wait
  Public Property DreamScriptCountInterval As Long
  Public Property ListOfDreamScript As List(Of DreamScript) = New List(Of DreamScript)
  Public Property RandomizeDreamScript As Boolean
  Public Property Author As Author = New Author
  Public Property IsASample As Boolean
  Public Property DateCreated As Date
  Public Property DateModified As Date
  Public Property Version As Version = New Version
  Public Property SavedApplicationVersion As Version = New Version
  Public Property BetaVersionIsOver As Boolean
  Public Property IsLocked As Boolean
  Public Property Comments As String
  Public Property IsCreatedFromBetaVersion As Boolean

#End Region

  Public Function Clone() As CountTechnique
    Try

      Dim _CountTechnique As CountTechnique = New CountTechnique
      Dim _MemoryStream As MemoryStream = New MemoryStream
      Dim _BinaryFormatter As BinaryFormatter = New BinaryFormatter

      _BinaryFormatter.Serialize(_MemoryStream, Me)
      ' Rewind after writing; otherwise Deserialize would start reading at the end of the stream
      ' and fail.
      _MemoryStream.Position = 0
      _CountTechnique = _BinaryFormatter.Deserialize(_MemoryStream)
      _MemoryStream.Close()

      Return _CountTechnique

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
      Return Nothing
    End Try
  End Function

End Class
