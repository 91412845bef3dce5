Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting this property changes only its own flag. The Load...ObjectDetailsToForm methods
    ''' below set all four mode flags together, so that exactly one of them is True after each load.
    ''' </summary>
    Public Property IsScheduleListToBePlayed() As Boolean
        Get
            Return _IsScheduleListToBePlayed
        End Get
        Set(ByVal value As Boolean)
            _IsScheduleListToBePlayed = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the name only. LoadBasicDreamScriptObjectDetailsToForm stores the matching object in
    ''' _DreamScriptObjectToPlay at the same time, and a maintainer who sets one should keep the
    ''' other in step.
    ''' </summary>
    Public Property DreamScriptNameToBePlayed() As String
        Get
            Return _DreamScriptNameToBePlayed
        End Get
        Set(ByVal value As String)
            _DreamScriptNameToBePlayed = value
        End Set
    End Property
    ''' <summary>
    ''' Paired with _CountTechniqueObjectToPlay, which LoadCountTechniqueObjectDetailsToForm sets in
    ''' the same step.
    ''' </summary>
    Public Property CountTechniqueNameToBePlayed() As String
        Get
            Return _CountTechniqueNameToBePlayed
        End Get
        Set(ByVal value As String)
            _CountTechniqueNameToBePlayed = value
        End Set
    End Property

    ''' <summary>
    ''' Paired with _ScheduleObjectToPlay, which LoadScheduleObjectDetailsToForm sets in the same
    ''' step.
    ''' </summary>
    Public Property ScheduleNameToBePlayed() As String
        Get
            Return _ScheduleNameToBePlayed
        End Get
        Set(ByVal value As String)
            _ScheduleNameToBePlayed = value
        End Set
    End Property
    ''' <summary>
    ''' Paired with _ScheduleListObjectToPlay, which LoadScheduleListObjectDetailsToForm sets in the
    ''' same step.
    ''' </summary>
    Public Property ScheduleListNameToBePlayed() As String
        Get
            Return _ScheduleListNameToBePlayed
        End Get
        Set(ByVal value As String)
            _ScheduleListNameToBePlayed = value
        End Set
    End Property
    Private Sub FormOpening_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel is forced to False before the save. If ManagerSaveAllObjectLists throws, the
        ' handler runs and the form still closes.
        Try
            'A hidden, empty text box that fails its validation must not keep the program open
            e.Cancel = False
            'Save any list of objecst
            ManagerObject.ManagerSaveAllObjectLists()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub LoadBasicDreamScriptObjectDetailsToForm(ByVal DreamScript As DreamScript)
        ' Every load method follows the same order. It stops all four kinds of playback, sets the
        ' mode flags so only one is True, binds the object's fields, lays out the visible group
        ' boxes, and then sizes and shows the form.
        Try
            StopDreamScript()
            StopSchedule()
            StopScheduleList()
            StopCountTechnique()
            _IsDreamScriptToBePlayed = True
            _IsScheduleToBePlayed = False
            _IsScheduleListToBePlayed = False
            _IsCountTechniqueToBePlayed = False
            ' The name and the object are stored together, so later play code can use either of
            ' them.
            _DreamScriptNameToBePlayed = DreamScript.Name
            _DreamScriptObjectToPlay = DreamScript
            TextBoxBasicDreamScriptName.Text = DreamScript.Name

            ' The combo box is cleared and then given only this author, so it never offers a
            ' choice between several authors.
            ComboBoxBasicDreamScriptAuthor.Items.Clear()
            ComboBoxBasicDreamScriptAuthor.Items.Add(DreamScript.Author.Name)
            ComboBoxBasicDreamScriptAuthor.Text = DreamScript.Author.Name

            TextBoxBasicDreamScriptCategory.Text = DreamScript.Category
            TextBoxBasicDreamScriptText.Text = DreamScript.Text
            ' Only here does the form read UseSSML. The other modes have no such check box.
            CheckBoxUseSSML.Checked = DreamScript.UseSSML
            'Set Sample Script buttons
            SetDreamScriptControlsForSampleScripts()
            ' This label is shared by every mode, so each load method rewrites it for the kind of
            ' object it shows.
            LabelPlaySecondsWait.Text = "seconds between each play of the DreamScript"

            ' Runs while _IsCountTechniqueToBePlayed is False, so the play controls are not
            ' narrowed to Play Once.
            EnableGroupBoxPlayControls()

            ' The DreamScript group sits at (12, 27), and the play group sits 30 pixels below the
            ' DreamScript group's height. For example, a group 300 high puts the play group at Y
            ' 330.
            GroupBoxBasicDreamScript.Location = New Point(12, 27)
            GroupBoxPlay.Location = New Point(12, GroupBoxBasicDreamScript.Height + 30)
            ' The button's Y comes from the play group's height plus a fixed 348, not from the
            ' play group's position. With a play group 200 high, the button lands at Y 548 and the
            ' form height becomes 643.
            ButtonPlay.Location = New Point(12, GroupBoxPlay.Height + 348)
            ButtonPlay.Width = GroupBoxBasicDreamScript.Width
            ' Exactly one of the four content groups is made visible, which here is the
            ' DreamScript group.
            GroupBoxBasicDreamScript.Visible = True
            GroupBoxScheduleList.Visible = False
            GroupBoxSchedule.Visible = False
            GroupBoxCountTechnique.Visible = False
            GroupBoxPlay.Visible = True
            ButtonPlay.Visible = True
            ToolStripMenuAction.Enabled = True
            ' Only the DreamScript mode resets the repeat count and the wait to 10. The other
            ' modes keep whatever values were last entered.
            TextBoxRepeatTimes.Text = "10"
            TextBoxWait.Text = "10"
            ' Clears any status left over from the playback that was just stopped.
            ToolStripNextPlayTime.Text = ""
            ' The form is 40 pixels wider than the group, and 95 pixels taller than the button's
            ' top edge.
            Me.Width = GroupBoxBasicDreamScript.Width + 40
            Me.Height = ButtonPlay.Location.Y + 95

            ' The form is shown before the tab order is set, so the tab order is built over the
            ' controls as they are now visible.
            Me.Show()
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the sample schedule list exists and has been loaded. If the check or
    ''' the load throws, the handler runs and False is returned, so FormOpening_Load falls back to
    ''' the sample DreamScript.
    ''' </summary>
    Private Function LoadDefaultScheduleList() As Boolean
        Try
            ' The existence check and the fetch both use the same fixed name. Changing one of them
            ' without the other breaks the default load.
            If ModuleManager.ManagerObject.DoesScheduleListExist("Dream Garden ScheduleList - Sample") = True Then
                Me.LoadScheduleListObjectDetailsToForm(ManagerObject.ManagerGetScheduleListFromListOfScheduleLists("Dream Garden ScheduleList - Sample", True))
                Return True
            End If
            ' No sample schedule list was found, so nothing on the form changes.
            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works like LoadDefaultScheduleList, but uses the sample DreamScript name and the DreamScript
    ''' load method.
    ''' </summary>
    Private Function LoadDefaultDreamScript() As Boolean
        Try
            If ManagerObject.DoesDreamScriptExist("DreamScript - Sample") = True Then
                Me.LoadBasicDreamScriptObjectDetailsToForm(ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts("DreamScript - Sample", True))
                Return True
            End If
            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sets Enabled only on the form's direct children. Controls nested in group boxes follow their
    ''' container, as WinForms greys out the children of a disabled container.
    ''' </summary>
    Public Sub SetAllControlEnabled(ByVal ValueToSet As Boolean)
        Try
            For Each ControlItem As Control In Me.Controls
                ControlItem.Enabled = ValueToSet
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' On load, the method sets the title, hooks the speech event, runs ModuleManager.StartUp, and
    ''' makes sure a voice is chosen. It then gives the form a default size, loads a sample object,
    ''' and centres the form.
    ''' </summary>
    Private Sub FormOpening_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The title is built twice. The second time, at the end of this method, runs after
            ' StartUp and the default load.
            Me.Text = Application.ProductName & " " & Application.ProductVersion & ModuleManager.RegistrationObject.RegistrationMessage
            'Set up events
            AddHandler SpeechSynthesizerObject.SpeakCompleted, AddressOf SpeachComplete
            ' The SpeakCompleted handler is attached before StartUp, so it is already in place
            ' when StartUp runs.
            ModuleManager.StartUp()

            'Check if voice is set up
            If ManagerObject.ManagerSettingsAreSet = False Then
                ' Shown only while the manager reports that no settings have been saved.
                MessageBox.Show("Please select a default voice for the application from the list of voices installed on your system", "Voice", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Cancelling the settings dialog runs End, which stops the process at once.
                ' FormClosing is not raised, so ManagerSaveAllObjectLists is not called.
                If FormSettings.ShowDialog() = DialogResult.Cancel Then
                    End
                End If
            End If

            ' These are the size the form keeps when neither sample object exists. A successful
            ' load replaces them with a size worked out from the layout.
            Me.Width = 728
            Me.Height = 650
            'Try and load the default script
            If LoadDefaultScheduleList() = False Then
                ' The sample DreamScript is tried only when no sample schedule list was loaded. If
                ' neither exists, no object is loaded.
                LoadDefaultDreamScript()
            End If

            Me.Text = Application.ProductName & " " & Application.ProductVersion & ModuleManager.RegistrationObject.RegistrationMessage
            ' Centring happens after the load has resized the form, so the final size is what gets
            ' centred.
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
            ' Turns off validation on the repeat and wait text boxes. An invalid value there then
            ' does not hold focus while the form starts up.
            SetGroupBoxPlayControlValidation(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Each row holds the zero-based position, name, start time, end time or "N/A", item type, and
    ''' the linked DreamScript or Sound name. Items of any other type get five columns instead of
    ''' six.
    ''' </summary>
    Public Sub LoadAllScheduleItemsToListView(ByVal ListView As ListView, ByVal ScheduleList As List(Of ScheduleItem))
        Try
            ' One list is cleared and refilled for every row, and each row's text is passed to the
            ' helper before the next Clear.
            Dim ListOfTextToAdd As New List(Of String)

            ' The list view is emptied before BeginUpdate, so a list with no items leaves the view
            ' empty.
            ListView.Items.Clear()
            ListView.BeginUpdate()
            For count As Integer = 0 To ScheduleList.Count - 1
                ListOfTextToAdd.Clear()
                ' The Integer index becomes a String when added to the list. The number is the
                ' item's position in ScheduleItemList, even after the view is sorted by another
                ' column.
                ListOfTextToAdd.Add(count)
                ListOfTextToAdd.Add(ScheduleList(count).Name)
                ListOfTextToAdd.Add(ScheduleList(count).StartTime)
                ' Only items with EndTimeIsSet show their EndTime. Every other item shows "N/A".
                If ScheduleList(count).EndTimeIsSet = True Then
                    ListOfTextToAdd.Add(ScheduleList(count).EndTime)
                Else
                    ListOfTextToAdd.Add("N/A")
                End If
                ListOfTextToAdd.Add(ScheduleList(count).ItemType)
                ' The type is matched by exact, case-sensitive text. A type other than
                ' "DreamScript" or "Sound" adds no sixth column.
                Select Case ScheduleList(count).ItemType
                    Case "DreamScript"
                        ListOfTextToAdd.Add(ScheduleList(count).ItemDreamScript.Name)
                    Case "Sound"
                        ListOfTextToAdd.Add(ScheduleList(count).ItemSound.Name)
                End Select
                ' Called once per row, inside BeginUpdate and EndUpdate, so the view redraws once
                ' after all the rows are added.
                CommonActionsObject.LoadListViewItemsToListView(ListView, ListOfTextToAdd)
            Next
            ListView.EndUpdate()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same kind of list as LoadAllScheduleItemsToListView, but for schedule list items:
    ''' position, name, type, and a detail that depends on the type.
    ''' </summary>
    Private Sub LoadAllScheduleListItemsToListView(ByVal ListView As ListView, ByVal ScheduleListItemList As List(Of ScheduleListItem))
        Try
            Dim ListOfTextToAdd As New List(Of String)

            ListView.Items.Clear()
            ListView.BeginUpdate()
            For count As Integer = 0 To ScheduleListItemList.Count - 1
                ListOfTextToAdd.Clear()
                ListOfTextToAdd.Add(count)
                ListOfTextToAdd.Add(ScheduleListItemList(count).Name)
                ListOfTextToAdd.Add(ScheduleListItemList(count).Type)
                ' "Wait" shows the Wait object's name. "Loop" and "Stop ScheduleList Item" show a
                ' stored item name rather than an object.
                Select Case ScheduleListItemList(count).Type
                    Case "DreamScript"
                        ListOfTextToAdd.Add(ScheduleListItemList(count).DreamScript.Name)
                    Case "Sound"
                        ListOfTextToAdd.Add(ScheduleListItemList(count).Sound.Name)
                    Case "Wait"
                        ListOfTextToAdd.Add(ScheduleListItemList(count).Wait.Name)
                    Case "Loop"
                        ListOfTextToAdd.Add(ScheduleListItemList(count).LoopScheduleListItemName)
                    Case "Stop ScheduleList Item"
                        ListOfTextToAdd.Add(ScheduleListItemList(count).StopScheduleListItemName)
                End Select
                CommonActionsObject.LoadListViewItemsToListView(ListView, ListOfTextToAdd)
            Next
            ListView.EndUpdate()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a schedule list following the same order as the DreamScript load. The start-time
    ''' controls and the item list view are bound in addition.
    ''' </summary>
    Public Sub LoadScheduleListObjectDetailsToForm(ByVal ScheduleList As ScheduleList)
        Try
            StopDreamScript()
            StopSchedule()
            StopScheduleList()
            StopCountTechnique()
            ' Exactly one mode flag is True, which here is the schedule list flag.
            _IsDreamScriptToBePlayed = False
            _IsScheduleToBePlayed = False
            _IsScheduleListToBePlayed = True
            _IsCountTechniqueToBePlayed = False
            _ScheduleListNameToBePlayed = ScheduleList.Name
            _ScheduleListObjectToPlay = ScheduleList
            'Bind controls
            ComboBoxScheduleListAuthor.Items.Clear()
            ' As in the other modes, the author combo box holds only this one author.
            ComboBoxScheduleListAuthor.Items.Add(ScheduleList.Author.Name)
            ComboBoxScheduleListAuthor.Text = ScheduleList.Author.Name

            TextBoxScheduleListName.Text = ScheduleList.Name

            'Set start time
            If ScheduleList.IsStartTimeDerivedFromPlayButton = True Then
                ' In this case the date and time pickers keep whatever values they already had.
                RadioButtonStartTimeWhenPlayButtonIsPressed.Checked = True
            Else
                RadioButtonSelectStartTime.Checked = True
                ' Both pickers get the same value, rebuilt from its parts without the fraction of
                ' a second. For example, 08:30:15.750 becomes 08:30:15.
                DateTimePickerStartDate.Value = New Date(ScheduleList.StartTime.Year, ScheduleList.StartTime.Month, ScheduleList.StartTime.Day, ScheduleList.StartTime.Hour, ScheduleList.StartTime.Minute, ScheduleList.StartTime.Second)
                DateTimePickerStartTime.Value = New Date(ScheduleList.StartTime.Year, ScheduleList.StartTime.Month, ScheduleList.StartTime.Day, ScheduleList.StartTime.Hour, ScheduleList.StartTime.Minute, ScheduleList.StartTime.Second)
            End If

            ' Clears and refills the list view from ScheduleList.ItemList. An empty list leaves
            ' the view empty.
            LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems, ScheduleList.ItemList)


            SetScheduleListControlsForSampleScripts()
            LabelPlaySecondsWait.Text = "seconds between each play of the ScheduleList"

            ' Runs with the count technique flag False, so all of the play options stay available.
            EnableGroupBoxPlayControls()
            ' The play group sits 30 pixels below the schedule list group's height and takes the
            ' same width.
            GroupBoxScheduleList.Location = New Point(12, 27)
            GroupBoxPlay.Location = New Point(12, GroupBoxScheduleList.Height + 30)
            GroupBoxPlay.Width = GroupBoxScheduleList.Width
            ' The button goes 5 pixels below the play group's bottom edge. For example, a play
            ' group at Y 430 that is 200 high puts the button at 635, and the form height becomes
            ' 730.
            ButtonPlay.Location = New Point(12, GroupBoxPlay.Location.Y + GroupBoxPlay.Height + 5)
            ButtonPlay.Width = GroupBoxScheduleList.Width

            ' Only the schedule list group and the play group are visible in this mode.
            GroupBoxBasicDreamScript.Visible = False
            GroupBoxScheduleList.Visible = True
            GroupBoxSchedule.Visible = False
            GroupBoxCountTechnique.Visible = False
            GroupBoxPlay.Visible = True
            ButtonPlay.Visible = True
            ToolStripMenuAction.Enabled = True
            ToolStripNextPlayTime.Text = ""

            Me.Width = GroupBoxScheduleList.Width + 40
            Me.Height = ButtonPlay.Location.Y + 95
            Me.Show()
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Stops count technique playback and puts the controls back into their idle state. Every load
    ''' method calls this before it sets up a new object.
    ''' </summary>
    Public Sub StopCountTechnique()
        Try
            _CountTechniqueBackGroundWorkerObject.StopCountTechnique()
            ' The stop flag is set and the playing flag cleared after the background worker has
            ' been told to stop.
            _CountTechniqueStopCountTechniqueNow = True
            _CountTechniqueCurrentlyPlaying = False
            ' The start, end and wait timers are all disabled, so none of them can restart
            ' playback once it has stopped.
            TimerStartDateTime.Enabled = False
            TimerEndDateTime.Enabled = False
            TimerWaitBetweenPlayingObject.Enabled = False
            ToolStripMenuPause.Enabled = False
            ' The status text uses the name of the object currently held in
            ' _CountTechniqueObjectToPlay.
            ToolStripNextPlayTime.Text = "Finshed playing " & _CountTechniqueObjectToPlay.Name
            ModuleManager.CommonActionsObject.EnableDisableAllControls(GroupBoxCountTechnique, True, True, False, Nothing)
            ' Brings back the play options that were narrowed to Play Once while the count
            ' technique was playing.
            EnableGroupBoxPlayControls()
            RadioPlayOnce.Enabled = True
            SetCountTechniqueControlsForSampleScripts()
            ButtonPlay.Text = "&Play"
            ' Refresh repaints the button right away, so "&Play" shows before the method returns.
            ButtonPlay.Refresh()
            ToolStripMenuActionPlay.Text = "&Play"
            ToolStripMenuPause.Text = "&Pause"
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Loads a count technique in the same order as the other loads, then binds its counts,
    ''' direction, interval and DreamScript list.
    ''' </summary>
    Public Sub LoadCountTechniqueObjectDetailsToForm(ByVal CountTechnique As CountTechnique)

        Try
            StopDreamScript()
            StopSchedule()
            StopScheduleList()
            StopCountTechnique()
            _IsDreamScriptToBePlayed = False
            _IsScheduleToBePlayed = False
            _IsScheduleListToBePlayed = False
            ' This flag must be True before EnableGroupBoxPlayControls runs below. Otherwise the
            ' play group is not narrowed to Play Once.
            _IsCountTechniqueToBePlayed = True
            _CountTechniqueNameToBePlayed = CountTechnique.Name
            _CountTechniqueObjectToPlay = CountTechnique
            'Bind controls
            ComboBoxCountTechniqueAuthor.Items.Clear()
            ComboBoxCountTechniqueAuthor.Items.Add(CountTechnique.Author.Name)
            ComboBoxCountTechniqueAuthor.Text = CountTechnique.Author.Name
            ' Like the author combo box, the wait combo box holds only the technique's current
            ' wait.
            ComboBoxCountTechniqueWait.Items.Clear()
            ComboBoxCountTechniqueWait.Items.Add(CountTechnique.WaitBetweenCount.Name)
            ComboBoxCountTechniqueWait.Text = CountTechnique.WaitBetweenCount.Name
            TextBoxCountTechniqueName.Text = CountTechnique.Name
            ' The numeric fields are shown as text. A later edit has to be parsed back into a
            ' number.
            TextBoxCountTechniqueStartCount.Text = CountTechnique.StartCount.ToString
            TextBoxCountTechniqueEndCount.Text = CountTechnique.EndCount.ToString
            CheckBoxCountTechniqueAscending.Checked = CountTechnique.CountAscending
            TextBoxCountTechniquePlayInterval.Text = CountTechnique.DreamScriptCountInterval.ToString
            CheckBoxCountTechniqueRandomizeDreamScript.Checked = CountTechnique.RandomizeDreamScript
            ' Called after the new object has been stored in _CountTechniqueObjectToPlay above,
            ' and is given only the list view.
            LoadAllCountTechniqueDreamScriptsToListView(ListViewCountTechniqueDreamScripts)
            SetCountTechniqueControlsForSampleScripts()
            LabelPlaySecondsWait.Text = "seconds between each play of the Count Technique"

            ' Because the count technique flag is now True, this disables every play option except
            ' RadioPlayOnce and checks it.
            EnableGroupBoxPlayControls()
            GroupBoxCountTechnique.Location = New Point(12, 27)
            ' Laid out the same way as the schedule list mode: the play group sits 30 pixels below
            ' the group's height, and the button sits 5 pixels below the play group.
            GroupBoxPlay.Location = New Point(12, GroupBoxCountTechnique.Height + 30)
            GroupBoxPlay.Width = GroupBoxCountTechnique.Width
            ButtonPlay.Location = New Point(12, GroupBoxPlay.Location.Y + GroupBoxPlay.Height + 5)
            ButtonPlay.Width = GroupBoxCountTechnique.Width

            GroupBoxCountTechnique.Visible = True
            GroupBoxBasicDreamScript.Visible = False
            GroupBoxScheduleList.Visible = False
            GroupBoxSchedule.Visible = False
            GroupBoxPlay.Visible = True
            ButtonPlay.Visible = True
            ToolStripMenuAction.Enabled = True
            ToolStripNextPlayTime.Text = ""

            Me.Width = GroupBoxCountTechnique.Width + 40
            Me.Height = ButtonPlay.Location.Y + 95

            Me.Show()
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Loads a schedule. It differs from the other modes in that it installs a fresh column sorter
    ''' and hides the play group.
    ''' </summary>
    Public Sub LoadScheduleObjectDetailsToForm(ByVal Schedule As Schedule)
        Try
            ' A new sorter on each load resets the sort column and direction for the schedule list
            ' view. The ColumnClick handler works on this same field.
            lvwColumnSorter = New ListViewColumnSorter("FormOpeningSchedule")
            ' The sorter is attached before the list view is filled, so rows are placed in sorted
            ' order as they are added.
            ListViewListOfScheduleItems.ListViewItemSorter = lvwColumnSorter
            StopDreamScript()
            StopSchedule()
            StopScheduleList()
            StopCountTechnique()
            _IsDreamScriptToBePlayed = False
            _IsScheduleToBePlayed = True
            _IsScheduleListToBePlayed = False
            _IsCountTechniqueToBePlayed = False
            _ScheduleNameToBePlayed = Schedule.Name
            _ScheduleObjectToPlay = Schedule
            ComboBoxScheduleAuthor.Items.Clear()
            ComboBoxScheduleAuthor.Items.Add(Schedule.Author.Name)
            ComboBoxScheduleAuthor.Text = Schedule.Author.Name
            TextBoxScheduleName.Text = Schedule.Name

            ' Clears and refills the list view from ScheduleItemList, one row for each item.
            LoadAllScheduleItemsToListView(ListViewListOfScheduleItems, Schedule.ScheduleItemList)
            ' Runs even though the play group is hidden in this mode, so its controls keep a
            ' consistent enabled state.
            EnableGroupBoxPlayControls()
            SetScheduleControlsForSampleScripts()

            GroupBoxSchedule.Location = New Point(12, 27)
            ' Without a visible play group, the button goes 32 pixels below the schedule group's
            ' height.
            ButtonPlay.Location = New Point(12, GroupBoxSchedule.Height + 32)
            ButtonPlay.Width = GroupBoxSchedule.Width

            GroupBoxBasicDreamScript.Visible = False
            GroupBoxScheduleList.Visible = False
            GroupBoxSchedule.Visible = True
            GroupBoxCountTechnique.Visible = False
            ' In schedule mode the play group is the only group that is hidden, apart from the
            ' other three content groups.
            GroupBoxPlay.Visible = False
            ButtonPlay.Visible = True
            ToolStripMenuAction.Enabled = True
            ToolStripNextPlayTime.Text = ""

            Me.Width = GroupBoxSchedule.Width + 40
            Me.Height = ButtonPlay.Location.Y + 95

            Me.Show()
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub DreamScriptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            FormBasicDreamScript.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Private Sub ToolStripMenuBasicDreamScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuBasicDreamScript.Click
        Try
            ' Hands off to FormBasicDreamScript to start a new DreamScript.
            FormBasicDreamScript.NewBasicDreamScript("")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Asks whether to open from the current list (Yes) or from a file (No). Cancel does nothing. A
    ''' file's DreamScript may then be added to the list before it is opened in the editor.
    ''' </summary>
    Private Sub ToolStripMenuOpenDreamScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuOpenDreamScript.Click
        Try
            Dim Result As System.Windows.Forms.DialogResult
            Dim DreamScriptObject As Object
            Dim DreamScriptToAdd As DreamScript
            Result = MessageBox.Show("Do you wish to open a DreamScript from the current list of DreamScripts?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Yes opens the list form. Only No goes on to the file dialog.
            If Result = Windows.Forms.DialogResult.Yes Then
                FormListOfDreamScripts.LoadListForOpening()
            ElseIf Result = Windows.Forms.DialogResult.No Then
                'Open from file
                OpenFileDialog.FileName = ""
                ' The dialog starts in the DreamScript folder and filters for DreamScript files,
                ' both taken from the manager.
                OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToDreamScriptFolder
                OpenFileDialog.Filter = ManagerObject.ManagerDreamScriptFilter
                If OpenFileDialog.ShowDialog() = DialogResult.OK Then
                    ' The deserialized result is held as Object until its type has been checked.
                    DreamScriptObject = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                    If DreamScriptObject IsNot Nothing Then
                        ' Only the short type name is compared. Any type whose name is not exactly
                        ' "DreamScript", including a subclass, is rejected.
                        If DreamScriptObject.GetType.Name = "DreamScript" Then
                            DreamScriptToAdd = CType(DreamScriptObject, DreamScript)
                            ' Yes adds the DreamScript to the list, No opens it without adding it,
                            ' and Cancel stops here.
                            Result = MessageBox.Show("Do you wish to add this DreamScript to the current list of DreamScripts?", "Add", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If Result = Windows.Forms.DialogResult.Cancel Then
                                Exit Sub
                            End If
                            If Result = Windows.Forms.DialogResult.Yes Then
                                Dim NewDreamScriptUniqueName As String
                                ' A duplicate name is never added as it is. The user either
                                ' accepts a generated unique name or the whole open is abandoned.
                                If ManagerObject.ManagerIsDreamScriptNameUnique(DreamScriptToAdd.Name, False, "", ManagerObject.ManagerListOfDreamScripts) = False Then
                                    'Name is not unique so generate a unique name and set object to this name
                                    Dim DreamScriptListNames As List(Of String)
                                    DreamScriptListNames = ManagerObject.ManagerGetListOfDreamScriptNames
                                    ' The new name is worked out against the names of all the
                                    ' DreamScripts in the current list.
                                    NewDreamScriptUniqueName = CommonActionsObject.CalculateAndGenerateUniqueName(DreamScriptToAdd.Name, DreamScriptListNames, False)
                                    ' Only Yes renames the script and continues. No and Cancel
                                    ' both leave without adding or opening it.
                                    If MessageBox.Show("The DreamScript you are opening has the same name as a DreamScript in your current list. If you wish to add this DreamScript to your current list, it will be renamed to '" & NewDreamScriptUniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        DreamScriptToAdd.Name = NewDreamScriptUniqueName
                                    Else
                                        Exit Sub
                                    End If
                                End If
                                ' The script is added before the lock check, so a locked script is
                                ' still added to the list even though it is not opened.
                                ManagerObject.ManagerAddDreamScriptToDreamScriptList(DreamScriptToAdd, False, True)
                                ' The lock is checked with the manager's
                                ' ManagerLockedObjectsCannotBeOpened value. A locked script gets a
                                ' message instead of the editor.
                                If ManagerObject.IsObjectLocked(DreamScriptToAdd, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    ' The added path passes the Clone() result with True. The
                                    ' not-added path below passes the deserialized object itself
                                    ' with False.
                                    FormBasicDreamScript.LoadBasicDreamScriptObjectDetailsToForm(DreamScriptToAdd.Clone(), True, "")
                                End If
                            Else
                                If ManagerObject.IsObjectLocked(DreamScriptToAdd, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    FormBasicDreamScript.LoadBasicDreamScriptObjectDetailsToForm(DreamScriptToAdd, False, "")
                                End If
                            End If
                        Else
                            ' A file whose object has the wrong type gets the same message as a
                            ' file that yields Nothing.
                            MessageBox.Show("The selected file is not a valid DreamScript file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        ' Reached when deserialization returns Nothing.
                        MessageBox.Show("The selected file is not a valid DreamScript file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
