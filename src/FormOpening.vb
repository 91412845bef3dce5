Imports System.IO.Compression
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Threading
Imports System.Speech.Synthesis
Imports System.Speech.AudioFormat

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As Panel
    Friend WithEvents RadioButtonSelectStartTime As RadioButton
    Friend WithEvents RadioButtonStartTimeWhenPlayButtonIsPressed As RadioButton
    Friend WithEvents LabelStartTime As Label
    Friend WithEvents TextBoxScheduleListName As TextBox
    Friend WithEvents LabelSoundName As Label
    ''' <summary>
    ''' This list belongs to the ScheduleList group. ListViewListOfScheduleItems further down
    ''' belongs to the Schedule group, so keep the two apart when changing either.
    ''' </summary>
    Friend WithEvents ListViewListOfScheduleListItems As ListView
    Friend WithEvents ColumnHeaderScheduleListID As ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemName As ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemType As ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemItemName As ColumnHeader
    ''' <summary>
    ''' Declared as a Windows Forms Timer in full, like the other timers here.
    ''' </summary>
    Friend WithEvents TimerEndDateTime As System.Windows.Forms.Timer
    ''' <summary>
    ''' Declared as a Windows Forms Timer in full, like the other timers here.
    ''' </summary>
    Friend WithEvents TimerStopScheduleListItemsAtEndTime As System.Windows.Forms.Timer
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComboBoxScheduleListAuthor As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents AboutToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCheckForNewVersion As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents CheckBoxUseSSML As CheckBox
    Friend WithEvents OnlineDatabaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AuthorsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenBasic As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenAuthor As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenDreamScript As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenScheduleList As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenScheduleListItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenSound As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenWait As ToolStripMenuItem
    Friend WithEvents GroupBoxSchedule As GroupBox
    Friend WithEvents ToolStripMenuOpenSchedule As ToolStripMenuItem
    Friend WithEvents ToolStripMenuBasicSchedule As ToolStripMenuItem
    Friend WithEvents ToolStripMenuBasicScheduleItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenScheduleItem As ToolStripMenuItem
    ''' <summary>
    ''' This list belongs to the Schedule group, not the ScheduleList group that uses
    ''' ListViewListOfScheduleListItems.
    ''' </summary>
    Friend WithEvents ListViewListOfScheduleItems As ListView
    Friend WithEvents ColumnHeaderID As ColumnHeader
    Friend WithEvents ColumnHeaderName As ColumnHeader
    Friend WithEvents ColumnHeaderStartTime As ColumnHeader
    Friend WithEvents ColumnHeaderEndTime As ColumnHeader
    Friend WithEvents ColumnHeaderItemType As ColumnHeader
    Friend WithEvents ColumnHeaderItemName As ColumnHeader
    Friend WithEvents ComboBoxScheduleAuthor As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxScheduleName As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ToolStripMenuPlaySchedule As ToolStripMenuItem
    ''' <summary>
    ''' Declared as a Windows Forms Timer in full, like the other timers here.
    ''' </summary>
    Friend WithEvents TimerSchedule As System.Windows.Forms.Timer
    Friend WithEvents BlankToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WBTBTechniqueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CATTechniqueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ButtonStartNow As Button
    Friend WithEvents DateTimePickerStartTime As DateTimePicker
    Friend WithEvents DateTimePickerStartDate As DateTimePicker
    Friend WithEvents PackageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AuthorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DreamScriptToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScheduleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScheduleItemToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScheduleListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScheduleListItemToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SoundToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WaitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenPackage As ToolStripMenuItem
    Friend WithEvents ToolStripMenuManageResourceSounds As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ResourceSoundToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DreamScriptsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SchedulesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScheduleItemsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScheduleListsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScheduleListItemsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SoundsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WaitsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DateTimePickerPlayEndTime As DateTimePicker
    Friend WithEvents DateTimePickerPlayEndDate As DateTimePicker
    Friend WithEvents RadioButtonContiniousWithEndTime As RadioButton
    Friend WithEvents ButtonPlayNow As Button
    Friend WithEvents ToolStripMenuBasicTechnique As ToolStripMenuItem
    Friend WithEvents CountToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenTechnique As ToolStripMenuItem
    Friend WithEvents ToolStripMenuOpenCountTechnique As ToolStripMenuItem
    Friend WithEvents GroupBoxCountTechnique As GroupBox
    Friend WithEvents ComboBoxCountTechniqueAuthor As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxCountTechniqueName As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents LabelWait As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents ListViewCountTechniqueDreamScripts As ListView
    Friend WithEvents CheckBoxCountTechniqueRandomizeDreamScript As CheckBox
    Friend WithEvents TextBoxCountTechniquePlayInterval As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBoxCountTechniqueWait As ComboBox
    Friend WithEvents CheckBoxCountTechniqueAscending As CheckBox
    Friend WithEvents TextBoxCountTechniqueEndCount As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TextBoxCountTechniqueStartCount As TextBox
    Friend WithEvents CountTechniqueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuPackageTechnique As ToolStripMenuItem
    Friend WithEvents ToolStripMenuPackageCountTechnique As ToolStripMenuItem

    ''' <summary>
    ''' These fields have no initializer, so they start at their type defaults. That is 0 for
    ''' Integer, 0.0 for Double, False for Boolean and Date.MinValue for Date, and they hold those
    ''' values until something assigns them.
    ''' </summary>
    Private _PlayObjectCounter As Integer
    Private _PlayObjectRepeatTimes As Integer
    Private _WaitSecondsBetweenPlayingObjects As Integer
    Private _LastCheckTimeDate As Date
    Private _DateNextTimeToPlayObject As Date
    Private _WasTimerEnabledBeforePause As Boolean
    Private _tmpSecondsUntilNextCheck As Double

    '********XXXX Global variables for ScheduleList XXXX*********
    ' Boolean value to signal if a DreamScript should be played or not
    ' Boolean value to signal if a Schedule should be played or not
    ' Boolean value to signal if a ScheduleList should be played or not
    Private _IsScheduleListToBePlayed As Boolean
    ' Boolean value to signal if a Count Technique should be played or not

    ' String value of the name of the DreamScript that should be played
    Private _DreamScriptNameToBePlayed As String
    ' String value of the name of the Schedule that should be played
    Private _ScheduleNameToBePlayed As String
    ' String value of the name of the ScheduleList that should be played
    Private _ScheduleListNameToBePlayed As String
    ' String value of the name of the Count Technique that should be played
    Private _CountTechniqueNameToBePlayed As String
    ' Integer value of what index in the list over ScheduleListItems that should be played next
    Private _IndexOfCurrentItemToBePlayedInScheduleListList As Integer
    'DateTime value of when the next DeamScript should be played in ScheduleList
    Private _ScheduleListDateNextTimeToPlayScript As DateTime

    ' Boolean value to signal when a DreamScript in the ScheduleList should be stopped
    Private _ScheduleListBooleanStopDreamScriptNow As Boolean
    ' Boolean value to signal that a ScheduleList is currently playing
    Private _ScheduleListCurrentlyPlaying As Boolean
    'DateTime value to see when ScheduleList was last checked
    Private _ScheduleListLastCheckTimeDate As Date
    ' Integer value of the time in seconds, that should be waited between playing DreamScripts in the ScheduleList
    Private _ScheduleListWaitSecondsBetweenScheduleListItem As Integer
    ' Boolean value to signal that a ScheduleList should be stopped
    Private _ScheduleListStopScheduleListNow As Boolean
    ' Integer value of what index in the list over ScheduleListItems that should be played next
    Private _IndexOfCurrentItemToBePlayedInScheduleList As Integer
    ''' <summary>
    ''' Starts as False, like every Boolean field declared here.
    ''' </summary>
    Private _BooleanStopDreamScriptNow As Boolean
    ' Boolean value to signal that a DreamScript is currently playing
    Private _DreamScriptCurrentlyPlaying As Boolean
    ' Boolean value to signal that A Count Technique should be stopped
    Private _CountTechniqueStopCountTechniqueNow As Boolean
    ' Boolean value to signal that a Count Technique is currently playing
    Private _CountTechniqueCurrentlyPlaying As Boolean
    ' Boolean value to signal that a Schedule should be stopped
    Private _ScheduleStopScheduleNow As Boolean
    ' Boolean value to signal that a Schedule is currently playing
    Private _ScheduleCurrentlyPlaying As Boolean
    ' Variable that is used to store what Schedule is currently playing
    ' Variable that is used to store which SchedulePlayingItem that are currently playing
    ' DateTime value of when a ScheduleList was started
    Private _ScheduleListStartDateTime As Date
    'DateTime value of when a Count Technique was started
    Private _CountTechniqueStartDateTime As Date
    ' Variable that is used to store what ScheduleList is currently playing
    ' Variable that is used to store which ScheduleListPlayingItem that are currently playing
    ' Boolean value if the last ScheduleListPlayingItem is played
    Private _CurrentlyPlayingLastScheduleListItem As Boolean
    ' Variable that store which ScheduleList to be started
    ' Variable that store which Schedule to be started
    ' Variable that store which DreamScript to be started
    ' Variable that store which Count Technique to be started
    ' List over ScheduleListItemBackGroundWorker
    ' Variable that contains the CountTechniqueBackGroundWorker that is manage the CountTechnique that is played
    '********************** End *************************
    Private lvwColumnSorter As ListViewColumnSorter
End Class
