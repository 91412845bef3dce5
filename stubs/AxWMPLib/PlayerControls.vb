' Stand-in part of the AxWMPLib wrapper (no COM and no Windows Media Player here): the transport
' object behind AxWindowsMediaPlayer.Ctlcontrols, which hands play and stop to the player.
Imports WMPLib

Namespace AxWMPLib

    Friend NotInheritable Class PlayerControls
        Implements IWMPControls

        Private ReadOnly _player As AxWindowsMediaPlayer

        Friend Sub New(player As AxWindowsMediaPlayer)
            _player = player
        End Sub

        Public Sub play() Implements IWMPControls.play
            _player.StartPlaying()
        End Sub

        Public Sub [stop]() Implements IWMPControls.stop
            _player.StopPlaying()
        End Sub

    End Class

End Namespace
