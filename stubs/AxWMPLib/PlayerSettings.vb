' Stand-in part of the AxWMPLib wrapper (no COM and no Windows Media Player here): the settings
' object behind AxWindowsMediaPlayer.settings.
Imports System
Imports System.Collections.Generic
Imports WMPLib

Namespace AxWMPLib

    ''' <summary>
    ''' Holds the player's volume (clamped to 0 to 100), play count and named modes under one lock;
    ''' the player reads IsLooping and TimesToPlay (play count, at least 1) to time when a playing
    ''' ends.
    ''' </summary>
    Friend NotInheritable Class PlayerSettings
        Implements IWMPSettings

        Private ReadOnly _gate As New Object()
        Private _volume As Integer = 50
        Private _playCount As Integer = 1
        Private ReadOnly _modes As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)

        Public Property volume As Integer Implements IWMPSettings.volume
            Get
                SyncLock _gate
                    Return _volume
                End SyncLock
            End Get
            Set(value As Integer)
                SyncLock _gate
                    _volume = Math.Max(0, Math.Min(100, value))
                End SyncLock
            End Set
        End Property

        Public Property playCount As Integer Implements IWMPSettings.playCount
            Get
                SyncLock _gate
                    Return _playCount
                End SyncLock
            End Get
            Set(value As Integer)
                SyncLock _gate
                    _playCount = value
                End SyncLock
            End Set
        End Property

        Public Sub setMode(bstrMode As String, varfMode As Boolean) Implements IWMPSettings.setMode
            SyncLock _gate
                _modes(If(bstrMode, "")) = varfMode
            End SyncLock
        End Sub

        ''' <summary>True once setMode("loop", True) was called (and not undone).</summary>
        Friend ReadOnly Property IsLooping As Boolean
            Get
                SyncLock _gate
                    Dim value As Boolean
                    Return _modes.TryGetValue("loop", value) AndAlso value
                End SyncLock
            End Get
        End Property

        ''' <summary>Times a play() plays the file through: playCount, at least once.</summary>
        Friend ReadOnly Property TimesToPlay As Integer
            Get
                SyncLock _gate
                    Return Math.Max(1, _playCount)
                End SyncLock
            End Get
        End Property

    End Class

End Namespace
