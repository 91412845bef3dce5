' Stand-in for WMPLib.IWMPSettings of the Windows Media Player interop assembly (no COM here).
' The implementation lives with the stand-in player control in AxWMPLib.
Namespace WMPLib

    Public Interface IWMPSettings
        ''' <summary>Volume 0 to 100. Stored only: there is no audio device.</summary>
        Property volume As Integer
        ''' <summary>How many times play() plays the file through.</summary>
        Property playCount As Integer
        ''' <summary>Sets a mode on or off; "loop" makes play() repeat until stop().</summary>
        Sub setMode(bstrMode As String, varfMode As Boolean)
    End Interface

End Namespace
