' Adds three public Boolean auto-property flags to the opening form; each starts False until other
' code sets it.
Option Explicit On
Imports System.Xml.Serialization
Imports WMPLib
Imports System.Math
Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

    Public Property IsDreamScriptToBePlayed As Boolean
    Public Property IsCountTechniqueToBePlayed As Boolean
    Public Property IsScheduleToBePlayed As Boolean

End Class
