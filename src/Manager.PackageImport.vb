' Imports a package of items into the manager's lists. Resource sound files are copied into the
' resource sound folder and registered. Authors, Count Techniques, DreamScripts, Schedules,
' Schedule Items, Schedule Lists, Schedule List Items, Sounds and Waits are added to their lists
' once their name clashes are settled. AddPackageItemsToLists runs the import one item at a time
' in list order, and it asks the user about duplicate sound files, renames and whether to open
' each added object. CleanUpPackage takes the package's resource sounds back out of the resource
' sound list when the user gives up on a rename and agrees to remove them.
' RefreshAllSoundResourceFileNamesToComboBoxes reloads the resource sound names shown in the Sound
' form's file-name combo box. All three methods send exceptions to the shared exception handler
' instead of letting them propagate.
Imports System
Imports System.IO
Imports System.IO.Compression
Imports System.Xml.Serialization
Imports System.Environment

Partial Public Class Manager
    Inherits Common
    'This is a list of the currently open Count Techniques

    Public Sub CleanUpPackage(ByVal ListOfPackageItems As List(Of PackageItem))

        ' The whole loop sits inside one Try. An exception on one item stops the cleanup part-way,
        ' and entries already removed stay removed.
        Try

            'Check if a resource sound file got added to the resource sound list and then remove it from the list
            For Each PackageItem As PackageItem In ListOfPackageItems

                ' Only ResourceSound items whose Ignore flag is False at the time of the call are
                ' removed, because the import loop skips ignored items and never copies or
                ' registers them. Each matching item in the list is processed, including items the
                ' import loop had not reached yet when the cleanup was requested.
                If PackageItem.Type = "ResourceSound" And PackageItem.Ignore = False Then
                    ' The lookup uses DestinationFullFilePath, which the import may have rewritten
                    ' to a renamed file, so the entry matched is the renamed one rather than the
                    ' package's original name.
                    RemoveResourceSoundViaFullName(PackageItem.DestinationFullFilePath, ManagerObject.ManagerListOfResourceSoundFiles)
                End If

            Next

        Catch ex As Exception

            ' The two True flags are passed the same way by every handler in this file.
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Acts as a thin wrapper that reloads the resource sound file names into the Sound form's
    ''' file-name combo box, so the combo box matches the current resource sound list, and adds
    ''' exception handling around that load.
    ''' </summary>
    Public Sub RefreshAllSoundResourceFileNamesToComboBoxes()

        Try

            ' FormSound is also the form that opens imported Sounds further down, so this combo
            ' box is where the new resource sound names become visible.
            LoadListOfSoundResourceFileNamesToComboBox(FormSound.ComboBoxSoundFileName)

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try


    End Sub

    ''' <summary>
    ''' Applies each package item in list order. Resource sounds are copied to disk and registered,
    ''' and every other type is added to its manager list after a name-clash prompt. Items are
    ''' changed in place (new destination names and paths, renamed objects), so the caller's list
    ''' ends up showing what was really imported, and CleanUpPackage later works on those same
    ''' entries. The method stops early only by Exit Sub after a cleanup or by an exception, and
    ''' items imported before that point stay in their lists either way.
    ''' </summary>
    Public Sub AddPackageItemsToLists(ByVal ListOfPackageItems As List(Of PackageItem))

        Try

            ' The MD5 comparison runs once, before any item is handled, so the user answers a
            ' single question for the whole package instead of one per sound.
            If DoResourceSoundPackageItemsAlreadyExistInResourceSoundFolderViaMD5Hash(ListOfPackageItems) = True Then

                ' Only Yes switches the package over to the existing files. No and Cancel both
                ' fall through, so the package's own sounds are extracted and renamed below if
                ' their names collide.
                If MessageBox.Show("Some of the Resource Sound files in the package are the same files in the Resource Sound folder. Do you wish to use your current Resource Sound files instead of extracting new Resource Sound files?", "Resource Sound", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    'Do you want to use the current resource sound files in the resource sound file list instead of extracting the resource sound files in the current package
                    ChangeResourceSoundPackageItemsToUseCurrentResourceSoundFiles(ListOfPackageItems)
                End If

            End If

            ' A ResourceSound rename rewrites the file name in every package item, but objects
            ' already added earlier in this loop were added with the name they held at that
            ' moment.
            For Each PackageItem As PackageItem In ListOfPackageItems

                If PackageItem.Ignore = True Then
                    'some package items cannot be added because they already exist or the user wants to ignore imported file
                    Continue For
                End If

                ' Type is matched as an exact, case-sensitive string. A value that matches no Case
                ' falls through the Select without a message, and the item is skipped.
                Select Case PackageItem.Type

                    Case "ResourceSound"
                        ' A file of the same name already in the folder would make the copy below
                        ' fail, so the item gets a new destination name first.
                        If DoesResourceSoundFileExistInResourceSoundFolder(PackageItem) Then
                            ' The name is captured before the rename because
                            ' UpdateAllPackageItemsResourceSoundFileName needs the original source
                            ' name to find the references it replaces.
                            Dim OriginalResourceSoundName As String = PackageItem.SourceFileName
                            PackageItem.DestinationFileName = CalculateNewResourceSoundPackageItemName(PackageItem)
                            ' The new path keeps the directory of the old destination path and
                            ' swaps only the file name. The two parts are joined directly, and no
                            ' separator is inserted here.
                            PackageItem.DestinationFullFilePath = CommonActionsObject.GetDirectoryNameFromFileName(PackageItem.DestinationFullFilePath) & PackageItem.DestinationFileName
                            ' The whole package list is updated, not just this item, so every item
                            ' naming the old file is given the new one.
                            UpdateAllPackageItemsResourceSoundFileName(ListOfPackageItems, OriginalResourceSoundName, PackageItem.DestinationFileName)
                        End If
                        ' CopyFile called without an overwrite argument throws if the destination
                        ' already exists. That exception ends the whole import through the outer
                        ' Catch.
                        My.Computer.FileSystem.CopyFile(PackageItem.SourceFullFilePath, PackageItem.DestinationFullFilePath)
                        ' Registration by file name comes after the copy, so a failed copy leaves
                        ' no list entry for a file that is not in the folder.
                        ManagerAddResourceSoundToResourceSoundList(PackageItem.DestinationFileName, ManagerObject.ManagerListOfResourceSoundFiles)

                    ' Every object case below follows the same steps: check the name, offer a
                    ' generated unique name, add the object, then offer to open a clone of it.
                    Case "Author"
                        Dim Object_ As Author = PackageItem.Author
                        ' A clash with an existing name does not block the import by itself. It
                        ' only leads to the rename prompt.
                        If ManagerObject.ManagerIsAuthorNameUnique(Object_.Name, False, "", ManagerObject.ManagerListOfAuthors) = False Then
                            Dim ListOfNames As List(Of String) = ManagerObject.ManagerGetListOfAuthorNames()
                            ' The unique name is worked out from the current author names, so
                            ' accepting it removes the clash without touching the existing Author.
                            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Object_.Name, ListOfNames, False)
                            ' Any answer other than Yes, Cancel included, goes to the Else branch.
                            If MessageBox.Show("The Author you are opening has the same name as an Author in your current list. If you wish to add this Author to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Object_.Name = UniqueName
                            Else
                                ' Declining here skips only this item, unless the package's Resource
                                ' Sounds are taken back: that ends the import.
                                If DoesPackageContainResourceSounds(ListOfPackageItems) = True Then
                                    ' Yes undoes only the resource sound list entries through
                                    ' CleanUpPackage. Objects of other types already added earlier
                                    ' in this loop stay in their lists, and files already copied
                                    ' are not deleted here.
                                    If MessageBox.Show("Do you wish to remove the Resource Sounds that has been added to the Resource Sound list from this package?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        CleanUpPackage(ListOfPackageItems)
                                        ' Exit Sub abandons every package item after this one as
                                        ' well as this one.
                                        Exit Sub
                                    End If
                                End If
                                ' The Author is not added under its clashing name. The loop moves
                                ' on to the next package item.
                                Continue For
                            End If
                        End If

                        ' The object passed in carries the accepted unique name when a rename
                        ' happened, so the list never holds two Authors with the name that
                        ' clashed.
                        ManagerObject.ManagerAddAuthorToAuthorList(Object_, False, True)

                        ' No and Cancel both leave the Author in the list without opening it.
                        If MessageBox.Show(Object_.Name & " has been added to your list of Authors. Do you wish to open this Author now?", "Author", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' A locked item stays added but is not opened; the import goes on with
                            ' the next package item.
                            If ManagerObject.IsObjectLocked(Object_, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End If
                            ' The form receives Object_.Clone() rather than the object stored in
                            ' the list.
                            FormAuthor.LoadAuthorObjectDetailsToForm(Object_.Clone(), True, "")
                        End If

                    ' Count Techniques go through a different pair of calls from the other types.
                    ' Both the uniqueness check and the add use _ManagerListOfCountTechniques, a
                    ' member of this class or its base, instead of a ManagerObject list property.
                    Case "CountTechnique"
                        Dim Object_ As CountTechnique = PackageItem.CountTechnique
                        ' The empty string is passed in the same trailing position as in the other
                        ' uniqueness checks in this method.
                        If ManagerObject.IsCountTechniqueObjectNameUniqueInCountTechniqueObjectList(Object_.Name, _ManagerListOfCountTechniques, "") = False Then
                            Dim ListOfNames As List(Of String) = ManagerObject.GetListOfCountTechniqueNames()
                            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Object_.Name, ListOfNames, False)
                            If MessageBox.Show("The Count Technique you are opening has the same name as a Count Technique in your current list. If you wish to add this Count Technique to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Object_.Name = UniqueName
                            Else
                                ' As with Authors, declining the rename skips this Count Technique
                                ' unless the user also removes the package's resource sounds,
                                ' which ends the import.
                                If DoesPackageContainResourceSounds(ListOfPackageItems) = True Then
                                    If MessageBox.Show("Do you wish to remove the Resource Sounds that has been added to the Resource Sound list from this package?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        CleanUpPackage(ListOfPackageItems)
                                        Exit Sub
                                    End If
                                End If
                                Continue For
                            End If
                        End If

                        ' The object is added only after any rename, so the list receives the
                        ' final name.
                        ManagerObject.AddCountTechniqueObjectToCountTechniqueObjectList(Object_, _ManagerListOfCountTechniques)

                        If MessageBox.Show(Object_.Name & " has been added to your list of Count Techniques. Do you wish to open this Count Technique now?", "Count Technique", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' A locked Count Technique stays in the list. Continue For skips only
                            ' the opening step.
                            If ManagerObject.IsObjectLocked(Object_, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End If
                            ' As in the other cases, a clone goes to the form rather than the
                            ' listed instance.
                            FormCountTechnique.LoadObjectDetailsToForm(Object_.Clone(), True, "")
                        End If

                    ' DreamScripts use the same check, rename, add and open steps as Authors,
                    ' through their own ManagerObject list and name helpers.
                    Case "DreamScript"
                        Dim Object_ As DreamScript = PackageItem.DreamScript
                        ' The list passed here is ManagerListOfDreamScripts, the same list the add
                        ' below writes to.
                        If ManagerObject.ManagerIsDreamScriptNameUnique(Object_.Name, False, "", ManagerObject.ManagerListOfDreamScripts) = False Then
                            Dim ListOfNames As List(Of String) = ManagerObject.ManagerGetListOfDreamScriptNames()
                            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Object_.Name, ListOfNames, False)
                            If MessageBox.Show("The DreamScript you are opening has the same name as an DreamScript in your current list. If you wish to add this DreamScript to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Object_.Name = UniqueName
                            Else
                                ' Declining the rename ends here in one of two ways: the item is
                                ' skipped, or the resource sounds are cleaned up and the whole
                                ' import stops.
                                If DoesPackageContainResourceSounds(ListOfPackageItems) = True Then
                                    If MessageBox.Show("Do you wish to remove the Resource Sounds that has been added to the Resource Sound list from this package?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        CleanUpPackage(ListOfPackageItems)
                                        Exit Sub
                                    End If
                                End If
                                Continue For
                            End If
                        End If

                        ' The False and True arguments are the same as in the Author, Schedule and
                        ' other ManagerAdd calls in this method.
                        ManagerObject.ManagerAddDreamScriptToDreamScriptList(Object_, False, True)

                        If MessageBox.Show(Object_.Name & " has been added to your list of DreamScripts. Do you wish to open this DreamScript now?", "DreamScript", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' A locked object is added but not opened, and the loop goes on.
                            If ManagerObject.IsObjectLocked(Object_, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End If
                            FormBasicDreamScript.LoadBasicDreamScriptObjectDetailsToForm(Object_.Clone(), True, "")
                        End If

                    ' Schedules follow the same steps, but the uniqueness check takes its list
                    ' second, from ManagerGetListOfSchedules, rather than after two flag
                    ' arguments.
                    Case "Schedule"
                        Dim Object_ As Schedule = PackageItem.Schedule
                        If ManagerObject.ManagerIsScheduleNameUnique(Object_.Name, ManagerObject.ManagerGetListOfSchedules, "") = False Then
                            Dim ListOfNames As List(Of String) = ManagerObject.ManagerGetListOfScheduleNames()
                            ' The generated name is checked against ManagerGetListOfScheduleNames,
                            ' so accepting it gives a name the uniqueness check would pass.
                            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Object_.Name, ListOfNames, False)
                            If MessageBox.Show("The Schedule you are opening has the same name as an Schedule in your current list. If you wish to add this Schedule to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Object_.Name = UniqueName
                            Else
                                ' Cancel and No both reach this branch, as in every other object
                                ' case.
                                If DoesPackageContainResourceSounds(ListOfPackageItems) = True Then
                                    If MessageBox.Show("Do you wish to remove the Resource Sounds that has been added to the Resource Sound list from this package?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        CleanUpPackage(ListOfPackageItems)
                                        Exit Sub
                                    End If
                                End If
                                Continue For
                            End If
                        End If

                        ' The Schedule is added whether or not it was renamed, unless the rename
                        ' was declined and the loop already skipped it.
                        ManagerObject.ManagerAddScheduleToScheduleList(Object_, False, True)

                        If MessageBox.Show(Object_.Name & " has been added to your list of Schedules. Do you wish to open this Schedule now?", "Schedule", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If ManagerObject.IsObjectLocked(Object_, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End If
                            ' The form is loaded with a clone, so the stored Schedule is not the
                            ' instance the form holds.
                            FormSchedule.LoadDetailsToForm(Object_.Clone(), True, "")
                        End If

                    ' Schedule Items take their names from ManagerListOfScheduleItems, and that
                    ' same list is passed to the uniqueness check, so the rename and the check
                    ' agree on what counts as taken.
                    Case "ScheduleItem"
                        Dim Object_ As ScheduleItem = PackageItem.ScheduleItem
                        If ManagerObject.ManagerIsScheduleItemNameUnique(Object_.Name, ManagerObject.ManagerListOfScheduleItems, False, "") = False Then
                            ' The names are read from the list passed in, not from a separate
                            ' getter as in most of the other cases.
                            Dim ListOfNames As List(Of String) = ManagerObject.ManagerGetListOfScheduleItemNamesFromAScheduleItemList(ManagerObject.ManagerListOfScheduleItems)
                            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Object_.Name, ListOfNames, False)
                            If MessageBox.Show("The ScheduleItem you are opening has the same name as an ScheduleItem in your current list. If you wish to add this ScheduleItem to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Object_.Name = UniqueName
                            Else
                                ' Taking back the resource sounds here does not remove Schedule
                                ' Items or other objects added earlier in the loop.
                                If DoesPackageContainResourceSounds(ListOfPackageItems) = True Then
                                    If MessageBox.Show("Do you wish to remove the Resource Sounds that has been added to the Resource Sound list from this package?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        CleanUpPackage(ListOfPackageItems)
                                        Exit Sub
                                    End If
                                End If
                                Continue For
                            End If
                        End If

                        ' The object is added before the user is asked whether to open it, so
                        ' answering No still leaves it imported.
                        ManagerObject.ManagerAddScheduleItemToScheduleItemList(Object_, False, True)

                        If MessageBox.Show(Object_.Name & " has been added to your list of ScheduleItems. Do you wish to open this ScheduleItem now?", "ScheduleItem", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' A locked Schedule Item is kept in the list but not opened.
                            If ManagerObject.IsObjectLocked(Object_, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End If
                            ' The ScheduleItem form takes extra arguments. For an import it always
                            ' receives the "FormOpening" tag, False and 0.
                            FormScheduleItem.LoadScheduleItemDetailsToForm(Object_.Clone(), True, "FormOpening", False, 0)
                        End If

                    ' Schedule Lists are checked by name alone. No list is passed, so
                    ' ManagerIsScheduleListNameUnique chooses the list it compares against.
                    Case "ScheduleList"
                        Dim Object_ As ScheduleList = PackageItem.ScheduleList
                        If ManagerObject.ManagerIsScheduleListNameUnique(Object_.Name, False, "") = False Then
                            Dim ListOfNames As List(Of String) = ManagerObject.ManagerGetListOfScheduleListNames()
                            ' The unique name is generated from ManagerGetListOfScheduleListNames
                            ' and offered to the user before anything is added.
                            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Object_.Name, ListOfNames, False)
                            If MessageBox.Show("The ScheduleList you are opening has the same name as an ScheduleList in your current list. If you wish to add this ScheduleList to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Object_.Name = UniqueName
                            Else
                                ' The cleanup prompt appears only if the package holds resource
                                ' sounds, and otherwise the item is just skipped.
                                If DoesPackageContainResourceSounds(ListOfPackageItems) = True Then
                                    If MessageBox.Show("Do you wish to remove the Resource Sounds that has been added to the Resource Sound list from this package?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        CleanUpPackage(ListOfPackageItems)
                                        Exit Sub
                                    End If
                                End If
                                Continue For
                            End If
                        End If

                        ' The Schedule List is added under its final name, either the original or
                        ' the accepted rename.
                        ManagerObject.ManagerAddScheduleListToScheduleListList(Object_, False, True)

                        If MessageBox.Show(Object_.Name & " has been added to your list of ScheduleLists. Do you wish to open this ScheduleList now?", "ScheduleList", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If ManagerObject.IsObjectLocked(Object_, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End If
                            ' A clone is opened in the form, and the listed object is left as it
                            ' was.
                            FormScheduleList.LoadScheduleListObjectDetailsToForm(Object_.Clone(), True, "")
                        End If

                    ' Schedule List Items follow the same steps, and their uniqueness check, like
                    ' the Schedule List check, takes no list argument.
                    Case "ScheduleListItem"
                        Dim Object_ As ScheduleListItem = PackageItem.ScheduleListItem
                        If ManagerObject.ManagerIsScheduleListItemNameUnique(Object_.Name, False, "") = False Then
                            Dim ListOfNames As List(Of String) = ManagerObject.ManagerGetListOfScheduleListItemNames()
                            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Object_.Name, ListOfNames, False)
                            If MessageBox.Show("The ScheduleList Item you are opening has the same name as an ScheduleList Item in your current list. If you wish to add this ScheduleList Item to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Object_.Name = UniqueName
                            Else
                                ' Removing the resource sounds ends the import at this item, and
                                ' items later in the package are never processed.
                                If DoesPackageContainResourceSounds(ListOfPackageItems) = True Then
                                    If MessageBox.Show("Do you wish to remove the Resource Sounds that has been added to the Resource Sound list from this package?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        CleanUpPackage(ListOfPackageItems)
                                        Exit Sub
                                    End If
                                End If
                                Continue For
                            End If
                        End If

                        ' Adding comes after the name is settled, so a declined rename never
                        ' reaches this line.
                        ManagerObject.ManagerAddScheduleListItemToScheduleListItemList(Object_, False, True)

                        If MessageBox.Show(Object_.Name & " has been added to your list of ScheduleList Items. Do you wish to open this ScheduleList Item now?", "ScheduleList Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If ManagerObject.IsObjectLocked(Object_, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End If
                            ' The ScheduleListItem form receives False and 0 in addition to the
                            ' clone, the open flag and an empty string.
                            FormScheduleListItem.LoadScheduleListItemObjectDetailsToForm(Object_.Clone(), True, False, 0, "")
                        End If

                    ' Sounds are handled like the other objects. Any resource sound name held by
                    ' their package item reflects renames made only by ResourceSound items
                    ' processed before this one.
                    Case "Sound"
                        Dim Object_ As Sound = PackageItem.Sound
                        If ManagerObject.ManagerIsSoundNameUnique(Object_.Name, False, "") = False Then
                            Dim ListOfNames As List(Of String) = ManagerObject.ManagerGetListOfSoundNames()
                            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Object_.Name, ListOfNames, False)
                            ' Accepting replaces the Sound's name with the generated one before it
                            ' is added.
                            If MessageBox.Show("The Sound you are opening has the same name as an Sound in your current list. If you wish to add this Sound to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Object_.Name = UniqueName
                            Else
                                ' The same cleanup choice is offered here, and Yes ends the whole
                                ' import.
                                If DoesPackageContainResourceSounds(ListOfPackageItems) = True Then
                                    If MessageBox.Show("Do you wish to remove the Resource Sounds that has been added to the Resource Sound list from this package?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        CleanUpPackage(ListOfPackageItems)
                                        Exit Sub
                                    End If
                                End If
                                Continue For
                            End If
                        End If


                        ' The Sound is added whether or not the user then opens it.
                        ManagerObject.ManagerAddSoundToSoundList(Object_, False, True)

                        If MessageBox.Show(Object_.Name & " has been added to your list of Sounds. Do you wish to open this Sound now?", "Sound", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If ManagerObject.IsObjectLocked(Object_, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End If
                            ' The Sound form is also the form whose combo box lists resource sound
                            ' file names.
                            FormSound.LoadSoundObjectDetailsToForm(Object_.Clone(), True, "")
                        End If

                    ' Waits follow the same check, rename, add and open steps through their own
                    ' ManagerObject helpers.
                    Case "Wait"
                        Dim Object_ As Wait = PackageItem.Wait
                        If ManagerObject.ManagerIsWaitNameUnique(Object_.Name, False, "") = False Then
                            Dim ListOfNames As List(Of String) = ManagerObject.ManagerGetListOfWaitNames()
                            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Object_.Name, ListOfNames, False)
                            If MessageBox.Show("The Wait you are opening has the same name as an Wait in your current list. If you wish to add this Wait to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Object_.Name = UniqueName
                            Else
                                ' Declining the rename skips this Wait, or ends the import if the
                                ' resource sounds are taken back.
                                If DoesPackageContainResourceSounds(ListOfPackageItems) = True Then
                                    If MessageBox.Show("Do you wish to remove the Resource Sounds that has been added to the Resource Sound list from this package?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        CleanUpPackage(ListOfPackageItems)
                                        Exit Sub
                                    End If
                                End If
                                Continue For
                            End If
                        End If


                        ' The Wait is added under the name settled above.
                        ManagerObject.ManagerAddWaitToWaitList(Object_, False, True)

                        If MessageBox.Show(Object_.Name & " has been added to your list of Waits. Do you wish to open this Wait now?", "Wait", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' A locked Wait stays added but is not opened.
                            If ManagerObject.IsObjectLocked(Object_, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End If
                            ' A clone of the Wait is what the form edits.
                            FormWait.LoadWaitObjectDetailsToForm(Object_.Clone(), True, "")
                        End If

                End Select


            Next


        Catch ex As Exception

            ' Any failure ends the import at the failing item. Items handled before it stay added,
            ' files already copied stay on disk, and CleanUpPackage is not called from here.
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try


    End Sub

End Class
