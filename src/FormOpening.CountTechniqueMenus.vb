Imports System.ComponentModel

Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks whether to open from the in-memory list (Yes) or from a file (No). Cancel matches
    ''' neither branch, so nothing happens. On the file path, the user is asked a second
    ''' Yes/No/Cancel question that decides whether the loaded object also joins
    ''' ManagerObject.ListOfCountTechniqueObjects before it is shown in FormCountTechnique.
    ''' </summary>
    Private Sub ToolStripMenuOpenCountTechnique_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuOpenCountTechnique.Click
        Try
            Dim MessageBoxResult As DialogResult

            MessageBoxResult = MessageBox.Show("Do you wish to open a CountTechnique from the current list of CountTechniques?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            'Open from the current list of CountTechnique objects
            If MessageBoxResult = Windows.Forms.DialogResult.Yes Then
                FormListOfCountTechniques.LoadListForOpening()
            ElseIf MessageBoxResult = Windows.Forms.DialogResult.No Then
                ' Clearing FileName keeps the dialog from preselecting whatever file was picked
                ' the last time this shared dialog was used.
                OpenFileDialog.FileName = ""
                OpenFileDialog.InitialDirectory = ManagerObject.FolderPathToCountTechniqueFolder
                OpenFileDialog.Filter = ManagerObject.CountTechniqueFileExtensionFilter
                If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' A Nothing result and an object of the wrong type both end in the same "not a
                    ' valid Count Technique file" message further down.
                    Dim LoadedObject As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                    If Not LoadedObject Is Nothing Then
                        ' Only the simple type name is compared, not the namespace, so any type
                        ' named CountTechnique passes this check. If it isn't convertible, the
                        ' assignment below throws and the Catch handles it.
                        If LoadedObject.GetType.Name = "CountTechnique" Then
                            Dim LoadedCountTechniqueObject As CountTechnique = LoadedObject

                            Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this Count Technique to the current list of Count Techniques?", "Add", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            ' Cancel leaves before anything is renamed, added or opened, so the
                            ' list stays untouched.
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                                Return
                            End If

                            If AddMessageBoxResult = Windows.Forms.DialogResult.Yes Then
                                ' A clashing name is replaced by a generated unique one, which the
                                ' user must accept. Any answer other than Yes returns before the
                                ' object is added.
                                If ManagerObject.IsCountTechniqueObjectNameUniqueInCountTechniqueObjectList(LoadedCountTechniqueObject.Name, ManagerObject.ListOfCountTechniqueObjects, "") = False Then
                                    Dim ListOfCountTechniqueObjectNames As List(Of String) = ManagerObject.GetListOfCountTechniqueNames()

                                    Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(LoadedCountTechniqueObject.Name, ListOfCountTechniqueObjectNames, False)

                                    If MessageBox.Show("The Count Technique you are opening has the same name as a Count Technique in your current list. If you wish to add this Count Technique to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        LoadedCountTechniqueObject.Name = UniqueName
                                    Else
                                        Return
                                    End If
                                End If

                                ' The object is added before the lock check, so a locked file
                                ' still ends up in the list even though the lock check below stops
                                ' it from being opened.
                                ManagerObject.AddCountTechniqueObjectToCountTechniqueObjectList(LoadedCountTechniqueObject, ManagerObject.ListOfCountTechniqueObjects)

                                If ManagerObject.IsObjectLocked(LoadedCountTechniqueObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If

                                ' On the add path the form gets a Clone flagged True, so edits in
                                ' the form work on a copy rather than the instance just stored in
                                ' the list.
                                FormCountTechnique.LoadObjectDetailsToForm(LoadedCountTechniqueObject.Clone(), True, "")
                            Else
                                ' The No path repeats the lock check because it skips adding and
                                ' goes straight to opening.
                                If ManagerObject.IsObjectLocked(LoadedCountTechniqueObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If

                                ' Here the deserialized object itself is passed, flagged False,
                                ' and it is never put into the list.
                                FormCountTechnique.LoadObjectDetailsToForm(LoadedCountTechniqueObject, False, "")
                            End If
                        Else
                            MessageBox.Show("The selected file is not a valid Count Technique file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("The selected file is not a valid Count Technique file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Every failure in this handler, including an invalid cast from a mismatched type,
            ' goes to the shared ExceptionHandler instead of propagating.
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub CountTechniqueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountTechniqueToolStripMenuItem.Click
        Try
            FormListOfCountTechniques.LoadListForPlaying()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs StopCountTechnique when the worker finishes, whether it ended normally, was cancelled
    ''' or failed, because e is never inspected.
    ''' </summary>
    Private Sub BackgroundWorkerCountTechnique_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Try
            StopCountTechnique()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the start count, end count and play interval in that order and returns False at the
    ''' first failure. The failing box gets a one-second tooltip; Hide before Show makes the tooltip
    ''' reappear even if it is still visible. Each text has the culture's group separator removed
    ''' before parsing, so "1,000" becomes 1000 under a comma separator.
    ''' </summary>
    Private Function ValidateStartAndEndCount() As Boolean
        Dim StartCount, EndCount, CountTechniquePlayInterval As Integer

        If Int32.TryParse(TextBoxCountTechniqueStartCount.Text.Replace(My.Application.Culture.NumberFormat.NumberGroupSeparator, String.Empty), StartCount) = False Then
            ToolTipOpening.Hide(TextBoxCountTechniqueStartCount)
            ToolTipOpening.Show("Please enter a valid integer.", TextBoxCountTechniqueStartCount, 1000)
            Return False
        End If

        If Int32.TryParse(TextBoxCountTechniqueEndCount.Text.Replace(My.Application.Culture.NumberFormat.NumberGroupSeparator, String.Empty), EndCount) = False Then
            ToolTipOpening.Hide(TextBoxCountTechniqueEndCount)
            ToolTipOpening.Show("Please enter a valid integer.", TextBoxCountTechniqueEndCount, 1000)
            Return False
        End If

        ' The allowed direction depends on the checkbox, and equal counts always pass. For
        ' example, start 10 and end 5 fail when ascending but pass when descending.
        If CheckBoxCountTechniqueAscending.Checked = True Then
            If StartCount > EndCount Then
                ToolTipOpening.Hide(TextBoxCountTechniqueStartCount)
                ToolTipOpening.Show("Please enter a Start count that is not larger than the End count.", TextBoxCountTechniqueStartCount, 1000)
                Return False
            End If
        Else
            If EndCount > StartCount Then
                ToolTipOpening.Hide(TextBoxCountTechniqueEndCount)
                ToolTipOpening.Show("Please enter an End count that is not larger than the Start count.", TextBoxCountTechniqueEndCount, 1000)
                Return False
            End If
        End If

        ' The interval is only parsed once both counts have passed, so at most one tooltip appears
        ' per call.
        If Int32.TryParse(TextBoxCountTechniquePlayInterval.Text.Replace(My.Application.Culture.NumberFormat.NumberGroupSeparator, String.Empty), CountTechniquePlayInterval) = False Then
            ToolTipOpening.Hide(TextBoxCountTechniquePlayInterval)
            ToolTipOpening.Show("Please enter a valid integer.", TextBoxCountTechniquePlayInterval, 1000)
            Return False
        End If

        ' Only negative values are rejected; an interval of 0 passes and the function returns
        ' True.
        If CountTechniquePlayInterval < 0 Then
            ToolTipOpening.Hide(TextBoxCountTechniquePlayInterval)
            ToolTipOpening.Show("Please enter an integer larger than 0.", TextBoxCountTechniquePlayInterval, 1000)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Opens the CountTechnique list in its package-creation mode rather than for opening or
    ''' playing.
    ''' </summary>
    Private Sub ToolStripMenuPackageCountTechnique_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuPackageCountTechnique.Click
        Try
            FormListOfCountTechniques.LoadListForCreatingPackage()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
