' Stand-in for WMPLib.IWMPMedia of the Windows Media Player interop assembly (no COM here).
' The media's facts come from sox's soxi; see SoxMedia.vb.
Namespace WMPLib

    Public Interface IWMPMedia
        ''' <summary>Length in seconds; 0 when sox cannot read the file.</summary>
        ReadOnly Property duration As Double
        ''' <summary>Number of attributes that getAttributeName can name.</summary>
        ReadOnly Property attributeCount As Integer
        ''' <summary>Name of the attribute at lIndex (0 to attributeCount - 1).</summary>
        Function getAttributeName(lIndex As Integer) As String
        ''' <summary>Value of the named attribute, "" when unknown. "AudioFormat" is empty
        ''' exactly when sox cannot read the file.</summary>
        Function getItemInfo(bstrItemName As String) As String
    End Interface

End Namespace
