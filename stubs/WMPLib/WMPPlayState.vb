' Stand-in for WMPLib.WMPPlayState of the Windows Media Player interop assembly (no COM here).
' Only the states that the program or the stand-in player use are present; each keeps Windows
' Media Player's number.
Namespace WMPLib

    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPlaying = 3
    End Enum

End Namespace
