' Stand-in for WMPLib.IWMPControls of the Windows Media Player interop assembly (no COM here).
' The implementation lives with the stand-in player control in AxWMPLib.
Namespace WMPLib

    Public Interface IWMPControls
        Sub play()
        Sub [stop]()
    End Interface

End Namespace
