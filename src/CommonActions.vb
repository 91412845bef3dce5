' Gathers general helpers used across the program: file and folder checks, unique-name generation,
' backups, ListView loading and filtering, reflection-based property reads, MD5 hashing, zip
' handling, audio durations and form layout. Nearly every method wraps its work in Try and, on
' failure, passes the exception to ExceptionHandler, which logs it and shows a message box, then
' returns Nothing or False, so callers test for those values instead of catching. Many helpers
' reach one another through ModuleManager.CommonActionsObject rather than calling directly. The
' backup path chains BackupFile to CalculateFolderNameWithDateAndTime, then
' CalculateAndReturnUniqueFolderName, GetListOfDirectories and CalculateAndGenerateUniqueName. The
' class keeps no fields, so calls need no order beyond what each argument requires.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Speech.Synthesis
Imports System.Text
Imports System.Xml.Serialization

Public Class CommonActions

    ''' <summary>
    ''' Creates the folder part of a file path when it is missing; for "C:\Data\list.xml" the folder
    ''' "C:\Data\" is created, along with any missing parents, because CreateDirectory builds the
    ''' whole chain.
    ''' </summary>
    Sub CreateDirectoryIfFileNameDirectoryDoesNotExists(ByVal FileName As String)
        Try
            Dim StringDirectoryName As String
            ' GetDirectoryNameFromFileName adds a trailing backslash, which both DirectoryInfo and
            ' CreateDirectory accept.
            StringDirectoryName = ModuleManager.CommonActionsObject.GetDirectoryNameFromFileName(FileName)
            If DoesDirectoryExist(StringDirectoryName) = False Then
                My.Computer.FileSystem.CreateDirectory(StringDirectoryName)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Sub CreateDirectoryIfDirectoryDoesNotExists(ByVal DirectoryName As String)
        Try
            If DoesDirectoryExist(DirectoryName) = False Then
                My.Computer.FileSystem.CreateDirectory(DirectoryName)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' An empty or malformed path makes the DirectoryInfo constructor throw, which is reported and
    ''' read as False; a folder that simply isn't there gives False without a message.
    ''' </summary>
    Function DoesDirectoryExist(ByVal directoryPath As String) As Boolean

        Try
            Dim Di As New DirectoryInfo(directoryPath)
            Return Di.Exists
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' FileInfo.Exists is true only for files, so a folder at this path reads as False; a malformed
    ''' path throws, is reported and also gives False.
    ''' </summary>
    Function DoesFileExist(ByVal filePath As String) As Boolean

        Try
            Dim Fi As New FileInfo(filePath)
            Return Fi.Exists
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds one row: the first string becomes the item text with image index 0 and each later
    ''' string becomes a sub-item, so the list order must follow the column order. An empty list
    ''' throws on index 0 and is reported, and nothing is added.
    ''' </summary>
    Sub LoadListViewItemsToListView(ByVal ListView As ListView, ByVal StringListOfItemsToAdd As List(Of String))

        Try
            Dim litem As ListViewItem
            litem = New ListViewItem(StringListOfItemsToAdd(0), 0)
            For i = 1 To StringListOfItemsToAdd.Count - 1
                litem.SubItems.Add(StringListOfItemsToAdd(i))
            Next
            ListView.Items.AddRange(New ListViewItem() {litem})
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Checks for each character in Path.GetInvalidFileNameChars and stops at the first hit;
    ''' separators count as invalid, so "C:\a.txt" fails and only a bare file name should be passed.
    ''' A Nothing argument throws, is reported and gives False.
    ''' </summary>
    Function IsFileNameValid(ByVal stringFileName As String) As Boolean

        Try
            Dim arrstrInvalidCharacters As Char()
            arrstrInvalidCharacters = Path.GetInvalidFileNameChars
            For i = 0 To arrstrInvalidCharacters.Count - 1
                If stringFileName.Contains(arrstrInvalidCharacters(i)) = True Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the first invalid character in the order of the platform's invalid-character array,
    ''' not the order in which characters appear in the string; with none found it returns Nothing,
    ''' which for Char is the zero character.
    ''' </summary>
    Function GetInvalidFilenameCharactersFromString(ByVal stringToCheck As String) As Char

        Try
            Dim arrstrInvalidCharacters As Char()
            arrstrInvalidCharacters = Path.GetInvalidFileNameChars
            For i = 0 To arrstrInvalidCharacters.Count - 1
                If stringToCheck.Contains(arrstrInvalidCharacters(i)) = True Then
                    Return arrstrInvalidCharacters(i)
                End If
            Next
            Return Nothing
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Strips invalid file-name characters. For "a:b?c", ':' is removed first, giving "ab?c";
    ''' Continue Do restarts the scan, '?' goes next, and the third pass finds nothing and returns
    ''' "abc".
    ''' </summary>
    Function GetValidFileName(ByVal stringFileName As String) As String

        Try
            Dim arrstrInvalidCharacters As Char()
            arrstrInvalidCharacters = Path.GetInvalidFileNameChars
            Do
                For i = 0 To arrstrInvalidCharacters.Count - 1
                    If stringFileName.Contains(arrstrInvalidCharacters(i)) = True Then
                        stringFileName = stringFileName.Replace(arrstrInvalidCharacters(i), "")
                        Continue Do
                    End If
                Next
                Return stringFileName
            Loop
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Treats the Double as seconds and formats it as hh:mm:ss with two digits per part, so 3725
    ''' gives "01:02:05"; the Seconds property drops the fractional part.
    ''' </summary>
    Function ConvertDoubleToString(ByVal doubleValueToConvert As Double) As String

        Try
            Dim Tim As TimeSpan
            Tim = TimeSpan.FromSeconds(doubleValueToConvert)
            Dim formattedTime As String = String.Format("{0:00}:{1:00}:{2:00}", Tim.Hours, Tim.Minutes, Tim.Seconds)
            Return formattedTime
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes ObjectToSerialize as XML to FileName, replacing any existing file. The serializer is
    ''' built before the file is opened, so a type that XmlSerializer can't handle fails without
    ''' truncating the file.
    ''' </summary>
    Sub SerializeObjectToXML(ByVal FileName As String, ByVal ObjectToSerialize As Object, ByVal ObjectType As Type)

        Try
            Dim ser As XmlSerializer
            Dim y As StreamWriter

            ser = New XmlSerializer(ObjectType)
            y = New StreamWriter(FileName)
            Try
                ser.Serialize(y, ObjectToSerialize)
            Finally
                y.Close()
            End Try

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Parses a culture-sensitive short TimeSpan such as "1:02:05" into total seconds, here 3725,
    ''' and converts TotalSeconds to text and back to Double implicitly. When parsing fails no
    ''' Return runs, so the function yields 0; this method has no Try, so errors reach the caller.
    ''' </summary>
    Function ConvertTimeSpanToDouble(ByVal stringTimeSpanValueToConvert As String) As Double

        Dim tmResult As TimeSpan
        If TimeSpan.TryParseExact(stringTimeSpanValueToConvert, "g", Nothing, tmResult) Then
            Return tmResult.TotalSeconds.ToString
        End If

    End Function

    ''' <summary>
    ''' Sets Enabled on the direct children of Control, and on Control itself when
    ''' BooleanIncludeParentControl is set; controls nested deeper than one level are not touched by
    ''' this loop.
    ''' </summary>
    Sub EnableDisableAllControls(ByVal Control As Control, ByVal BooleanEnabled As Boolean, ByVal BooleanIncludeParentControl As Boolean, ByVal UseExceptionList As Boolean, ByVal ListOfControlExceptions As List(Of String))

        Try
            If BooleanIncludeParentControl = True Then
                Control.Enabled = BooleanEnabled
            End If
            For Each ChildControl As Control In Control.Controls
                ' Children whose Name exactly equals an entry in ListOfControlExceptions keep
                ' their current state. With UseExceptionList True the list must not be Nothing, or
                ' the loop throws and the remaining children are skipped.
                If UseExceptionList = True Then
                    Dim BooleanContainsControl = False
                    For i = 0 To ListOfControlExceptions.Count - 1
                        If ChildControl.Name = ListOfControlExceptions(i) Then
                            BooleanContainsControl = True
                        End If
                    Next
                    If BooleanContainsControl = False Then
                        ChildControl.Enabled = BooleanEnabled
                    End If
                Else
                    ChildControl.Enabled = BooleanEnabled
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub testexception()

        Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reports an exception by first logging it through modExceptionHandling when asked and then
    ''' showing a message box; logging first keeps the record even if showing the box fails.
    ''' </summary>
    Sub ExceptionHandler(ByVal ex As Exception, ByVal DisplayTraceInformation As Boolean, ByVal SaveToLogFile As Boolean)

        Try
            Dim LocationLineNumber As Integer
            Dim LocationMethod As String
            ' True requests file and line data, which exist only when symbol files are deployed;
            ' without them the line number reads 0.
            Dim st As New StackTrace(ex, True)
            Dim lastFrame As Integer
            ' Frame 0 is where the exception was thrown, and the last frame is the outermost
            ' method it passed through before being caught, normally the method whose Catch called
            ' this handler. That method's name and line are what get reported.
            lastFrame = st.FrameCount - 1
            LocationLineNumber = st.GetFrame(lastFrame).GetFileLineNumber
            LocationMethod = st.GetFrame(lastFrame).GetMethod.Name
            If SaveToLogFile Then
                modExceptionHandling.SaveExceptionsToLogFile(ex.Message, LocationLineNumber, LocationMethod)
            End If
            If DisplayTraceInformation Then
                MessageBox.Show("An exception has occured in method " & LocationMethod & " at line " & LocationLineNumber & ". " & ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("An exception has occured. " & ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch exs As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(exs, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Collects the Name of each DreamScript in list order, keeping duplicates.
    ''' </summary>
    Function GetListOfNamesFromAList(ByVal ListSourceList As List(Of DreamScript)) As List(Of String)

        Try
            Dim ListNames As New List(Of String)
            For i = 0 To ListSourceList.Count - 1
                ListNames.Add(ListSourceList.Item(i).Name)
            Next
            Return ListNames
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Collects FileInfo.Name for each file, meaning the file name with its extension and without
    ''' its folder, in list order.
    ''' </summary>
    Function GetListOfNamesFromAFileObjectList(ByVal ListSourceList As List(Of FileInfo)) As List(Of String)

        Try
            Dim ListNames As New List(Of String)
            For i = 0 To ListSourceList.Count - 1
                ListNames.Add(ListSourceList.Item(i).Name)
            Next
            Return ListNames
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns SourceName when no entry equals it; otherwise it appends the smallest "(n)" suffix,
    ''' counting from 1, that is not in the list. With RemoveFileExtension, checking "song.mp3"
    ''' against "song.mp3" and "song(1).mp3" compares "song" with "song" and "song(1)", so n rises
    ''' to 2 and "song(2).mp3" is returned.
    ''' </summary>
    Function CalculateAndGenerateUniqueName(ByVal SourceName As String, ByVal ListOfNamesToCheckAgainst As List(Of String), ByVal RemoveFileExtension As Boolean) As String

        Try
            Dim FileInfoSource = New FileInfo(SourceName)
            Dim StringSourceExtension = ""
            If RemoveFileExtension = True Then
                StringSourceExtension = FileInfoSource.Extension
                ' When the name has an extension, RemoveFileExtensionFromFileName also drops any
                ' folder part, so SourceName should be a bare file name for the result to stay
                ' usable.
                SourceName = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(SourceName)
                For i = 0 To ListOfNamesToCheckAgainst.Count - 1
                    ' This overwrites the entries of the caller's list in place, so after the call
                    ' ListOfNamesToCheckAgainst holds names without extensions.
                    ListOfNamesToCheckAgainst.Item(i) = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ListOfNamesToCheckAgainst.Item(i))
                Next
            End If
            Dim BooleanUniqueName = True
            For i = 0 To ListOfNamesToCheckAgainst.Count - 1
                If SourceName = ListOfNamesToCheckAgainst(i) Then
                    BooleanUniqueName = False
                End If
            Next
            If BooleanUniqueName = True Then
                ' No extension is added back on this early return.
                Return SourceName
            End If
            Dim CounterIncrement = 1
' Each time a suffixed name is already taken, the counter rises and GoTo rescans the whole list
' from the start, so the list may be in any order. The loop ends once a full pass finds no match.
NameAlreadyExistsContinue:
            For i = 0 To ListOfNamesToCheckAgainst.Count - 1
                If SourceName & "(" & CounterIncrement & ")" = ListOfNamesToCheckAgainst(i) Then
                    CounterIncrement = CounterIncrement + 1
                    GoTo NameAlreadyExistsContinue
                End If
            Next
            If RemoveFileExtension Then
                Return SourceName & "(" & CounterIncrement & ")" & StringSourceExtension
            Else
                Return SourceName & "(" & CounterIncrement & ")"
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads a public instance property by name through reflection and returns its value as Object.
    ''' If obj is Nothing or has no such property, the next lines throw, the failure is reported and
    ''' Nothing is returned.
    ''' </summary>
    Function GetPropertyValue(ByVal obj As Object, ByVal PropName As String) As Object

        Try
            Dim typ As Type = obj.GetType()
            Dim pinfo As PropertyInfo = typ.GetProperty(PropName)
            Dim propValue = pinfo.GetValue(obj, BindingFlags.GetProperty, Nothing, Nothing, Nothing)
            Return propValue
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Works like GetPropertyValue but replaces a value that implements IList, such as a List(Of T)
    ''' or an array, with its Count; any other value, including Nothing, passes through unchanged.
    ''' </summary>
    Function GetListCountValue(ByVal obj As Object, ByVal PropName As String) As Object

        Try
            Dim typ As Type = obj.GetType()
            Dim pinfo As PropertyInfo = typ.GetProperty(PropName)
            Dim propValue = pinfo.GetValue(obj, BindingFlags.GetProperty, Nothing, Nothing, Nothing)
            If TypeOf (propValue) Is IList Then
                Return DirectCast(propValue, IList).Count
            Else
                Return propValue
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Clears ListView and adds one row per element of ListToLoad. Each entry of PropertiesToAdd
    ''' fills one column in order: the first sets the row text and the rest become sub-items.
    ''' </summary>
    Sub LoadListToListView(Of T)(ByVal ListView As ListView, ByVal ListToLoad As List(Of T), ByVal PropertiesToAdd() As String, ByVal PropertyDelimiter As String)

        Try
            Dim lvt As ListViewItem
            ListView.Items.Clear()
            ListView.BeginUpdate()
            Try
            For Each CurrentItem As T In ListToLoad
                lvt = New ListViewItem
                For i = 0 To PropertiesToAdd.Count - 1
                    Dim StringArray() As String
                    ' The split decides how a value is looked up. With "|" as delimiter, "Name"
                    ' stays one part and is read directly as a property, while
                    ' "DreamScriptAuthor|Author" has two parts and only the first goes to
                    ' GetSpecificPropertyValue as a key; the text after the delimiter is not used
                    ' here.
                    StringArray = Split(PropertiesToAdd(i), PropertyDelimiter)
                    If i = 0 Then
                        If StringArray.Count = 1 Then
                            ' A property or key that yields Nothing makes ToString throw. The
                            ' outer Catch reports it after EndUpdate has run; rows already added
                            ' stay and the rest are not loaded.
                            lvt.Text = GetPropertyValue(CurrentItem, StringArray(0)).ToString
                        Else
                            lvt.Text = GetSpecificPropertyValue(CurrentItem, StringArray(0)).ToString
                        End If
                    Else
                        If StringArray.Count = 1 Then
                            lvt.SubItems.Add(GetPropertyValue(CurrentItem, StringArray(0)).ToString)
                        Else
                            lvt.SubItems.Add(GetSpecificPropertyValue(CurrentItem, StringArray(0)).ToString)
                        End If
                    End If
                Next
                ListView.Items.Add(lvt)
            Next
            Finally
                ' EndUpdate sits in Finally so the control resumes painting even when a row fails.
                ListView.EndUpdate()
            End Try
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Maps a fixed set of column keys to values that need more than one property read. The author
    ''' keys read Author and then its Name, the count keys give the length of a list property, and
    ''' the item-name keys choose the nested object by the item's type string. Unknown keys and
    ''' unmatched type strings fall through to Return Nothing.
    ''' </summary>
    Function GetSpecificPropertyValue(ByVal obj As Object, ByVal SpecificName As String) As Object

        Try
            Select Case SpecificName
                Case "DreamScriptAuthor"
                    Return GetPropertyValue(GetPropertyValue(obj, "Author"), "Name")
                Case "CountTechniqueAuthor"
                    Return GetPropertyValue(GetPropertyValue(obj, "Author"), "Name")
                Case "ScheduleAuthor"
                    Return GetPropertyValue(GetPropertyValue(obj, "Author"), "Name")
                Case "ScheduleItemCount"
                    Return GetListCountValue(obj, "ScheduleItemList")
                Case "ScheduleItemAuthor"
                    Return GetPropertyValue(GetPropertyValue(obj, "Author"), "Name")
                Case "ScheduleItemItemName"
                    Dim stringItemType = GetPropertyValue(obj, "ItemType").ToString
                    Select Case stringItemType
                        Case "DreamScript"
                            Return GetPropertyValue(GetPropertyValue(obj, "ItemDreamScript"), "Name")
                        Case "Sound"
                            Return GetPropertyValue(GetPropertyValue(obj, "ItemSound"), "Name")
                    End Select
                Case "ScheduleListAuthor"
                    Return GetPropertyValue(GetPropertyValue(obj, "Author"), "Name")
                Case "ScheduleListStartTime"
                    ' A Nothing start time converts to the default Date, so the comparison below
                    ' detects an unset value and shows "N/A".
                    Dim DateStartTimeAdd As Date = GetPropertyValue(obj, "StartTime")
                    If DateStartTimeAdd = Nothing Then
                        Return "N/A"
                    Else
                        Return DateStartTimeAdd
                    End If
                Case "ScheduleListItemCount"
                    Return GetListCountValue(obj, "ItemList")
                Case "ScheduleListItemAuthor"
                    Return GetPropertyValue(GetPropertyValue(obj, "Author"), "Name")
                Case "ScheduleListItemItemName"
                    Dim stringType = GetPropertyValue(obj, "Type").ToString
                    Select Case stringType
                        Case "DreamScript"
                            Return GetPropertyValue(GetPropertyValue(obj, "DreamScript"), "Name")
                        Case "Sound"
                            Return GetPropertyValue(GetPropertyValue(obj, "Sound"), "Name")
                        Case "Wait"
                            Return GetPropertyValue(GetPropertyValue(obj, "Wait"), "Name")
                    End Select
                Case "SoundAuthor"
                    Return GetPropertyValue(GetPropertyValue(obj, "Author"), "Name")
                Case "WaitAuthor"
                    Return GetPropertyValue(GetPropertyValue(obj, "Author"), "Name")
                Case "ResourceSoundDuration"
                    ' Duration is turned into text and implicitly converted back to Double before
                    ' formatting, so 3725 shows as "01:02:05".
                    Return ConvertDoubleToString(GetPropertyValue(obj, "Duration").ToString)
            End Select
            Return Nothing
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sums all column widths plus 35 pixels; columns of 100 and 150 give 285.
    ''' </summary>
    Function CalculateListViewWidthFromColumnWidths(ByVal ListViewObject As ListView) As Integer

        Try
            Dim cols As ListView.ColumnHeaderCollection = ListViewObject.Columns
            Dim width As Integer = 35
            For Each col As ColumnHeader In cols
                width = width + col.Width
            Next
            Return width
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Moves each button to 5 pixels right of the list's computed width while keeping its own Y. A
    ''' list at X 12 with columns of 100 and 150 puts the buttons at X 302, which is 12 + 285 + 5.
    ''' </summary>
    Sub SetListViewSideButtonListLocation(ByVal ListViewObject As ListView, ByVal ButtonList As List(Of Button))

        Try
            Dim width = ModuleManager.CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewObject)
            Dim locX As Integer = ListViewObject.Location.X + width + 5
            Dim loc As System.Drawing.Point
            For Each X As Button In ButtonList
                loc = New Point(locX, X.Location.Y)
                X.Location = loc
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the combo box with header texts in column order, so the selected index equals the
    ''' column index FilterListView expects, and preselects the first column. A list without columns
    ''' throws on Columns(0) and is reported.
    ''' </summary>
    Sub SetFilterListViewFilterValues(ByVal ListViewObject As ListView, ByVal ListViewFilterComboBox As ComboBox)

        Try
            ListViewFilterComboBox.Items.Clear()
            For i = 0 To ListViewObject.Columns.Count - 1
                ListViewFilterComboBox.Items.Add(ListViewObject.Columns(i).Text)
            Next
            ListViewFilterComboBox.Text = ListViewObject.Columns(0).Text
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Removes each row whose text in the chosen column fails Filter under VB's Like operator,
    ''' where * matches any run of characters, ? matches one character and # matches one digit.
    ''' Removed rows are gone from the control and must be reloaded to reappear.
    ''' </summary>
    Sub FilterListView(ByVal ListViewControl As ListView, ByVal ColumnToFilter As Integer, ByVal Filter As String, ByVal IgnoreCase As Boolean)

        Try
            If ColumnToFilter > ListViewControl.Columns.Count - 1 Then
                MessageBox.Show("Column does not exist", "Column", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Filter = "" Then
                MessageBox.Show("Please select a filter value", "Filter", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim StringItem As String
            ' Walking from the last row down keeps the indices of rows not yet visited valid while
            ' rows are removed.
            For i = ListViewControl.Items.Count - 1 To 0 Step -1
                ' Column 0 is the item's own Text, and later columns come from SubItems at the
                ' same index.
                If ColumnToFilter = 0 Then
                    ' Only the row text is lowercased; Filter is used exactly as passed.
                    If IgnoreCase Then
                        StringItem = LCase(ListViewControl.Items(i).Text)
                    Else
                        StringItem = ListViewControl.Items(i).Text
                    End If
                    If StringItem Like Filter = False Then
                        ListViewControl.Items.RemoveAt(i)
                    End If
                Else
                    If IgnoreCase Then
                        StringItem = LCase(ListViewControl.Items(i).SubItems(ColumnToFilter).Text)
                    Else
                        StringItem = ListViewControl.Items(i).SubItems(ColumnToFilter).Text
                    End If
                    If StringItem Like Filter = False Then
                        ListViewControl.Items.RemoveAt(i)
                    End If
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Centers the form on the primary screen's full bounds. The "/" division yields a Double, and
    ''' assigning it to Integer rounds to even, so (1920 - 801) / 2 = 559.5 becomes 560.
    ''' </summary>
    Sub SetFormToCenter(ByVal FormObject As Form)

        Try
            Dim intWidth As Integer
            Dim intHeight As Integer
            Dim loc As System.Drawing.Point
            intWidth = (Screen.PrimaryScreen.Bounds.Width - FormObject.Width) / 2
            intHeight = (Screen.PrimaryScreen.Bounds.Height - FormObject.Height) / 2
            ' A Manual start position makes WinForms keep the Location set here when the form is
            ' shown.
            FormObject.StartPosition = FormStartPosition.Manual
            loc = New Point(intWidth, intHeight)
            FormObject.Location = loc
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Sub ValidateAllControls(ByVal Control As Control)

    End Sub

    ''' <summary>
    ''' Hashes the file contents, read-only, with MD5 and returns 32 lowercase hex characters; a
    ''' missing or locked file is reported and gives Nothing. Both Using blocks close the stream and
    ''' the provider when Return leaves them.
    ''' </summary>
    Function MD5CalcFile(ByVal stringFilePath As String) As String
        ' Declare variables.
        Try
            Dim stringreturnvalue As String
            Dim objstreamforfile As FileStream
            objstreamforfile = New FileStream(stringFilePath, FileMode.Open, FileAccess.Read)
            Using objstreamforfile
                Dim objMD5CryptoServiceProvider As New MD5CryptoServiceProvider
                Using objMD5CryptoServiceProvider
                    Dim byteHash As Byte()
                    byteHash = objMD5CryptoServiceProvider.ComputeHash(objstreamforfile)
                    stringreturnvalue = ByteArrayToString(byteHash)
                    Return stringreturnvalue
                End Using
            End Using
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Hashes the BinaryFormatter bytes of the object, so two objects share a hash when their
    ''' serialized forms are identical, and the object graph must be serializable. If
    ''' ObjectToByteArray returns Nothing, ComputeHash throws, and this method reports it and
    ''' returns Nothing.
    ''' </summary>
    Public Function MD5CalcObject(ByVal ObjectToCheck As Object) As String
        Try
            Using md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
                Dim ArrayHash As Byte() = md5.ComputeHash(ObjectToByteArray(ObjectToCheck))
                Dim StringHash As String = ByteArrayToString(ArrayHash)
                Return StringHash
            End Using
        Catch ex As System.Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Serializes into memory and returns the bytes. On failure it writes the exception to the
    ''' console instead of calling ExceptionHandler, then falls out of the function and returns
    ''' Nothing.
    ''' </summary>
    Public Function ObjectToByteArray(ByVal _Object As Object) As Byte()
        Try
            Dim _MemoryStream As New System.IO.MemoryStream
            Dim _BinaryFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            _BinaryFormatter.Serialize(_MemoryStream, _Object)
            Return _MemoryStream.ToArray()
        Catch ex As Exception
            System.Console.WriteLine("Exception caught in process: {0}", ex.ToString())
        End Try
    End Function

    ''' <summary>
    ''' Appends two uppercase hex digits per byte and lowercases the whole string at the end, so
    ''' byte 171 becomes "ab" and a 16-byte hash gives 32 characters.
    ''' </summary>
    Private Function ByteArrayToString(ByVal arrInput() As Byte) As String
        ' returns string values for bype array element.
        Try
            Dim objStringBuilder As New System.Text.StringBuilder(arrInput.Length * 2)
            For i As Integer = 0 To arrInput.Length - 1
                objStringBuilder.Append(arrInput(i).ToString("X2"))
            Next
            Return objStringBuilder.ToString().ToLower
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds to ListOfFiles each file in PathToFolder that ManagerCheckIfFileIsAValidAudioFile
    ''' accepts, then, when Recursive, descends depth-first into each subfolder. The list is
    ''' appended to and never cleared, so a fresh search needs an empty list. A missing folder
    ''' returns silently.
    ''' </summary>
    Public Sub SearchFoldersRecursivelyForAudioFiles(ByVal PathToFolder As String, ByVal Recursive As Boolean, ByVal ListOfFiles As List(Of FileInfo))

        Try
            If Directory.Exists(PathToFolder) = False Then
                Exit Sub
            End If
            Dim DirRoot As New DirectoryInfo(PathToFolder)
            ' Shows the folder being scanned on formAddFolder's status strip, through that form's
            ' default instance.
            formAddFolder.ToolStripStatusAddFilesStatus.Text = PathToFolder

            Dim myFileInfo As FileInfo
            For Each myFileInfo In DirRoot.GetFiles
                If ModuleManager.ManagerObject.ManagerCheckIfFileIsAValidAudioFile(myFileInfo.FullName) = True Then
                    ListOfFiles.Add(myFileInfo)
                End If
            Next
            If Recursive = True Then
                Dim arrDirectories() As DirectoryInfo = DirRoot.GetDirectories()
                Dim dirinfo As DirectoryInfo
                For Each dirinfo In arrDirectories
                    formAddFolder.ToolStripStatusAddFilesStatus.Text = PathToFolder
                    ' Each recursive call has its own Try, so a subfolder that can't be read is
                    ' reported on its own and the loop carries on with the next sibling.
                    SearchFoldersRecursivelyForAudioFiles(dirinfo.FullName, True, ListOfFiles)
                Next dirinfo
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the full paths of the immediate subfolders only, in the order
    ''' Directory.GetDirectories gives them.
    ''' </summary>
    Function GetListOfDirectories(ByVal Location As String) As List(Of String)

        Try
            Dim Result As List(Of String)
            Dim dirs As String() = Directory.GetDirectories(Location)
            Result = New List(Of String)(dirs)
            Return Result
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Walks the same way as the audio search but without the audio filter or status updates,
    ''' adding every file, with a folder's files added before those of its subfolders.
    ''' </summary>
    Public Sub SearchFoldersRecursivelyForFiles(ByVal PathToFolder As String, ByVal Recursive As Boolean, ByVal ListOfFiles As List(Of FileInfo))

        Try
            If Directory.Exists(PathToFolder) = False Then
                Exit Sub
            End If
            Dim DirRoot As New DirectoryInfo(PathToFolder)
            Dim myFileInfo As FileInfo
            For Each myFileInfo In DirRoot.GetFiles
                ListOfFiles.Add(myFileInfo)
            Next
            If Recursive = True Then
                Dim arrDirectories() As DirectoryInfo = DirRoot.GetDirectories()
                Dim dirinfo As DirectoryInfo
                For Each dirinfo In arrDirectories
                    SearchFoldersRecursivelyForFiles(dirinfo.FullName, True, ListOfFiles)
                Next dirinfo
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the file through a new Windows Media Player object and reads its "Duration" attribute
    ''' as a Double number of seconds; the String return type turns that number back into plain text
    ''' such as "3725".
    ''' </summary>
    Function GetDurationOfMediaFileNameAudioFileAsDouble(ByVal AudioFileNamePath As String) As String

        Try
            Dim wplayer As New WMPLib.WindowsMediaPlayer
            Dim m As WMPLib.IWMPMedia
            m = wplayer.newMedia(AudioFileNamePath)
            Dim doubleresult As Double = m.getItemInfo("Duration")
            Return doubleresult
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads the same attribute and formats it through ConvertDoubleToString as hh:mm:ss.
    ''' </summary>
    Function GetDurationOfMediaFileNameAudioFileAsString(ByVal AudioFileNamePath As String) As String

        Try
            Dim wplayer As New WMPLib.WindowsMediaPlayer
            Dim m As WMPLib.IWMPMedia
            m = wplayer.newMedia(AudioFileNamePath)
            Dim doubleresult As Double = m.getItemInfo("Duration")
            Return ModuleManager.CommonActionsObject.ConvertDoubleToString(doubleresult)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Uses the caller's player instead of creating a new one, and formats IWMPMedia.duration, in
    ''' seconds, as hh:mm:ss.
    ''' </summary>
    Function GetDurationOfAudioFile(ByVal WindowsMediaPlayerObject As WMPLib.WindowsMediaPlayer, ByVal StringPathToAudioFile As String) As String

        Try
            Dim listItems As New List(Of String)
            Dim m As WMPLib.IWMPMedia
            m = WindowsMediaPlayerObject.newMedia(StringPathToAudioFile)
            Return ModuleManager.CommonActionsObject.ConvertDoubleToString(m.duration)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Appends "\" unless the last character already is one, so a path ending in "/" still gets "\"
    ''' added and an empty string becomes "\".
    ''' </summary>
    Function AddTrailingSlash(ByVal DataForTrailingString As String) As String

        Try
            If Right(DataForTrailingString, 1) <> "\" Then
                Return DataForTrailingString & "\"
            Else
                Return DataForTrailingString
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the text between the first SearchString and the next EndString after it, using
    ''' 1-based Mid positions. For "key=value;" with "key=" and ";", the start is 0 + 4 + 1 = 5, the
    ''' end is 9 + 1 = 10, and Mid takes 5 characters, giving "value".
    ''' </summary>
    Function ReturnStringFromString(ByVal WholeString As String, ByVal SearchString As String, ByVal EndString As String) As String

        Try
            Dim intStartOf, intEndOf As Integer
            ' An empty SearchString starts at the first character, and an empty EndString below
            ' reads to the end of the string.
            If SearchString = "" Then
                intStartOf = 1
            Else
                intStartOf = WholeString.IndexOf(SearchString) + SearchString.Length + 1
            End If
            If EndString = "" Then
                intEndOf = Integer.MaxValue
            Else
                ' The search for EndString begins at the 0-based position just after SearchString,
                ' so an occurrence inside SearchString is not matched.
                intEndOf = WholeString.IndexOf(EndString, intStartOf - 1) + 1
            End If
            Return Mid(WholeString, intStartOf, intEndOf - intStartOf)
        Catch ex As Exception
            ' When EndString isn't found, IndexOf gives -1, the length goes negative and Mid
            ' throws; this Catch turns that, and any other failure, into an empty string without a
            ' message.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Lists the names of enabled installed voices in the order the synthesizer reports them,
    ''' skipping repeated names; the synthesizer is disposed when the Using ends.
    ''' </summary>
    Function ReturnAllSpeechSynthesisVoices() As List(Of String)

        Try
            Using speech As New SpeechSynthesizer
            Dim readonlycollectionvoice As ReadOnlyCollection(Of InstalledVoice)
            readonlycollectionvoice = speech.GetInstalledVoices()
            Dim listVoiceNames As New List(Of String)
            For i = 0 To readonlycollectionvoice.Count - 1
                If readonlycollectionvoice.Item(i).Enabled AndAlso Not listVoiceNames.Contains(readonlycollectionvoice.Item(i).VoiceInfo.Name) Then
                    listVoiceNames.Add(readonlycollectionvoice.Item(i).VoiceInfo.Name)
                End If
            Next
            Return listVoiceNames
            End Using
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Creates or overwrites FileName with an archive that has no entries; disposing the archive
    ''' writes its closing directory record, which makes the file a valid zip.
    ''' </summary>
    Sub CreateZipArchive(ByVal FileName As String)

        Try
            Using fileStream As New FileStream(FileName, FileMode.Create)
                Using zipArchive As New System.IO.Compression.ZipArchive(fileStream, ZipArchiveMode.Create)
                End Using
            End Using
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Extracts every entry into the destination folder, creating the folder if needed; an entry
    ''' whose target file already exists makes ExtractToDirectory throw, and that is reported.
    ''' </summary>
    Sub ExtractZipArchive(ByVal stringSourceZipArchive As String, ByVal stringDestinationFolderPath As String)

        Try
            Using zipArchive As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.OpenRead(stringSourceZipArchive)
                ' Again, the using-statement is for ZipArchive disposal.
                zipArchive.ExtractToDirectory(stringDestinationFolderPath)
            End Using

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Zips the folder's contents into a new archive; if the archive path already exists,
    ''' CreateFromDirectory throws and the method reports it and returns False.
    ''' </summary>
    Function CreateZipArchiveOfFolder(ByVal stringZipArchivePathToCreate As String, ByVal stringFilesToAddFolderPath As String) As Boolean

        Try
            System.IO.Compression.ZipFile.CreateFromDirectory(stringFilesToAddFolderPath, stringZipArchivePathToCreate)
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Update mode opens the archive or creates it when missing, and the file is added under
    ''' stringFileDisplayName with the fastest compression. An existing entry with the same name is
    ''' not replaced, so both can end up in the archive. The change is written when the Using
    ''' disposes the archive.
    ''' </summary>
    Function AddFileToZipArchive(ByVal stringArchiveName As String, ByVal stringFileToAddPath As String, ByVal stringFileDisplayName As String) As Boolean

        Try
            Using zipArchive As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.Open(stringArchiveName, ZipArchiveMode.Update)
                ' Add a new file inside the archive and read a file into it
                zipArchive.CreateEntryFromFile(stringFileToAddPath, stringFileDisplayName, System.IO.Compression.CompressionLevel.Fastest)
            End Using
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Extracts the first entry whose FullName, its path inside the archive, equals the given name
    ''' exactly, overwrites any file at the target path and returns True; with no match it returns
    ''' False.
    ''' </summary>
    Function ExtractFileFromZipArchive(ByVal stringArchiveName As String, ByVal stringFilenameToExtract As String, ByVal stringFilePathToExtractTo As String) As Boolean

        Try
            Using zipArchive As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.Open(stringArchiveName, ZipArchiveMode.Update)
                For Each file As System.IO.Compression.ZipArchiveEntry In zipArchive.Entries
                    If file.FullName = stringFilenameToExtract Then
                        file.ExtractToFile(stringFilePathToExtractTo, True)
                        Return True
                    End If
                Next
            End Using
            Return False
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Deletes the first entry whose FullName matches and returns at once. Leaving the loop right
    ''' after Delete is needed because deleting changes the Entries collection being enumerated. The
    ''' removal is saved when the archive is disposed.
    ''' </summary>
    Function DeleteFileFromZipArchive(ByVal stringArchiveName As String, ByVal stringFilenameToDelete As String) As Boolean

        Try
            Using zipArchive As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.Open(stringArchiveName, ZipArchiveMode.Update)
                For Each file As System.IO.Compression.ZipArchiveEntry In zipArchive.Entries
                    If file.FullName = stringFilenameToDelete Then
                        file.Delete()
                        Return True
                    End If
                Next
            End Using
            Return False
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the archive's entries, in stored order, as a new list.
    ''' </summary>
    Function ReturnListOfAllFilesInZipArchive(ByVal stringArchiveName As String) As List(Of System.IO.Compression.ZipArchiveEntry)

        Try
            Using zipArchive As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.Open(stringArchiveName, ZipArchiveMode.Update)
                Return zipArchive.Entries.ToList
            End Using
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the folder of a file path with a trailing backslash: "C:\a\b.txt" gives "C:\a\", and
    ''' a file at a drive root gives "C:\" unchanged. FileInfo resolves a relative name against the
    ''' current directory.
    ''' </summary>
    Function GetDirectoryNameFromFileName(ByVal FileName As String) As String

        Try
            Dim fi As New FileInfo(FileName)
            Return AddTrailingSlash(fi.DirectoryName)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the last path segment, so "C:\a\b.txt" gives "b.txt".
    ''' </summary>
    Function GetFileNameFullFileNamePath(ByVal FilePath As String) As String

        Try
            Dim fi As New FileInfo(FilePath)
            Return fi.Name
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Compares only FileInfo.Name, without the folder, so a file of the same name in any folder of
    ''' the list counts as found.
    ''' </summary>
    Function DoesListOfFilesContainAFile(ByVal ListOfFiles As List(Of FileInfo), ByVal FileNameToCheckFor As String) As Boolean

        Try
            Dim FileInfoCheck As FileInfo
            FileInfoCheck = ListOfFiles.FirstOrDefault(Function(item) item.Name = FileNameToCheckFor)
            If FileInfoCheck IsNot Nothing Then
                ' string was found
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' With an extension, returns the bare name without its folder or its last extension, so
    ''' "C:\a\x.tar.gz" gives "x.tar". Without an extension, the input is returned as given, folder
    ''' included.
    ''' </summary>
    Function RemoveFileExtensionFromFileName(ByVal FileName As String) As String

        Try
            Dim f As New FileInfo(FileName)
            If f.Extension <> "" Then
                Return Path.GetFileNameWithoutExtension(f.Name)
            Else
                Return FileName
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Copies files under 100,000,000 bytes into Backup\&lt;date&gt;\&lt;time&gt;\ below the
    ''' application's startup folder, creating that folder as needed; a missing or larger file is
    ''' skipped silently.
    ''' </summary>
    Sub BackupFile(ByVal FileName As String)

        Try
            Dim f As New FileInfo(FileName)
            If f.Exists AndAlso f.Length < 100000000 Then
                'limit of 100mb
                Dim strFolderPath As String
                strFolderPath = CalculateFolderNameWithDateAndTime(Application.StartupPath & "\Backup\")
                ' The time folder has minute resolution, so a second backup in the same minute
                ' finds the folder already present and is given a suffixed sibling such as
                ' "<time>(1)" instead.
                If DoesDirectoryExist(strFolderPath) Then
                    strFolderPath = CalculateAndReturnUniqueFolderName(strFolderPath)
                End If
                If Not (System.IO.Directory.Exists(strFolderPath)) Then
                    System.IO.Directory.CreateDirectory(strFolderPath)
                End If
                ' Copy overwrites, which matters only when the chosen folder already holds a file
                ' of that name.
                File.Copy(FileName, strFolderPath & GetFileNameFullFileNamePath(FileName), True)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Backs up any existing file before File.CreateText truncates or creates it, then writes the
    ''' string as UTF-8; Flush and Close ensure the text reaches the disk before the method returns.
    ''' </summary>
    Sub SaveStringToFile(ByVal StringToSave As String, ByVal FileName As String, BackupFileIfExists As Boolean)

        Try
            If BackupFileIfExists Then
                BackupFile(FileName)
            End If
            Dim sw As StreamWriter = File.CreateText(FileName)
            sw.Write(StringToSave)
            sw.Flush()
            sw.Close()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Gives the current date in the culture's short format with "/" replaced by "-", so it can
    ''' serve as a folder name.
    ''' </summary>
    Function CalculateFolderDateName() As String

        Try
            Return Replace(Now.ToShortDateString.ToString, "/", "-")
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Gives the current time in the culture's short format with ":" turned into "-" and "."
    ''' removed, so markers such as "a.m." also stay usable in a folder name.
    ''' </summary>
    Function CalculateFolderTimeName() As String

        Try
            Dim stringTime As String

            stringTime = Replace(Now.ToShortTimeString, ":", "-")
            stringTime = Replace(stringTime, ".", "")
            Return stringTime
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Joins the prefix with a date folder and a time folder, each ending in "\"; StartOfPath must
    ''' already end in a separator.
    ''' </summary>
    Function CalculateFolderNameWithDateAndTime(ByVal StartOfPath As String) As String

        Try
            Dim Result As String
            Result = StartOfPath & CalculateFolderDateName() & "\" & CalculateFolderTimeName() & "\"
            Return Result
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Maps each folder path to its last folder name, keeping the same order.
    ''' </summary>
    Function GetListOfLastFolderNames(ByVal ListOfFolders As List(Of String)) As List(Of String)

        Try
            Dim ListLastFolderNames As New List(Of String)
            For Each Folder In ListOfFolders
                ListLastFolderNames.Add(GetLastFolderFromFolderPath(Folder))
            Next
            Return ListLastFolderNames
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Finds a name based on FolderNameInFolderPath that no existing subfolder of FolderPath uses
    ''' and returns it as a full path ending in "\"; the folder itself is not created.
    ''' </summary>
    Function CalculateAndReturnUniqueFolderName(ByVal FolderNameInFolderPath As String, ByVal FolderPath As String) As String

        Try
            Dim ListFolderNames As New List(Of String)
            Dim ListOriginalDirs As List(Of String)
            FolderPath = AddTrailingSlash(FolderPath)
            ListOriginalDirs = ModuleManager.CommonActionsObject.GetListOfDirectories(FolderPath)
            ListFolderNames = GetListOfLastFolderNames(ListOriginalDirs)
            Dim stringUniqueFolderName = CalculateAndGenerateUniqueName(FolderNameInFolderPath, ListFolderNames, False)
            Return FolderPath & stringUniqueFolderName & "\"
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' This form takes the last folder of FolderPath as the name and its parent as the place to
    ''' search, so "...\date\time\" yields "...\date\time(n)\" with the first n not already in use
    ''' there.
    ''' </summary>
    Function CalculateAndReturnUniqueFolderName(ByVal FolderPath As String) As String

        Try
            Dim ListFolderNames As New List(Of String)
            Dim ListOriginalDirs As List(Of String)
            FolderPath = AddTrailingSlash(FolderPath)
            Dim stringFolderName As String
            stringFolderName = GetLastFolderFromFolderPath(FolderPath)
            Dim StringFolderPathWithoutLastFolder As String
            ' Removing "\" plus the last folder name leaves the parent with a trailing backslash,
            ' because the final "\" of FolderPath stays; Replace removes every occurrence of that
            ' text.
            StringFolderPathWithoutLastFolder = FolderPath.Replace("\" & GetLastFolderFromFolderPath(FolderPath), "")
            ListOriginalDirs = ModuleManager.CommonActionsObject.GetListOfDirectories(StringFolderPathWithoutLastFolder)
            ListFolderNames = GetListOfLastFolderNames(ListOriginalDirs)
            Dim stringUniqueFolderName = CalculateAndGenerateUniqueName(stringFolderName, ListFolderNames, False)
            Return StringFolderPathWithoutLastFolder & stringUniqueFolderName & "\"
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the path unchanged when no file exists there. Otherwise it lists the files in the
    ''' same folder, not in subfolders, and inserts the first free "(n)" before the extension, so
    ''' "C:\m\a.mp3" beside a.mp3 and a(1).mp3 becomes "C:\m\a(2).mp3".
    ''' </summary>
    Function CalculateAndReturnUniqueFileName(ByVal FileNamePath As String) As String

        Try
            Dim FileInfo As FileInfo = New FileInfo(FileNamePath)
            If FileInfo.Exists = False Then
                Return FileNamePath
            End If
            Dim ListFiles As New List(Of FileInfo)
            Dim ListFileNames As New List(Of String)
            Dim StringFileName As String
            Dim StringFilePath As String
            StringFileName = GetFileNameFullFileNamePath(FileNamePath)
            StringFilePath = GetDirectoryNameFromFileName(FileNamePath)
            StringFilePath = AddTrailingSlash(StringFilePath)
            SearchFoldersRecursivelyForFiles(StringFilePath, False, ListFiles)
            ListFileNames = GetListOfNamesFromAFileObjectList(ListFiles)
            Dim stringFileNameResult = CalculateAndGenerateUniqueName(StringFileName, ListFileNames, True)
            Return StringFilePath & stringFileNameResult
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the last folder name of a path, whether or not the path ends in a backslash.
    ''' </summary>
    Function GetLastFolderFromFolderPath(ByVal FolderPath As String) As String

        Try
            Dim stringArray() As String
            ' Folders listed by the platform end in its own separator, as in "...\date\/time".
            stringArray = FolderPath.Split("\"c, IO.Path.DirectorySeparatorChar)
            ' A trailing backslash leaves an empty last element, so the name is the element before
            ' it; "C:\Data\Music\" splits into "C:", "Data", "Music" and "" and gives "Music".
            If Right(FolderPath, 1) = "\" Then
                Return stringArray(stringArray.Length - 2)
            Else
                Return stringArray(stringArray.Length - 1)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the length in bytes; a missing file throws, is reported and gives 0.
    ''' </summary>
    Function FileSize(ByVal FileName As String) As Long

        Try
            Dim fi As New FileInfo(FileName)
            Return fi.Length
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Numbers the visible controls of the form from 0 in reading order, top to bottom and then
    ''' left to right, using positions relative to the form. Nested controls are therefore ordered
    ''' among their containers' neighbours by where they sit on screen.
    ''' </summary>
    Sub SetTabOrder(ByVal f As Form)

        Try
            Dim ListOfControls = GetAllControls(f).OrderBy(Function(c) GetLocationRelativeToForm(c).Y).ThenBy(Function(x) GetLocationRelativeToForm(x).X)
            ' WinForms compares TabIndex only among siblings, so numbers that run across
            ' containers still give the intended order inside each container.
            For i = 0 To ListOfControls.Count - 1
                ListOfControls.ElementAt(i).TabIndex = i
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Collects visible controls depth-first, each parent before its children; a hidden control and
    ''' all its descendants are left out. Visible reads False for every control while the form
    ''' itself is hidden, so the form must be shown before this is called.
    ''' </summary>
    Function GetAllControls(ByVal control As Windows.Forms.Control) As List(Of Windows.Forms.Control)

        Try
            Dim controls = New List(Of Windows.Forms.Control)()

            For Each child As Windows.Forms.Control In control.Controls
                If child.Visible Then
                    controls.Add(child)
                    controls.AddRange(GetAllControls(child))
                End If
            Next

            Return controls
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Adds up the Location of the control and of each parent up to, but not including, the form; a
    ''' button at (10, 20) in a panel at (100, 50) on the form gives (110, 70).
    ''' </summary>
    Function GetLocationRelativeToForm(ByVal control As Windows.Forms.Control) As System.Drawing.Point

        Try
            Dim parent = control
            Dim location = New System.Drawing.Point(0, 0)

            Do While parent IsNot Nothing
                location = New System.Drawing.Point(location.X + parent.Location.X, location.Y + parent.Location.Y)
                ' The walk stops when the next parent is the Form, since a form's Location is its
                ' screen position rather than an offset inside it. If no Form is an ancestor, the
                ' top control's own location is added as well.
                If Not TypeOf parent.Parent Is Form Then
                    parent = parent.Parent
                Else
                    Exit Do
                End If
            Loop
            Return location
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' On failure, Exit Function returns the default Point (0, 0).
            Exit Function
        End Try

    End Function

End Class
