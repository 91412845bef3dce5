''' <summary>
''' Orders ListViewItems by the text of one subitem column, and reads that text as Long, Integer,
''' Boolean, Date or case-insensitive string, depending on the key string given to the constructor
''' and the current column index. The caller sets SortColumn and Order, then hands the instance to a
''' sort that calls Compare for each pair of items. Compare first works out an ascending result,
''' then negates it for Descending or replaces it with zero for None. Any exception raised while
''' comparing, such as a failed cast, a conversion error or a column index beyond an item's
''' subitems, is passed to CommonActionsObject.ExceptionHandler, and that pair counts as equal.
''' </summary>
Public Class ListViewColumnSorter
    Implements System.Collections.IComparer
    ''' <summary>
    ''' Zero-based index into SubItems, where index 0 is the item's own text. It starts at 0 and
    ''' changes only through SortColumn.
    ''' </summary>
    Private ColumnToSort As Integer
    ''' <summary>
    ''' Starts as None, so Compare returns 0 for every pair until Order is set to Ascending or
    ''' Descending.
    ''' </summary>
    Private OrderOfSort As System.Windows.Forms.SortOrder
    ''' <summary>
    ''' When both arguments are strings, this compares them ignoring case. For the converted Long,
    ''' Integer, Boolean and Date values it falls back to their ordinary ordering, so one comparer
    ''' serves every branch of Compare.
    ''' </summary>
    Private ObjectCompare As System.Collections.CaseInsensitiveComparer

    ''' <summary>
    ''' Key fixed at construction that decides which per-column type table Compare uses. A key that
    ''' matches none of the listed literals gives plain text ordering for every column.
    ''' </summary>
    Private _SourceForm As String

    ''' <summary>
    ''' Records the key and sets the defaults of column 0 and no sort order. Only the key comes from
    ''' the caller; column and order are set later through the properties.
    ''' </summary>
    Public Sub New(SourceForm As String)
        Try

            _SourceForm = SourceForm


            ColumnToSort = 0

            OrderOfSort = System.Windows.Forms.SortOrder.None

            ObjectCompare = New System.Collections.CaseInsensitiveComparer()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

 

    ' Return 0 if X = Y
    ' Return -1 if X < Y
    ' Returm 1 if X > Y
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Each branch fills ComparisonResult as if the sort were ascending. The direction is
        ' applied once after the key-specific Select Case, so the branches never need to know the
        ' order.
        Try
            ' CType throws if either argument is not a ListViewItem. The Catch below then returns
            ' 0 for that pair.
            Dim ItemX As System.Windows.Forms.ListViewItem = CType(x, System.Windows.Forms.ListViewItem)

            Dim ItemY As System.Windows.Forms.ListViewItem = CType(y, System.Windows.Forms.ListViewItem)

            Dim ComparisonResult As Integer

            ' Each key maps some column indexes to a typed conversion. Columns not listed for a
            ' key fall to its Case Else and are compared as text.
            Select Case _SourceForm
                Case "FormListOfCountTechniques"
                    Select Case ColumnToSort
                        Case 3
                            ' Converting to Long gives numeric order instead of text order. For
                            ' "10" against "9", text would put "10" first, but 10 > 9 gives a
                            ' positive result here.
                            ComparisonResult = ObjectCompare.Compare(CLng(ItemX.SubItems(ColumnToSort).Text), CLng(ItemY.SubItems(ColumnToSort).Text))
                        Case 4
                            ComparisonResult = ObjectCompare.Compare(CLng(ItemX.SubItems(ColumnToSort).Text), CLng(ItemY.SubItems(ColumnToSort).Text))
                        Case 5
                            ' CBool accepts text such as "True" or "False". False orders before
                            ' True, so ascending puts False rows first.
                            ComparisonResult = ObjectCompare.Compare(CBool(ItemX.SubItems(ColumnToSort).Text), CBool(ItemY.SubItems(ColumnToSort).Text))
                        Case 6
                            ' CDate parses the text with the current culture, so the displayed
                            ' date format must be one that culture can read back.
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)

                    End Select

                Case "FormSchedule"

                    ' Both texts are captured up front for the "N/A" checks on columns 2 and 3.
                    ' The other cases read the subitem text again directly.
                    Dim DateTimeStringX As String = ItemX.SubItems(ColumnToSort).Text
                    Dim DateTimeStringY As String = ItemY.SubItems(ColumnToSort).Text

                    Select Case ColumnToSort
                        Case 0
                            ComparisonResult = ObjectCompare.Compare(CInt(ItemX.SubItems(ColumnToSort).Text), CInt(ItemY.SubItems(ColumnToSort).Text))
                        Case 2
                            ' When either side is "N/A", the pair is compared as text and CDate is
                            ' never called on "N/A". A date against "N/A" is therefore ordered by
                            ' string order, and only two real dates are ordered chronologically.
                            If DateTimeStringX = "N/A" Then
                                ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                            Else
                                If DateTimeStringY = "N/A" Then
                                    ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                                Else
                                    ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                                End If
                            End If
                        ' Same "N/A" handling as column 2, applied to column 3 of this key.
                        Case 3
                            If DateTimeStringX = "N/A" Then
                                ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                            Else
                                If DateTimeStringY = "N/A" Then
                                    ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                                Else
                                    ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                                End If
                            End If
                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                    End Select

                Case "FormOpeningSchedule"

                    Dim DateTimeStringX As String = ItemX.SubItems(ColumnToSort).Text
                    Dim DateTimeStringY As String = ItemY.SubItems(ColumnToSort).Text

                    Select Case ColumnToSort
                        Case 0
                            ComparisonResult = ObjectCompare.Compare(CInt(ItemX.SubItems(ColumnToSort).Text), CInt(ItemY.SubItems(ColumnToSort).Text))
                        Case 2
                            ' Unlike column 3, column 2 of this key has no "N/A" check. Any text
                            ' CDate cannot parse raises an exception, and the pair then compares
                            ' as 0.
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                        Case 3
                            If DateTimeStringX = "N/A" Then
                                ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                            Else
                                If DateTimeStringY = "N/A" Then
                                    ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                                Else
                                    ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                                End If
                            End If
                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                    End Select

                ' This key shares its table with ListOfDreamScripts: column 4 as Boolean, column 5
                ' as Date, everything else as text.
                Case "ListOfAuthors"


                    Select Case ColumnToSort
                        Case 4
                            ComparisonResult = ObjectCompare.Compare(CBool(ItemX.SubItems(ColumnToSort).Text), CBool(ItemY.SubItems(ColumnToSort).Text))
                        Case 5
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                    End Select

                 Case "ListOfDreamScripts"


                    Select Case ColumnToSort
                        Case 4
                            ComparisonResult = ObjectCompare.Compare(CBool(ItemX.SubItems(ColumnToSort).Text), CBool(ItemY.SubItems(ColumnToSort).Text))
                        Case 5
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                    End Select

                Case "ListOfSchedules"


                    Select Case ColumnToSort
                        Case 3
                            ' CInt fails on text outside the Int32 range or on non-numeric text.
                            ' The exception is caught below and the pair compares as equal.
                            ComparisonResult = ObjectCompare.Compare(CInt(ItemX.SubItems(ColumnToSort).Text), CInt(ItemY.SubItems(ColumnToSort).Text))
                        Case 4
                            ComparisonResult = ObjectCompare.Compare(CBool(ItemX.SubItems(ColumnToSort).Text), CBool(ItemY.SubItems(ColumnToSort).Text))
                        Case 5
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))

                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                    End Select

                ' This table matches ListOfScheduleListItems: column 5 as Boolean, column 6 as
                ' Date.
                Case "ListOfScheduleItems"


                    Select Case ColumnToSort
                        Case 5
                            ComparisonResult = ObjectCompare.Compare(CBool(ItemX.SubItems(ColumnToSort).Text), CBool(ItemY.SubItems(ColumnToSort).Text))
                        Case 6
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                    End Select


                Case "ListOfScheduleListItems"


                    Select Case ColumnToSort
                        Case 5
                            ComparisonResult = ObjectCompare.Compare(CBool(ItemX.SubItems(ColumnToSort).Text), CBool(ItemY.SubItems(ColumnToSort).Text))
                        Case 6
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)

                    End Select

                ' This key mixes every kind of conversion: column 3 is a date that may read "N/A",
                ' column 4 is Integer, column 5 is Boolean and column 6 is Date.
                Case "ListOfScheduleLists"

                    Dim DateTimeStringX As String = ItemX.SubItems(ColumnToSort).Text
                    Dim DateTimeStringY As String = ItemY.SubItems(ColumnToSort).Text

                    Select Case ColumnToSort
                        Case 3

                            ' If either text is "N/A", both are compared as strings and CDate is
                            ' skipped. Only when neither is "N/A" are the two parsed as dates.
                            If DateTimeStringX = "N/A" Then
                                ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                            Else
                                If DateTimeStringY = "N/A" Then
                                    ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                                Else
                                    ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                                End If
                            End If
                        Case 4
                            ComparisonResult = ObjectCompare.Compare(CInt(ItemX.SubItems(ColumnToSort).Text), CInt(ItemY.SubItems(ColumnToSort).Text))
                        Case 5
                            ComparisonResult = ObjectCompare.Compare(CBool(ItemX.SubItems(ColumnToSort).Text), CBool(ItemY.SubItems(ColumnToSort).Text))
                        Case 6
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))


                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)

                    End Select

                ' Column 4 as Integer, 5 as Boolean, 6 as Date. The other columns of this key sort
                ' as text.
                Case "ListOfSounds"


                    Select Case ColumnToSort
                        Case 4
                            ComparisonResult = ObjectCompare.Compare(CInt(ItemX.SubItems(ColumnToSort).Text), CInt(ItemY.SubItems(ColumnToSort).Text))
                        Case 5
                            ComparisonResult = ObjectCompare.Compare(CBool(ItemX.SubItems(ColumnToSort).Text), CBool(ItemY.SubItems(ColumnToSort).Text))
                        Case 6
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                    End Select

                ' Column 4 is not listed here, so it sorts as text, unlike the neighbouring keys
                ' that type column 4.
                Case "ListOfWaits"

                    Select Case ColumnToSort
                        Case 3
                            ComparisonResult = ObjectCompare.Compare(CInt(ItemX.SubItems(ColumnToSort).Text), CInt(ItemY.SubItems(ColumnToSort).Text))
                        Case 5
                            ComparisonResult = ObjectCompare.Compare(CBool(ItemX.SubItems(ColumnToSort).Text), CBool(ItemY.SubItems(ColumnToSort).Text))
                        Case 6
                            ComparisonResult = ObjectCompare.Compare(CDate(ItemX.SubItems(ColumnToSort).Text), CDate(ItemY.SubItems(ColumnToSort).Text))
                        Case Else
                            ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)
                    End Select

                Case Else

                    ' Fallback for an unrecognised key: a case-insensitive text comparison of the
                    ' selected column.
                    ComparisonResult = ObjectCompare.Compare(ItemX.SubItems(ColumnToSort).Text, ItemY.SubItems(ColumnToSort).Text)

            End Select

            ' The direction is applied after the typed comparison. A ComparisonResult of 1 stays 1
            ' for Ascending and becomes -1 for Descending. Any other order, including None, gives
            ' 0 whatever the values.
            If (OrderOfSort = System.Windows.Forms.SortOrder.Ascending) Then
                ' Return +

                Return ComparisonResult
            ElseIf (OrderOfSort = System.Windows.Forms.SortOrder.Descending) Then
                ' Return -
                Return (-ComparisonResult)
            Else
                ' Return 0
                Return 0
            End If

        Catch ex As Exception
            ' Catches cast failures, conversion failures and out-of-range column indexes alike,
            ' and reports each one through the shared handler before continuing.
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' Treating the failed pair as equal lets the calling sort carry on instead of stopping
            ' at the first bad row.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' No range check is done here. An index at or beyond an item's subitem count only fails later
    ''' inside Compare, which reports it and returns 0.
    ''' </summary>
    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property


    ''' <summary>
    ''' Read by Compare on every call, so changing it between sorts reverses or disables ordering
    ''' without building a new sorter.
    ''' </summary>
    Public Property Order() As System.Windows.Forms.SortOrder
        Set(ByVal Value As System.Windows.Forms.SortOrder)
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property


End Class
