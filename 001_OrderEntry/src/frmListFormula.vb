' Lists formulas for a back-office id and optional name, fetching them either from the server over
' HTTP or from a local database, depending on gblnMarketWatchLocal. Find fills two shared
' parameter arrays that the server request, the local WHERE clause and Delete all read. Server
' replies come back through RefreshBook, which fills the list and the dctFormula name cache. Add
' and Edit open a frmFormulaBuilder dialog seeded with that cache, and its save or cancel events
' run Find again. Closing only hides the form, so its fields and cache are kept for the next
' showing.
Imports CommonDialog
Imports RecordSplitter
Imports LDB
Imports System.ComponentModel
Imports Utilities
Imports System.Text
Imports Finisar.SQLite
Imports System.Data.SqlClient
Imports MultiLegMW
Imports Infrastructure.Logger


Public Class frmListFormula
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Only indices 0 and 1 are used here. Delete overwrites index 0 with the ID filter, and the
    ''' Find that follows restores it through SetValueParametersFromControl.
    ''' </summary>
    Dim mstrListFormulaParameters(4) As String
    Dim mstrListFormulaValues(4) As String
    ''' <summary>
    ''' Passed to GetDataFromServer as the reply callback, and reused by RefreshBook to marshal the
    ''' same call onto the UI thread.
    ''' </summary>
    Dim mobjDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshBook)
    ''' <summary>
    ''' Created on the first local Find and reused after that, so its connection handler is attached
    ''' only once.
    ''' </summary>
    Dim mobjFormulaScreen As InheritedList.LocalDb.ScreenSQL
    ''' <summary>
    ''' Connection given to every FormulaLocal add, edit, delete and list call in this form.
    ''' </summary>
    Dim mobjFormulaMasterConn As SQLiteConnection
    ''' <summary>
    ''' Indexed by column position. A column whose width is zero takes its width from here when the
    ''' stored width is positive.
    ''' </summary>
    Dim mintOriginalColumnWidths() As Integer
    Dim mobjFrmFormulaEvaluator As frmFormulaBuilder

    ''' <summary>
    ''' Keyed by formula name and filled only from server replies, so in local mode it stays Nothing
    ''' unless something else sets it. It is handed to the builder on Add and Edit.
    ''' </summary>
    Public dctFormula As Dictionary(Of String, struFormula)

    Private Sub frmListFormula_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Enter in any field runs Find.
        Me.AcceptButton = cmdFind
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_FORMULA
        ctlInheritedList.FetchNSaveToLDB = gblnMarketWatchLocal
        ' Registered before the first Find, so the list can ask for column layouts as soon as data
        ' arrives.
        AddHandler ctlInheritedList.GetColumnProperties, AddressOf GenerateColumnProperties
        ctlBackOfficeId.Focus()
        cmdFind.PerformClick()
    End Sub

    Public Sub GenerateColumnProperties(ByRef pobjColHeader As System.Windows.Forms.ListView.ColumnHeaderCollection)
        ' The columns are cloned into a throwaway ListView so that restoring widths never changes
        ' the live list's headers.
        Dim objTempListView As New ListView

        Try
            For Each objColHeader As ColumnHeader In ctlInheritedList.Columns
                objTempListView.Columns.Add(objColHeader.Clone())
            Next

            For Each objColHeader As ColumnHeader In objTempListView.Columns
                ' Example: column 3 has width 0 and a stored width of 80, so the clone handed back
                ' has width 80. A stored array shorter than the column count throws, which is
                ' caught below.
                If objColHeader.Width = 0 AndAlso mintOriginalColumnWidths(objColHeader.Index) > 0 Then
                    objColHeader.Width = mintOriginalColumnWidths(objColHeader.Index)
                End If
            Next

            ' Because the parameter is ByRef, the caller gets the clone's collection. If an
            ' exception happens before this line, the caller's collection is left unchanged.
            pobjColHeader = objTempListView.Columns

            For Each objColHeader As ColumnHeader In objTempListView.Columns
                WriteLog(objColHeader.Text + " : " + CStr(objColHeader.Width))
            Next
        Catch ex As Exception
            WriteLog("Error in GenerateColumnProperties.")
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim strData As String

        Try
            ' Both the server request and the local WHERE clause read the arrays, so they are
            ' refreshed from the controls first.
            SetValueParametersFromControl()
            If gblnMarketWatchLocal = False Then

                Me.Cursor = Cursors.WaitCursor
                ' The result is delivered to RefreshBook through mobjDelegate, not returned here.
                GetDataFromServer(Constants.UserConstants.URL_LIST_Formula, mstrListFormulaParameters, mstrListFormulaValues, False, mobjDelegate, False, "")
            Else
                strData = ""
                Try
                    If mobjFormulaScreen Is Nothing Then
                        mobjFormulaScreen = New InheritedList.LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_FORMULA), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                        AddHandler mobjFormulaScreen.GetDatabaseConnection, AddressOf GetFormulasDbConnection
                    End If
                    ' The WHERE clause is built from the values just set, and FullData is read
                    ' only after processing.
                    mobjFormulaScreen.ProcessHeaderData(GetWhereClauseForLDB, Nothing)
                    strData = mobjFormulaScreen.FullData


                    ctlInheritedList.Clear()
                    ctlInheritedList.SetMessage(strData)
                Catch ex As Exception
                    WriteLog("Error in frmListFormula.Find : " & ex.Message)
                    ' strData is still empty if the failure happened before FullData was read.
                    MyMessage.Show("Error While Retrieving from Local Database : " & strData, gstrMyTitle, Text, CustomDialogIcons.INFORMATION_ICON)
                End Try
            End If


        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " & ex.Message & " occured trying to get list of Formulas", gstrMyTitle, Text, CustomDialogIcons.INFORMATION_ICON)
        End Try
        ' Runs on every path, including after each Catch, so the wait cursor never stays set.
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub RefreshBook(ByVal pstrResult As String)
        ' Handling the reply back from the server. It is uncertain when the reply will arrive.
        If Me.InvokeRequired Then
            ' The worker thread waits, polling every 5 ms, while the UI thread runs this same
            ' method. EndInvoke then rethrows any exception from that call.
            Dim lResult As IAsyncResult = Me.BeginInvoke(mobjDelegate, New Object() {pstrResult})
            Do Until lResult.IsCompleted = True
                Threading.Thread.Sleep(5)
            Loop
            Me.EndInvoke(lResult)
            Exit Sub
        End If

        ' Serialises replies, so two overlapping Finds cannot fill the list and cache at the same
        ' time.
        SyncLock Me
            Try

                Dim objRecordHelper As New RecordHelper(pstrResult)

                ' The first record carries a status code in field 0 and a message in field 1. A
                ' positive code shows the message and leaves the list as it was. A non-numeric
                ' code throws and is only logged.
                If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                    MessageBox_Show(Me, objRecordHelper.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ctlInheritedList.SetMessage(objRecordHelper)
                FillDictionaryData(objRecordHelper)

            Catch ex As Exception
                WriteLog("frmListLoginInfo RefreshBook Exception" & ex.Message)
            End Try

        End SyncLock

    End Sub

    Public Sub FillDictionaryData(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        ' Records before index 5 are treated as header data. Example: with 8 records, rows 5, 6
        ' and 7 are read.
        Dim intFormulaIndex As Integer = 5
        Dim strFormulaName As String

        ' The cache is created once and then only added to or updated here, never emptied.
        If dctFormula Is Nothing Then dctFormula = New Dictionary(Of String, struFormula)

        For i As Integer = intFormulaIndex To pobjRecordHelper.records.Length - 1
            Try
                Dim strFormulaOps As New struFormula
                strFormulaName = pobjRecordHelper.getFieldByName(i, "Name", 1)

                ' Rows with a blank name are skipped.
                If Not String.IsNullOrWhiteSpace(strFormulaName) Then
                    If dctFormula.ContainsKey(strFormulaName) = False Then

                        ' A name seen for the first time is added with its ID. Later rows with the
                        ' same name update only the formula, user and description, keeping the
                        ' first ID.
                        strFormulaOps.intFormulaId = CInt(pobjRecordHelper.getFieldByName(i, "ID", 1))
                        strFormulaOps.strFormulaName = pobjRecordHelper.getFieldByName(i, "Name", 1)
                        strFormulaOps.strFormula = pobjRecordHelper.getFieldByName(i, "Formula", 1)
                        strFormulaOps.strUser = pobjRecordHelper.getFieldByName(i, "User", 1)
                        strFormulaOps.strFormulaDesc = pobjRecordHelper.getFieldByName(i, "Display Formula", 1)

                        dctFormula.Add(strFormulaOps.strFormulaName, strFormulaOps)
                    Else
                        dctFormula(strFormulaName).strFormula = pobjRecordHelper.getFieldByName(i, "Formula", 1)
                        dctFormula(strFormulaName).strUser = pobjRecordHelper.getFieldByName(i, "User", 1)
                        dctFormula(strFormulaName).strFormulaDesc = pobjRecordHelper.getFieldByName(i, "Display Formula", 1)
                    End If
                End If


            Catch ex As Exception
                ' A bad row, such as a non-numeric ID, is logged and skipped, and the loop carries
                ' on with the next row.
                WriteLog("Error While getting record from ")
            End Try
        Next i

    End Sub


    Private Sub SetValueParametersFromControl()

        mstrListFormulaParameters(0) = Constants.Formula.f_Name
        mstrListFormulaParameters(1) = Constants.Formula.f_UsBackOfficeid

        ' The name is trimmed and upper-cased for both the server and local searches.
        mstrListFormulaValues(0) = txtFormulaName.Text.Trim.ToUpper
        mstrListFormulaValues(1) = Me.ctlBackOfficeId.SubUserBackOfficeId

    End Sub

    Private Function GetWhereClauseForLDB() As String
        Dim mSQLstring As New StringBuilder

        Try
            mSQLstring.Append("")
            ' A value that is empty or "0" adds no filter. Example: name "ABC" and back-office id
            ' "0" give only the name-parameter LIKE the quoted "ABC".
            If mstrListFormulaValues(0).Trim <> "" AndAlso _
                    mstrListFormulaValues(0).Trim <> "0" Then
                ' The builder is always empty at this point, so the first filter never gets a
                ' leading AND.
                If mSQLstring.Length > 0 Then mSQLstring.Append(" AND ")
                mSQLstring.Append(mstrListFormulaParameters(0))
                mSQLstring.Append(" LIKE ")
                mSQLstring.Append(LocalDbUtility.GetSQLStringValue(mstrListFormulaValues(0).Trim.ToUpper))
            End If


            If mstrListFormulaValues(1).Trim <> "" AndAlso _
                 mstrListFormulaValues(1).Trim <> "0" Then
                ' AND is added only when the name filter was already appended.
                If mSQLstring.Length > 0 Then mSQLstring.Append(" AND ")
                mSQLstring.Append(mstrListFormulaParameters(1))
                mSQLstring.Append(" LIKE ")
                mSQLstring.Append(LocalDbUtility.GetSQLStringValue(mstrListFormulaValues(1).Trim.ToUpper))
            End If

            Return mSQLstring.ToString()
        Catch ex As Exception
            WriteLog("Error while constructing Where Clause in ListFormula .")
            ' An empty clause means no filter is applied.
            Return ""
        End Try

    End Function

    Private Sub GetFormulasDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        Dim objFormulaLocal As New FormulaLocal(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        ' Raised by the screen object when it needs a connection, and answered with the shared
        ' transaction connection.
        pobjDatabaseConn = gobjTransactionConn
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            mobjFrmFormulaEvaluator = New frmFormulaBuilder()
            mobjFrmFormulaEvaluator.LoadFromLocal = gblnMarketWatchLocal
            ' An ID of -1 marks a new formula. SaveTolocal checks this to choose add rather than
            ' edit.
            mobjFrmFormulaEvaluator.FormulaID = -1
            If gblnMarketWatchLocal = True Then
                Dim objFormulaLocal As New FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
                ' The local formula list is loaded for the logged-in user's back-office id.
                Dim larrFormulaColl As ArrayList = FormulaLocal.GetFormulas(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserBackOfficeId)
                mobjFrmFormulaEvaluator.FormulaCollection = larrFormulaColl
            End If
            mobjFrmFormulaEvaluator.dctFormulaColl = dctFormula
            ' A new formula is the listed back-office id's.
            mobjFrmFormulaEvaluator.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId

            ShowFormulaBuilder()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.ERROR_ICON)
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            mobjFrmFormulaEvaluator = New frmFormulaBuilder()
            ' Without a selected row, only the prompt below is shown and the dialog is not opened.
            If ctlInheritedList.SelectedIndices.Count > 0 Then
                WriteLog(ctlInheritedList.Items(ctlInheritedList.SelectedIndices.Item(0)).SubItems.Item(1).Text)
                mobjFrmFormulaEvaluator.LoadFromLocal = gblnMarketWatchLocal
                ' Values are read by column header text. A non-numeric ID or leg count throws, and
                ' the Catch shows the error.
                mobjFrmFormulaEvaluator.FormulaID = CInt(ctlInheritedList.GetSelectedValue("ID"))


                mobjFrmFormulaEvaluator.FormulaName = ctlInheritedList.GetSelectedValue("Name")
                mobjFrmFormulaEvaluator.Formula = ctlInheritedList.GetSelectedValue("Display Formula")
                mobjFrmFormulaEvaluator.NoOfLegs = CInt(ctlInheritedList.GetSelectedValue("No of Legs"))
                ' For an edit, the back-office id comes from the row's User column, not from the
                ' search control.
                mobjFrmFormulaEvaluator.BackOfficeId = ctlInheritedList.GetSelectedValue("User")

                If gblnMarketWatchLocal = True Then
                    Dim objFormulaLocal As New FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
                    Dim larrFormulaColl As ArrayList = FormulaLocal.GetFormulas(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserBackOfficeId)
                    mobjFrmFormulaEvaluator.FormulaCollection = larrFormulaColl
                End If
                mobjFrmFormulaEvaluator.dctFormulaColl = dctFormula

                ShowFormulaBuilder()
            Else
                MyMessage.Show("Please select a Row to Edit", gstrMyTitle, Text, CustomDialogIcons.INFORMATION_ICON)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.ERROR_ICON)
        End Try
    End Sub

    ''' <summary>
    ''' The builder, its save and cancel handled while it is open: a local save stores the formula, a save on
    ''' the server or a cancel lists afresh.
    ''' </summary>
    Private Sub ShowFormulaBuilder()
        ' A new builder is created for each Add or Edit, so these handlers are attached to a fresh
        ' instance each time. ShowDialog blocks until the builder closes.
        AddHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
        AddHandler mobjFrmFormulaEvaluator.Save, AddressOf Saved
        AddHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
        mobjFrmFormulaEvaluator.ShowDialog()
    End Sub

    Private Sub Saved(ByVal pobjFormulaData As FormulaData)
        ' The saved data is not used. The list is simply fetched again.
        RefreshList()
    End Sub

    Public Sub RefreshList()
        ' The form may have been hidden by the Closing handler, so it is made visible before
        ' reloading. The list is asked for directly, as the button's click does nothing while the builder is open.
        Me.Visible = True
        cmdFind_Click(cmdFind, EventArgs.Empty)
    End Sub


    Private Sub SaveTolocal(ByVal lobjFormulaData As FormulaData)
        Dim objFormulaLocal As New Ldb.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
        Try
            ' An ID of -1 adds the formula with the current user as creator. Any other ID edits
            ' it.
            If lobjFormulaData.Id = -1 Then
                lobjFormulaData.CreatedBy = CInt(gobjUtilityLoginDetails.UserId)
                If FormulaLocal.ADDFormula(mobjFormulaMasterConn, lobjFormulaData) = False Then
                    MyMessage.Show("Error in AddingFormula", gstrMyTitle, Text, CustomDialogIcons.ERROR_ICON)
                Else
                    MyMessage.Show("Formula Successfully Added.", gstrMyTitle, Text, CustomDialogIcons.INFORMATION_ICON)
                    ' The builder is closed only on success. After a failure it stays open, so the
                    ' user can retry.
                    mobjFrmFormulaEvaluator.Close()
                End If

            Else
                If FormulaLocal.EditFormula(mobjFormulaMasterConn, lobjFormulaData) = False Then
                    MyMessage.Show("Error in EditingFormula", gstrMyTitle, Text, CustomDialogIcons.ERROR_ICON)
                Else
                    MyMessage.Show("Formula Successfully Edited.", gstrMyTitle, Text, CustomDialogIcons.INFORMATION_ICON)
                    mobjFrmFormulaEvaluator.Close()
                End If
            End If
            ' The list is fetched again whether the store succeeded or failed.
            RefreshList()
        Catch ex As Exception
            WriteLog("Error in SaveToLocal in ListFormulas .")
        End Try
        ' Detaching the handlers means a second local save from the same builder instance is no
        ' longer handled here.
        RemoveHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
        RemoveHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
    End Sub

    Private Sub DeleteFromLocal(ByVal lintFormulaId As Integer)
        Try
            Dim objFormulaLocal As New Ldb.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
            ' Comparing with Nothing compares with 0 for an Integer, so ID 0 is never deleted.
            If lintFormulaId <> Nothing Then
                ' Only a failure gives a message. Any exception is swallowed by the empty Catch.
                If FormulaLocal.DeleteFormula(mobjFormulaMasterConn, lintFormulaId) = False Then
                    MyMessage.Show("Error in DeleteFormula", gstrMyTitle, Text, CustomDialogIcons.ERROR_ICON)
                    Exit Sub
                End If
            End If
        Catch

        End Try
    End Sub

    Private Sub Cancel()
        ' The list is fetched again before the builder's handlers are detached.
        RefreshList()
        RemoveHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
        RemoveHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
    End Sub


    Public ReadOnly Property ScreenId() As String
        Get
            Return Constants.ScreenConstants.SCREEN_LIST_FORMULA
        End Get
    End Property

    Private Sub frmListFormula_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close keeps this instance, its cache and its screen object alive.
        ' RefreshList makes it visible again.
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Runs Find again so the list is rebuilt with the new column layout.
        cmdFind_Click(Me, New System.EventArgs())
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If gblnMarketWatchLocal = False Then
                Me.Cursor = Cursors.WaitCursor
                Dim lstrResponse As String

                mstrListFormulaParameters(0) = Constants.Formula.f_Id
                ' The first column of the first selected row is parsed as a 16-bit integer. An ID
                ' outside -32768 to 32767, or an empty selection, throws and is reported by the
                ' Catch.
                mstrListFormulaValues(0) = CStr(CInt(Convert.ToInt16(ctlInheritedList.Items(ctlInheritedList.SelectedIndices.Item(0)).SubItems(0).Text)))
                ' With no delegate, the reply is used directly here rather than through
                ' RefreshBook.
                lstrResponse = GetDataFromServer(Constants.UserConstants.URL_DELETE_Formula, mstrListFormulaParameters, mstrListFormulaValues, False, Nothing, False, "")
                Dim objResponseHelper As New RecordHelper(lstrResponse)

                ' As in RefreshBook, a positive status code means field 1 holds an error message.
                ' Exit Try skips straight to the cursor reset and the re-list.
                If Convert.ToInt16(objResponseHelper.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(objResponseHelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.ERROR_ICON)
                    Exit Try
                Else
                    ctlInheritedList.SetMessage(objResponseHelper)
                End If
            Else
                DeleteFromLocal(CInt(ctlInheritedList.GetSelectedValue("ID")))
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " & ex.Message & " occured trying to get list of Formulas", gstrMyTitle, Text, CustomDialogIcons.ERROR_ICON)
        End Try
        Me.Cursor = Cursors.Default
        ' Runs Find after every delete path, which also restores parameter index 0 to the name
        ' filter.
        cmdFind_Click(New Object, New System.EventArgs)
    End Sub
End Class
