' Runs the list control against a local screens database this class builds for screen 9001, one
' instance per test. The constructor records which files it must create, then writes them, and
' Dispose removes only those files. Each test shows the list on a real form through ShowList,
' feeds it reply strings in the record layout described by HEADER, and reads rows back through
' Column and the list's own accessors. The tests cover sorting, checking, streamed inserts, cell
' edits, and rebuilding a reply in the user's column order.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports Xunit

''' <summary>
''' The virtual list the books are drawn with: a server reply in, rows out, typed by the screen's
''' field definitions in the screens database.
''' </summary>
Public Class ListViewTests
    Implements IDisposable

    ''' <summary>
    ''' Serves as both the key of the ScreenFields rows seeded below and the list's ScreenId, so the
    ''' list reads its field types from those rows.
    ''' </summary>
    Private Const SCREEN_ID As Integer = 9001
    ' Record 0: status, message, rows, columns, totals row; then names, types (shown/hidden,
    ' alignment, data type), widths, positions and the rows.
    Private Const HEADER As String = "~Symbol|Qty|Price|Id~SLA0|SRN0|SRN0|HLA0~80|60|60|40~1|2|3|4"

    ''' <summary>
    ''' Holds the files that were missing when the test started; Dispose deletes only these, so
    ''' files that existed beforehand stay.
    ''' </summary>
    Private ReadOnly mobjCreated As New List(Of String)
    Private ReadOnly mstrUserFolder As String = Path.Combine(Application.StartupPath, "0")
    ''' <summary>
    ''' Field initializers run in order, so the folder path is already set here; this is True only
    ''' when the folder "0" did not exist before this test.
    ''' </summary>
    Private ReadOnly mblnUserFolderMade As Boolean = Not Directory.Exists(mstrUserFolder)

    Public Sub New()
        ' The screens database (the screen's field types) and the seed of the users' column store sit beside the program.
        Dim lstrScreens As String = Path.Combine(Application.StartupPath, "Screens.db")
        Dim lstrUserFields As String = Path.Combine(Application.StartupPath, "UserScreenFields.db")
        ' The user's copy in folder "0" is recorded too, so Dispose deletes it if it appears
        ' during the test.
        For Each lstrFile In {lstrScreens, lstrUserFields, Path.Combine(Application.StartupPath, "0", "UserScreenFields.db")}
            If Not File.Exists(lstrFile) Then mobjCreated.Add(lstrFile)
        Next
        ' An empty seed file is enough for the list to start.
        If Not File.Exists(lstrUserFields) Then File.WriteAllBytes(lstrUserFields, New Byte() {})
        ' An existing Screens.db is used unchanged; the tables and rows are written only into a
        ' new file.
        If File.Exists(lstrScreens) Then Return
        Using lobjConnection As New SQLiteConnection("Data Source=" & lstrScreens & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            ' Seeds four fields, Symbol, Qty, Price and Id, at positions 1 to 4, the same order as
            ' HEADER. Qty and Id share data type 2, and Price has precision 2.
            For Each lstrSql In {"CREATE TABLE Screens (SCRId INTEGER, SCRRowState INTEGER, SCRTables TEXT, SCRWhereClause TEXT)",
                                 "INSERT INTO Screens VALUES (" & SCREEN_ID & ", 1, 'Orders', '')",
                                 "CREATE TABLE ScreenFields (SFScrId INTEGER, SFId INTEGER, SFName TEXT, SFDisplayName TEXT, SFDataType INTEGER, SFType INTEGER, SFWidth INTEGER, SFPrecision INTEGER, SFPosition INTEGER, SFFIELD3 TEXT, SFField4 TEXT, SFField1 TEXT, SFRowState INTEGER)",
                                 "INSERT INTO ScreenFields VALUES (" & SCREEN_ID & ", 1, 'SYMBOL', 'Symbol', 1, 0, 80, 0, 1, '', '', '', 1)",
                                 "INSERT INTO ScreenFields VALUES (" & SCREEN_ID & ", 2, 'QTY', 'Qty', 2, 1000, 60, 0, 2, '', '', '', 1)",
                                 "INSERT INTO ScreenFields VALUES (" & SCREEN_ID & ", 3, 'PRICE', 'Price', 3, 1000, 60, 2, 3, '', '', '', 1)",
                                 "INSERT INTO ScreenFields VALUES (" & SCREEN_ID & ", 4, 'ID', 'Id', 2, 100, 40, 0, 4, '', '', '', 1)"}
                Using lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = lstrSql
                    lobjCommand.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Errors are ignored, so a file that is locked or already gone does not fail the test.
        For Each lstrFile In mobjCreated
            Try
                File.Delete(lstrFile)
            Catch ex As Exception
            End Try
        Next
        ' The folder is removed only if this instance found it missing and it is now empty.
        If mblnUserFolderMade AndAlso Directory.Exists(mstrUserFolder) AndAlso Not Directory.EnumerateFileSystemEntries(mstrUserFolder).Any() Then Directory.Delete(mstrUserFolder)
    End Sub

    ''' <summary>
    ''' The form goes back through the ByRef argument so the caller's Finally can dispose it, with
    ''' its menus, through DisposeForm.
    ''' </summary>
    Private Shared Function ShowList(ByVal pstrReply As String, ByRef pobjForm As Form) As InheritedVirtualListfast
        pobjForm = New Form
        Dim lobjList As New InheritedVirtualListfast With {.ScreenId = CStr(SCREEN_ID), .CheckBoxes = True, .MultiSelect = True}
        pobjForm.Controls.Add(lobjList)
        ' The form is shown before SetMessage, so the list already has a window when the reply
        ' fills it.
        pobjForm.Show()
        lobjList.SetMessage(pstrReply)
        Return lobjList
    End Function

    Private Shared Function Column(ByVal pobjList As ListView, ByVal pintColumn As Integer) As String()
        ' Reads one column's text for every row, asking the list for each item by index.
        Return Enumerable.Range(0, pobjList.Items.Count).Select(Function(i) pobjList.Items(i).SubItems(pintColumn).Text).ToArray()
    End Function

    <Fact>
    Public Sub ReplyFillsTheRowsAndAHeaderClickSortsByTheFieldType()
        Dim lobjForm As Form = Nothing
        ' Record 0 here has status 0, an empty message, 4 rows, 4 columns and the totals row at
        ' index 3, which is the last row "~|119||".
        Dim lobjList = ShowList("0||4|4|3" & HEADER & "~TCS|10|3400.5|7~INFY|9|1500|8~SBIN|100|600.25|9~|119||", lobjForm)
        Try
            Assert.Equal(4, lobjList.GetItemCount())
            Assert.Equal({"TCS", "INFY", "SBIN", ""}, Column(lobjList, 0))
            Assert.Equal("1500", lobjList.Items(1).SubItems(2).Text)
            ' The column is looked up by the lower-case name "id", and row 2 (SBIN) gives 9.
            Assert.Equal("9", lobjList.GetItemAt(2, lobjList.GetColumnIndex("id")))
            ' The Id field is declared hidden, so its column is expected to have width 0.
            Assert.Equal(0, lobjList.Columns(3).Width)

            ' Qty is an integer field, so 9 < 10 < 100; the totals row stays at the bottom.
            Dim lobjClick = GetType(ListView).GetMethod("OnColumnClick", BindingFlags.Instance Or BindingFlags.NonPublic)
            ' OnColumnClick is protected on ListView, so it is invoked through reflection to act
            ' as a header click. Sorted as text, the order would be 10, 100, 9.
            lobjClick.Invoke(lobjList, {New ColumnClickEventArgs(1)})
            Assert.Equal({"9", "10", "100", "119"}, Column(lobjList, 1))
            lobjClick.Invoke(lobjList, {New ColumnClickEventArgs(1)})
            ' A second click on the same column reverses the order: SBIN (100), TCS (10), INFY
            ' (9), with the totals row still last.
            Assert.Equal({"SBIN", "TCS", "INFY", ""}, Column(lobjList, 0))
        Finally
            DisposeForm(lobjForm)
        End Try
    End Sub

    <Fact>
    Public Sub SelectAllChecksEveryRowButTheTotals()
        Dim lobjForm As Form = Nothing
        ' Three rows, with the totals row at index 2.
        Dim lobjList = ShowList("0||3|4|2" & HEADER & "~TCS|10|3400.5|7~INFY|9|1500|8~|19||", lobjForm)
        Try
            lobjList.cmPersistInfo.Items("mntSelectAll").PerformClick()
            Dim lobjChecked As ArrayList = lobjList.CheckedItems
            Assert.Equal(2, lobjChecked.Count)
            Assert.Equal({"TCS", "INFY"}, lobjChecked.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
            ' Only the two data rows, 0 and 1, are expected to be checked.
            Assert.Equal({0, 1}, lobjList.CheckedIndices.ToArray())
            lobjList.UncheckObject(lobjList.GetModelObject(0))
            ' With TCS unchecked, the value is expected to come from INFY, the one row still
            ' checked.
            Assert.Equal("8", lobjList.GetSelectedValue("Id"))
        Finally
            DisposeForm(lobjForm)
        End Try
    End Sub

    <Fact>
    Public Sub StreamedRowGoesOnTopAndAChangedCellIsRedrawn()
        Dim lobjForm As Form = Nothing
        Dim lobjList = ShowList("0||3|4|2" & HEADER & "~TCS|10|3400.5|7~INFY|9|1500|8~|19||", lobjForm)
        Try
            ' A totals row updated first, from a record or by one cell, leaves the rows streamed after it typed.
            lobjList.SetModifiedValueToRecord(New RecordSplitter.RecordHelper("0||1|4|2" & HEADER & "~|24||"), 2)
            ' A totals index of -1 marks a record with no totals row. The streamed WIPRO row goes
            ' to index 0, which pushes the totals row to index 3.
            Assert.True(lobjList.insertItem(New RecordSplitter.RecordHelper("0||1|4|-1" & HEADER & "~WIPRO|5|450.75|10")))
            Assert.Equal({"WIPRO", "TCS", "INFY", ""}, Column(lobjList, 0))
            Assert.Equal("450.75", lobjList.Items(0).SubItems(2).Text)
            ' The totals row still shows 24, the value set from the record before the insert.
            Assert.Equal("24", lobjList.GetItemAt(3, 1))

            ' Sets row 1, column 1 (TCS's Qty); the row shows the new value only after RefreshRow.
            lobjList.SetModifiedValueToRecord("12", 1, 1, False)
            lobjList.RefreshRow(1)
            Assert.Equal("12", lobjList.Items(1).SubItems(1).Text)
            ' Changes the totals cell by itself, now at index 3, before another row is streamed
            ' in.
            lobjList.SetModifiedValueToRecord("36", 3, 1, False)
            Assert.True(lobjList.insertItem(New RecordSplitter.RecordHelper("0||1|4|-1" & HEADER & "~SBIN|100|600.25|11")))

            ' SBIN was streamed to the top, so removing index 0 restores the earlier order, and
            ' the totals row keeps 36.
            lobjList.RemoveObjectAt(0)
            Assert.Equal({"WIPRO", "TCS", "INFY", ""}, Column(lobjList, 0))
            Assert.Equal("36", lobjList.GetItemAt(3, 1))
        Finally
            DisposeForm(lobjForm)
        End Try
    End Sub

    <Fact>
    Public Sub NetPositionRebuiltInTheUsersColumnOrderKeepsItsRowOrder()
        ' The user's column file shows Price before Symbol, so the reply is rebuilt column by column.
        Dim lstrFile As String = Path.Combine(mstrUserFolder, frmScreenFields.GetBookFileNameForScreen(86))
        Directory.CreateDirectory(mstrUserFolder)
        File.WriteAllText(lstrFile, "Price,1,60,1|Symbol,2,80,1")
        Try
            ' Builds 200 rows S1 to S200, each with Qty 1 and with Price and Id both equal to the
            ' row number.
            Dim lstrRows As String = String.Concat(Enumerable.Range(1, 200).Select(Function(i) "~S" & i & "|1|" & i & "|" & i))
            ' The header announces 201 rows with the totals row at index 200, the last one.
            Dim lstrReply As String = frmScreenFields.ConvertResponseAsPerLocalSetting(New RecordSplitter.RecordHelper("0||201|4|200" & HEADER & lstrRows & "~|200||"), 0, 86, True)
            Dim lobjReply As New RecordSplitter.RecordHelper(lstrReply)
            ' Data rows start at record 5, after the status, names, types, widths and positions
            ' records. With Price moved first, Symbol is field 1. Records 5 to 205 must read S1 to
            ' S200, then the empty totals symbol.
            Assert.Equal(Enumerable.Range(1, 200).Select(Function(i) "S" & i).Concat({""}).ToArray(), Enumerable.Range(5, 201).Select(Function(r) lobjReply.getField(r, 1)).ToArray())
        Finally
            File.Delete(lstrFile)
        End Try
    End Sub

End Class
