Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

    Private Sub TextBoxWait_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBoxWait.Validating
        If (Not Integer.TryParse(TextBoxWait.Text, _WaitSecondsBetweenPlayingObjects)) Then
            e.Cancel = True
            ToolTipOpening.Hide(TextBoxWait)
            ToolTipOpening.Show("Please enter a valid integer for the number of " & LabelPlaySecondsWait.Text, TextBoxWait, 2000)
        Else
            Integer.TryParse(TextBoxWait.Text, _WaitSecondsBetweenPlayingObjects)
            If _WaitSecondsBetweenPlayingObjects < 0 Then
                e.Cancel = True
                ToolTipOpening.Hide(TextBoxWait)
                ToolTipOpening.Show("Please enter a positive integer larger than 1 for the number of play times", TextBoxWait, 2000)
            End If
        End If

    End Sub

    Private Sub TimerWaitBetweenPlayingObject_Tick(sender As Object, e As EventArgs) Handles TimerWaitBetweenPlayingObject.Tick

        Try
            'Calculate how many seconds until next time you are due to play:
            Dim _SecondsUntilNextCheck As Double = DateDiff(DateInterval.Second, Now(), _DateNextTimeToPlayObject)
            'Convert the number of seconds to a TimeSpan object:
            Dim _tmpTimeSpan As TimeSpan = TimeSpan.FromSeconds(_SecondsUntilNextCheck)

            If _DreamScriptCurrentlyPlaying Then

                If _BooleanStopDreamScriptNow Then
                    'Stop the DreamScript:
                    StopDreamScript()
                    Exit Sub
                Else
                    'Display the number of seconds until the next play:
                    ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times. " & "Time until next DreamScript play: " &
                                                 _tmpTimeSpan.ToString("hh\:mm\:ss")
                    'Check it is time to play again:
                    If DateDiff(DateInterval.Second, _DateNextTimeToPlayObject, Now()) >= 0 Then
                        'Reset the various date settings:
                        _LastCheckTimeDate = Now()
                        _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now())

                        'Disable the timer:
                        TimerWaitBetweenPlayingObject.Enabled = False

                        'Play the object again:
                        RepeatPlayDreamScript(_DreamScriptObjectToPlay)
                    End If
                End If

            ElseIf _ScheduleListCurrentlyPlaying Then

                If _ScheduleListStopScheduleListNow Then
                    'Stop the ScheduleList:
                    StopScheduleList()
                    Exit Sub
                Else
                    'Display the number of seconds until the next play;
                    ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times. " & "Time until next ScheduleList play: " &
                                                 _tmpTimeSpan.ToString("hh\:mm\:ss")
                    'Check it is time to play again:
                    If DateDiff(DateInterval.Second, _DateNextTimeToPlayObject, Now()) >= 0 Then
                        'Reset the various date settings:
                        _LastCheckTimeDate = Now()
                        _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now())

                        'Disable the timer:
                        TimerWaitBetweenPlayingObject.Enabled = False

                        'Play the object again:
                        RepeatPlayScheduleList(_ScheduleListObjectToPlay)
                    End If
                End If

            ElseIf _CountTechniqueCurrentlyPlaying Then
                If _CountTechniqueStopCountTechniqueNow Then
                    'Stop the CountTechnique:
                    StopCountTechnique()
                    Exit Sub
                Else
                    'Display the number of seconds until the next play;
                    ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times. " & "Time until next Count Technique play: " &
                                                 _tmpTimeSpan.ToString("hh\:mm\:ss")
                    'Check it is time to play again:
                    If DateDiff(DateInterval.Second, _DateNextTimeToPlayObject, Now()) >= 0 Then
                        'Reset the various date settings:
                        _LastCheckTimeDate = Now()
                        _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now())

                        'Disable the timer:
                        TimerWaitBetweenPlayingObject.Enabled = False

                        'Play the object again:
                        RepeatPlayCountTechnique(_CountTechniqueObjectToPlay)
                    End If
                End If
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub


    Private Sub ComboBoxAuthor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBasicDreamScriptAuthor.SelectedIndexChanged
        Try
            If ComboBoxBasicDreamScriptAuthor.Text = "Create..." Then
                'Load the FormAuthor as a New Author:
                FormAuthor.NewAuthor("FormOpening")
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuExit_Click(sender As Object, e As EventArgs) Handles ToolStripMenuExit.Click
        Try
            Me.Close()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Private Sub PauseDreamScript()

        Try
            'Retrieve whether the Timer is currently enabled or not:
            _WasTimerEnabledBeforePause = TimerWaitBetweenPlayingObject.Enabled
            'Retrieve the number of seconds until the next check time:
            If TimerWaitBetweenPlayingObject.Enabled = True Then
                _tmpSecondsUntilNextCheck = DateDiff(DateInterval.Second, Now(), _DateNextTimeToPlayObject)
            End If

            'Now disable the Timer:
            TimerWaitBetweenPlayingObject.Enabled = False

            'Set the Pause menu text to "Resume"
            ToolStripMenuPause.Text = "&Resume"

            'Pause the SpeechSynthesizer object:
            ModuleManager.SpeechSynthesizerObject.Pause()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub ResumeDreamScript()

        Try
            'Retrieve whether the Timer is currently enabled or not:
            If _WasTimerEnabledBeforePause Then
                'Retrieve the number of seconds until the next check time:
                _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _tmpSecondsUntilNextCheck, Now())
                'Now set the Timer to enabled:
                TimerWaitBetweenPlayingObject.Enabled = True
            End If

            'Set the Pause menu text to "Pause"
            ToolStripMenuPause.Text = "&Pause"

            'Resume the SpeechSynthesizer object:
            ModuleManager.SpeechSynthesizerObject.Resume()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub ToolStripMenuPause_Click(sender As Object, e As EventArgs) Handles ToolStripMenuPause.Click

        Try
            If ToolStripMenuPause.Text = "&Pause" Then
                PauseDreamScript()
            ElseIf ToolStripMenuPause.Text = "&Resume" Then
                ResumeDreamScript()
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub ToolStripMenuActionPlay_Click(sender As Object, e As EventArgs) Handles ToolStripMenuActionPlay.Click
        Try
            If ValidateGroupBoxPlay() Then
                If _IsDreamScriptToBePlayed Then
                    If ButtonPlay.Text = "&Play" Then
                        'Play the DreamScript:
                        PlayDreamScript()
                    ElseIf ButtonPlay.Text = "&Stop" Then
                        'Stop the DreamScript:
                        StopDreamScript()
                    End If
                ElseIf _IsScheduleToBePlayed Then
                    If ButtonPlay.Text = "&Play" Then
                        'Play the Schedule:
                        PlaySchedule()
                    ElseIf ButtonPlay.Text = "&Stop" Then
                        'Stop the Schedule:
                        StopSchedule()
                    End If
                ElseIf _IsScheduleListToBePlayed Then
                    If ButtonPlay.Text = "&Play" Then
                        'Play the ScheduleList:
                        PlayScheduleList()
                    ElseIf ButtonPlay.Text = "&Stop" Then
                        'Stop the ScheduleList:
                        StopScheduleList()
                    End If
                ElseIf _IsCountTechniqueToBePlayed Then
                    If ButtonPlay.Text = "&Play" Then
                        'Play the CountTechnique:
                        PlayCountTechnique()
                    ElseIf ButtonPlay.Text = "&Stop" Then
                        'Stop the CountTechnique:
                        StopCountTechnique()
                    End If
                End If
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuBasicAuthor_Click(sender As Object, e As EventArgs) Handles ToolStripMenuBasicAuthor.Click
        Try
            'Load the FormAuthor as a New Author:
            FormAuthor.NewAuthor("")
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuOpenAuthor_Click(sender As Object, e As EventArgs) Handles ToolStripMenuOpenAuthor.Click

        Try
            'Present the user with the following options:
            'Open from List
            'Open from File
            Dim OpenChoice As DialogResult
            OpenChoice = MessageBox.Show("Do you wish to open an Author from the current list of Authors?",
                              "Open",
                              MessageBoxButtons.YesNoCancel,
                              MessageBoxIcon.Question)

            If OpenChoice = Windows.Forms.DialogResult.Yes Then
                FormListOfAuthors.LoadListForOpening()
            ElseIf OpenChoice = Windows.Forms.DialogResult.No Then
                'Clear the filename for the openFileDialog1 control:
                OpenFileDialog.FileName = ""
                'Set the initial directory for the openFileDialog1 control to be the same as the default Author folder:
                OpenFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToAuthorFolder
                'Set the filter for the type of files it will dispay:
                OpenFileDialog.Filter = ModuleManager.ManagerObject.ManagerAuthorFilter

                'Show the openFileDialog1 control:
                If OpenFileDialog.ShowDialog() = DialogResult.OK Then
                    'Deserialize the file to an object variable:
                    Dim DeserializationTemp As Object = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                    'Test that the retrieved File is not nothing:
                    If Not (DeserializationTemp Is Nothing) Then
                        'Get the type of the object:
                        If DeserializationTemp.GetType().Name = "Author" Then
                            Dim AuthorObjectTemp As Author = CType(DeserializationTemp, Author)

                            'Ask the user if they wish to add the retrieved Author to the current list:
                            Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this Author to the current list of Authors?",
                                              "Add",
                                              MessageBoxButtons.YesNoCancel,
                                              MessageBoxIcon.Question)
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                                Exit Sub
                            End If
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Yes Then
                                'Check if the Name is Unique:
                                If Not (ModuleManager.ManagerObject.ManagerIsAuthorNameUnique(AuthorObjectTemp.Name, False, "", ModuleManager.ManagerObject.ManagerListOfAuthors)) Then
                                    'Automatically change the Name of the Author:
                                    Dim AllNames As List(Of String) = ModuleManager.ManagerObject.ManagerGetListOfAuthorNames()
                                    Dim UniqueName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(AuthorObjectTemp.Name, AllNames, False)
                                    'Ask the user if they wish to add the Author with the new Unique Name to the current list:
                                    If MessageBox.Show("The Author you are opening has the same name as an Author in your current list. " &
                                                       "If you wish to add this Author to your current list, it will be renamed to '" & UniqueName & "'. " &
                                                       "Do you wish to continue?",
                                              "Open",
                                              MessageBoxButtons.YesNoCancel,
                                              MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        'Rename the Author to be added:
                                        AuthorObjectTemp.Name = UniqueName
                                    Else
                                        Exit Sub
                                    End If
                                End If
                                'Add the Author to the AuthorList:
                                ModuleManager.ManagerObject.ManagerAddAuthorToAuthorList(AuthorObjectTemp, False, True)
                                'Check if the Object is Locked:
                                If ModuleManager.ManagerObject.IsObjectLocked(AuthorObjectTemp, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                'Load into form the AuthorObject, as a Copy with a new GUID:
                                FormAuthor.LoadAuthorObjectDetailsToForm(AuthorObjectTemp.Clone(), True, "")
                            Else
                                'Check if the Object is Locked:
                                If ModuleManager.ManagerObject.IsObjectLocked(AuthorObjectTemp, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked",
                                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                FormAuthor.LoadAuthorObjectDetailsToForm(AuthorObjectTemp, False, "")
                            End If

                            'Update the all Author ComboBoxes:
                            ModuleManager.ManagerObject.RefreshAllAuthorComboBoxItems()
                        Else
                            MessageBox.Show("The selected file is not a valid Author file", "Valid",
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("The selected file is not a valid Author file", "Valid",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub ComboBoxBasicDreamScriptAuthor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxBasicDreamScriptAuthor.Validating
        Try
            Dim tmpManager As Manager = ModuleManager.ManagerObject
            If ComboBoxBasicDreamScriptAuthor.Text = "" Or ComboBoxBasicDreamScriptAuthor.Text = "Create..." Then
                e.Cancel = True
                ToolTipOpening.Hide(ComboBoxBasicDreamScriptAuthor)
                ToolTipOpening.Show("Please select an Author", ComboBoxBasicDreamScriptAuthor, 1000)
            End If
            tmpManager = Nothing
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxBasicDreamScriptCategory_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBoxBasicDreamScriptCategory.Validating
        Try
            If TextBoxBasicDreamScriptCategory.Text = "" Then
                e.Cancel = True
                ToolTipOpening.Hide(TextBoxBasicDreamScriptCategory)
                ToolTipOpening.Show("Please enter a category for the DreamScript", TextBoxBasicDreamScriptCategory, 1000)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Private Sub TextBoxBasicDreamScriptCategory_Validated(sender As Object, e As EventArgs) Handles TextBoxBasicDreamScriptCategory.Validated
        Try
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxBasicDreamScriptAuthor_Validated(sender As Object, e As EventArgs) Handles ComboBoxBasicDreamScriptAuthor.Validated
        Try
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Private Sub TextBoxBasicDreamScriptText_Validated(sender As Object, e As EventArgs) Handles TextBoxBasicDreamScriptText.Validated
        Try
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuBasicSound_Click(sender As Object, e As EventArgs) Handles ToolStripMenuBasicSound.Click
        Try
            If ModuleManager.ManagerObject.ManagerListOfResourceSoundFiles.Count = 0 Then
                MessageBox.Show("You do not have any Sound files in your Sound Resource folder", "Sound", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                'Load the FormSound as a New Sound:
                FormSound.NewSound("")
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Private Sub ToolStripMenuOpenSound_Click(sender As Object, e As EventArgs) Handles ToolStripMenuOpenSound.Click
        Try
            'Present the user with the following options:
            'Open from List
            'Open from File
            Dim OpenChoice As DialogResult
            OpenChoice = MessageBox.Show("Do you wish to open a Sound from the current list of Sounds?",
                              "Open",
                              MessageBoxButtons.YesNoCancel,
                              MessageBoxIcon.Question)

            If OpenChoice = Windows.Forms.DialogResult.Yes Then
                FormListOfSounds.LoadListForOpening()
            ElseIf OpenChoice = Windows.Forms.DialogResult.No Then
                'Clear the filename for the openFileDialog1 control:
                OpenFileDialog.FileName = ""
                'Set the initial directory for the openFileDialog1 control to be the same as the default Sounds folder:
                OpenFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToSoundsFolder
                'Set the filter for the type of files it will dispay:
                OpenFileDialog.Filter = ModuleManager.ManagerObject.ManagerSoundFilter

                'Show the openFileDialog1 control:
                If OpenFileDialog.ShowDialog() = DialogResult.OK Then
                    'Deserialize the file to an object variable:
                    Dim DeserializationTemp As Object = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                    'Test that the retrieved File is not nothing:
                    If Not (DeserializationTemp Is Nothing) Then
                        'Get the type of the object:
                        If DeserializationTemp.GetType().Name = "Sound" Then
                            Dim SoundObjectTemp As Sound = CType(DeserializationTemp, Sound)

                            'Ask the user if they wish to add the retrieved Sound to the current list:
                            Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this Sound to the current list of Sounds?",
                                              "Add",
                                              MessageBoxButtons.YesNoCancel,
                                              MessageBoxIcon.Question)
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                                Exit Sub
                            End If
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Yes Then
                                'Check if the Name is Unique:
                                If Not (ModuleManager.ManagerObject.ManagerIsSoundNameUnique(SoundObjectTemp.Name, False, "")) Then
                                    'Automatically change the Name of the Sound:
                                    Dim AllNames As List(Of String) = ModuleManager.ManagerObject.ManagerGetListOfSoundNames()
                                    Dim UniqueName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(SoundObjectTemp.Name, AllNames, False)
                                    'Ask the user if they wish to add the Sound with the new Unique Name to the current list:
                                    If MessageBox.Show("The Sound you are opening has the same name as a Sound in your current list. " &
                                                       "If you wish to add this Sound to your current list, it will be renamed to '" & UniqueName & "'. " &
                                                       "Do you wish to continue?",
                                              "Open",
                                              MessageBoxButtons.YesNoCancel,
                                              MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        'Rename the Sound to be added:
                                        SoundObjectTemp.Name = UniqueName
                                    Else
                                        Exit Sub
                                    End If
                                End If
                                'Add the Sound to the SoundList:
                                ModuleManager.ManagerObject.ManagerAddSoundToSoundList(SoundObjectTemp, False, True)
                                'Check if the Object is Locked:
                                If ModuleManager.ManagerObject.IsObjectLocked(SoundObjectTemp, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                'Load into form the SoundObject, as a Copy with a new GUID:
                                FormSound.LoadSoundObjectDetailsToForm(SoundObjectTemp.Clone(), True, "")
                            Else
                                'Check if the Object is Locked:
                                If ModuleManager.ManagerObject.IsObjectLocked(SoundObjectTemp, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked",
                                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                FormSound.LoadSoundObjectDetailsToForm(SoundObjectTemp, False, "")
                            End If
                        Else
                            MessageBox.Show("The selected file is not a valid Sound file", "Valid",
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("The selected file is not a valid Sound file", "Valid",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuItemScheduleListItem_Click(sender As Object, e As EventArgs)
        Try
            'Load the FormScheduleListItem as a New ScheduleListItem:
            FormScheduleListItem.NewScheduleListItem(False, "")
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuWait_Click(sender As Object, e As EventArgs) Handles ToolStripMenuWait.Click
        Try
            'Load the FormWait as a New Wait:
            FormWait.NewWait("")
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


End Class
