Imports System.Xml

''' <summary>
''' Schedule, Schedule Item, ScheduleList and ScheduleList Item: the editors' OK, the list forms'
''' Copy, Remove, Clear and Export XML, the WBTB and CAT builders and the name and reference rules.
''' The message boxes and file dialogs that a path reaches are answered by AnswerDialogs.
''' </summary>
<WindowThread>
Public Class ScheduleEditorTests
    Implements IDisposable

    ''' <summary>
    ''' These are the author and DreamScript that StartWithAnAuthor makes sure exist. The WBTB, CAT
    ''' and editor tests type these names into their combo boxes and look them up again.
    ''' </summary>
    Private Const TestAuthorName As String = "ScheduleTestAuthor"
    Private Const TestScriptName As String = "ScheduleTestScript"

    ''' <summary>
    ''' This is the program's data folder. Every *.lst file anywhere under it is snapshotted before
    ''' each test and restored after it.
    ''' </summary>
    Private Shared Function AppData() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\AlriVio\CanLucidDream"
    End Function

    ''' <summary>
    ''' The tests share the program's folder: the list files as they were before each test are put
    ''' back after it, so the next test starts from the same lists.
    ''' </summary>
    Private ReadOnly ListFilesBefore As New Dictionary(Of String, Byte())

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so this runs before every test. It
    ''' keys each list file's bytes by full path. If the folder does not exist yet, the snapshot
    ''' stays empty.
    ''' </summary>
    Public Sub New()
        If Directory.Exists(AppData()) Then
            For Each ListFile As String In Directory.GetFiles(AppData(), "*.lst", SearchOption.AllDirectories)
                ListFilesBefore(ListFile) = File.ReadAllBytes(ListFile)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Files that existed before the test get their old bytes back. Any .lst file the test created
    ''' is deleted. Only files present now are visited, so a list file removed during a test is not
    ''' written again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Directory.Exists(AppData()) Then Exit Sub
        For Each ListFile As String In Directory.GetFiles(AppData(), "*.lst", SearchOption.AllDirectories)
            If ListFilesBefore.ContainsKey(ListFile) Then
                File.WriteAllBytes(ListFile, ListFilesBefore(ListFile))
            Else
                File.Delete(ListFile)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the program's StartUp, then adds the test author and DreamScript only when no entry of
    ''' that name is listed. Adding again would give a renamed "(1)" copy, as the add tests below
    ''' show.
    ''' </summary>
    Private Shared Sub StartWithAnAuthor()
        ModuleManager.StartUp()
        If ModuleManager.ManagerObject.ManagerListOfAuthors.Find(Function(a) a.Name = TestAuthorName) Is Nothing Then
            ModuleManager.ManagerObject.ManagerAddAuthorToAuthorList(NewAuthor(TestAuthorName), False, True)
        End If
        If ModuleManager.ManagerObject.ManagerListOfDreamScripts.Find(Function(d) d.Name = TestScriptName) Is Nothing Then
            Dim Script As New DreamScript
            Script.Name = TestScriptName
            ModuleManager.ManagerObject.ManagerAddDreamScriptToDreamScriptList(Script, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Controls.Find with True searches nested containers too. Taking element 0 throws if no
    ''' control has that name, and CType throws if the control is of another type.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal FormObject As Form, ByVal ControlName As String) As T
        Return CType(FormObject.Controls.Find(ControlName, True)(0), T)
    End Function

    ''' <summary>
    ''' The author is fetched from the manager's list by TestAuthorName, so StartWithAnAuthor must
    ''' have run first.
    ''' </summary>
    Private Shared Function NewSchedule(ByVal Name As String) As Schedule
        Dim ScheduleObject As New Schedule
        ScheduleObject.Name = Name
        ScheduleObject.Author = ModuleManager.ManagerObject.ManagerGetAuthorFromListOfAuthors(TestAuthorName, True)
        ScheduleObject.Version = New Version(1, 0, 0, 0)
        ScheduleObject.Comments = ""
        Return ScheduleObject
    End Function

    ''' <summary>
    ''' Target is stored only for Loop and Stop ScheduleList Item types; for any other type it is
    ''' ignored.
    ''' </summary>
    Private Shared Function NewListItem(ByVal Name As String, ByVal Type As String, ByVal Target As String) As ScheduleListItem
        Dim Item As New ScheduleListItem
        Item.Name = Name
        Item.Type = Type
        Item.Author = NewAuthor(TestAuthorName)
        If Type = "Loop" Then Item.LoopScheduleListItemName = Target
        If Type = "Stop ScheduleList Item" Then Item.StopScheduleListItemName = Target
        Return Item
    End Function

    <Fact>
    Public Sub NewScheduleOkAddsTheScheduleToTheListAndSavesTheList()
        StartWithAnAuthor()
        ' The GUID makes the name new on every run, so schedules left in the shared folder by
        ' earlier runs cannot clash with it.
        Dim Name As String = "EditorSchedule" & Guid.NewGuid.ToString("N")
        Dim Editor As New FormSchedule
        Try
            Editor.NewItem("FormOpening")
            Find(Of TextBox)(Editor, "TextBoxName").Text = Name
            Find(Of ComboBox)(Editor, "ComboBoxAuthor").Text = TestAuthorName
            Find(Of ComboBox)(Editor, "ComboBoxVersion").Text = "1.0.0.0"
            Find(Of Button)(Editor, "ButtonOK").PerformClick()
        Finally
            ' Close is in Finally so that a failed step does not leave the editor open for the
            ' next test.
            Editor.Close()
        End Try

        Assert.Single(ModuleManager.ManagerObject.ManagerListOfSchedules.FindAll(Function(s) s.Name = Name))
        ' This reads back the file that OK saved, so the check covers both the list in memory and
        ' the list on disk.
        Dim Saved As List(Of Schedule) = CType(ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(AppData() & "\Schedules\ScheduleList.lst"), List(Of Schedule))
        Assert.Contains(Saved, Function(s) s.Name = Name AndAlso s.Author.Name = TestAuthorName)

        ' The same name again, and an empty name, are refused: the editor stays open and adds nothing.
        Dim Count As Integer = ModuleManager.ManagerObject.ManagerListOfSchedules.Count
        ' The same name, and then an empty name, are each tried in a fresh editor. Refusal shows
        ' as the editor still being visible after OK.
        For Each Mistake As String In {Name, ""}
            Dim SecondEditor As New FormSchedule
            Try
                SecondEditor.NewItem("FormOpening")
                Find(Of TextBox)(SecondEditor, "TextBoxName").Text = Mistake
                Find(Of ComboBox)(SecondEditor, "ComboBoxAuthor").Text = TestAuthorName
                Find(Of ComboBox)(SecondEditor, "ComboBoxVersion").Text = "1.0.0.0"
                Find(Of Button)(SecondEditor, "ButtonOK").PerformClick()
                Assert.True(SecondEditor.Visible)
            Finally
                SecondEditor.Close()
            End Try
        Next
        Assert.Equal(Count, ModuleManager.ManagerObject.ManagerListOfSchedules.Count)
    End Sub

    <Fact>
    Public Sub ScheduleListFormCopiesRemovesAndClears()
        StartWithAnAuthor()
        With ModuleManager.ManagerObject
            ' Clearing first makes "Night" the first row, which is the one copied below.
            .ClearScheduleList()
            .ManagerAddScheduleToScheduleList(NewSchedule("Night"), False, True)
            .ManagerAddScheduleToScheduleList(NewSchedule("Nap"), False, True)
            ' A clash on add gets a unique name rather than a second "Nap".
            .ManagerAddScheduleToScheduleList(NewSchedule("Nap"), False, True)
            Assert.Equal({"Night", "Nap", "Nap(1)"}, .ManagerGetListOfScheduleNames().ToArray)

            ' The editor's rule: a new name must be unused; an edit may keep its own name only.
            Assert.False(.ManagerIsScheduleNameUnique("Nap", .ManagerListOfSchedules, ""))
            ' The third argument is the name of the item being edited, and "" means a new item. So
            ' "Nap" passes when editing "Nap", while "Night" fails when editing "Nap" because
            ' another entry has that name.
            Assert.True(.ManagerIsScheduleNameUnique("Nap", .ManagerListOfSchedules, "Nap"))
            Assert.False(.ManagerIsScheduleNameUnique("Night", .ManagerListOfSchedules, "Nap"))

            Dim ListForm As New FormListOfSchedules
            Try
                ListForm.LoadListForOpening()
                Dim ListViewObject As ListView = Find(Of ListView)(ListForm, "ListViewListOfSchedules")
                ' The list is as wide as its columns, so every column shows.
                Dim ColumnWidths As Integer = 0
                For Each Column As ColumnHeader In ListViewObject.Columns
                    ColumnWidths += Column.Width
                Next
                Assert.True(ColumnWidths > 0)
                ' The list view's width is the sum of its column widths plus 35.
                Assert.Equal(ColumnWidths + 35, ListViewObject.Width)

                ListViewObject.Items(0).Selected = True
                ' Copying the selected "Night" adds "Night(1)", which takes the count from 3 to 4.
                ListForm.CopyListItem(ListViewObject, .ManagerListOfSchedules)
            Finally
                ListForm.Close()
            End Try
            Assert.Equal(4, .ManagerListOfSchedules.Count)
            Assert.Contains("Night(1)", .ManagerGetListOfScheduleNames())

            ' Deleting by name removes only the exact "Nap"; "Nap(1)" stays, leaving 3.
            .DeleteScheduleObject("Nap", False)
            Assert.DoesNotContain("Nap", .ManagerGetListOfScheduleNames())
            Assert.Equal(3, .ManagerListOfSchedules.Count)
            .ClearScheduleList()
            Assert.Empty(.ManagerListOfSchedules)
        End With
    End Sub

    <Fact>
    Public Sub WBTBScheduleHoldsOneWakeUpItemAfterTheSleep()
        StartWithAnAuthor()
        ' "WBTBTaken" is listed here so the builder later has a clashing name to refuse.
        ModuleManager.ManagerObject.ManagerAddScheduleToScheduleList(NewSchedule("WBTBTaken"), False, True)
        Dim Builder As New FormWBTBSchedule
        Try
            Builder.Show()
            ' The date and time pickers are both set from one fixed date, 23:15 on 2 January 2030.
            Dim Bed As New Date(2030, 1, 2, 23, 15, 0)
            Find(Of TextBox)(Builder, "TextBoxName").Text = "WBTBNew"
            Find(Of ComboBox)(Builder, "ComboBoxAuthor").Text = TestAuthorName
            Find(Of ComboBox)(Builder, "ComboBoxVersion").Text = "1.0.0.0"
            Find(Of DateTimePicker)(Builder, "DateTimePickerStartDate").Value = Bed
            Find(Of DateTimePicker)(Builder, "DateTimePickerStartTime").Value = Bed
            ' Sleeping 06:00:00 from 23:15 on 2 January puts the wake-up item at 05:15 on 3
            ' January, which is Bed.AddHours(6).
            Find(Of TextBox)(Builder, "TextBoxSleepFor").Text = "06:00:00"
            Find(Of ComboBox)(Builder, "ComboBoxItemType").Text = "DreamScript"
            Find(Of ComboBox)(Builder, "ComboBoxItem").Text = TestScriptName

            Dim Built As Schedule = Builder.ReturnWBTBScheduleObjectFromFormControls()
            Assert.NotNull(Built)
            Assert.Equal("WBTBNew", Built.Name)
            Assert.False(Built.IsLocked)
            Assert.Single(Built.ScheduleItemList)
            Assert.Equal("Wakeup Item", Built.ScheduleItemList(0).Name)
            Assert.Equal(Bed.AddHours(6), Built.ScheduleItemList(0).StartTime)

            ' A name already in the list of schedules is refused.
            Find(Of TextBox)(Builder, "TextBoxName").Text = "WBTBTaken"
            ' Refusal is signalled by a null result, not by an exception.
            Assert.Null(Builder.ReturnWBTBScheduleObjectFromFormControls())
        Finally
            Builder.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CATScheduleHoldsOneItemADayFromTheNormalWakeTime()
        StartWithAnAuthor()
        Dim Builder As New FormCATSchedule
        Try
            Builder.Show()
            ' The default normal wake time is 9:30.
            Assert.Equal(New TimeSpan(9, 30, 0), Find(Of DateTimePicker)(Builder, "DateTimePickerNormalWakeUpTime").Value.TimeOfDay)
            ' The start day is at midnight, so each expected start time is the day plus hours.
            Dim StartDay As New Date(2030, 3, 4)
            Find(Of TextBox)(Builder, "TextBoxName").Text = "CATNew" & Guid.NewGuid.ToString("N")
            Find(Of ComboBox)(Builder, "ComboBoxAuthor").Text = TestAuthorName
            Find(Of ComboBox)(Builder, "ComboBoxVersion").Text = "1.0.0.0"
            Find(Of DateTimePicker)(Builder, "DateTimePickerStartDate").Value = StartDay
            Find(Of ComboBox)(Builder, "ComboBoxItemType").Text = "DreamScript"
            Find(Of ComboBox)(Builder, "ComboBoxItem").Text = TestScriptName

            ' Less than 14 days is refused.
            Find(Of TextBox)(Builder, "TextBoxTechniqueLength").Text = "13"
            Assert.Null(Builder.ReturnCATScheduleObjectFromFormControls())

            Find(Of TextBox)(Builder, "TextBoxTechniqueLength").Text = "14"
            Dim Built As Schedule = Builder.ReturnCATScheduleObjectFromFormControls()
            Assert.NotNull(Built)
            ' A length of 14 days gives 14 items, one per day, starting with "CAT technique day
            ' 1".
            Assert.Equal(14, Built.ScheduleItemList.Count)
            Assert.Equal("CAT technique day 1", Built.ScheduleItemList(0).Name)
            ' Days 1 to 7 start 90 minutes before the wake time, then the start alternates.
            Assert.Equal(StartDay.AddHours(8), Built.ScheduleItemList(0).StartTime)
            ' 9:30 minus 90 minutes is 8:00, so day 1 (index 0) through day 7 (index 6) start at
            ' StartDay plus the day offset plus 8 hours.
            Assert.Equal(StartDay.AddDays(6).AddHours(8), Built.ScheduleItemList(6).StartTime)
            ' Day 8 (index 7) starts at the normal wake time of 9:30, and day 9 (index 8) goes
            ' back to 8:00.
            Assert.Equal(StartDay.AddDays(7).AddHours(9.5), Built.ScheduleItemList(7).StartTime)
            Assert.Equal(StartDay.AddDays(8).AddHours(8), Built.ScheduleItemList(8).StartTime)
        Finally
            Builder.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ScheduleItemAndScheduleListNamesStayUnique()
        StartWithAnAuthor()
        With ModuleManager.ManagerObject
            .ClearScheduleItemList()
            Dim First As New ScheduleItem
            First.Name = "Wake"
            Dim Second As New ScheduleItem
            Second.Name = "Wake"
            .ManagerAddScheduleItemToScheduleItemList(First, False, True)
            .ManagerAddScheduleItemToScheduleItemList(Second, False, True)
            ' The second "Wake" is stored as "Wake(1)", in the order the items were added.
            Assert.Equal({"Wake", "Wake(1)"}, .ManagerGetListOfScheduleItemNamesFromAScheduleItemList(.ManagerListOfScheduleItems).ToArray)
            ' The name is checked as a new item, with False and "", and as an edit of "Wake", with
            ' True and "Wake". An edit of "Wake" may keep "Wake" but may not take "Wake(1)".
            Assert.False(.ManagerIsScheduleItemNameUnique("Wake", .ManagerListOfScheduleItems, False, ""))
            Assert.True(.ManagerIsScheduleItemNameUnique("Wake", .ManagerListOfScheduleItems, True, "Wake"))
            Assert.False(.ManagerIsScheduleItemNameUnique("Wake(1)", .ManagerListOfScheduleItems, True, "Wake"))
            ' Only the exact name "Wake" is deleted.
            .DeleteScheduleItemObject("Wake", False)
            Assert.Equal({"Wake(1)"}, .ManagerGetListOfScheduleItemNamesFromAScheduleItemList(.ManagerListOfScheduleItems).ToArray)
            .ClearScheduleItemList()
            Assert.Empty(.ManagerListOfScheduleItems)

            .ClearScheduleListList()
            Dim ListA As New ScheduleList
            ListA.Name = "Evening"
            Dim ListB As New ScheduleList
            ListB.Name = "Evening"
            ' ScheduleLists follow the same rules, but these calls take no list argument and work
            ' on the manager's own list of ScheduleLists.
            .ManagerAddScheduleListToScheduleListList(ListA, False, True)
            .ManagerAddScheduleListToScheduleListList(ListB, False, True)
            Assert.Equal({"Evening", "Evening(1)"}, .ManagerGetListOfScheduleListNames().ToArray)
            Assert.False(.ManagerIsScheduleListNameUnique("Evening", False, ""))
            Assert.True(.ManagerIsScheduleListNameUnique("Evening", True, "Evening"))
            .DeleteScheduleListObject("Evening", False)
            Assert.Equal({"Evening(1)"}, .ManagerGetListOfScheduleListNames().ToArray)
            .ClearScheduleListList()
            Assert.Empty(.ManagerListOfScheduleLists)
        End With
    End Sub

    <Fact>
    Public Sub ScheduleListItemsOfferLoopAndRemoveTheirReferences()
        StartWithAnAuthor()
        ' A ScheduleList with items offers every type, Loop included; an empty one offers neither
        ' Loop nor Stop.
        Dim Types As New ComboBox
        ' An empty exclusion array lists every type, Loop and Stop ScheduleList Item included.
        ModuleManager.ManagerObject.ManagerAddAllScheduleListItemTypesToComboBox(Types, {})
        Assert.Contains("Loop", Types.Items.Cast(Of String))
        Assert.Contains("Stop ScheduleList Item", Types.Items.Cast(Of String))
        ' The same combo box is filled again, and exactly three types remain in this order. So a
        ' second fill replaces the earlier items rather than adding to them.
        ModuleManager.ManagerObject.ManagerAddAllScheduleListItemTypesToComboBox(Types, {"Loop", "Stop ScheduleList Item"})
        Assert.Equal({"DreamScript", "Sound", "Wait"}, Types.Items.Cast(Of String).ToArray)

        Dim Items As New List(Of ScheduleListItem) From {
            NewListItem("Intro", "DreamScript", ""),
            NewListItem("Pause", "Wait", ""),
            NewListItem("Again", "Loop", "Intro"),
            NewListItem("Halt", "Stop ScheduleList Item", "Intro")}
        With ModuleManager.ManagerObject
            ' Names are unique within the ScheduleList; an edit may keep its own name.
            Assert.False(.ManagerIsScheduleListItemNameUnique("Pause", "", Items))
            Assert.True(.ManagerIsScheduleListItemNameUnique("Pause", "Pause", Items))

            ' Renaming the target carries the Loop and Stop references along.
            .ManagerUpdateAllLoopScheduleListScheduleListItemReferences("Intro", "Start", Items)
            .ManagerUpdateAllStopScheduleListScheduleListItemReferences("Intro", "Start", Items)
            Items(0).Name = "Start"
            ' Each reference check returns a count: one Loop and one Stop point at "Start", and
            ' nothing points at "Pause".
            Assert.Equal(1, .ManagerIsScheduleListItemReferencedAsALoopScheduleListItem("Start", Items))
            Assert.Equal(1, .ManagerIsScheduleListItemReferencedAsAStopScheduleListItem("Start", Items))
            Assert.Equal(0, .ManagerIsScheduleListItemReferencedAsALoopScheduleListItem("Pause", Items))

            ' Removing the target, as the editor's Remove does after Yes, takes its Loop and Stop
            ' items with it.
            .ManagerRemoveLoopScheduleListItemsReferencingAScheduleListItem("Start", Items)
            .ManagerRemoveStopScheduleListItemsReferencingAScheduleListItem("Start", Items)
            .ManagerRemoveScheduleListItemsInScheduleListItemList("Start", Items)
            Assert.Equal({"Pause"}, Items.Select(Function(i) i.Name).ToArray)

            ' The list of ScheduleList Items: add renames a clash, delete and clear empty it.
            .ClearScheduleListItemList()
            .ManagerAddScheduleListItemToScheduleListItemList(NewListItem("Pause", "Wait", ""), False, True)
            .ManagerAddScheduleListItemToScheduleListItemList(NewListItem("Pause", "Wait", ""), False, True)
            Assert.Equal({"Pause", "Pause(1)"}, .ManagerGetListOfScheduleListItemNames().ToArray)
            Assert.False(.ManagerIsScheduleListItemNameUnique("Pause", False, ""))
            .DeleteScheduleListItemObject("Pause", False)
            Assert.Equal({"Pause(1)"}, .ManagerGetListOfScheduleListItemNames().ToArray)
            .ClearScheduleListItemList()
            Assert.Empty(.ManagerListOfScheduleListItems)
        End With
    End Sub

    <Fact>
    Public Sub RemovingSelectedScheduleListItemsTakesTheLoopsThatPointAtThemAndLeavesTheOthers()
        StartWithAnAuthor()
        Dim Editor As New FormScheduleList
        Dim Unexpected As New List(Of String)
        Try
            Editor.Show()
            ' A Loop may stand before the item that it goes back to.
            Editor.ScheduleListObjectScheduleListItemList = New List(Of ScheduleListItem) From {
                NewListItem("Again", "Loop", "Target"), NewListItem("First", "Wait", ""), NewListItem("Second", "Wait", ""), NewListItem("Target", "Wait", "")}
            Dim Items As ListView = Find(Of ListView)(Editor, "ListViewListOfScheduleListItems")
            ' The list view is filled from the editor's list, so row indices match list positions:
            ' row 1 is "First" and row 3 is "Target".
            Editor.LoadAllScheduleListItemsToListView(Items, Editor.ScheduleListObjectScheduleListItemList)
            Items.Items(1).Selected = True
            Items.Items(3).Selected = True
            ' Yes to removing the two selected items, Yes to removing the Loop that points at Target.
            Using Answerer As Timer = AnswerDialogs(New Queue(Of String)({"Yes", "Yes"}), Unexpected)
                Find(Of Button)(Editor, "ButtonRemoveItems").PerformClick()
            End Using
        Finally
            Editor.Close()
        End Try
        ' An empty Unexpected list means no dialog came up beyond the two answered with Yes.
        Assert.Empty(Unexpected)
        ' "First" and "Target" were selected, and "Again" went with "Target" because it pointed at
        ' it, so only "Second" is left.
        Assert.Equal({"Second"}, Editor.ScheduleListObjectScheduleListItemList.Select(Function(i) i.Name).ToArray)
    End Sub

    <Fact>
    Public Sub AnItemEditedFromAnOpenScheduleListOrScheduleIsLeftAsItWasWhenSaveAsAndTheEditorAreCancelled()
        StartWithAnAuthor()
        Dim Unexpected As New List(Of String)
        ' The editor is the program's default instance, because the item editor opened by Edit
        ' Item is also a default instance.
        Dim ListEditor As FormScheduleList = DefaultForm(Of FormScheduleList)()
        Try
            ListEditor.Show()
            ListEditor.ScheduleListObjectScheduleListItemList = New List(Of ScheduleListItem) From {NewListItem("Target", "Wait", ""), NewListItem("Again", "Loop", "Target")}
            Dim Items As ListView = Find(Of ListView)(ListEditor, "ListViewListOfScheduleListItems")
            ListEditor.LoadAllScheduleListItemsToListView(Items, ListEditor.ScheduleListObjectScheduleListItemList)
            ' On the cancel path both names stay as they were, and the Loop still points at
            ' "Target".
            RenameFirstItem(Of FormScheduleListItem)(ListEditor, Items, "TextBoxScheduleListItemName", False, Unexpected)
            Assert.Equal({"Target", "Again"}, ListEditor.ScheduleListObjectScheduleListItemList.Select(Function(i) i.Name).ToArray)
            Assert.Equal("Target", ListEditor.ScheduleListObjectScheduleListItemList(1).LoopScheduleListItemName)

            ' OK puts the renamed item in its place, and the Loop follows it.
            RenameFirstItem(Of FormScheduleListItem)(ListEditor, Items, "TextBoxScheduleListItemName", True, Unexpected)
        Finally
            ListEditor.Close()
        End Try
        ' After the editor has closed its list is still readable: the item was renamed and the
        ' Loop's reference followed the new name.
        Assert.Equal({"Renamed", "Again"}, ListEditor.ScheduleListObjectScheduleListItemList.Select(Function(i) i.Name).ToArray)
        Assert.Equal("Renamed", ListEditor.ScheduleListObjectScheduleListItemList(1).LoopScheduleListItemName)

        ' The same for an item of the Schedule editor.
        Dim ScheduleEditor As FormSchedule = DefaultForm(Of FormSchedule)()
        Dim Item As New ScheduleItem
        Item.Name = "Wake"
        Item.Author = NewAuthor(TestAuthorName)
        Item.Version = New Version(1, 0, 0, 0)
        ' The start time is a day ahead, so it is in the future when the item editor checks it.
        Item.StartTime = Now.AddDays(1)
        Item.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
        Item.ItemType = "DreamScript"
        Item.ItemDreamScript = ModuleManager.ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(TestScriptName, True)
        Item.ItemPlayType = "Play Once"
        Try
            ' The schedule is loaded first and its item list is set afterwards, then shown in the
            ' list view that Edit Item reads from.
            ScheduleEditor.LoadDetailsToForm(NewSchedule("Night"), True, "")
            ScheduleEditor.ScheduleObjectScheduleItemList = New List(Of ScheduleItem) From {Item}
            Dim Items As ListView = Find(Of ListView)(ScheduleEditor, "ListViewListOfScheduleItems")
            ScheduleEditor.LoadAllScheduleItemsToListView(Items, ScheduleEditor.ScheduleObjectScheduleItemList)
            RenameFirstItem(Of FormScheduleItem)(ScheduleEditor, Items, "TextBoxName", False, Unexpected)
            ' Cancelling both dialogs leaves a single item, still named "Wake".
            Assert.Equal("Wake", Assert.Single(ScheduleEditor.ScheduleObjectScheduleItemList).Name)

            RenameFirstItem(Of FormScheduleItem)(ScheduleEditor, Items, "TextBoxName", True, Unexpected)
        Finally
            ScheduleEditor.Close()
        End Try
        Assert.Empty(Unexpected)
        Assert.Equal("Renamed", Assert.Single(ScheduleEditor.ScheduleObjectScheduleItemList).Name)
    End Sub

    ''' <summary>
    ''' Opens the first item of an open editor's list with Edit Item and renames it "Renamed" in its item
    ''' editor (the program's default instance). Then OK, or else Save As with the file dialog cancelled and
    ''' the item editor cancelled.
    ''' </summary>
    Private Shared Sub RenameFirstItem(Of T As Form)(ByVal Owner As Form, ByVal Items As ListView, ByVal NameBox As String, ByVal PressOK As Boolean, ByVal Unexpected As List(Of String))
        ' Edit Item acts on the selected row, so the first row is selected before the button is
        ' clicked.
        Items.Items(0).Selected = True
        Find(Of Button)(Owner, "ButtonEditItem").PerformClick()
        Dim ItemEditor As T = DefaultForm(Of T)()
        Try
            Find(Of TextBox)(ItemEditor, NameBox).Text = "Renamed"
            If PressOK Then
                Find(Of Button)(ItemEditor, "ButtonOK").PerformClick()
            Else
                ' The one queued "Cancel" answers the file dialog opened by Save As. The editor's
                ' own Cancel button is pressed next.
                Using Answerer As Timer = AnswerDialogs(New Queue(Of String)({"Cancel"}), Unexpected)
                    CType(Member(ItemEditor, "ToolStripMenuSaveAs"), ToolStripMenuItem).PerformClick()
                End Using
                Find(Of Button)(ItemEditor, "ButtonCancel").PerformClick()
            End If
        Finally
            ' The item editor is closed in Finally, whichever path was taken.
            ItemEditor.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportXMLWritesOneFilePerObjectWithoutOverwriting()
        StartWithAnAuthor()
        ' A GUID-named temporary folder keeps the count of XML files down to only what this test
        ' writes.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "ScheduleXml" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Folder)
        Dim ScheduleObject As Schedule = NewSchedule("Exported")
        Dim Item As New ScheduleItem
        Item.Name = "Wake"
        Item.Author = ScheduleObject.Author
        ScheduleObject.ScheduleItemList.Add(Item)
        Dim ScheduleListObject As New ScheduleList
        ScheduleListObject.Name = "ExportedList"
        ScheduleListObject.Author = ScheduleObject.Author
        ScheduleListObject.ItemList.Add(NewListItem("Again", "Loop", "Wake"))

        ' As Export to XML does: the object's name as the file name, a unique name if it exists.
        Dim FileName As String = Folder & "\" & ScheduleObject.Name & ".xml"
        CommonActionsObject.SerializeObjectToXML(FileName, ScheduleObject, GetType(Schedule))
        Assert.True(CommonActionsObject.DoesFileExist(FileName))
        ' Exported.xml already exists at this point, so the unique name must differ from it, and
        ' the second export does not overwrite the first.
        Dim SecondFileName As String = CommonActionsObject.CalculateAndReturnUniqueFileName(FileName)
        Assert.NotEqual(FileName, SecondFileName)
        CommonActionsObject.SerializeObjectToXML(SecondFileName, ScheduleObject, GetType(Schedule))
        CommonActionsObject.SerializeObjectToXML(Folder & "\ExportedList.xml", ScheduleListObject, GetType(ScheduleList))
        ' Three files: the schedule twice, under two names, and the ScheduleList once.
        Assert.Equal(3, Directory.GetFiles(Folder, "*.xml").Length)

        Dim Document As New XmlDocument
        Document.Load(Path.Combine(Folder, "Exported.xml"))
        ' The root element is named after the exported type, and the schedule's item is written
        ' nested under ScheduleItemList.
        Assert.Equal("Exported", Document.SelectSingleNode("/Schedule/Name").InnerText)
        Assert.Equal("Wake", Document.SelectSingleNode("/Schedule/ScheduleItemList/ScheduleItem/Name").InnerText)
        Document.Load(Path.Combine(Folder, "ExportedList.xml"))
        Assert.Equal("ExportedList", Document.SelectSingleNode("/ScheduleList/Name").InnerText)
        ' The temporary folder is removed only when every assert above has passed.
        Directory.Delete(Folder, True)
    End Sub

End Class
