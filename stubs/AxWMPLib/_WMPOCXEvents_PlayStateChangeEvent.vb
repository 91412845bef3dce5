' Stand-in for AxWMPLib._WMPOCXEvents_PlayStateChangeEvent of the Windows Media Player ActiveX
' wrapper (no COM here): the data of AxWindowsMediaPlayer.PlayStateChange.
Namespace AxWMPLib

    Public Class _WMPOCXEvents_PlayStateChangeEvent

        ''' <summary>The state announced, as a WMPLib.WMPPlayState number.</summary>
        Public newState As Integer

        Public Sub New(newState As Integer)
            Me.newState = newState
        End Sub

    End Class

End Namespace
