Partial Class FormOpening
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOpening))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripNextPlayTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStripFormOpening = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuBasic = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuBasicAuthor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuBasicDreamScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuBasicSchedule = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlankToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBTBTechniqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CATTechniqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuBasicScheduleItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemScheduleList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuScheduleListItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuBasicSound = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuBasicTechnique = New System.Windows.Forms.ToolStripMenuItem()
        Me.CountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuWait = New System.Windows.Forms.ToolStripMenuItem()
        Me.PackageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuthorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DreamScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResourceSoundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleListItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPackageTechnique = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPackageCountTechnique = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorAfterNew = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenBasic = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenAuthor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenDreamScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenSchedule = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenScheduleItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenScheduleList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenScheduleListItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenSound = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenTechnique = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenCountTechnique = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenWait = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuOpenPackage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.DreamScriptToolStripMenuPlayDreamScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPlaySchedule = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleListToolStripMenuPlayScheduleList = New System.Windows.Forms.ToolStripMenuItem()
        Me.CountTechniqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorBeforeExit = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuAction = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuActionPlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPause = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuthorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DreamScriptsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleListsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleListItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoundsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuTestSpeech = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuManageResourceSounds = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemCheckForNewVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBoxBasicDreamScript = New System.Windows.Forms.GroupBox()
        Me.CheckBoxUseSSML = New System.Windows.Forms.CheckBox()
        Me.TextBoxBasicDreamScriptCategory = New System.Windows.Forms.TextBox()
        Me.LabelCategory = New System.Windows.Forms.Label()
        Me.ComboBoxBasicDreamScriptAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.TextBoxBasicDreamScriptText = New System.Windows.Forms.TextBox()
        Me.LabelText = New System.Windows.Forms.Label()
        Me.TextBoxBasicDreamScriptName = New System.Windows.Forms.TextBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.GroupBoxPlay = New System.Windows.Forms.GroupBox()
        Me.ButtonPlayNow = New System.Windows.Forms.Button()
        Me.DateTimePickerPlayEndTime = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerPlayEndDate = New System.Windows.Forms.DateTimePicker()
        Me.RadioButtonContiniousWithEndTime = New System.Windows.Forms.RadioButton()
        Me.LabelPlaySecondsWait = New System.Windows.Forms.Label()
        Me.TextBoxWait = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioContinious = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxRepeatTimes = New System.Windows.Forms.TextBox()
        Me.RadioPlayXTimes = New System.Windows.Forms.RadioButton()
        Me.RadioPlayOnce = New System.Windows.Forms.RadioButton()
        Me.ButtonPlay = New System.Windows.Forms.Button()
        Me.ToolTipOpening = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerWaitBetweenPlayingObject = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBoxScheduleList = New System.Windows.Forms.GroupBox()
        Me.ComboBoxScheduleListAuthor = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonStartNow = New System.Windows.Forms.Button()
        Me.DateTimePickerStartTime = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerStartDate = New System.Windows.Forms.DateTimePicker()
        Me.RadioButtonSelectStartTime = New System.Windows.Forms.RadioButton()
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed = New System.Windows.Forms.RadioButton()
        Me.LabelStartTime = New System.Windows.Forms.Label()
        Me.TextBoxScheduleListName = New System.Windows.Forms.TextBox()
        Me.LabelSoundName = New System.Windows.Forms.Label()
        Me.ListViewListOfScheduleListItems = New System.Windows.Forms.ListView()
        Me.ColumnHeaderScheduleListID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListItemName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListItemType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListItemItemName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TimerStartDateTime = New System.Windows.Forms.Timer(Me.components)
        Me.TimerEndDateTime = New System.Windows.Forms.Timer(Me.components)
        Me.TimerStopScheduleListItemsAtEndTime = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBoxSchedule = New System.Windows.Forms.GroupBox()
        Me.ListViewListOfScheduleItems = New System.Windows.Forms.ListView()
        Me.ColumnHeaderID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderStartTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderEndTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderItemType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderItemName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ComboBoxScheduleAuthor = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxScheduleName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TimerSchedule = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBoxCountTechnique = New System.Windows.Forms.GroupBox()
        Me.ListViewCountTechniqueDreamScripts = New System.Windows.Forms.ListView()
        Me.CheckBoxCountTechniqueRandomizeDreamScript = New System.Windows.Forms.CheckBox()
        Me.TextBoxCountTechniquePlayInterval = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBoxCountTechniqueWait = New System.Windows.Forms.ComboBox()
        Me.CheckBoxCountTechniqueAscending = New System.Windows.Forms.CheckBox()
        Me.TextBoxCountTechniqueEndCount = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxCountTechniqueStartCount = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LabelWait = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBoxCountTechniqueAuthor = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxCountTechniqueName = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStripFormOpening.SuspendLayout()
        Me.GroupBoxBasicDreamScript.SuspendLayout()
        Me.GroupBoxPlay.SuspendLayout()
        Me.GroupBoxScheduleList.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBoxSchedule.SuspendLayout()
        Me.GroupBoxCountTechnique.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripNextPlayTime})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 640)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1350, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripNextPlayTime
        '
        Me.ToolStripNextPlayTime.Name = "ToolStripNextPlayTime"
        Me.ToolStripNextPlayTime.Size = New System.Drawing.Size(0, 17)
        '
        'MenuStripFormOpening
        '
        Me.MenuStripFormOpening.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuAction, Me.OnlineDatabaseToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStripFormOpening.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripFormOpening.Name = "MenuStripFormOpening"
        Me.MenuStripFormOpening.Size = New System.Drawing.Size(1350, 24)
        Me.MenuStripFormOpening.TabIndex = 1
        Me.MenuStripFormOpening.Text = "MenuStripFile"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuNew, Me.ToolStripSeparatorAfterNew, Me.ToolStripMenuOpen, Me.ToolStripMenuPlay, Me.ToolStripSeparatorBeforeExit, Me.ToolStripMenuExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ToolStripMenuNew
        '
        Me.ToolStripMenuNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuBasic, Me.PackageToolStripMenuItem})
        Me.ToolStripMenuNew.Name = "ToolStripMenuNew"
        Me.ToolStripMenuNew.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuNew.Text = "New"
        '
        'ToolStripMenuBasic
        '
        Me.ToolStripMenuBasic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuBasicAuthor, Me.ToolStripMenuBasicDreamScript, Me.ToolStripMenuBasicSchedule, Me.ToolStripMenuBasicScheduleItem, Me.ToolStripMenuItemScheduleList, Me.ToolStripMenuScheduleListItem, Me.ToolStripMenuBasicSound, Me.ToolStripMenuBasicTechnique, Me.ToolStripMenuWait})
        Me.ToolStripMenuBasic.Name = "ToolStripMenuBasic"
        Me.ToolStripMenuBasic.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuBasic.Text = "Basic"
        '
        'ToolStripMenuBasicAuthor
        '
        Me.ToolStripMenuBasicAuthor.Name = "ToolStripMenuBasicAuthor"
        Me.ToolStripMenuBasicAuthor.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuBasicAuthor.Text = "Author"
        '
        'ToolStripMenuBasicDreamScript
        '
        Me.ToolStripMenuBasicDreamScript.Name = "ToolStripMenuBasicDreamScript"
        Me.ToolStripMenuBasicDreamScript.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuBasicDreamScript.Text = "DreamScript"
        '
        'ToolStripMenuBasicSchedule
        '
        Me.ToolStripMenuBasicSchedule.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BlankToolStripMenuItem, Me.WBTBTechniqueToolStripMenuItem, Me.CATTechniqueToolStripMenuItem})
        Me.ToolStripMenuBasicSchedule.Name = "ToolStripMenuBasicSchedule"
        Me.ToolStripMenuBasicSchedule.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuBasicSchedule.Text = "Schedule"
        '
        'BlankToolStripMenuItem
        '
        Me.BlankToolStripMenuItem.Name = "BlankToolStripMenuItem"
        Me.BlankToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.BlankToolStripMenuItem.Text = "Blank"
        '
        'WBTBTechniqueToolStripMenuItem
        '
        Me.WBTBTechniqueToolStripMenuItem.Name = "WBTBTechniqueToolStripMenuItem"
        Me.WBTBTechniqueToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.WBTBTechniqueToolStripMenuItem.Text = "WBTB Technique"
        '
        'CATTechniqueToolStripMenuItem
        '
        Me.CATTechniqueToolStripMenuItem.Name = "CATTechniqueToolStripMenuItem"
        Me.CATTechniqueToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.CATTechniqueToolStripMenuItem.Text = "CAT Technique"
        '
        'ToolStripMenuBasicScheduleItem
        '
        Me.ToolStripMenuBasicScheduleItem.Name = "ToolStripMenuBasicScheduleItem"
        Me.ToolStripMenuBasicScheduleItem.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuBasicScheduleItem.Text = "Schedule Item"
        '
        'ToolStripMenuItemScheduleList
        '
        Me.ToolStripMenuItemScheduleList.Name = "ToolStripMenuItemScheduleList"
        Me.ToolStripMenuItemScheduleList.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuItemScheduleList.Text = "ScheduleList"
        '
        'ToolStripMenuScheduleListItem
        '
        Me.ToolStripMenuScheduleListItem.Name = "ToolStripMenuScheduleListItem"
        Me.ToolStripMenuScheduleListItem.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuScheduleListItem.Text = "ScheduleList Item"
        '
        'ToolStripMenuBasicSound
        '
        Me.ToolStripMenuBasicSound.Name = "ToolStripMenuBasicSound"
        Me.ToolStripMenuBasicSound.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuBasicSound.Text = "Sound"
        '
        'ToolStripMenuBasicTechnique
        '
        Me.ToolStripMenuBasicTechnique.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CountToolStripMenuItem})
        Me.ToolStripMenuBasicTechnique.Name = "ToolStripMenuBasicTechnique"
        Me.ToolStripMenuBasicTechnique.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuBasicTechnique.Text = "Technique"
        '
        'CountToolStripMenuItem
        '
        Me.CountToolStripMenuItem.Name = "CountToolStripMenuItem"
        Me.CountToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.CountToolStripMenuItem.Text = "Count"
        '
        'ToolStripMenuWait
        '
        Me.ToolStripMenuWait.Name = "ToolStripMenuWait"
        Me.ToolStripMenuWait.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuWait.Text = "Wait"
        '
        'PackageToolStripMenuItem
        '
        Me.PackageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AuthorToolStripMenuItem, Me.DreamScriptToolStripMenuItem, Me.ResourceSoundToolStripMenuItem, Me.ScheduleToolStripMenuItem, Me.ScheduleItemToolStripMenuItem, Me.ScheduleListToolStripMenuItem, Me.ScheduleListItemToolStripMenuItem, Me.SoundToolStripMenuItem, Me.ToolStripMenuPackageTechnique, Me.WaitToolStripMenuItem})
        Me.PackageToolStripMenuItem.Name = "PackageToolStripMenuItem"
        Me.PackageToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PackageToolStripMenuItem.Text = "Package"
        '
        'AuthorToolStripMenuItem
        '
        Me.AuthorToolStripMenuItem.Name = "AuthorToolStripMenuItem"
        Me.AuthorToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.AuthorToolStripMenuItem.Text = "Author"
        '
        'DreamScriptToolStripMenuItem
        '
        Me.DreamScriptToolStripMenuItem.Name = "DreamScriptToolStripMenuItem"
        Me.DreamScriptToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DreamScriptToolStripMenuItem.Text = "DreamScript"
        '
        'ResourceSoundToolStripMenuItem
        '
        Me.ResourceSoundToolStripMenuItem.Name = "ResourceSoundToolStripMenuItem"
        Me.ResourceSoundToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ResourceSoundToolStripMenuItem.Text = "Resource Sound(s)"
        '
        'ScheduleToolStripMenuItem
        '
        Me.ScheduleToolStripMenuItem.Name = "ScheduleToolStripMenuItem"
        Me.ScheduleToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ScheduleToolStripMenuItem.Text = "Schedule"
        '
        'ScheduleItemToolStripMenuItem
        '
        Me.ScheduleItemToolStripMenuItem.Name = "ScheduleItemToolStripMenuItem"
        Me.ScheduleItemToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ScheduleItemToolStripMenuItem.Text = "Schedule Item"
        '
        'ScheduleListToolStripMenuItem
        '
        Me.ScheduleListToolStripMenuItem.Name = "ScheduleListToolStripMenuItem"
        Me.ScheduleListToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ScheduleListToolStripMenuItem.Text = "ScheduleList"
        '
        'ScheduleListItemToolStripMenuItem
        '
        Me.ScheduleListItemToolStripMenuItem.Name = "ScheduleListItemToolStripMenuItem"
        Me.ScheduleListItemToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ScheduleListItemToolStripMenuItem.Text = "ScheduleList Item"
        '
        'SoundToolStripMenuItem
        '
        Me.SoundToolStripMenuItem.Name = "SoundToolStripMenuItem"
        Me.SoundToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SoundToolStripMenuItem.Text = "Sound"
        '
        'ToolStripMenuPackageTechnique
        '
        Me.ToolStripMenuPackageTechnique.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuPackageCountTechnique})
        Me.ToolStripMenuPackageTechnique.Name = "ToolStripMenuPackageTechnique"
        Me.ToolStripMenuPackageTechnique.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuPackageTechnique.Text = "Technique"
        '
        'ToolStripMenuPackageCountTechnique
        '
        Me.ToolStripMenuPackageCountTechnique.Name = "ToolStripMenuPackageCountTechnique"
        Me.ToolStripMenuPackageCountTechnique.Size = New System.Drawing.Size(107, 22)
        Me.ToolStripMenuPackageCountTechnique.Text = "Count"
        '
        'WaitToolStripMenuItem
        '
        Me.WaitToolStripMenuItem.Name = "WaitToolStripMenuItem"
        Me.WaitToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.WaitToolStripMenuItem.Text = "Wait"
        '
        'ToolStripSeparatorAfterNew
        '
        Me.ToolStripSeparatorAfterNew.Name = "ToolStripSeparatorAfterNew"
        Me.ToolStripSeparatorAfterNew.Size = New System.Drawing.Size(149, 6)
        '
        'ToolStripMenuOpen
        '
        Me.ToolStripMenuOpen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuOpenBasic, Me.ToolStripMenuOpenPackage})
        Me.ToolStripMenuOpen.Name = "ToolStripMenuOpen"
        Me.ToolStripMenuOpen.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuOpen.Text = "Open"
        '
        'ToolStripMenuOpenBasic
        '
        Me.ToolStripMenuOpenBasic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuOpenAuthor, Me.ToolStripMenuOpenDreamScript, Me.ToolStripMenuOpenSchedule, Me.ToolStripMenuOpenScheduleItem, Me.ToolStripMenuOpenScheduleList, Me.ToolStripMenuOpenScheduleListItem, Me.ToolStripMenuOpenSound, Me.ToolStripMenuOpenTechnique, Me.ToolStripMenuOpenWait})
        Me.ToolStripMenuOpenBasic.Name = "ToolStripMenuOpenBasic"
        Me.ToolStripMenuOpenBasic.Size = New System.Drawing.Size(118, 22)
        Me.ToolStripMenuOpenBasic.Text = "Basic"
        '
        'ToolStripMenuOpenAuthor
        '
        Me.ToolStripMenuOpenAuthor.Name = "ToolStripMenuOpenAuthor"
        Me.ToolStripMenuOpenAuthor.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuOpenAuthor.Text = "&Author"
        '
        'ToolStripMenuOpenDreamScript
        '
        Me.ToolStripMenuOpenDreamScript.Name = "ToolStripMenuOpenDreamScript"
        Me.ToolStripMenuOpenDreamScript.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuOpenDreamScript.Text = "&DreamScript"
        '
        'ToolStripMenuOpenSchedule
        '
        Me.ToolStripMenuOpenSchedule.Name = "ToolStripMenuOpenSchedule"
        Me.ToolStripMenuOpenSchedule.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuOpenSchedule.Text = "Sc&hedule"
        '
        'ToolStripMenuOpenScheduleItem
        '
        Me.ToolStripMenuOpenScheduleItem.Name = "ToolStripMenuOpenScheduleItem"
        Me.ToolStripMenuOpenScheduleItem.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuOpenScheduleItem.Text = "Schedule Item"
        '
        'ToolStripMenuOpenScheduleList
        '
        Me.ToolStripMenuOpenScheduleList.Name = "ToolStripMenuOpenScheduleList"
        Me.ToolStripMenuOpenScheduleList.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuOpenScheduleList.Text = "S&cheduleList"
        '
        'ToolStripMenuOpenScheduleListItem
        '
        Me.ToolStripMenuOpenScheduleListItem.Name = "ToolStripMenuOpenScheduleListItem"
        Me.ToolStripMenuOpenScheduleListItem.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuOpenScheduleListItem.Text = "ScheduleList &Item"
        '
        'ToolStripMenuOpenSound
        '
        Me.ToolStripMenuOpenSound.Name = "ToolStripMenuOpenSound"
        Me.ToolStripMenuOpenSound.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuOpenSound.Text = "&Sound"
        '
        'ToolStripMenuOpenTechnique
        '
        Me.ToolStripMenuOpenTechnique.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuOpenCountTechnique})
        Me.ToolStripMenuOpenTechnique.Name = "ToolStripMenuOpenTechnique"
        Me.ToolStripMenuOpenTechnique.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuOpenTechnique.Text = "Technique"
        '
        'ToolStripMenuOpenCountTechnique
        '
        Me.ToolStripMenuOpenCountTechnique.Name = "ToolStripMenuOpenCountTechnique"
        Me.ToolStripMenuOpenCountTechnique.Size = New System.Drawing.Size(107, 22)
        Me.ToolStripMenuOpenCountTechnique.Text = "Count"
        '
        'ToolStripMenuOpenWait
        '
        Me.ToolStripMenuOpenWait.Name = "ToolStripMenuOpenWait"
        Me.ToolStripMenuOpenWait.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuOpenWait.Text = "&Wait"
        '
        'ToolStripMenuOpenPackage
        '
        Me.ToolStripMenuOpenPackage.Name = "ToolStripMenuOpenPackage"
        Me.ToolStripMenuOpenPackage.Size = New System.Drawing.Size(118, 22)
        Me.ToolStripMenuOpenPackage.Text = "Package"
        '
        'ToolStripMenuPlay
        '
        Me.ToolStripMenuPlay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DreamScriptToolStripMenuPlayDreamScript, Me.ToolStripMenuPlaySchedule, Me.ScheduleListToolStripMenuPlayScheduleList, Me.CountTechniqueToolStripMenuItem})
        Me.ToolStripMenuPlay.Name = "ToolStripMenuPlay"
        Me.ToolStripMenuPlay.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuPlay.Text = "Play"
        '
        'DreamScriptToolStripMenuPlayDreamScript
        '
        Me.DreamScriptToolStripMenuPlayDreamScript.Name = "DreamScriptToolStripMenuPlayDreamScript"
        Me.DreamScriptToolStripMenuPlayDreamScript.Size = New System.Drawing.Size(166, 22)
        Me.DreamScriptToolStripMenuPlayDreamScript.Text = "&DreamScript"
        '
        'ToolStripMenuPlaySchedule
        '
        Me.ToolStripMenuPlaySchedule.Name = "ToolStripMenuPlaySchedule"
        Me.ToolStripMenuPlaySchedule.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuPlaySchedule.Text = "Schedule"
        '
        'ScheduleListToolStripMenuPlayScheduleList
        '
        Me.ScheduleListToolStripMenuPlayScheduleList.Name = "ScheduleListToolStripMenuPlayScheduleList"
        Me.ScheduleListToolStripMenuPlayScheduleList.Size = New System.Drawing.Size(166, 22)
        Me.ScheduleListToolStripMenuPlayScheduleList.Text = "&ScheduleList"
        '
        'CountTechniqueToolStripMenuItem
        '
        Me.CountTechniqueToolStripMenuItem.Name = "CountTechniqueToolStripMenuItem"
        Me.CountTechniqueToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.CountTechniqueToolStripMenuItem.Text = "Count Technique"
        '
        'ToolStripSeparatorBeforeExit
        '
        Me.ToolStripSeparatorBeforeExit.Name = "ToolStripSeparatorBeforeExit"
        Me.ToolStripSeparatorBeforeExit.Size = New System.Drawing.Size(149, 6)
        '
        'ToolStripMenuExit
        '
        Me.ToolStripMenuExit.Name = "ToolStripMenuExit"
        Me.ToolStripMenuExit.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuExit.Text = "Exit"
        '
        'ToolStripMenuAction
        '
        Me.ToolStripMenuAction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuActionPlay, Me.ToolStripMenuPause})
        Me.ToolStripMenuAction.Enabled = False
        Me.ToolStripMenuAction.Name = "ToolStripMenuAction"
        Me.ToolStripMenuAction.Size = New System.Drawing.Size(54, 20)
        Me.ToolStripMenuAction.Text = "&Action"
        '
        'ToolStripMenuActionPlay
        '
        Me.ToolStripMenuActionPlay.Name = "ToolStripMenuActionPlay"
        Me.ToolStripMenuActionPlay.Size = New System.Drawing.Size(105, 22)
        Me.ToolStripMenuActionPlay.Text = "&Play"
        '
        'ToolStripMenuPause
        '
        Me.ToolStripMenuPause.Enabled = False
        Me.ToolStripMenuPause.Name = "ToolStripMenuPause"
        Me.ToolStripMenuPause.Size = New System.Drawing.Size(105, 22)
        Me.ToolStripMenuPause.Text = "&Pause"
        '
        'OnlineDatabaseToolStripMenuItem
        '
        Me.OnlineDatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AuthorsToolStripMenuItem, Me.DreamScriptsToolStripMenuItem, Me.SchedulesToolStripMenuItem, Me.ScheduleItemsToolStripMenuItem, Me.ScheduleListsToolStripMenuItem, Me.ScheduleListItemsToolStripMenuItem, Me.SoundsToolStripMenuItem, Me.WaitsToolStripMenuItem})
        Me.OnlineDatabaseToolStripMenuItem.Name = "OnlineDatabaseToolStripMenuItem"
        Me.OnlineDatabaseToolStripMenuItem.Size = New System.Drawing.Size(91, 20)
        Me.OnlineDatabaseToolStripMenuItem.Text = "Share Objects"
        '
        'AuthorsToolStripMenuItem
        '
        Me.AuthorsToolStripMenuItem.Name = "AuthorsToolStripMenuItem"
        Me.AuthorsToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.AuthorsToolStripMenuItem.Text = "Authors"
        '
        'DreamScriptsToolStripMenuItem
        '
        Me.DreamScriptsToolStripMenuItem.Name = "DreamScriptsToolStripMenuItem"
        Me.DreamScriptsToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DreamScriptsToolStripMenuItem.Text = "DreamScripts"
        '
        'SchedulesToolStripMenuItem
        '
        Me.SchedulesToolStripMenuItem.Name = "SchedulesToolStripMenuItem"
        Me.SchedulesToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SchedulesToolStripMenuItem.Text = "Schedules"
        '
        'ScheduleItemsToolStripMenuItem
        '
        Me.ScheduleItemsToolStripMenuItem.Name = "ScheduleItemsToolStripMenuItem"
        Me.ScheduleItemsToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ScheduleItemsToolStripMenuItem.Text = "Schedule Items"
        '
        'ScheduleListsToolStripMenuItem
        '
        Me.ScheduleListsToolStripMenuItem.Name = "ScheduleListsToolStripMenuItem"
        Me.ScheduleListsToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ScheduleListsToolStripMenuItem.Text = "ScheduleLists"
        '
        'ScheduleListItemsToolStripMenuItem
        '
        Me.ScheduleListItemsToolStripMenuItem.Name = "ScheduleListItemsToolStripMenuItem"
        Me.ScheduleListItemsToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ScheduleListItemsToolStripMenuItem.Text = "ScheduleList Items"
        '
        'SoundsToolStripMenuItem
        '
        Me.SoundsToolStripMenuItem.Name = "SoundsToolStripMenuItem"
        Me.SoundsToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SoundsToolStripMenuItem.Text = "Sounds"
        '
        'WaitsToolStripMenuItem
        '
        Me.WaitsToolStripMenuItem.Name = "WaitsToolStripMenuItem"
        Me.WaitsToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.WaitsToolStripMenuItem.Text = "Waits"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuTestSpeech, Me.ToolStripMenuManageResourceSounds, Me.ToolStripSeparator2, Me.SettingsToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'ToolStripMenuTestSpeech
        '
        Me.ToolStripMenuTestSpeech.Name = "ToolStripMenuTestSpeech"
        Me.ToolStripMenuTestSpeech.Size = New System.Drawing.Size(210, 22)
        Me.ToolStripMenuTestSpeech.Text = "&Test Speech"
        '
        'ToolStripMenuManageResourceSounds
        '
        Me.ToolStripMenuManageResourceSounds.Name = "ToolStripMenuManageResourceSounds"
        Me.ToolStripMenuManageResourceSounds.Size = New System.Drawing.Size(210, 22)
        Me.ToolStripMenuManageResourceSounds.Text = "Manage Resource Sounds"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(207, 6)
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.SettingsToolStripMenuItem.Text = "&Settings"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemCheckForNewVersion, Me.RegisterToolStripMenuItem, Me.ToolStripSeparator1, Me.AboutToolStripMenuItem1})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'ToolStripMenuItemCheckForNewVersion
        '
        Me.ToolStripMenuItemCheckForNewVersion.Name = "ToolStripMenuItemCheckForNewVersion"
        Me.ToolStripMenuItemCheckForNewVersion.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemCheckForNewVersion.Text = "&Check for New Version"
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.RegisterToolStripMenuItem.Text = "&Register"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(191, 6)
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(194, 22)
        Me.AboutToolStripMenuItem1.Text = "&About"
        '
        'GroupBoxBasicDreamScript
        '
        Me.GroupBoxBasicDreamScript.Controls.Add(Me.CheckBoxUseSSML)
        Me.GroupBoxBasicDreamScript.Controls.Add(Me.TextBoxBasicDreamScriptCategory)
        Me.GroupBoxBasicDreamScript.Controls.Add(Me.LabelCategory)
        Me.GroupBoxBasicDreamScript.Controls.Add(Me.ComboBoxBasicDreamScriptAuthor)
        Me.GroupBoxBasicDreamScript.Controls.Add(Me.LabelAuthor)
        Me.GroupBoxBasicDreamScript.Controls.Add(Me.TextBoxBasicDreamScriptText)
        Me.GroupBoxBasicDreamScript.Controls.Add(Me.LabelText)
        Me.GroupBoxBasicDreamScript.Controls.Add(Me.TextBoxBasicDreamScriptName)
        Me.GroupBoxBasicDreamScript.Controls.Add(Me.LabelName)
        Me.GroupBoxBasicDreamScript.Location = New System.Drawing.Point(713, 32)
        Me.GroupBoxBasicDreamScript.Name = "GroupBoxBasicDreamScript"
        Me.GroupBoxBasicDreamScript.Size = New System.Drawing.Size(604, 315)
        Me.GroupBoxBasicDreamScript.TabIndex = 0
        Me.GroupBoxBasicDreamScript.TabStop = False
        Me.GroupBoxBasicDreamScript.Text = "Basic DreamScript"
        Me.GroupBoxBasicDreamScript.Visible = False
        '
        'CheckBoxUseSSML
        '
        Me.CheckBoxUseSSML.AutoSize = True
        Me.CheckBoxUseSSML.Location = New System.Drawing.Point(13, 289)
        Me.CheckBoxUseSSML.Name = "CheckBoxUseSSML"
        Me.CheckBoxUseSSML.Size = New System.Drawing.Size(77, 17)
        Me.CheckBoxUseSSML.TabIndex = 19
        Me.CheckBoxUseSSML.Text = "Use SSML"
        Me.CheckBoxUseSSML.UseVisualStyleBackColor = True
        '
        'TextBoxBasicDreamScriptCategory
        '
        Me.TextBoxBasicDreamScriptCategory.Location = New System.Drawing.Point(68, 84)
        Me.TextBoxBasicDreamScriptCategory.Name = "TextBoxBasicDreamScriptCategory"
        Me.TextBoxBasicDreamScriptCategory.Size = New System.Drawing.Size(519, 20)
        Me.TextBoxBasicDreamScriptCategory.TabIndex = 2
        '
        'LabelCategory
        '
        Me.LabelCategory.AutoSize = True
        Me.LabelCategory.Location = New System.Drawing.Point(13, 87)
        Me.LabelCategory.Name = "LabelCategory"
        Me.LabelCategory.Size = New System.Drawing.Size(52, 13)
        Me.LabelCategory.TabIndex = 18
        Me.LabelCategory.Text = "Category:"
        '
        'ComboBoxBasicDreamScriptAuthor
        '
        Me.ComboBoxBasicDreamScriptAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBasicDreamScriptAuthor.FormattingEnabled = True
        Me.ComboBoxBasicDreamScriptAuthor.Location = New System.Drawing.Point(68, 54)
        Me.ComboBoxBasicDreamScriptAuthor.Name = "ComboBoxBasicDreamScriptAuthor"
        Me.ComboBoxBasicDreamScriptAuthor.Size = New System.Drawing.Size(519, 21)
        Me.ComboBoxBasicDreamScriptAuthor.TabIndex = 1
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(13, 57)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 16
        Me.LabelAuthor.Text = "Author:"
        '
        'TextBoxBasicDreamScriptText
        '
        Me.TextBoxBasicDreamScriptText.Location = New System.Drawing.Point(68, 111)
        Me.TextBoxBasicDreamScriptText.Multiline = True
        Me.TextBoxBasicDreamScriptText.Name = "TextBoxBasicDreamScriptText"
        Me.TextBoxBasicDreamScriptText.Size = New System.Drawing.Size(519, 172)
        Me.TextBoxBasicDreamScriptText.TabIndex = 3
        '
        'LabelText
        '
        Me.LabelText.AutoSize = True
        Me.LabelText.Location = New System.Drawing.Point(13, 114)
        Me.LabelText.Name = "LabelText"
        Me.LabelText.Size = New System.Drawing.Size(31, 13)
        Me.LabelText.TabIndex = 14
        Me.LabelText.Text = "Text:"
        '
        'TextBoxBasicDreamScriptName
        '
        Me.TextBoxBasicDreamScriptName.Location = New System.Drawing.Point(68, 25)
        Me.TextBoxBasicDreamScriptName.Name = "TextBoxBasicDreamScriptName"
        Me.TextBoxBasicDreamScriptName.Size = New System.Drawing.Size(519, 20)
        Me.TextBoxBasicDreamScriptName.TabIndex = 0
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(13, 28)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(38, 13)
        Me.LabelName.TabIndex = 12
        Me.LabelName.Text = "Name:"
        '
        'GroupBoxPlay
        '
        Me.GroupBoxPlay.Controls.Add(Me.ButtonPlayNow)
        Me.GroupBoxPlay.Controls.Add(Me.DateTimePickerPlayEndTime)
        Me.GroupBoxPlay.Controls.Add(Me.DateTimePickerPlayEndDate)
        Me.GroupBoxPlay.Controls.Add(Me.RadioButtonContiniousWithEndTime)
        Me.GroupBoxPlay.Controls.Add(Me.LabelPlaySecondsWait)
        Me.GroupBoxPlay.Controls.Add(Me.TextBoxWait)
        Me.GroupBoxPlay.Controls.Add(Me.Label6)
        Me.GroupBoxPlay.Controls.Add(Me.RadioContinious)
        Me.GroupBoxPlay.Controls.Add(Me.Label4)
        Me.GroupBoxPlay.Controls.Add(Me.TextBoxRepeatTimes)
        Me.GroupBoxPlay.Controls.Add(Me.RadioPlayXTimes)
        Me.GroupBoxPlay.Controls.Add(Me.RadioPlayOnce)
        Me.GroupBoxPlay.Location = New System.Drawing.Point(335, 447)
        Me.GroupBoxPlay.Name = "GroupBoxPlay"
        Me.GroupBoxPlay.Size = New System.Drawing.Size(604, 178)
        Me.GroupBoxPlay.TabIndex = 1
        Me.GroupBoxPlay.TabStop = False
        Me.GroupBoxPlay.Text = "Play"
        Me.GroupBoxPlay.Visible = False
        '
        'ButtonPlayNow
        '
        Me.ButtonPlayNow.Enabled = False
        Me.ButtonPlayNow.Location = New System.Drawing.Point(521, 116)
        Me.ButtonPlayNow.Name = "ButtonPlayNow"
        Me.ButtonPlayNow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPlayNow.TabIndex = 91
        Me.ButtonPlayNow.Text = "Now"
        Me.ButtonPlayNow.UseVisualStyleBackColor = True
        '
        'DateTimePickerPlayEndTime
        '
        Me.DateTimePickerPlayEndTime.Enabled = False
        Me.DateTimePickerPlayEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePickerPlayEndTime.Location = New System.Drawing.Point(282, 117)
        Me.DateTimePickerPlayEndTime.Name = "DateTimePickerPlayEndTime"
        Me.DateTimePickerPlayEndTime.Size = New System.Drawing.Size(233, 20)
        Me.DateTimePickerPlayEndTime.TabIndex = 90
        '
        'DateTimePickerPlayEndDate
        '
        Me.DateTimePickerPlayEndDate.Enabled = False
        Me.DateTimePickerPlayEndDate.Location = New System.Drawing.Point(29, 117)
        Me.DateTimePickerPlayEndDate.Name = "DateTimePickerPlayEndDate"
        Me.DateTimePickerPlayEndDate.Size = New System.Drawing.Size(247, 20)
        Me.DateTimePickerPlayEndDate.TabIndex = 89
        '
        'RadioButtonContiniousWithEndTime
        '
        Me.RadioButtonContiniousWithEndTime.AutoSize = True
        Me.RadioButtonContiniousWithEndTime.Location = New System.Drawing.Point(9, 94)
        Me.RadioButtonContiniousWithEndTime.Name = "RadioButtonContiniousWithEndTime"
        Me.RadioButtonContiniousWithEndTime.Size = New System.Drawing.Size(139, 17)
        Me.RadioButtonContiniousWithEndTime.TabIndex = 88
        Me.RadioButtonContiniousWithEndTime.Text = "Continious with end time"
        Me.RadioButtonContiniousWithEndTime.UseVisualStyleBackColor = True
        '
        'LabelPlaySecondsWait
        '
        Me.LabelPlaySecondsWait.AutoSize = True
        Me.LabelPlaySecondsWait.Location = New System.Drawing.Point(93, 149)
        Me.LabelPlaySecondsWait.Name = "LabelPlaySecondsWait"
        Me.LabelPlaySecondsWait.Size = New System.Drawing.Size(202, 13)
        Me.LabelPlaySecondsWait.TabIndex = 21
        Me.LabelPlaySecondsWait.Text = "seconds between each play of the object"
        '
        'TextBoxWait
        '
        Me.TextBoxWait.Location = New System.Drawing.Point(45, 146)
        Me.TextBoxWait.Name = "TextBoxWait"
        Me.TextBoxWait.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxWait.TabIndex = 4
        Me.TextBoxWait.Text = "10"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Wait"
        '
        'RadioContinious
        '
        Me.RadioContinious.AutoSize = True
        Me.RadioContinious.Location = New System.Drawing.Point(9, 70)
        Me.RadioContinious.Name = "RadioContinious"
        Me.RadioContinious.Size = New System.Drawing.Size(74, 17)
        Me.RadioContinious.TabIndex = 3
        Me.RadioContinious.Text = "Continious"
        Me.RadioContinious.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(108, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "times"
        '
        'TextBoxRepeatTimes
        '
        Me.TextBoxRepeatTimes.Location = New System.Drawing.Point(60, 47)
        Me.TextBoxRepeatTimes.Name = "TextBoxRepeatTimes"
        Me.TextBoxRepeatTimes.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxRepeatTimes.TabIndex = 2
        Me.TextBoxRepeatTimes.Text = "10"
        '
        'RadioPlayXTimes
        '
        Me.RadioPlayXTimes.AutoSize = True
        Me.RadioPlayXTimes.Location = New System.Drawing.Point(9, 48)
        Me.RadioPlayXTimes.Name = "RadioPlayXTimes"
        Me.RadioPlayXTimes.Size = New System.Drawing.Size(45, 17)
        Me.RadioPlayXTimes.TabIndex = 1
        Me.RadioPlayXTimes.Text = "Play"
        Me.RadioPlayXTimes.UseVisualStyleBackColor = True
        '
        'RadioPlayOnce
        '
        Me.RadioPlayOnce.AutoSize = True
        Me.RadioPlayOnce.Checked = True
        Me.RadioPlayOnce.Location = New System.Drawing.Point(9, 25)
        Me.RadioPlayOnce.Name = "RadioPlayOnce"
        Me.RadioPlayOnce.Size = New System.Drawing.Size(72, 17)
        Me.RadioPlayOnce.TabIndex = 0
        Me.RadioPlayOnce.TabStop = True
        Me.RadioPlayOnce.Text = "Play once"
        Me.RadioPlayOnce.UseVisualStyleBackColor = True
        '
        'ButtonPlay
        '
        Me.ButtonPlay.Location = New System.Drawing.Point(64, 593)
        Me.ButtonPlay.Name = "ButtonPlay"
        Me.ButtonPlay.Size = New System.Drawing.Size(604, 23)
        Me.ButtonPlay.TabIndex = 5
        Me.ButtonPlay.Text = "Play"
        Me.ButtonPlay.UseVisualStyleBackColor = True
        Me.ButtonPlay.Visible = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'GroupBoxScheduleList
        '
        Me.GroupBoxScheduleList.Controls.Add(Me.ComboBoxScheduleListAuthor)
        Me.GroupBoxScheduleList.Controls.Add(Me.Label3)
        Me.GroupBoxScheduleList.Controls.Add(Me.Label1)
        Me.GroupBoxScheduleList.Controls.Add(Me.Panel1)
        Me.GroupBoxScheduleList.Controls.Add(Me.LabelStartTime)
        Me.GroupBoxScheduleList.Controls.Add(Me.TextBoxScheduleListName)
        Me.GroupBoxScheduleList.Controls.Add(Me.LabelSoundName)
        Me.GroupBoxScheduleList.Controls.Add(Me.ListViewListOfScheduleListItems)
        Me.GroupBoxScheduleList.Location = New System.Drawing.Point(9, 32)
        Me.GroupBoxScheduleList.Name = "GroupBoxScheduleList"
        Me.GroupBoxScheduleList.Size = New System.Drawing.Size(688, 399)
        Me.GroupBoxScheduleList.TabIndex = 10
        Me.GroupBoxScheduleList.TabStop = False
        Me.GroupBoxScheduleList.Text = "ScheduleList"
        Me.GroupBoxScheduleList.Visible = False
        '
        'ComboBoxScheduleListAuthor
        '
        Me.ComboBoxScheduleListAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxScheduleListAuthor.FormattingEnabled = True
        Me.ComboBoxScheduleListAuthor.Location = New System.Drawing.Point(82, 44)
        Me.ComboBoxScheduleListAuthor.Name = "ComboBoxScheduleListAuthor"
        Me.ComboBoxScheduleListAuthor.Size = New System.Drawing.Size(567, 21)
        Me.ComboBoxScheduleListAuthor.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Author:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 172)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Items:"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ButtonStartNow)
        Me.Panel1.Controls.Add(Me.DateTimePickerStartTime)
        Me.Panel1.Controls.Add(Me.DateTimePickerStartDate)
        Me.Panel1.Controls.Add(Me.RadioButtonSelectStartTime)
        Me.Panel1.Controls.Add(Me.RadioButtonStartTimeWhenPlayButtonIsPressed)
        Me.Panel1.Location = New System.Drawing.Point(82, 72)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(567, 89)
        Me.Panel1.TabIndex = 2
        '
        'ButtonStartNow
        '
        Me.ButtonStartNow.Enabled = False
        Me.ButtonStartNow.Location = New System.Drawing.Point(478, 55)
        Me.ButtonStartNow.Name = "ButtonStartNow"
        Me.ButtonStartNow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonStartNow.TabIndex = 83
        Me.ButtonStartNow.Text = "Now"
        Me.ButtonStartNow.UseVisualStyleBackColor = True
        '
        'DateTimePickerStartTime
        '
        Me.DateTimePickerStartTime.Enabled = False
        Me.DateTimePickerStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePickerStartTime.Location = New System.Drawing.Point(266, 57)
        Me.DateTimePickerStartTime.Name = "DateTimePickerStartTime"
        Me.DateTimePickerStartTime.Size = New System.Drawing.Size(206, 20)
        Me.DateTimePickerStartTime.TabIndex = 82
        '
        'DateTimePickerStartDate
        '
        Me.DateTimePickerStartDate.Enabled = False
        Me.DateTimePickerStartDate.Location = New System.Drawing.Point(31, 57)
        Me.DateTimePickerStartDate.Name = "DateTimePickerStartDate"
        Me.DateTimePickerStartDate.Size = New System.Drawing.Size(229, 20)
        Me.DateTimePickerStartDate.TabIndex = 81
        '
        'RadioButtonSelectStartTime
        '
        Me.RadioButtonSelectStartTime.AutoSize = True
        Me.RadioButtonSelectStartTime.Location = New System.Drawing.Point(13, 35)
        Me.RadioButtonSelectStartTime.Name = "RadioButtonSelectStartTime"
        Me.RadioButtonSelectStartTime.Size = New System.Drawing.Size(100, 17)
        Me.RadioButtonSelectStartTime.TabIndex = 1
        Me.RadioButtonSelectStartTime.Text = "Select start time"
        Me.RadioButtonSelectStartTime.UseVisualStyleBackColor = True
        '
        'RadioButtonStartTimeWhenPlayButtonIsPressed
        '
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.AutoSize = True
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Checked = True
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Location = New System.Drawing.Point(13, 12)
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Name = "RadioButtonStartTimeWhenPlayButtonIsPressed"
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Size = New System.Drawing.Size(159, 17)
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.TabIndex = 0
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.TabStop = True
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Text = "When play button is pressed"
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.UseVisualStyleBackColor = True
        '
        'LabelStartTime
        '
        Me.LabelStartTime.AutoSize = True
        Me.LabelStartTime.Location = New System.Drawing.Point(16, 84)
        Me.LabelStartTime.Name = "LabelStartTime"
        Me.LabelStartTime.Size = New System.Drawing.Size(54, 13)
        Me.LabelStartTime.TabIndex = 52
        Me.LabelStartTime.Text = "Start time:"
        '
        'TextBoxScheduleListName
        '
        Me.TextBoxScheduleListName.Location = New System.Drawing.Point(82, 19)
        Me.TextBoxScheduleListName.Name = "TextBoxScheduleListName"
        Me.TextBoxScheduleListName.Size = New System.Drawing.Size(567, 20)
        Me.TextBoxScheduleListName.TabIndex = 0
        '
        'LabelSoundName
        '
        Me.LabelSoundName.AutoSize = True
        Me.LabelSoundName.Location = New System.Drawing.Point(16, 22)
        Me.LabelSoundName.Name = "LabelSoundName"
        Me.LabelSoundName.Size = New System.Drawing.Size(38, 13)
        Me.LabelSoundName.TabIndex = 50
        Me.LabelSoundName.Text = "Name:"
        '
        'ListViewListOfScheduleListItems
        '
        Me.ListViewListOfScheduleListItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderScheduleListID, Me.ColumnHeaderScheduleListItemName, Me.ColumnHeaderScheduleListItemType, Me.ColumnHeaderScheduleListItemItemName})
        Me.ListViewListOfScheduleListItems.FullRowSelect = True
        Me.ListViewListOfScheduleListItems.Location = New System.Drawing.Point(82, 167)
        Me.ListViewListOfScheduleListItems.Name = "ListViewListOfScheduleListItems"
        Me.ListViewListOfScheduleListItems.Size = New System.Drawing.Size(567, 218)
        Me.ListViewListOfScheduleListItems.TabIndex = 4
        Me.ListViewListOfScheduleListItems.UseCompatibleStateImageBehavior = False
        Me.ListViewListOfScheduleListItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderScheduleListID
        '
        Me.ColumnHeaderScheduleListID.Text = "ID"
        Me.ColumnHeaderScheduleListID.Width = 50
        '
        'ColumnHeaderScheduleListItemName
        '
        Me.ColumnHeaderScheduleListItemName.Text = "Name"
        Me.ColumnHeaderScheduleListItemName.Width = 200
        '
        'ColumnHeaderScheduleListItemType
        '
        Me.ColumnHeaderScheduleListItemType.Text = "Type"
        Me.ColumnHeaderScheduleListItemType.Width = 140
        '
        'ColumnHeaderScheduleListItemItemName
        '
        Me.ColumnHeaderScheduleListItemItemName.Text = "Item Name"
        Me.ColumnHeaderScheduleListItemItemName.Width = 150
        '
        'GroupBoxSchedule
        '
        Me.GroupBoxSchedule.Controls.Add(Me.ListViewListOfScheduleItems)
        Me.GroupBoxSchedule.Controls.Add(Me.ComboBoxScheduleAuthor)
        Me.GroupBoxSchedule.Controls.Add(Me.Label5)
        Me.GroupBoxSchedule.Controls.Add(Me.Label7)
        Me.GroupBoxSchedule.Controls.Add(Me.TextBoxScheduleName)
        Me.GroupBoxSchedule.Controls.Add(Me.Label9)
        Me.GroupBoxSchedule.Location = New System.Drawing.Point(9, 32)
        Me.GroupBoxSchedule.Name = "GroupBoxSchedule"
        Me.GroupBoxSchedule.Size = New System.Drawing.Size(941, 385)
        Me.GroupBoxSchedule.TabIndex = 11
        Me.GroupBoxSchedule.TabStop = False
        Me.GroupBoxSchedule.Text = "Schedule"
        Me.GroupBoxSchedule.Visible = False
        '
        'ListViewListOfScheduleItems
        '
        Me.ListViewListOfScheduleItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderID, Me.ColumnHeaderName, Me.ColumnHeaderStartTime, Me.ColumnHeaderEndTime, Me.ColumnHeaderItemType, Me.ColumnHeaderItemName})
        Me.ListViewListOfScheduleItems.FullRowSelect = True
        Me.ListViewListOfScheduleItems.Location = New System.Drawing.Point(78, 74)
        Me.ListViewListOfScheduleItems.Name = "ListViewListOfScheduleItems"
        Me.ListViewListOfScheduleItems.Size = New System.Drawing.Size(845, 296)
        Me.ListViewListOfScheduleItems.TabIndex = 77
        Me.ListViewListOfScheduleItems.UseCompatibleStateImageBehavior = False
        Me.ListViewListOfScheduleItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderID
        '
        Me.ColumnHeaderID.Text = "ID"
        Me.ColumnHeaderID.Width = 50
        '
        'ColumnHeaderName
        '
        Me.ColumnHeaderName.Text = "Name"
        Me.ColumnHeaderName.Width = 200
        '
        'ColumnHeaderStartTime
        '
        Me.ColumnHeaderStartTime.Text = "Start time"
        Me.ColumnHeaderStartTime.Width = 140
        '
        'ColumnHeaderEndTime
        '
        Me.ColumnHeaderEndTime.Text = "End time"
        Me.ColumnHeaderEndTime.Width = 150
        '
        'ColumnHeaderItemType
        '
        Me.ColumnHeaderItemType.Text = "Item Type"
        Me.ColumnHeaderItemType.Width = 140
        '
        'ColumnHeaderItemName
        '
        Me.ColumnHeaderItemName.Text = "Item Name"
        Me.ColumnHeaderItemName.Width = 150
        '
        'ComboBoxScheduleAuthor
        '
        Me.ComboBoxScheduleAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxScheduleAuthor.FormattingEnabled = True
        Me.ComboBoxScheduleAuthor.Location = New System.Drawing.Point(78, 47)
        Me.ComboBoxScheduleAuthor.Name = "ComboBoxScheduleAuthor"
        Me.ComboBoxScheduleAuthor.Size = New System.Drawing.Size(845, 21)
        Me.ComboBoxScheduleAuthor.TabIndex = 73
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Author:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 75
        Me.Label7.Text = "Items:"
        '
        'TextBoxScheduleName
        '
        Me.TextBoxScheduleName.Location = New System.Drawing.Point(78, 21)
        Me.TextBoxScheduleName.Name = "TextBoxScheduleName"
        Me.TextBoxScheduleName.Size = New System.Drawing.Size(845, 20)
        Me.TextBoxScheduleName.TabIndex = 72
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 74
        Me.Label9.Text = "Name:"
        '
        'GroupBoxCountTechnique
        '
        Me.GroupBoxCountTechnique.Controls.Add(Me.ListViewCountTechniqueDreamScripts)
        Me.GroupBoxCountTechnique.Controls.Add(Me.CheckBoxCountTechniqueRandomizeDreamScript)
        Me.GroupBoxCountTechnique.Controls.Add(Me.TextBoxCountTechniquePlayInterval)
        Me.GroupBoxCountTechnique.Controls.Add(Me.Label8)
        Me.GroupBoxCountTechnique.Controls.Add(Me.ComboBoxCountTechniqueWait)
        Me.GroupBoxCountTechnique.Controls.Add(Me.CheckBoxCountTechniqueAscending)
        Me.GroupBoxCountTechnique.Controls.Add(Me.TextBoxCountTechniqueEndCount)
        Me.GroupBoxCountTechnique.Controls.Add(Me.Label12)
        Me.GroupBoxCountTechnique.Controls.Add(Me.TextBoxCountTechniqueStartCount)
        Me.GroupBoxCountTechnique.Controls.Add(Me.Label10)
        Me.GroupBoxCountTechnique.Controls.Add(Me.LabelWait)
        Me.GroupBoxCountTechnique.Controls.Add(Me.Label13)
        Me.GroupBoxCountTechnique.Controls.Add(Me.ComboBoxCountTechniqueAuthor)
        Me.GroupBoxCountTechnique.Controls.Add(Me.Label2)
        Me.GroupBoxCountTechnique.Controls.Add(Me.TextBoxCountTechniqueName)
        Me.GroupBoxCountTechnique.Controls.Add(Me.Label11)
        Me.GroupBoxCountTechnique.Location = New System.Drawing.Point(335, 132)
        Me.GroupBoxCountTechnique.Name = "GroupBoxCountTechnique"
        Me.GroupBoxCountTechnique.Size = New System.Drawing.Size(604, 309)
        Me.GroupBoxCountTechnique.TabIndex = 12
        Me.GroupBoxCountTechnique.TabStop = False
        Me.GroupBoxCountTechnique.Text = "Count Technique"
        Me.GroupBoxCountTechnique.Visible = False
        '
        'ListViewCountTechniqueDreamScripts
        '
        Me.ListViewCountTechniqueDreamScripts.Location = New System.Drawing.Point(101, 126)
        Me.ListViewCountTechniqueDreamScripts.Name = "ListViewCountTechniqueDreamScripts"
        Me.ListViewCountTechniqueDreamScripts.Size = New System.Drawing.Size(482, 121)
        Me.ListViewCountTechniqueDreamScripts.TabIndex = 174
        Me.ListViewCountTechniqueDreamScripts.UseCompatibleStateImageBehavior = False
        Me.ListViewCountTechniqueDreamScripts.View = System.Windows.Forms.View.List
        '
        'CheckBoxCountTechniqueRandomizeDreamScript
        '
        Me.CheckBoxCountTechniqueRandomizeDreamScript.AutoSize = True
        Me.CheckBoxCountTechniqueRandomizeDreamScript.Location = New System.Drawing.Point(17, 279)
        Me.CheckBoxCountTechniqueRandomizeDreamScript.Name = "CheckBoxCountTechniqueRandomizeDreamScript"
        Me.CheckBoxCountTechniqueRandomizeDreamScript.Size = New System.Drawing.Size(140, 17)
        Me.CheckBoxCountTechniqueRandomizeDreamScript.TabIndex = 173
        Me.CheckBoxCountTechniqueRandomizeDreamScript.Text = "Randomize DreamScript"
        Me.CheckBoxCountTechniqueRandomizeDreamScript.UseVisualStyleBackColor = True
        '
        'TextBoxCountTechniquePlayInterval
        '
        Me.TextBoxCountTechniquePlayInterval.Location = New System.Drawing.Point(99, 253)
        Me.TextBoxCountTechniquePlayInterval.Name = "TextBoxCountTechniquePlayInterval"
        Me.TextBoxCountTechniquePlayInterval.Size = New System.Drawing.Size(79, 20)
        Me.TextBoxCountTechniquePlayInterval.TabIndex = 172
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 257)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 171
        Me.Label8.Text = "Play interval:"
        '
        'ComboBoxCountTechniqueWait
        '
        Me.ComboBoxCountTechniqueWait.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCountTechniqueWait.FormattingEnabled = True
        Me.ComboBoxCountTechniqueWait.Location = New System.Drawing.Point(100, 99)
        Me.ComboBoxCountTechniqueWait.Name = "ComboBoxCountTechniqueWait"
        Me.ComboBoxCountTechniqueWait.Size = New System.Drawing.Size(483, 21)
        Me.ComboBoxCountTechniqueWait.TabIndex = 170
        '
        'CheckBoxCountTechniqueAscending
        '
        Me.CheckBoxCountTechniqueAscending.AutoSize = True
        Me.CheckBoxCountTechniqueAscending.Location = New System.Drawing.Point(369, 76)
        Me.CheckBoxCountTechniqueAscending.Name = "CheckBoxCountTechniqueAscending"
        Me.CheckBoxCountTechniqueAscending.Size = New System.Drawing.Size(76, 17)
        Me.CheckBoxCountTechniqueAscending.TabIndex = 169
        Me.CheckBoxCountTechniqueAscending.Text = "Ascending"
        Me.CheckBoxCountTechniqueAscending.UseVisualStyleBackColor = True
        '
        'TextBoxCountTechniqueEndCount
        '
        Me.TextBoxCountTechniqueEndCount.Location = New System.Drawing.Point(273, 74)
        Me.TextBoxCountTechniqueEndCount.Name = "TextBoxCountTechniqueEndCount"
        Me.TextBoxCountTechniqueEndCount.Size = New System.Drawing.Size(79, 20)
        Me.TextBoxCountTechniqueEndCount.TabIndex = 168
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(196, 78)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 167
        Me.Label12.Text = "End count:"
        '
        'TextBoxCountTechniqueStartCount
        '
        Me.TextBoxCountTechniqueStartCount.Location = New System.Drawing.Point(100, 74)
        Me.TextBoxCountTechniqueStartCount.Name = "TextBoxCountTechniqueStartCount"
        Me.TextBoxCountTechniqueStartCount.Size = New System.Drawing.Size(79, 20)
        Me.TextBoxCountTechniqueStartCount.TabIndex = 166
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(17, 126)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 165
        Me.Label10.Text = "DreamScripts:"
        '
        'LabelWait
        '
        Me.LabelWait.AutoSize = True
        Me.LabelWait.Location = New System.Drawing.Point(17, 102)
        Me.LabelWait.Name = "LabelWait"
        Me.LabelWait.Size = New System.Drawing.Size(63, 13)
        Me.LabelWait.TabIndex = 164
        Me.LabelWait.Text = "Count Wait:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(17, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 13)
        Me.Label13.TabIndex = 159
        Me.Label13.Text = "Start count:"
        '
        'ComboBoxCountTechniqueAuthor
        '
        Me.ComboBoxCountTechniqueAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCountTechniqueAuthor.FormattingEnabled = True
        Me.ComboBoxCountTechniqueAuthor.Location = New System.Drawing.Point(100, 47)
        Me.ComboBoxCountTechniqueAuthor.Name = "ComboBoxCountTechniqueAuthor"
        Me.ComboBoxCountTechniqueAuthor.Size = New System.Drawing.Size(483, 21)
        Me.ComboBoxCountTechniqueAuthor.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Author:"
        '
        'TextBoxCountTechniqueName
        '
        Me.TextBoxCountTechniqueName.Location = New System.Drawing.Point(100, 19)
        Me.TextBoxCountTechniqueName.Name = "TextBoxCountTechniqueName"
        Me.TextBoxCountTechniqueName.Size = New System.Drawing.Size(483, 20)
        Me.TextBoxCountTechniqueName.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "Name:"
        '
        'FormOpening
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 662)
        Me.Controls.Add(Me.GroupBoxCountTechnique)
        Me.Controls.Add(Me.ButtonPlay)
        Me.Controls.Add(Me.GroupBoxPlay)
        Me.Controls.Add(Me.GroupBoxScheduleList)
        Me.Controls.Add(Me.GroupBoxSchedule)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStripFormOpening)
        Me.Controls.Add(Me.GroupBoxBasicDreamScript)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "FormOpeningText", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(740, 645)
        Me.MainMenuStrip = Me.MenuStripFormOpening
        Me.Name = "FormOpening"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = My.MySettings.Default.FormOpeningText
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStripFormOpening.ResumeLayout(False)
        Me.MenuStripFormOpening.PerformLayout()
        Me.GroupBoxBasicDreamScript.ResumeLayout(False)
        Me.GroupBoxBasicDreamScript.PerformLayout()
        Me.GroupBoxPlay.ResumeLayout(False)
        Me.GroupBoxPlay.PerformLayout()
        Me.GroupBoxScheduleList.ResumeLayout(False)
        Me.GroupBoxScheduleList.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBoxSchedule.ResumeLayout(False)
        Me.GroupBoxSchedule.PerformLayout()
        Me.GroupBoxCountTechnique.ResumeLayout(False)
        Me.GroupBoxCountTechnique.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
