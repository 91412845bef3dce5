' Lets the user choose a file or receive a path from a caller, then shows the attributes Windows
' Media Player reports for that file, plus its duration. LoadDetailsToForm fills in the path and
' shows the form, and Browse replaces the path. Refresh reads the metadata through a hidden player
' control that it creates for each click and disposes afterwards. Every handler passes exceptions
' to the shared ExceptionHandler.
Imports WMPLib
Imports AxWMPLib

Public Class FormViewItemDetails

    Private Sub buttonBrowse_Click(sender As Object, e As EventArgs) Handles ButtonBrowse.Click


        Try
            Using OpenFileDialogHandler As New OpenFileDialog

            OpenFileDialogHandler.FileName = ""
            OpenFileDialogHandler.Filter = "All Files [*.*]|*.*"
            OpenFileDialogHandler.CheckFileExists = True

            ' Only an OK result replaces the path, so cancelling keeps the current one.
            If OpenFileDialogHandler.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.TextBoxItemFilename.Text = OpenFileDialogHandler.FileName

            End If
            End Using

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub


    Private Sub formViewItemDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The title joins the product name, the version and the registration message.
            Me.Text = Application.ProductName + " " + Application.ProductVersion + ModuleManager.RegistrationObject.RegistrationMessage

            ModuleManager.CommonActionsObject.SetFormToCenter(Me)
            ModuleManager.CommonActionsObject.SetTabOrder(Me)

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Sets the path before showing the form so that a later Refresh reads that file. It reads no
    ''' metadata itself.
    ''' </summary>
    Public Sub LoadDetailsToForm(ResourceSoundFullFileName As String)
        Try
            Me.TextBoxItemFilename.Text = ResourceSoundFullFileName
            Me.Show()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub buttonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonRefresh.Click

        Dim AxWindowsMediaPlayer As AxWMPLib.AxWindowsMediaPlayer = Nothing
        Dim _media As WMPLib.IWMPMedia
        Dim Details As List(Of String)

        Try

            AxWindowsMediaPlayer = New AxWMPLib.AxWindowsMediaPlayer()
            ' The control is hidden and serves only to call newMedia.
            AxWindowsMediaPlayer.Parent = Me
            AxWindowsMediaPlayer.Visible = False

            _media = AxWindowsMediaPlayer.newMedia(TextBoxItemFilename.Text)
            Details = New List(Of String)()

            With _media
                ' Clearing the list first makes each Refresh show only the current file's
                ' attributes.
                Me.listviewItemDetails.Items.Clear()

                For Counter As Integer = 0 To .attributeCount - 1
                    ' Details is reused, so it is cleared to give each row exactly two entries:
                    ' the name, then the value.
                    Details.Clear()
                    Details.Add(.getAttributeName(Counter))
                    Details.Add(.getItemInfo(.getAttributeName(Counter)))

                    ModuleManager.CommonActionsObject.LoadListViewItemsToListView(Me.listviewItemDetails, Details)
                Next

                Me.LabelAudioFileDuration.Text = ModuleManager.CommonActionsObject.ConvertDoubleToString(_media.duration)

            End With

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        Finally
            ' Disposes the temporary player whether reading succeeds or fails. The Nothing check
            ' covers a failure in the constructor.
            If AxWindowsMediaPlayer IsNot Nothing Then AxWindowsMediaPlayer.Dispose()
        End Try

    End Sub


End Class
