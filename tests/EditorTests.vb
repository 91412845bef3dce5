Imports System.Reflection

''' <summary>
''' The editors and list forms of Author, DreamScript, Sound, Wait and Count Technique, through the
''' Manager calls that their OK, Save As, New, Edit, Copy, Remove, Clear, Refresh and Export XML
''' buttons make. No path here reaches a message box.
''' </summary>
<WindowThread>
Public Class EditorTests

    ' Names unique to one test, so tests that share ModuleManager's lists do not meet.
    Private Shared Function Tag() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 6)
    End Function

    <Fact>
    Public Sub AuthorOkAddsAndSavesTheListSaveAsWritesTheFileAndTheListCopiesEditsAndRemoves()
        ModuleManager.StartUp()
        Dim M As Manager = ModuleManager.ManagerObject
        Dim Name As String = "Author" & Tag()

        ' FormAuthor OK on a new Author, as ButtonOK_Click does it
        M.ManagerAddAuthorToAuthorList(NewAuthor(Name), False, True)
        Dim Saved As List(Of Author) = M.LoadAuthorListFromFile(M.ManagerFolderPathToAuthorFolder & "AuthorsList.lst")
        Assert.Contains(Saved, Function(a) a.Name = Name)

        ' The editor refuses a name already used, except an edited Author keeping its own name
        Assert.False(M.ManagerIsAuthorNameUnique(Name, False, "", M.ManagerListOfAuthors))
        Assert.True(M.ManagerIsAuthorNameUnique(Name, True, Name, M.ManagerListOfAuthors))
        Assert.True(M.ManagerIsAuthorNameUnique(Name & "x", False, "", M.ManagerListOfAuthors))

        ' Save As writes the object to the chosen file
        Dim FileName As String = Path.Combine(Path.GetTempPath(), Name & ".atf")
        M.SaveAuthorToFile(FileName, M.ManagerGetAuthorFromListOfAuthors(Name, True), Application.ProductVersion)
        Assert.Equal(Name, CType(ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName), Author).Name)

        ' Copy: FormListOfAuthors.copyListItem takes a copy, renames it and adds it
        Dim Copy As Author = M.ManagerGetAuthorFromListOfAuthors(Name, True)
        Copy.Name = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(Name, M.ManagerGetListOfAuthorNames(), False)
        M.ManagerAddAuthorToAuthorList(Copy, False, True)
        Assert.Equal(Name & "(1)", M.ManagerListOfAuthors.Last.Name)
        Assert.Equal(1, M.ManagerListOfAuthors.Where(Function(a) a.Name = Name).Count)

        ' Edit: the edited object replaces the one of the old name, in its place
        Dim Index As Integer = M.ManagerGetIndexOfAuthorInAuthorList(Name)
        Dim Edited As Author = M.ManagerGetAuthorFromListOfAuthors(Name, True)
        Edited.Name = Name & "E"
        M.SaveEditedAuthor(Edited, False, Name, False)
        Assert.Equal(Name & "E", M.ManagerListOfAuthors(Index).Name)
        Assert.Equal(-1, M.ManagerGetIndexOfAuthorInAuthorList(Name))

        ' Remove, then Clear
        M.DeleteAuthorObject(Name & "E", False)
        Assert.Equal(-1, M.ManagerGetIndexOfAuthorInAuthorList(Name & "E"))
        M.ClearAuthorList()
        Assert.Empty(M.ManagerListOfAuthors.Where(Function(a) Not a.IsASample))
    End Sub

    <Fact>
    Public Sub DreamScriptOkAddsWithItsAuthorAndSavesTheListAndEditKeepsTheAuthor()
        ModuleManager.StartUp()
        Dim M As Manager = ModuleManager.ManagerObject
        Dim AuthorName As String = "Author" & Tag()
        Dim Name As String = "Script" & Tag()
        M.ManagerAddAuthorToAuthorList(NewAuthor(AuthorName), False, True)

        ' FormBasicDreamScript OK on a new DreamScript: the Author chosen in the combo goes with it
        Dim Script As New DreamScript With {.Name = Name, .Text = "Relax", .Category = "General", .Version = New Version("1.0.0.0")}
        M.ManagerAddAuthorToDreamScriptObject(M.ManagerGetAuthorFromListOfAuthors(AuthorName, True), Script)
        M.ManagerAddDreamScriptToDreamScriptList(Script, False, True)
        Dim Saved As List(Of DreamScript) = M.LoadDreamScriptListFromFile(M.ManagerFolderPathToDreamScriptFolder & "DreamScriptList.lst")
        Assert.Equal(AuthorName, Saved.Single(Function(d) d.Name = Name).Author.Name)
        Assert.False(M.ManagerIsDreamScriptNameUnique(Name, False, "", M.ManagerListOfDreamScripts))

        ' Edit from the list works on a copy; OK puts it back in place of the old name
        Dim Edited As DreamScript = M.ManagerGetDreamScriptFromListOfDreamScripts(Name, True)
        Edited.Category = "Lucid"
        Assert.Equal("General", M.ManagerGetDreamScriptFromListOfDreamScripts(Name, False).Category)
        M.SaveEditedDreamScript(Edited, False, Name, False)
        Assert.Equal("Lucid", M.ManagerGetDreamScriptFromListOfDreamScripts(Name, False).Category)
        Assert.Equal(AuthorName, M.ManagerGetDreamScriptFromListOfDreamScripts(Name, False).Author.Name)

        M.DeleteDreamScriptObject(Name, False)
        Assert.Equal(-1, M.ManagerGetIndexOfDreamScriptInDreamScriptList(Name))
    End Sub

    <Fact>
    Public Sub SoundAndWaitOkAddSaveTheirListsAndRefuseANameAlreadyUsed()
        ModuleManager.StartUp()
        Dim M As Manager = ModuleManager.ManagerObject
        Dim SoundName As String = "Sound" & Tag()
        Dim WaitName As String = "Wait" & Tag()

        M.ManagerAddSoundToSoundList(New Sound With {.Name = SoundName, .FileName = "tone.wav", .Volume = 100}, False, True)
        M.ManagerAddWaitToWaitList(New Wait With {.Name = WaitName, .SecondsSelected = True, .SecondsValue = 10}, False, True)
        Assert.Contains(M.LoadSoundListFromFile(M.ManagerFolderPathToSoundsFolder & "SoundList.lst"), Function(s) s.Name = SoundName)
        Assert.Contains(CType(ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(M.ManagerFolderPathToWaitFolder & "WaitList.lst"), List(Of Wait)), Function(w) w.Name = WaitName)

        Assert.False(M.ManagerIsSoundNameUnique(SoundName, False, ""))
        Assert.True(M.ManagerIsSoundNameUnique(SoundName, True, SoundName))
        Assert.False(M.ManagerIsWaitNameUnique(WaitName, False, ""))
        Assert.True(M.ManagerIsWaitNameUnique(WaitName, True, WaitName))

        ' Edit from the list: the copy's new volume and seconds replace the old objects
        Dim EditedSound As Sound = M.ManagerGetSoundFromListOfSounds(SoundName, True)
        EditedSound.Volume = 50
        M.SaveEditedSound(EditedSound, False, SoundName, True)
        Assert.Equal(50, M.ManagerGetSoundFromListOfSounds(SoundName, False).Volume)
        Dim EditedWait As Wait = M.ManagerGetWaitFromListOfWaits(WaitName, True)
        EditedWait.SecondsValue = 20
        M.SaveEditedWait(EditedWait, False, WaitName, True)
        Assert.Equal(20, M.ManagerGetWaitFromListOfWaits(WaitName, False).SecondsValue)

        M.DeleteSoundObject(SoundName, False)
        M.DeleteWaitObject(WaitName, False)
        Assert.Equal(-1, M.ManagerGetIndexOfSoundInSoundList(SoundName))
        Assert.Equal(-1, M.ManagerGetIndexOfWaitInWaitList(WaitName))
    End Sub

    <Fact>
    Public Sub CountTechniqueOkAddsEditsRemovesAndTheListIsSavedOnClose()
        ModuleManager.StartUp()
        Dim M As Manager = ModuleManager.ManagerObject
        Dim Name As String = "Count" & Tag()
        Dim List As List(Of CountTechnique) = M.ListOfCountTechniqueObjects

        M.AddCountTechniqueObjectToCountTechniqueObjectList(New CountTechnique With {.Name = Name, .StartCount = 1, .EndCount = 100}, List)
        ' The editor's name check: a new name must be free, an edited one may keep its own name
        Assert.False(M.IsCountTechniqueObjectNameUniqueInCountTechniqueObjectList(Name, List, ""))
        Assert.True(M.IsCountTechniqueObjectNameUniqueInCountTechniqueObjectList(Name, List, Name))

        ' Edit from the list works on a clone; Cancel leaves the listed object as it was
        Dim Edited As CountTechnique = M.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(Name, List).Clone
        Edited.EndCount = 50
        Edited.ListOfDreamScript.Add(New DreamScript With {.Name = "Script"})
        Assert.Equal(100, M.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(Name, List).EndCount)
        Assert.Empty(M.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(Name, List).ListOfDreamScript)
        M.EditCountTechniqueObjectInCountTechniqueObjectList(Name, Edited, List)
        Assert.Equal(50, M.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(Name, List).EndCount)

        ' FormOpening_FormClosing saves the list
        M.ManagerSaveAllObjectLists()
        Assert.Contains(M.LoadCountTechniqueListFromFile(M.FolderPathToCountTechniqueFolder & "CountTechniqueList.lst"), Function(c) c.Name = Name)

        M.DeleteCountTechniqueObject(Name, False)
        Assert.Equal(-1, M.GetIndexOfCountTechniqueObjectInCountTechniqueObjectList(Name, List))
    End Sub

    <Fact>
    Public Sub CountTechniqueEditorAddsCopiesAndRemovesItsDreamScripts()
        ModuleManager.StartUp()
        Dim M As Manager = ModuleManager.ManagerObject
        Dim Items As New List(Of DreamScript)
        Dim Script As New DreamScript With {.Name = "Script"}

        ' Add Item: FormListOfDreamScripts renames a script whose name is already in the technique
        Items.Add(Script.Clone)
        Assert.False(M.ManagerIsDreamScriptNameUnique("Script", False, "", Items))
        Dim Renamed As DreamScript = Script.Clone
        Renamed.Name = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName("Script", M.ManagerGetListOfDreamScriptNamesFromADreamScriptList(Items), False)
        Items.Add(Renamed)

        ' Copy Item: a clone under the next free name
        Dim Copy As DreamScript = M.GetDreamScriptObjectFromDreamScriptObjectListViaName("Script", Items).Clone
        Copy.Name = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName("Script", M.ManagerGetListOfDreamScriptNamesFromADreamScriptList(Items), False)
        M.AddDreamScriptObjectToDreamScriptObjectList(Copy, Items)
        Assert.Equal({"Script", "Script(1)", "Script(2)"}, Items.Select(Function(d) d.Name).ToArray)

        ' Remove Item(s): by the selected index
        M.RemoveDreamScriptObjectFromDreamScriptObjectListViaIndex(1, Items)
        Assert.Equal({"Script", "Script(2)"}, Items.Select(Function(d) d.Name).ToArray)
    End Sub

    <Fact>
    Public Sub AuthorCreatedFromTheCountTechniqueEditorIsHandedBackToItsAuthorCombo()
        ModuleManager.StartUp()
        Dim Name As String = "Author" & Tag()

        ' "Create..." in FormCountTechnique's Author combo opens FormAuthor for "FormCountTechnique"
        Dim Editor As New FormAuthor
        Editor.NewAuthor("FormCountTechnique")
        Editor.Controls.Find("TextBoxAuthorName", True)(0).Text = Name
        Editor.Controls.Find("ComboBoxVersion", True)(0).Text = "1.0.0.0"
        GetType(FormAuthor).GetMethod("ButtonOK_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Editor, {Editor, EventArgs.Empty})

        ' The new Author is in the list and is the text of the Count Technique editor's combo
        Assert.NotEqual(-1, ModuleManager.ManagerObject.ManagerGetIndexOfAuthorInAuthorList(Name))
        Dim MyForms As Object = GetType(Manager).Assembly.GetType("CanLucidDream.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim CountTechniqueEditor As Form = MyForms.GetType().GetProperty("FormCountTechnique").GetValue(MyForms)
        Dim Combo As ComboBox = CountTechniqueEditor.Controls.Find("ComboBoxAuthor", True)(0)
        Assert.Equal(Name, Combo.Text)
        Assert.Contains(Name, Combo.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub ExportXmlWritesOneFilePerObjectAndNeverOverwrites()
        ModuleManager.StartUp()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "xml" & Tag())
        Directory.CreateDirectory(Folder)

        ' ButtonExportToXML_Click, for two chosen Waits and then the first one again
        For Each WaitObject As Wait In {New Wait With {.Name = "One"}, New Wait With {.Name = "Two"}, New Wait With {.Name = "One"}}
            Dim NewFilePath As String = Folder & "\" & WaitObject.Name & ".xml"
            If ModuleManager.CommonActionsObject.DoesFileExist(NewFilePath) Then
                NewFilePath = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(NewFilePath)
            End If
            ModuleManager.CommonActionsObject.SerializeObjectToXML(NewFilePath, WaitObject, GetType(Wait))
        Next

        Assert.Equal({"One(1).xml", "One.xml", "Two.xml"}, Directory.GetFiles(Folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray)
        Assert.Contains("<Name>Two</Name>", File.ReadAllText(Path.Combine(Folder, "Two.xml")))
    End Sub

    <Fact>
    Public Sub ListFilterKeepsMatchingRowsAndTheListIsAsWideAsItsColumns()
        ModuleManager.StartUp()
        Dim ListView As New ListView
        ListView.Columns.Add("Name", 100)
        ListView.Columns.Add("Author", 150)
        For Each Row As String() In {({"Alice", "Dora"}), ({"alice(1)", "Eve"}), ({"Bob", "Dora"})}
            ListView.Items.Add(New ListViewItem(Row))
        Next

        ' The list forms size the ListView from its columns
        Assert.Equal(285, ModuleManager.CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListView))

        ' Refresh with "Use search filter": a Like pattern, on the chosen column
        ModuleManager.CommonActionsObject.FilterListView(ListView, 0, "ali*", True)
        Assert.Equal({"Alice", "alice(1)"}, ListView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        ModuleManager.CommonActionsObject.FilterListView(ListView, 1, "Dora", False)
        Assert.Equal({"Alice"}, ListView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
    End Sub

End Class
