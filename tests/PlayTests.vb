''' <summary>
''' The main window's play jobs, run through FormOpening's own Play button on objects made here:
''' a DreamScript played X times, a schedule list of a wait and a DreamScript, a schedule and a
''' count technique, each to its end.
''' </summary>
<WindowThread>
Public Class PlayTests

    ''' <summary>
    ''' Builds a DreamScript with every field the tests rely on: name, text, the category "Test" and
    ''' an author named "Tester". Most callers pass the short text "Hi.", so each spoken play ends
    ''' quickly and the tests finish within their RunUntil limits.
    ''' </summary>
    Private Shared Function NewDreamScript(Name As String, Text As String) As DreamScript
        Dim Script As New DreamScript
        Script.Name = Name
        Script.Text = Text
        Script.Category = "Test"
        Script.Author = New Author
        Script.Author.Name = "Tester"
        Return Script
    End Function

    ''' <summary>
    ''' A schedule list of the items, started by the Play button, loaded into the main window to be played once with a
    ''' 1 s wait. Gives the Play button.
    ''' </summary>
    Private Shared Function LoadScheduleListToPlayOnce(Window As FormOpening, Name As String, Items As List(Of ScheduleListItem)) As Button
        ' Wraps the given items in a ScheduleList and loads it into the main window. It then sets
        ' the window's own play controls and returns the Play button, so each caller only has to
        ' click it.
        Dim List As New ScheduleList
        List.Name = Name
        List.Author = New Author
        List.Author.Name = "Tester"
        List.IsStartTimeDerivedFromPlayButton = True
        List.ItemList = Items
        ' The play-once radio button and the wait box are set after the list is loaded, so these
        ' are the values in the controls when Play is pressed.
        Window.LoadScheduleListObjectDetailsToForm(List)
        CType(Member(Window, "RadioPlayOnce"), RadioButton).Checked = True
        CType(Member(Window, "TextBoxWait"), TextBox).Text = "1"
        Return CType(Member(Window, "ButtonPlay"), Button)
    End Function

    <Fact>
    Public Sub DreamScriptPlayedTwiceWithAWaitCountsBothPlaysAndGivesTheControlsBack()
        Dim Window As FormOpening = MainWindow()
        Window.LoadBasicDreamScriptObjectDetailsToForm(NewDreamScript("Play twice", "Hi."))
        Dim ButtonPlay As Button = CType(Member(Window, "ButtonPlay"), Button)
        ' Play X Times with a count of 2 and a wait of 1 means two plays of "Hi." separated by a
        ' one-second wait, before the button returns to &Play.
        CType(Member(Window, "RadioPlayXTimes"), RadioButton).Checked = True
        CType(Member(Window, "TextBoxRepeatTimes"), TextBox).Text = "2"
        CType(Member(Window, "TextBoxWait"), TextBox).Text = "1"

        ' While playing, the button caption changes to &Stop and the script text box is disabled;
        ' both are checked right after the click.
        ButtonPlay.PerformClick()
        Assert.Equal("&Stop", ButtonPlay.Text)
        Assert.False(CType(Member(Window, "TextBoxBasicDreamScriptText"), TextBox).Enabled)

        ' RunUntil's result is asserted, so the test fails if the caption never returns to &Play
        ' within the limit passed as 20.
        Assert.True(RunUntil(Function() ButtonPlay.Text = "&Play", 20))
        ' The counter goes up once per play, so two repeats give 2.
        Assert.Equal(2, CInt(Member(Window, "_PlayObjectCounter")))
        Assert.True(CType(Member(Window, "TextBoxBasicDreamScriptText"), TextBox).Enabled)
        Assert.Equal("Finshed playing Play twice", CType(Member(Window, "ToolStripNextPlayTime"), ToolStripItem).Text)
        Window.Hide()
    End Sub

    <Fact>
    Public Sub ScheduleListOfAWaitAndADreamScriptPlaysInOrderAndEndsByItself()
        Dim Window As FormOpening = MainWindow()
        ' WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem is True on both
        ' items, so the list holds back the DreamScript until the one-second wait is over.
        Dim WaitItem As New ScheduleListItem
        WaitItem.Name = "One second"
        WaitItem.Type = "Wait"
        WaitItem.PlayType = "Play Once"
        WaitItem.WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem = True
        WaitItem.Wait = New Wait
        WaitItem.Wait.SecondsValue = 1
        Dim SpeakItem As New ScheduleListItem
        SpeakItem.Name = "Speak"
        SpeakItem.Type = "DreamScript"
        SpeakItem.PlayType = "Play Once"
        SpeakItem.WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem = True
        SpeakItem.DreamScript = NewDreamScript("Speak", "Hi.")
        Dim ButtonPlay As Button = LoadScheduleListToPlayOnce(Window, "Wait then speak", New List(Of ScheduleListItem) From {WaitItem, SpeakItem})

        ButtonPlay.PerformClick()
        Assert.Equal("&Stop", ButtonPlay.Text)
        ' The playing list keeps the items in the order they were given: index 0 is the wait and
        ' index 1 is the DreamScript. The list is read once and then checked again after the run
        ' has ended.
        Dim Playing As IList = CType(Member(Window, "_CurrentlyPlayingScheduleList"), IList)
        ' The wait plays first; the DreamScript only after it.
        Assert.True(CType(Playing(0), ScheduleListPlayingItem).HasStartedToPlay)
        Assert.False(CType(Playing(1), ScheduleListPlayingItem).HasStartedToPlay)

        Assert.True(RunUntil(Function() ButtonPlay.Text = "&Play", 20))
        Assert.True(CType(Playing(1), ScheduleListPlayingItem).HasStartedToPlay)
        Assert.False(CBool(Member(Window, "_ScheduleListCurrentlyPlaying")))
        Assert.Equal("Finshed playing Wait then speak", CType(Member(Window, "ToolStripNextPlayTime"), ToolStripItem).Text)
        Window.Hide()
    End Sub

    <Fact>
    Public Sub ScheduleListLoopItemGoesBackAsOftenAsItSaysAndStopItemStopsItsItem()
        Dim Window As FormOpening = MainWindow()
        Dim SpeakItem As New ScheduleListItem
        SpeakItem.Name = "Speak"
        SpeakItem.Type = "DreamScript"
        SpeakItem.PlayType = "Play Once"
        SpeakItem.WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem = True
        SpeakItem.DreamScript = NewDreamScript("Speak", "Hi.")
        ' The Loop item points back at "Speak" with PlayXTimes 1, so "Speak" plays once, the Loop
        ' goes back once and "Speak" plays a second time.
        Dim LoopItem As New ScheduleListItem
        LoopItem.Name = "Again"
        LoopItem.Type = "Loop"
        LoopItem.PlayType = "Play X Times"
        LoopItem.PlayXTimes = 1
        LoopItem.LoopScheduleListItemName = "Speak"
        ' "Long" plays continuously and is not waited for, so the list goes straight on to the
        ' Stop item while "Long" is still speaking.
        Dim LongItem As New ScheduleListItem
        LongItem.Name = "Long"
        LongItem.Type = "DreamScript"
        LongItem.PlayType = "Play Continously"
        LongItem.WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem = False
        LongItem.DreamScript = NewDreamScript("Long", "This text would take a long while to speak to its end, so only the stop item can end it early.")
        Dim StopItem As New ScheduleListItem
        StopItem.Name = "Stop long"
        StopItem.Type = "Stop ScheduleList Item"
        StopItem.StopScheduleListItemName = "Long"
        ' In the playing list the indices are 0 Speak, 1 Again, 2 Long and 3 Stop long; the
        ' asserts below rely on this order.
        Dim ButtonPlay As Button = LoadScheduleListToPlayOnce(Window, "Loop and stop", New List(Of ScheduleListItem) From {SpeakItem, LoopItem, LongItem, StopItem})

        ButtonPlay.PerformClick()
        Dim Playing As IList = CType(Member(Window, "_CurrentlyPlayingScheduleList"), IList)
        Dim TimesSpoken As Integer = 0
        ' Counts the prompts that complete on the first item's synthesizer. The first play plus
        ' the one replay caused by the Loop gives the 2 asserted below.
        AddHandler CType(Playing(0), ScheduleListPlayingItem).SpeechSynthesizerObject.SpeakCompleted, Sub(sender, e) TimesSpoken += 1

        Assert.True(RunUntil(Function() ButtonPlay.Text = "&Play", 20))
        Assert.Equal(2, TimesSpoken)
        ' The Loop's play count of 1 matches its PlayXTimes, so it went back only once.
        Assert.Equal(1, CType(Playing(1), ScheduleListPlayingItem).PlayCount)
        Assert.True(CType(Playing(2), ScheduleListPlayingItem).HasStartedToPlay)
        ' "Long" did start, and the Stop item then disabled it.
        Assert.False(CType(Playing(2), ScheduleListPlayingItem).Enabled)
        ' Cancelling ends the prompt on the synthesizer's own thread, a moment after the list has ended.
        Assert.True(RunUntil(Function() CType(Playing(2), ScheduleListPlayingItem).SpeechSynthesizerObject.State = System.Speech.Synthesis.SynthesizerState.Ready, 5))
        Window.Hide()
    End Sub

    <Fact>
    Public Sub ScheduleOfADreamScriptStartsAtItsStartTimeAndEndsWhenTheItemHasStopped()
        Dim Window As FormOpening = MainWindow()
        Dim PlaySchedule As New Schedule
        PlaySchedule.Name = "Soon"
        PlaySchedule.Author = New Author
        PlaySchedule.Author.Name = "Tester"
        Dim Item As New ScheduleItem
        Item.Name = "Speak soon"
        Item.ItemType = "DreamScript"
        Item.ItemPlayType = "Play Once"
        ' The start time is two seconds ahead, so the check right after the click still sees the
        ' item as not started. The later wait of up to 20 covers that delay and the speech.
        Item.StartTime = Now.AddSeconds(2)
        Item.ItemDreamScript = NewDreamScript("Speak soon", "Hi.")
        PlaySchedule.ScheduleItemList = New List(Of ScheduleItem) From {Item}
        Window.LoadScheduleObjectDetailsToForm(PlaySchedule)
        Dim ButtonPlay As Button = CType(Member(Window, "ButtonPlay"), Button)

        ButtonPlay.PerformClick()
        Assert.Equal("&Stop", ButtonPlay.Text)
        Dim Playing As IList = CType(Member(Window, "_CurrentlyPlayingSchedule"), IList)
        ' The item has its own synthesizer from the first play on, and waits for its start time.
        Assert.NotNull(CType(Playing(0), SchedulePlayingItem).SpeechSynthesizerObject)
        Assert.False(CType(Playing(0), SchedulePlayingItem).HasStartedToPlay)

        ' The schedule ends once its only item has both started and stopped. The status text then
        ' names the schedule.
        Assert.True(RunUntil(Function() ButtonPlay.Text = "&Play", 20))
        Assert.True(CType(Playing(0), SchedulePlayingItem).HasStartedToPlay)
        Assert.True(CType(Playing(0), SchedulePlayingItem).HasStopped)
        Assert.Equal("Finshed playing Soon", CType(Member(Window, "ToolStripNextPlayTime"), ToolStripItem).Text)
        Window.Hide()
    End Sub

    <Fact>
    Public Sub CountTechniqueCountsFromStartToEndPlaysItsDreamScriptAtTheIntervalAndEndsByItself()
        Dim Window As FormOpening = MainWindow()
        Dim Technique As New CountTechnique
        Technique.Name = "Count to three"
        Technique.Author.Name = "Tester"
        ' The count runs from 1 to 3, upward, with no wait between counts and the DreamScript
        ' interval set to 2.
        Technique.StartCount = 1
        Technique.EndCount = 3
        Technique.CountAscending = True
        Technique.WaitBetweenCount.Name = "No wait"
        Technique.WaitBetweenCount.SecondsValue = 0
        Technique.DreamScriptCountInterval = 2
        Technique.ListOfDreamScript.Add(NewDreamScript("Between", "Hi."))
        Window.LoadCountTechniqueObjectDetailsToForm(Technique)
        Dim ButtonPlay As Button = CType(Member(Window, "ButtonPlay"), Button)

        ButtonPlay.PerformClick()
        Assert.Equal("&Stop", ButtonPlay.Text)

        Assert.True(RunUntil(Function() ButtonPlay.Text = "&Play", 30))
        ' The worker is read after the run has ended, so its counters hold their final values.
        Dim Worker As CountTechniqueBackGroundWorker = CType(Member(Window, "_CountTechniqueBackGroundWorkerObject"), CountTechniqueBackGroundWorker)
        ' 1, 2 and 3 were spoken, the DreamScript after 2.
        Assert.Equal(4L, Worker.CountTechniqueCounter)
        ' The interval counter shows one DreamScript play in the whole run.
        Assert.Equal(1L, Worker.CountTechniqueDreamScriptIntervalCounter)
        Assert.Equal("Finshed playing Count to three", CType(Member(Window, "ToolStripNextPlayTime"), ToolStripItem).Text)
        Window.Hide()
    End Sub

End Class
