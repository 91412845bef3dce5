' Edits one Sound record in a window that is opened either empty through NewSound or filled
' through LoadSoundObjectDetailsToForm, which keeps the original name, creation date, author and
' sample flag in fields for later use. Validation stays switched off while the user types.
' ReturnSoundObjectFromFormControls turns it on, runs every Validating handler, writes the control
' values back into the held Sound and turns it off again. The OK button passes that result to the
' manager as an edit or an addition and refreshes the sound list form, while Save As writes it to
' a file the user picks. An embedded Windows Media Player control plays the selected resource file
' at the entered volume.
Imports WMPLib
Imports AxWMPLib
Public Class FormSound
    'properties
    Private _Sound As New Sound
    ''' <summary>
    ''' True when the form was loaded with an existing Sound; it decides between edit and add on OK
    ''' and is passed to the name uniqueness check.
    ''' </summary>
    Private _IsSoundBeingEdited As Boolean = False
    ''' <summary>
    ''' Name the Sound had when loaded, passed to the uniqueness check and to SaveEditedSound
    ''' alongside the possibly changed new name.
    ''' </summary>
    Private _StringSoundNameBeforeEdit As String
    ''' <summary>
    ''' Name of the calling form; only the value "ListOfSounds" triggers a filtered list refresh
    ''' after OK.
    ''' </summary>
    Private _SourceForm As String
    Private _IsSoundASample As Boolean
    Private _SoundDateCreated As Date
    Private _Author As Author
    ''' <summary>
    ''' Set True by Save As and False by OK before validation runs, so the name check knows whether
    ''' the result goes to a file or into the sound list.
    ''' </summary>
    Private _ObjectSaveToFile As Boolean
    Private _IsLocked As Boolean
    'dimensions
    Private WithEvents _AxWindowsMediaPlayerObject As New AxWMPLib.AxWindowsMediaPlayer

    Private Sub FormSound_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
            ' Validation starts off so that moving focus between empty or half-filled controls
            ' does not raise Validating and hold the user in a control.
            SetAllControlValidation(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub NewSound(SourceForm As String)
        Try
            ' The defaults give a name and a volume of 100 that passes the volume check; the name
            ' still has to pass the uniqueness check on save.
            PopulateDefaultValues()
            SetAllControlValidation(False)
            _SourceForm = SourceForm
            _IsSoundASample = False
            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxAuthor, "")
            ManagerObject.LoadListOfSoundResourceFileNamesToComboBox(ComboBoxSoundFileName)
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub LoadSoundObjectDetailsToForm(Sound As Sound, IsBeingEdited As Boolean, SourceForm As String)
        Try
            ' The warning only informs; loading continues so the sample can be viewed, and
            ' ButtonOK_Click later refuses to save under the same condition.
            If Sound.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("As this is a sample Sound, any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            SetAllControlValidation(False)
            _Sound = Sound
            _SourceForm = SourceForm
            _IsSoundASample = Sound.IsASample
            ' Kept so that an edit preserves the original creation date instead of taking the
            ' current time.
            _SoundDateCreated = Sound.DateCreated
            ComboBoxVersion.Text = Sound.Version.ToString
            _Author = Sound.Author
            _IsLocked = Sound.IsLocked
            ManagerObject.LoadListOfSoundResourceFileNamesToComboBox(ComboBoxSoundFileName)
            ' When loading, the author list holds only the Sound's own author, so it cannot be
            ' switched here; ReturnSoundObjectFromFormControls also reuses _Author when editing.
            ComboBoxAuthor.Items.Clear()
            ComboBoxAuthor.Items.Add(_Author.Name)
            ComboBoxAuthor.Text = _Author.Name
            _IsSoundBeingEdited = IsBeingEdited
            _StringSoundNameBeforeEdit = Sound.Name
            TextBoxSoundName.Text = Sound.Name
            ' The file name is only put into the combo when the file exists in the sounds resource
            ' folder; otherwise the user is told and has to choose a file.
            If CommonActionsObject.DoesFileExist(ManagerObject.ManagerFolderPathToSoundsResourceFolder & Sound.FileName) = True Then
                ComboBoxSoundFileName.Text = Sound.FileName
            Else
                MessageBox.Show("The Sound fileName " & Sound.FileName & " does not exist.", "FileName", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            TextBoxSoundVolume.Text = Sound.Volume
            CheckBoxLocked.Checked = Sound.IsLocked
            TextBoxSoundComments.Text = Sound.Comments
            ' Set in both branches so a previous state of the menu item never carries over to this
            ' Sound.
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects = True AndAlso Sound.IsASample = True Then
                ToolStripMenuSaveAs.Enabled = False
            Else
                ToolStripMenuSaveAs.Enabled = True
            End If
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues()
        Try
            TextBoxSoundName.Text = "SoundName"
            TextBoxSoundVolume.Text = "100"
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Walks only the form's direct children in Me.Controls; controls placed inside containers keep
    ''' their own CausesValidation setting.
    ''' </summary>
    Public Sub SetAllControlValidation(BooleanValueToSet As Boolean)
        Try
            For Each Ctrl As Control In Me.Controls
                Ctrl.CausesValidation = BooleanValueToSet
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxSoundName_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBoxSoundName.Validating
        Try
            ' Saving to a file only needs a non-empty name; saving into the list also needs a name
            ' the manager reports as unique, given the edit state and the previous name.
            If _ObjectSaveToFile = True Then
                If TextBoxSoundName.Text = "" Then
                    e.Cancel = True
                    ToolTipSound.Hide(TextBoxSoundName)
                    ToolTipSound.Show("Please enter a unique name for the Sound", TextBoxSoundName, 1000)
                End If
            Else
                If ManagerObject.ManagerIsSoundNameUnique(TextBoxSoundName.Text, _IsSoundBeingEdited, _StringSoundNameBeforeEdit) = False Or TextBoxSoundName.Text = "" Then
                    e.Cancel = True
                    ToolTipSound.Hide(TextBoxSoundName)
                    ToolTipSound.Show("Please enter a unique name for the Sound", TextBoxSoundName, 1000)
                End If
            End If
            ' The helper returns a Char; a result equal to Nothing, which for Char is the null
            ' character, means no invalid filename character was found, while any other character
            ' cancels validation and is shown in the tooltip.
            Dim cha As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxSoundName.Text)
            If cha <> Nothing Then
                e.Cancel = True
                ToolTipSound.Hide(TextBoxSoundName)
                ToolTipSound.Show("Sound name cannot contain '" & cha & "'", TextBoxSoundName, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function ReturnSoundObjectFromFormControls() As Sound

        Try
            ' Validation is enabled only for this pass; each normal exit below turns it off again
            ' so the form returns to free editing.
            SetAllControlValidation(True)
            If Me.ValidateChildren = True Then
                ' The values are written into the Sound held in _Sound, which for an edit is the
                ' object that was loaded.
                Dim Comm As Sound = _Sound
                Comm.Name = TextBoxSoundName.Text
                Comm.FileName = ComboBoxSoundFileName.Text
                ' Converted implicitly from text; it has already passed
                ' TextBoxSoundVolume_Validating, so it is an integer from 0 to 100.
                Comm.Volume = TextBoxSoundVolume.Text
                Comm.IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion
                ' An edit keeps the stored creation date and author, while a new Sound takes the
                ' current time and looks up the author chosen in the combo.
                If _IsSoundBeingEdited = True Then 'is editing
                    Comm.DateCreated = _SoundDateCreated
                    Comm.Author = _Author
                Else 'is adding new
                    Comm.DateCreated = Now
                    Comm.Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)
                End If
                ' No leaves IsLocked as it already was on the loaded object. Cancel returns
                ' Nothing, so nothing is saved.
                If CheckBoxLocked.Checked = True Then
                    Dim lockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this object is locked, it cannot be edited. Are you sure you wish to lock this object?", "Locked", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If lockAnswer = Windows.Forms.DialogResult.Yes Then
                        Comm.IsLocked = True
                    ElseIf lockAnswer = Windows.Forms.DialogResult.Cancel Then
                        SetAllControlValidation(False)
                        Return Nothing
                    Else

                    End If
                Else
                    ' Leaving the box unchecked always clears the lock, without any prompt.
                    Comm.IsLocked = False
                End If
                ' Safe because ComboBoxVersion_Validating already required Version.TryParse to
                ' succeed; for example "1.2" passes while "1" fails, since Version needs at least
                ' a major and a minor part.
                Comm.Version = New Version(ComboBoxVersion.Text)
                Comm.DateModified = Now
                ' The manager's all-samples setting overrides the loaded flag and marks every
                ' saved Sound as a sample.
                If ManagerObject.ManagerAllObjectsAreSampleObjects = True Then
                    Comm.IsASample = True
                Else
                    Comm.IsASample = _IsSoundASample
                End If
                Comm.Comments = TextBoxSoundComments.Text
                SetAllControlValidation(False)
                Return Comm
            Else
                SetAllControlValidation(False)
                Return Nothing
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            ' Same sample rule as at load, checked before any validation so nothing is built or
            ' saved.
            If _IsSoundASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("This is a sample Sound, and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            _ObjectSaveToFile = False
            Dim Comm As New Sound
            Comm = ReturnSoundObjectFromFormControls()
            ' Nothing means validation failed, the lock prompt was cancelled or an exception was
            ' handled, and the form then stays open.
            If Comm Is Nothing = False Then
                If _IsSoundBeingEdited = True Then
                    ' An edit is saved together with the name held before the edit, so a rename
                    ' reaches the manager with both names.
                    ManagerObject.SaveEditedSound(Comm, False, _StringSoundNameBeforeEdit, True)
                    Dim SourceForm As String = _SourceForm
                    If SourceForm = "ListOfSounds" Then
                        FormListOfSounds.RefreshFilteredList()
                    End If
                Else
                    ManagerObject.ManagerAddSoundToSoundList(Comm, False, True)
                    Dim SourceForm As String = _SourceForm
                    If SourceForm = "ListOfSounds" Then
                        FormListOfSounds.RefreshFilteredList()
                    End If
                End If
                ' The full list view is reloaded in both branches, after the filtered refresh when
                ' the caller was the list form.
                FormListOfSounds.LoadAllSoundsToListView(FormListOfSounds.ListViewListOfSounds)
                Me.Close()
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub ComboBoxSoundFileName_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxSoundFileName.Validating
        Try
            If ComboBoxSoundFileName.Text = "" Then
                e.Cancel = True
                ToolTipSound.Hide(ComboBoxSoundFileName)
                ToolTipSound.Show("Please select a Sound fileName", ComboBoxSoundFileName, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Worked example: "150" parses but fails the range test, "abc" fails TryParse, and "0" and
    ''' "100" both pass.
    ''' </summary>
    Private Sub TextBoxSoundVolume_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBoxSoundVolume.Validating
        Dim i As Integer
        If Integer.TryParse(TextBoxSoundVolume.Text, i) = False Then
            e.Cancel = True
            ToolTipSound.Hide(TextBoxSoundVolume)
            ToolTipSound.Show("Please enter a valid integer between 0 and 100", TextBoxSoundVolume, 1000)
        Else
            If i < 0 Or i > 100 Then
                e.Cancel = True
                ToolTipSound.Hide(TextBoxSoundVolume)
                ToolTipSound.Show("Please enter a valid integer between 0 and 100", TextBoxSoundVolume, 1000)
            End If
        End If
    End Sub

    Private Sub ComboBoxSoundFileName_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxSoundFileName.SelectedIndexChanged
        Try
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuSaveAs_Click(sender As Object, e As EventArgs) Handles ToolStripMenuSaveAs.Click
        Try
            ' Makes TextBoxSoundName_Validating skip the uniqueness check, so a Sound can be
            ' exported under a name that already exists in the list.
            _ObjectSaveToFile = True
            Dim Sound As New Sound
            Sound = ReturnSoundObjectFromFormControls()
            If Sound Is Nothing = False Then
                SaveFileDialog.FileName = Sound.Name
                SaveFileDialog.Filter = ManagerObject.ManagerSoundFilter
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToSoundsFolder
                If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The message that follows reminds the user that the audio file named in the
                    ' Sound must be in the sounds resource folder when the exported Sound is
                    ' opened.
                    ManagerObject.SaveSoundToFile(SaveFileDialog.FileName, Sound, Application.ProductVersion)
                    If MessageBox.Show("When opening this Sound in the application, the file '" & Sound.FileName & "' needs to be included in the 'Resources\Sounds\' folder. Do you wish to browse to the folder?", "Sound", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' Backslashes in the stored folder path are turned into the platform
                        ' separator before Explorer is asked to open it.
                        System.Diagnostics.Process.Start("explorer.exe", ManagerObject.ManagerFolderPathToSoundsResourceFolder.Replace("\"c, IO.Path.DirectorySeparatorChar))
                    End If
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonPlaySound_Click(sender As Object, e As EventArgs) Handles ButtonPlaySound.Click
        Try
            If ComboBoxSoundFileName.Text = "" Then
                MessageBox.Show("Please select a Sound fileName to play", "Sound", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The URL is set from the resource folder and the selected file on every click,
                ' including the click that stops playback.
                _AxWindowsMediaPlayerObject.Parent = Me
                _AxWindowsMediaPlayerObject.URL = ManagerObject.ManagerFolderPathToSoundsResourceFolder & ComboBoxSoundFileName.Text
                ' The button label doubles as the play state: "Play Sound" starts playback and
                ' switches the label, and any other label stops it.
                If ButtonPlaySound.Text = "Play Sound" Then
                    ButtonPlaySound.Text = "Stop Sound"
                    ' Volume comes straight from the text box; the player's volume setting uses
                    ' the same 0 to 100 range that TextBoxSoundVolume_Validating enforces, but
                    ' playing does not run that validation first.
                    _AxWindowsMediaPlayerObject.settings.volume = TextBoxSoundVolume.Text
                    _AxWindowsMediaPlayerObject.Ctlcontrols.play()
                Else
                    ButtonPlaySound.Text = "Play Sound"
                    _AxWindowsMediaPlayerObject.Ctlcontrols.stop()
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub _AxWindowsMediaPlayerObject_PlayStateChange(sender As Object, e As _WMPOCXEvents_PlayStateChangeEvent) Handles _AxWindowsMediaPlayerObject.PlayStateChange
        Try
            ' Resets the label whenever the player reports the stopped state, whether it came from
            ' the button or from the player itself, so the next click plays again.
            If _AxWindowsMediaPlayerObject.playState = WMPPlayState.wmppsStopped Then
                ButtonPlaySound.Text = "Play Sound"
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxAuthor.SelectedIndexChanged
        Try
            ' "Create..." is a placeholder item in the author list that opens the author form with
            ' "Sound" as its source instead of selecting an author.
            If ComboBoxAuthor.Text = "Create..." Then
                FormAuthor.NewAuthor("Sound")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxAuthor.Validating
        Try
            With ManagerObject
                ' Rejects both empty text and the "Create..." placeholder, so that entry can never
                ' reach the author lookup on save.
                If ComboBoxAuthor.Text = "" Or ComboBoxAuthor.Text = "Create..." Then
                    e.Cancel = True
                    ToolTipSound.Hide(ComboBoxAuthor)
                    ToolTipSound.Show("Please select an Author", ComboBoxAuthor, 1000)
                End If
            End With
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxVersion_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxVersion.Validating
        Dim VersionString = ComboBoxVersion.Text
        Dim VersionVariable As Version = Nothing
        ' Version.TryParse needs two to four numeric parts, so "1.0.2" passes and "v1" fails; the
        ' single-line If chains the cancel and the tooltip with colons.
        If Version.TryParse(VersionString, VersionVariable) = False Then e.Cancel = True : ToolTipSound.Hide(ComboBoxVersion) : ToolTipSound.Show("Please enter a valid version for the Sound", ComboBoxVersion, 1000)
    End Sub

    Private Sub ButtonManage_Click(sender As Object, e As EventArgs) Handles ButtonManage.Click
        Try
            ' Opens the resource sound list for managing; ComboBoxSoundFileName is not reloaded
            ' here afterwards.
            FormListOfResourceSounds.LoadListForManaging()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
