' Stand-in for the WMPLib.WindowsMediaPlayer COM class (no COM and no Windows Media Player here).
' It only hands out media objects, which read the file through sox's soxi. Nothing in it touches
' the user interface, so it can be used from any thread.
Namespace WMPLib

    Public Class WindowsMediaPlayer

        ''' <summary>A media object for the file at bstrURL. The file is read only when one of
        ''' the media's members is used.</summary>
        Public Function newMedia(bstrURL As String) As IWMPMedia
            Return New SoxMedia(bstrURL)
        End Function

    End Class

End Namespace
