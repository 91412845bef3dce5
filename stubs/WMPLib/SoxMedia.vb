' Stand-in part of the WMPLib interop assembly (no COM and no Windows Media Player here):
' the media object behind newMedia. Every fact about the file comes from Debian's sox, by running
' "soxi -<flag> file" once per fact the caller asks for and keeping the answer.
Imports System
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO

Namespace WMPLib

    Friend NotInheritable Class SoxMedia
        Implements IWMPMedia

        ' Attributes that sox can tell, with the soxi flag answering each, in listing order.
        ' "SourceURL" and "FileSize" come from the file system instead.
        Private Shared ReadOnly SoxiFlags As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"FileType", "-t"},
            {"Duration", "-D"},
            {"AudioFormat", "-e"},
            {"Channels", "-c"},
            {"SampleRate", "-r"},
            {"BitsPerSample", "-b"},
            {"Bitrate", "-B"}
        }
        Private Shared ReadOnly ListedNames As String() = {
            "SourceURL", "FileType", "FileSize", "Duration", "AudioFormat",
            "Channels", "SampleRate", "BitsPerSample", "Bitrate"
        }

        Private ReadOnly _gate As New Object()
        Private ReadOnly _url As String
        Private ReadOnly _fullPath As String
        ' Flag -> soxi's trimmed output, or Nothing where soxi failed.
        Private ReadOnly _answers As New Dictionary(Of String, String)(StringComparer.Ordinal)
        Private _names As List(Of String)
        Private _comments As Dictionary(Of String, String)

        Friend Sub New(url As String)
            _url = If(url, "")
            _fullPath = ResolvePath(_url)
        End Sub

        Public ReadOnly Property duration As Double Implements IWMPMedia.duration
            Get
                Dim text = Ask("-D")
                Dim seconds As Double
                If text IsNot Nothing AndAlso
                   Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, seconds) AndAlso
                   seconds > 0 AndAlso Not Double.IsInfinity(seconds) Then
                    Return seconds
                End If
                Return 0
            End Get
        End Property

        Public ReadOnly Property attributeCount As Integer Implements IWMPMedia.attributeCount
            Get
                Return Names().Count
            End Get
        End Property

        Public Function getAttributeName(lIndex As Integer) As String Implements IWMPMedia.getAttributeName
            Dim list = Names()
            If lIndex < 0 OrElse lIndex >= list.Count Then
                Throw New ArgumentOutOfRangeException(NameOf(lIndex), lIndex, "No attribute has this index.")
            End If
            Return list(lIndex)
        End Function

        Public Function getItemInfo(bstrItemName As String) As String Implements IWMPMedia.getItemInfo
            Dim name = If(bstrItemName, "")
            Select Case name.ToUpperInvariant()
                Case "SOURCEURL"
                    Return _url
                Case "FILESIZE"
                    If Not IsReadable() Then Return ""
                    Try
                        Return New FileInfo(_fullPath).Length.ToString(CultureInfo.InvariantCulture)
                    Catch ex As Exception
                        Return ""
                    End Try
                Case "DURATION"
                    ' Seconds, written the way the current culture reads a number back, so that the
                    ' caller's conversion to Double round-trips. "0" where sox cannot read the file.
                    Return duration.ToString("R", CultureInfo.CurrentCulture)
                Case "AUDIOFORMAT"
                    ' Empty exactly where sox cannot read the file: callers use this as the test
                    ' that a file is a sound.
                    Dim encoding = Ask("-e")
                    If encoding Is Nothing Then Return ""
                    If encoding.Length = 0 Then encoding = If(Ask("-t"), "")
                    Return If(encoding.Length = 0, "audio", encoding)
                Case "BITSPERSAMPLE"
                    ' Compressed files have no bits per sample; the decoded precision stands in.
                    Dim bits = Ask("-b")
                    If bits Is Nothing Then Return ""
                    If bits = "0" OrElse bits.Length = 0 Then bits = If(Ask("-p"), "")
                    Return bits
            End Select
            Dim flag As String = Nothing
            If SoxiFlags.TryGetValue(name, flag) Then Return If(Ask(flag), "")
            Dim value As String = Nothing
            If Comments().TryGetValue(name, value) Then Return value
            Return ""
        End Function

        ''' <summary>True when sox can read the file.</summary>
        Private Function IsReadable() As Boolean
            Return Ask("-t") IsNot Nothing
        End Function

        Private Function Names() As List(Of String)
            SyncLock _gate
                If _names IsNot Nothing Then Return _names
            End SyncLock
            Dim list As New List(Of String) From {"SourceURL"}
            If IsReadable() Then
                Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                For Each n In ListedNames
                    If seen.Add(n) AndAlso n <> "SourceURL" Then list.Add(n)
                Next
                seen.Add("SourceURL")
                For Each key In Comments().Keys
                    If seen.Add(key) Then list.Add(key)
                Next
            End If
            SyncLock _gate
                If _names Is Nothing Then _names = list
                Return _names
            End SyncLock
        End Function

        ''' <summary>The file's comments (tags) as sox lists them, "Key=Value" a line.</summary>
        Private Function Comments() As Dictionary(Of String, String)
            SyncLock _gate
                If _comments IsNot Nothing Then Return _comments
            End SyncLock
            Dim found As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim text = Ask("-a")
            If Not String.IsNullOrEmpty(text) Then
                For Each line In text.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim cut = line.IndexOf("="c)
                    If cut <= 0 Then Continue For
                    Dim key = line.Substring(0, cut).Trim()
                    If key.Length > 0 AndAlso Not found.ContainsKey(key) Then
                        found.Add(key, line.Substring(cut + 1).TrimEnd(ControlChars.Cr))
                    End If
                Next
            End If
            SyncLock _gate
                If _comments Is Nothing Then _comments = found
                Return _comments
            End SyncLock
        End Function

        ''' <summary>soxi's answer to one flag, asked once; Nothing when soxi cannot read the
        ''' file.</summary>
        Private Function Ask(flag As String) As String
            SyncLock _gate
                Dim known As String = Nothing
                If _answers.TryGetValue(flag, known) Then Return known
            End SyncLock
            Dim answer As String = Nothing
            ' A file soxi cannot read answers no flag, so one failure settles the rest.
            Dim failedBefore As Boolean
            SyncLock _gate
                failedBefore = _answers.ContainsValue(Nothing) OrElse _fullPath Is Nothing
            End SyncLock
            If Not failedBefore Then answer = Soxi.Run(flag, _fullPath)
            SyncLock _gate
                _answers(flag) = answer
            End SyncLock
            Return answer
        End Function

        ''' <summary>The absolute path of an existing file named by url (a plain path or a
        ''' file: URI), or Nothing.</summary>
        Private Shared Function ResolvePath(url As String) As String
            If String.IsNullOrWhiteSpace(url) Then Return Nothing
            Try
                Dim path = url
                Dim uri As Uri = Nothing
                If url.StartsWith("file:", StringComparison.OrdinalIgnoreCase) AndAlso
                   Uri.TryCreate(url, UriKind.Absolute, uri) AndAlso uri.IsFile Then
                    path = uri.LocalPath
                End If
                path = System.IO.Path.GetFullPath(path)
                If Not File.Exists(path) Then Return Nothing
                Return path
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

    End Class

End Namespace
