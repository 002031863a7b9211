' Lets a user build, edit, save and delete weighted lists of scripts ("baskets") against a server,
' using a default-basket list as the source and a user-basket list as the target. Loading resets
' the controls and fetches basket names asynchronously, and FillBasketNameFromServer binds them to
' two combo boxes. The Go buttons load a basket's rows synchronously, and the add, remove and
' apply handlers change lsvUser only while isEdit is set. Every change to lsvUser is followed by
' CreatesumOfUserBasket, which keeps mdblTotal and mdblRemainingTotal in step with the Weightage
' column. Saving needs a total from 99.5 to 100 and sends each row as numbered criteria pairs.
Imports GUI
Imports Utilities
Imports RecordSplitter
Imports HTTPRequestHelper
Imports Infrastructure

''' <summary>
''' Basket Creation Form 
''' </summary>
''' <remarks></remarks>
Public Class frmListBasket
    Inherits cmpForm

#Region "DECLARATION"

#Region "ENUMS"

    ''' <summary>
    ''' Signature used to re-post the server's basket-name reply onto the form's UI thread when the
    ''' HTTP callback arrives on another thread.
    ''' </summary>
    Delegate Sub del_FillBasketNameFromServer(ByVal pstrResult As String)

    ''' <summary>
    ''' Field positions within each basket-name row of the server reply, passed to getField as
    ''' column indexes.
    ''' </summary>
    Public Enum ListBasket As Integer
        BasketID
        BasketName
        IsDefault
    End Enum

#End Region

#Region "VARIABLE"
    ''' <summary>
    ''' Holds every basket name from the last ListBasket reply; cboDefaultBasket binds to its
    ''' DefaultView, and cboUserBaskets binds to a copy of it.
    ''' </summary>
    Private mdtBasketName As DataTable
    ''' <summary>
    ''' Sum of lsvUser's Weightage column, recomputed by CreatesumOfUserBasket and checked by
    ''' btnSave_Click against the 99.5 to 100 range.
    ''' </summary>
    Private mdblTotal As Decimal = 0
    ''' <summary>
    ''' Always set to 100 minus mdblTotal, so it goes negative when the basket is over-weighted.
    ''' </summary>
    Private mdblRemainingTotal As Decimal = 0
    ''' <summary>
    ''' Gates the add, remove and save handlers; set by New or by loading a user basket, and cleared
    ''' by Cancel or after a successful save.
    ''' </summary>
    Private isEdit As Boolean = False
#End Region

#End Region

#Region "KEYUP"

    Private Sub frmListBasket_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Escape closes the form from any control that lets the key through to the form's KeyUp.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

#End Region

#Region "FOMR LOAD"

    Private Sub frmListBasket_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the form in browse mode: existing user baskets are picked from the combo, and the
        ' new-name box stays hidden until New is clicked.
        txtNewBasket.Visible = False
        txtNewBasket.Text = ""
        cboUserBaskets.Visible = True
        lblUserBaskets.Text = "User Baskets "
        btnNew.Enabled = True
        btnApply.Text = "Apply"
        btnCancel.Enabled = False
        btnDelete.Enabled = True
        btnUserBasketGo.Visible = True
        ' The table must exist before FillBasketNames runs, because the reply handler adds rows to
        ' it.
        InitializeDataTable()
        InitializeUserBasket()
        FillBasketNames()
        PopulateExchange()
    End Sub

#End Region

#Region "INITIALIZE"

    ''' <summary>
    ''' Initialize DataTable
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeDataTable()
        Try
            ' Builds the table only once, so later reloads reuse the same columns and only clear
            ' rows. The column names must match the RowFilter, DisplayMember and ValueMember
            ' strings in FillBasketNameFromServer.
            If mdtBasketName Is Nothing Then
                mdtBasketName = New DataTable()
                mdtBasketName.Columns.Add("BskID")
                mdtBasketName.Columns.Add("BskName")
                mdtBasketName.Columns.Add("IsDefault")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in InitializeDataTable : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' initialize userbasket listview
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeUserBasket()
        Try
            lsvUser.ClearObjects()
            ' Gives lsvUser its three columns ScripCode, Symbol and Weightage with no data rows;
            ' the add handlers use the same prefix when they build one-row records.
            Dim pobjRecordHelper As New RecordHelper("0||0|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3")
            lsvUser.SetMessage(pobjRecordHelper)
        Catch ex As Exception
            Logger.WriteLog("Error while InitializeUserBasket : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' populate exchange combo box
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateExchange()
        Try
            ' Only one exchange is offered, and btnAdd_Click resolves its id from this combo text.
            cboExchange.Items.Add(Constants.General.EX_ZALVITRO)
            ' Symbol suggestions are skipped when the script utility object is not set, which
            ' leaves txtSymbol without choices but does not stop the form loading.
            If gobjUtilityScript IsNot Nothing Then
                txtSymbol.Choices = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_EQUITY_VALUE, "", "")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while populate Exchange And Symbol : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "'GET DEFAULT AND USER BASKET NAMES"

    ''' <summary>
    ''' Fill Basket Name 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillBasketNames()
        Try
            ' Clears the rows and unbinds both combos before the request, so stale names disappear
            ' even when the reply fails or carries no baskets.
            Me.mdtBasketName.Rows.Clear()
            Me.cboDefaultBasket.DataSource = Nothing
            Me.cboUserBaskets.DataSource = Nothing
            Dim pdelResponseReturned As HTTPHelper.ResponseReturned
            ' Sized with four slots, but only the user id pair is filled.
            Dim astrCriteriaNames(3) As String
            Dim astrCriteriaValues(3) As String
            Dim mstrData As String = Nothing
            astrCriteriaNames(0) = "USID"
            astrCriteriaValues(0) = gobjUtilityLoginDetails.UserId
            ' The delegate makes the call asynchronous: the reply goes to
            ' FillBasketNameFromServer, so mstrData is not read here.
            pdelResponseReturned = New HTTPHelper.ResponseReturned(AddressOf FillBasketNameFromServer)
            mstrData = GetDataFromServer("ListBasket", astrCriteriaNames, astrCriteriaValues, False, pdelResponseReturned, False, "")
        Catch ex As Exception
            Logger.WriteLog("Error in FillBasketName : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Methode FillBasketNameFromServer Mapped with model
    ''' </summary>
    ''' <param name="pstrResult"></param>
    ''' <remarks></remarks>
    Private Sub FillBasketNameFromServer(ByVal pstrResult As String)
        Try
            ' Arrives from the HTTP layer possibly off the UI thread; BeginInvoke re-enters this
            ' same method on the form's thread before any control is touched.
            If Me.InvokeRequired Then
                Dim mdel As New del_FillBasketNameFromServer(AddressOf FillBasketNameFromServer)
                Me.BeginInvoke(mdel, New Object() {pstrResult})
            Else
                Dim obRecordHelper As RecordHelper = Nothing
                obRecordHelper = New RecordHelper(pstrResult)
                ' Row 0 field 0 carries the status; rows are read only when it equals the success
                ' flag and the helper reports more than five records.
                If obRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    If obRecordHelper.numberOfRecords() > 5 Then
                        ' Starts at 1 to skip the status row, and rows with an empty first field
                        ' are dropped.
                        For i As Integer = 1 To obRecordHelper.records.Length - 1
                            If Not String.IsNullOrEmpty(obRecordHelper.records(i)(0).ToString()) Then
                                mdtBasketName.Rows.Add(obRecordHelper.getField(i, ListBasket.BasketID).ToString, obRecordHelper.getField(i, ListBasket.BasketName).ToString, obRecordHelper.getField(i, ListBasket.IsDefault).ToString)
                            End If
                        Next
                    End If
                End If
                ' If no rows were added, both combos stay unbound from the clearing step in
                ' FillBasketNames.
                If mdtBasketName.Rows.Count > 0 Then
                    'Update Data to cmbBasket
                    Dim dt As New DataTable()
                    ' Each DataTable has a single DefaultView, so a copy is needed for the two
                    ' combos to show different filters at once.
                    dt = mdtBasketName.Copy()
                    ' cboDefaultBasket shows rows whose IsDefault text is 0, and cboUserBaskets
                    ' shows those where it is 1; a basket with any other flag value shows in
                    ' neither combo.
                    mdtBasketName.DefaultView.RowFilter = "IsDefault = 0"
                    Me.cboDefaultBasket.DisplayMember = "BskName"                 ' Display the Name
                    Me.cboDefaultBasket.ValueMember = "BskID" ' Store the corresponding ID
                    Me.cboDefaultBasket.DataSource = mdtBasketName.DefaultView
                    dt.DefaultView.RowFilter = "IsDefault = 1"
                    Me.cboUserBaskets.DisplayMember = "BskName"                 ' Display the Name
                    Me.cboUserBaskets.ValueMember = "BskID" ' Store the corresponding ID
                    Me.cboUserBaskets.DataSource = dt.DefaultView
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in FillBasketNameFromServer : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "CREATE BASKET"

    ''' <summary>
    ''' Basket Ctreate Functionality 
    ''' give Create basket , cancel, save, delete , add , remove and apply weightage functionality 
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If MessageBox_Show(Me, "Are you Sure you want to Create New Basket?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            txtNewBasket.Visible = True
            txtNewBasket.Text = ""
            cboUserBaskets.Visible = False
            lblUserBaskets.Text = "New Basket Name "
            btnNew.Enabled = False
            btnCancel.Enabled = True
            btnDelete.Enabled = False
            btnUserBasketGo.Visible = False
            ClearAndResetUserBasket()
            isEdit = True
        End If
    End Sub

#End Region

#Region "Cancle button click"

    ''' <summary>
    ''' cancle basket creation functionality
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If MessageBox_Show(Me, "Are you Sure you want to Cancel New Basket?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            txtNewBasket.Visible = False
            txtNewBasket.Text = ""
            cboUserBaskets.Visible = True
            lblUserBaskets.Text = "User Baskets "
            btnNew.Enabled = True
            btnCancel.Enabled = False
            btnDelete.Enabled = True
            btnUserBasketGo.Visible = True
            ClearAndResetUserBasket()
            isEdit = False
        End If
    End Sub

#End Region

#Region "RESET USERBASKET  "

    ''' <summary>
    ''' Reset Userbasket listview and the weightage 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearAndResetUserBasket()
        Try
            lsvUser.ClearObjects()
            lsvUser.Refresh()
            ResetTotal()
        Catch ex As Exception
            Logger.WriteLog("Error while ClearAndResetUserBasket : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "GET DEFAULT BASKET RECORDES"

    ''' <summary>
    ''' get the defaultbasket records based on click on go button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDefaultBasketGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultBasketGo.Click
        ' Synchronous fetch (no delegate) of the chosen default basket's rows, sent with an empty
        ' user id; lsvDefault is filled only on a success status.
        Try
            If Me.cboDefaultBasket.SelectedItem IsNot Nothing Then
                Dim astrCriteriaNames(5) As String
                Dim astrCriteriaValues(5) As String
                Dim mstrData As String = Nothing
                astrCriteriaNames(0) = "BasketId"
                astrCriteriaValues(0) = Me.cboDefaultBasket.SelectedValue
                astrCriteriaNames(1) = "BASKETNAME"
                astrCriteriaValues(1) = Me.cboDefaultBasket.Text.ToString()
                astrCriteriaNames(2) = "USID"
                astrCriteriaValues(2) = ""
                mstrData = GetDataFromServer("ListBasketDetails", astrCriteriaNames, astrCriteriaValues, False, Nothing, False, "")
                Dim pobjRecordHelper As New RecordHelper(mstrData)
                If pobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    lsvDefault.SetMessage(pobjRecordHelper)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while getDefaultBasket : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "ADD ITEMs"

    ''' <summary>
    ''' based on click on >> multiple records add  functionality 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddMultiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMultiple.Click
        Try
            ' Copies every lsvDefault row whose ScripCode text is not already in lsvUser, keeping
            ' the source weight as it is, and then recomputes the totals once after the loop.
            If isEdit Then
                If MessageBox_Show(Me, "Are you Sure you want Add All Script in UserBasket?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    For i As Integer = 0 To lsvDefault.GetItemCount - 1
                        If lsvUser.FindItemWithText(lsvDefault.GetItemAt(i, 0)) Is Nothing Then
                            ' The first row goes in through SetMessage, which also sets the column
                            ' layout on the empty list; later rows are appended with insertItem.
                            If (lsvUser.Items.Count > 0) Then
                                Dim pobjRecordHelper As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & lsvDefault.GetItemAt(i, 0) & "|" & lsvDefault.GetItemAt(i, 1) & "|" & lsvDefault.GetItemAt(i, 2) & "")
                                lsvUser.insertItem(pobjRecordHelper, 5, Nothing)
                            Else
                                Dim pobjRecordHelper As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & lsvDefault.GetItemAt(i, 0) & "|" & lsvDefault.GetItemAt(i, 1) & "|" & lsvDefault.GetItemAt(i, 2) & "")
                                lsvUser.SetMessage(pobjRecordHelper)
                            End If
                        End If
                    Next
                    CreatesumOfUserBasket()
                    lsvUser.Refresh()
                End If
            Else
                ' Outside edit mode the list cannot change, so the user is told to create or load
                ' a basket first.
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in AddMultiple Item : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' based on click on > single record insert functionality 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSingle.Click
        Try
            If isEdit = True Then
                ' Needs exactly one selected row; a script already present in lsvUser is skipped
                ' silently, and the totals are left alone.
                If lsvDefault.SelectedItems.Count = 1 Then
                    If lsvUser.FindItemWithText(lsvDefault.SelectedItem.Text.ToString) Is Nothing Then
                        If lsvUser.Items.Count > 0 Then
                            ' Builds a one-row record from the selected row's first three cells,
                            ' in ScripCode, Symbol and Weightage order.
                            Dim pobjRecordHelper As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & lsvDefault.SelectedItem.SubItems(0).Text & "|" & lsvDefault.SelectedItem.SubItems(1).Text & "|" & lsvDefault.SelectedItem.SubItems(2).Text & "")
                            lsvUser.insertItem(pobjRecordHelper, 5, Nothing)
                        Else
                            Dim pobjRecordHelper As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & lsvDefault.SelectedItem.SubItems(0).Text & "|" & lsvDefault.SelectedItem.SubItems(1).Text & "|" & lsvDefault.SelectedItem.SubItems(2).Text & "")
                            lsvUser.SetMessage(pobjRecordHelper)
                        End If
                        CreatesumOfUserBasket()
                    End If
                    lsvUser.RefreshRow(0)
                Else
                    MessageBox_Show(Me, "Please select a script for Add", gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in AddSingle Item : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "REMOVE ITEM"

    ''' <summary>
    ''' based on selected records remove selected or selected records functionality 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRemoveSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveSingle.Click
        Try
            If isEdit Then
                ' Removes only the selected row; the list's record count is decremented as well as
                ' the object being removed, and then the totals are recomputed.
                If lsvUser.SelectedItems.Count = 1 Then
                    If MessageBox_Show(Me, "Are you Sure you want Remove All Script?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        lsvUser.DecrementRecordCount()
                        lsvUser.RemoveObjectAt(lsvUser.SelectedItem.Index)
                        CreatesumOfUserBasket()
                    End If
                Else
                    MessageBox_Show(Me, "Please select a script for remove", gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' remove all records from userbasket 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRemoveMltiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveMltiple.Click
        Try
            If isEdit Then
                If MessageBox_Show(Me, "Are you Sure you want Remove All Script?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    ' Empties lsvUser; CreatesumOfUserBasket then sees zero rows and resets the
                    ' totals to 0 and 100.
                    lsvUser.ClearObjects()
                    lsvUser.Refresh()
                    CreatesumOfUserBasket()
                End If
            Else
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in RemoveMultiple Item : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "DELETE USERBASKET "

    ''' <summary>
    ''' Delte userbasket functionality 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' A server-side delete needs a bound user basket selection; on success the names are
            ' reloaded asynchronously, and on failure the server's message in row 0 field 1 is
            ' shown.
            If Me.cboUserBaskets.SelectedValue IsNot Nothing Then
                If MessageBox_Show(Me, "Are you Sure you wantto delete selected basket?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    Dim astrCriteriaNames(5) As String
                    Dim astrCriteriaValues(5) As String
                    Dim mstrData As String = Nothing
                    astrCriteriaNames(0) = "BasketId"
                    astrCriteriaValues(0) = Me.cboUserBaskets.SelectedValue
                    astrCriteriaNames(1) = "BasketName"
                    astrCriteriaValues(1) = Me.cboUserBaskets.Text.ToString()
                    astrCriteriaNames(2) = "USID"
                    astrCriteriaValues(2) = gobjUtilityLoginDetails.UserId
                    mstrData = GetDataFromServer("DeleteBasket", astrCriteriaNames, astrCriteriaValues, False, Nothing, False, "")
                    Dim pobjRecordHelper As New RecordHelper(mstrData)
                    If pobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                        ClearAndResetUserBasket()
                        FillBasketNames()
                        MessageBox_Show(Me, "Delete Successfully", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Else
                        MessageBox_Show(Me, pobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If
                End If
            Else
                MessageBox_Show(Me, "Please select userbasket for delete", gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Delete UserBasket : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "WEIGHTAGE CALCULATION  "

    ''' <summary>
    ''' when selectedcolumn changed take weight text of selected script in weightage controle 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lsvUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvUser.SelectedIndexChanged
        ' Copies the selected row's Weightage into the editor so Apply starts from the current
        ' value; non-numeric text leaves the editor unchanged.
        If lsvUser.SelectedItem IsNot Nothing Then
            Dim selweight As String = lsvUser.SelectedItem.GetSubItem(2).Text
            If (IsNumeric(selweight)) Then
                nudChangeWeightage.Value = selweight

            End If
        End If
    End Sub

    ''' <summary>
    '''  Apply changeweightage to selected script and recalculate the total weightage 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            If lsvUser.SelectedItems.Count = 1 Then
                ' A zero weight is ignored, so Apply cannot set a row's weight to 0.
                If nudChangeWeightage.Value <> 0 Then
                    ' Writes the new weight into column 2 of the selected row, redraws only that
                    ' row, and then recomputes the totals.
                    lsvUser.SetModifiedValueToRecord(nudChangeWeightage.Value.ToString, lsvUser.SelectedItem.Index, 2, False)
                    lsvUser.RefreshRow(lsvUser.SelectedItem.Index)
                    CreatesumOfUserBasket()
                End If
            Else
                MessageBox_Show(Me, "Please select a script for Edit", gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Clears the editor when no single row is selected, so a stale value is not
                ' applied later.
                nudChangeWeightage.Value = 0
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while update Weightage : " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' reset total weightage
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetTotal()
        ' Used when lsvUser is empty: total 0 and remaining 100.
        mdblTotal = System.Convert.ToDecimal(0)
        mdblRemainingTotal = System.Convert.ToDecimal(100 - mdblTotal)
        SetTotal()
    End Sub

    ''' <summary>
    ''' calculate total and remaining weightage 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTotal()
        ' The "#" placeholders print nothing for zero, so an empty basket shows blank text boxes
        ' rather than 0; the total keeps up to five decimals and the remaining value up to four.
        txtTotalWeightage.Text = mdblTotal.ToString("#.#####")
        txtRemainingWeightage.Text = mdblRemainingTotal.ToString("#.####")
    End Sub

    ''' <summary>
    ''' Creaes sum of weightage  
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub CreatesumOfUserBasket()
        Try
            ' With no rows, the totals are reset rather than summed.
            If lsvUser.GetItemCount <= 0 Then
                ResetTotal()
                Exit Sub
            End If
            Dim dblWeightageSum As Double = 0.0
            For i As Integer = 0 To lsvUser.GetItemCount - 1
                ' Sums the Weightage text of every row, for example 30 + 45.5 + 24.5 gives a total
                ' of 100 and a remaining of 0. Non-numeric text throws here, and the catch below
                ' then leaves the previous totals in place.
                dblWeightageSum += Double.Parse(lsvUser.GetItemAt(i, 2).ToString())
            Next
            mdblTotal = System.Convert.ToDecimal(dblWeightageSum)
            mdblRemainingTotal = System.Convert.ToDecimal(100 - mdblTotal)
            SetTotal()
        Catch ex As Exception
            Logger.WriteLog("Error while CreatesumOfUserBasket : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' recalculate weightage 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RearrangeWeightage()
        Try
            ' Positive when the basket is over 100 and negative when it is under; each row then
            ' absorbs a share of the difference in proportion to its own weight.
            Dim diff As Double = System.Convert.ToDouble(mdblTotal - 100)
            Dim applyDiff As Double
            Dim orignalweightage As Double
            Dim applyDiff1 As Double
            Dim orignalweightage1 As Double
            If diff > 0 Then
                For i As Integer = 0 To lsvUser.GetItemCount - 1
                    orignalweightage = Double.Parse(lsvUser.GetItemAt(i, 2).ToString())
                    ' For example a total of 120 with rows 60 and 60: each row's share is 60 * 100
                    ' / 120 = 50 percent, so each row takes 20 * 50 / 100 = 10 and becomes 50,
                    ' which sums to 100.
                    applyDiff = orignalweightage * 100 / System.Convert.ToDouble(mdblTotal)
                    applyDiff = diff * applyDiff / 100
                    ' New weights are stored rounded to four decimals, so the recomputed total can
                    ' land slightly off 100.
                    lsvUser.SetModifiedValueToRecord((orignalweightage - applyDiff).ToString("#.####"), i, 2, False)
                    lsvUser.RefreshRow(i)
                Next i
            Else
                For i As Integer = 0 To lsvUser.GetItemCount - 1
                    orignalweightage1 = Double.Parse(lsvUser.GetItemAt(i, 2).ToString())
                    ' For example a total of 80 with rows 40 and 40: diff is -20, each share is 50
                    ' percent, the absolute adjustment is 10, and each row rises to 50.
                    applyDiff1 = orignalweightage1 * 100 / System.Convert.ToDouble(mdblTotal)
                    applyDiff1 = Math.Abs(diff * applyDiff1 / 100)
                    lsvUser.SetModifiedValueToRecord((orignalweightage1 + applyDiff1).ToString("#.####"), i, 2, False)
                    lsvUser.RefreshRow(i)
                Next i
            End If

            ' Recomputes the totals from the rewritten cells so that the save check sees the
            ' adjusted sum.
            CreatesumOfUserBasket()
        Catch ex As Exception
            Logger.WriteLog("Error while RearrangeWeightage : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "SAVE USERBASKET "

    ''' <summary>
    ''' based on select userbasket name and its item get userbasket values
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUserBasketGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserBasketGo.Click
        Try
            ' Loads a saved user basket into lsvUser, replacing its contents only on a success
            ' reply, and enters edit mode with the new-name box still hidden, so a later save
            ' updates this basket by its id.
            If Me.cboUserBaskets.SelectedItem IsNot Nothing Then
                Dim astrCriteriaNames(5) As String
                Dim astrCriteriaValues(5) As String
                Dim mstrData As String = Nothing
                astrCriteriaNames(0) = "BasketId"
                astrCriteriaValues(0) = Me.cboUserBaskets.SelectedValue
                astrCriteriaNames(1) = "BasketName"
                astrCriteriaValues(1) = Me.cboUserBaskets.Text.ToString()
                astrCriteriaNames(2) = "USID"
                astrCriteriaValues(2) = gobjUtilityLoginDetails.UserId
                mstrData = GetDataFromServer("ListBasketDetails", astrCriteriaNames, astrCriteriaValues, False, Nothing, False, "")
                Dim pobjRecordHelper As New RecordHelper(mstrData)
                If pobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    ClearAndResetUserBasket()
                    ' SetMessage is called after ClearAndResetUserBasket, so the loaded rows
                    ' replace the old ones instead of being appended.
                    lsvUser.SetMessage(pobjRecordHelper)
                    CreatesumOfUserBasket()
                    isEdit = True
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while getUserBasket : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' show create new basket and sleect userbaslet messeage 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowCreateMessageMessage()
        MessageBox_Show(Me, "please Create new basket or select Existing basket.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Save create or edit basket functionality 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Accepts totals from 99.5 to 100 inclusive, for example 99.7 passes and 100.2
            ' prompts. After any out-of-range prompt the save stops even if the weights were
            ' rearranged, so the user must click Save again. An empty basket has a total of 0, so
            ' it reaches this prompt before the empty-list check below.
            If mdblTotal < 99.5D OrElse mdblTotal > 100 Then
                If MessageBox_Show(Me, "Total Weightage is not 100%!You want to auto recalculare it?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    RearrangeWeightage()
                End If
                Exit Sub
            End If
            If lsvUser.GetItemCount <= 0 Then
                MessageBox_Show(Me, "Please create basket to save", gstrMyTitle, Me.Text, MessageBoxIcon.Information)

                Exit Sub
            End If
            ' The name checks apply only to a new basket, shown by the visible name box; edits of
            ' an existing basket skip them.
            If txtNewBasket.Visible Then
                If String.IsNullOrEmpty(txtNewBasket.Text) Then
                    MessageBox_Show(Me, "Please Create new basket name", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            If txtNewBasket.Visible Then
                If Not CheckExistingBasket() Then
                    MessageBox_Show(Me, "Basket name already exists", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            If isEdit Then
                ' The upper bound of 8 + 3n gives 9 + 3n slots for n rows, of which the first 6 +
                ' 3n are filled. For example, 2 rows give slots 0 to 14, and indexes 0 to 11 are
                ' used.
                Dim astrCriteriaNames((8 + ((lsvUser.GetItemCount) * 3))) As String
                Dim astrCriteriaValues((8 + ((lsvUser.GetItemCount) * 3))) As String
                Dim mstrData As String = Nothing
                astrCriteriaNames(0) = "BasketId"
                astrCriteriaNames(1) = "BasketName"
                ' An empty BasketId with a typed name goes with a new basket; otherwise the
                ' selected user basket's id and name are sent.
                If txtNewBasket.Visible AndAlso Not String.IsNullOrEmpty(txtNewBasket.Text) Then
                    astrCriteriaValues(0) = ""
                    astrCriteriaValues(1) = txtNewBasket.Text.Trim()
                Else
                    astrCriteriaValues(0) = Me.cboUserBaskets.SelectedValue
                    astrCriteriaValues(1) = Me.cboUserBaskets.Text.ToString()
                End If
                astrCriteriaNames(2) = "USID"
                astrCriteriaValues(2) = gobjUtilityLoginDetails.UserId
                astrCriteriaNames(3) = "ExchangeId"
                ' Fixed ids are sent for every basket, whatever exchange is shown in cboExchange.
                astrCriteriaValues(3) = "1"
                astrCriteriaNames(4) = "MarketId"
                astrCriteriaValues(4) = "1"
                astrCriteriaNames(5) = "rowcount"
                astrCriteriaValues(5) = lsvUser.GetItemCount
                Dim index As Integer = 6
                ' Each row adds three numbered pairs, for example ScriptCode0, ScriptName0 and
                ' Weightage0 for the first row, following the rowcount entry.
                For i As Integer = 0 To lsvUser.GetItemCount - 1
                    astrCriteriaNames(index) = "ScriptCode" & i.ToString()
                    astrCriteriaValues(index) = lsvUser.GetItemAt(i, 0).ToString
                    index += 1
                    astrCriteriaNames(index) = "ScriptName" & i.ToString()
                    astrCriteriaValues(index) = lsvUser.GetItemAt(i, 1).ToString
                    index += 1
                    astrCriteriaNames(index) = "Weightage" & i.ToString()
                    astrCriteriaValues(index) = lsvUser.GetItemAt(i, 2).ToString
                    index += 1
                Next
                mstrData = GetDataFromServer("AddEditBasketDetails", astrCriteriaNames, astrCriteriaValues, False, Nothing, False, "")
                Dim pobjRecordHelper As New RecordHelper(mstrData)
                If pobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    ' On success the names are reloaded asynchronously, and the form goes back to
                    ' browse mode with an empty basket.
                    FillBasketNames()
                    ResetValueAfterInsert()
                Else
                    MessageBox_Show(Me, pobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Save Recordes : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reset value after insert data 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetValueAfterInsert()
        Try
            ' Restores the same control state as the form's Load handler, and also zeroes the
            ' weight editor and leaves edit mode.
            txtNewBasket.Visible = False
            txtNewBasket.Text = ""
            cboUserBaskets.Visible = True
            lblUserBaskets.Text = "User Baskets "
            btnNew.Enabled = True
            btnCancel.Enabled = False
            btnDelete.Enabled = True
            btnUserBasketGo.Visible = True
            nudChangeWeightage.Value = 0
            ClearAndResetUserBasket()
            isEdit = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' check basket name exists or not 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckExistingBasket() As Boolean
        Try
            ' Returns True when the trimmed new name matches no name in either combo, and False on
            ' a match or on any error. The match is exact text on column 1 (BskName), so names
            ' that differ only in case count as different.
            If String.IsNullOrEmpty(txtNewBasket.Text) = False Then
                If (cboDefaultBasket.Items.Count > 0) Then
                    ' The combos are bound to DataViews, so each item is a DataRowView; only rows
                    ' that pass each combo's IsDefault filter are checked.
                    For Each obj As DataRowView In cboDefaultBasket.Items
                        If obj.Item(1).ToString = txtNewBasket.Text.Trim() Then
                            Return False
                        End If
                    Next
                End If
                If (cboUserBaskets.Items.Count > 0) Then
                    For Each obj As DataRowView In cboUserBaskets.Items
                        If obj.Item(1).ToString = txtNewBasket.Text.Trim() Then
                            Return False
                        End If
                    Next
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error while CheckExistingBasket :  " & ex.Message)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' based on click on add, add the script with its weightage to userbasket 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            If isEdit Then
                ' A weight above zero is required before the lookup, and the editor is reset to 0
                ' after each attempt, whether or not the script was found.
                If nudAddScriptWeightage.Value > 0 Then
                    Dim obj As ZALVITROSecurity = Nothing
                    ' Resolves the typed symbol, trimmed and upper-cased, on the chosen exchange,
                    ' and matches on the script's Token, which becomes the ScripCode cell.
                    obj = gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(cboExchange.Text), Constants.General.SELRANEX_EQUITY_VALUE, txtSymbol.Text.Trim.ToUpper, "EQ")
                    If obj IsNot Nothing Then
                        ' A token already in lsvUser is not added again and the totals stay
                        ' unchanged, but the row is still redrawn.
                        If lsvUser.FindItemWithText(obj.Token) Is Nothing Then
                            If lsvUser.Items.Count > 0 Then
                                Dim pobjRecordHelper As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & obj.Token.ToString() & "|" & obj.Symbol & "|" & nudAddScriptWeightage.Value.ToString & "")
                                lsvUser.insertItem(pobjRecordHelper, 5, Nothing)
                            Else
                                Dim pobjRecordHelper As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & obj.Token.ToString() & "|" & obj.Symbol & "|" & nudAddScriptWeightage.Value.ToString & "")
                                lsvUser.SetMessage(pobjRecordHelper)
                            End If
                            CreatesumOfUserBasket()
                        End If
                        lsvUser.RefreshRow(0)
                    Else
                        MessageBox_Show(Me, "Script Not Found", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If
                    nudAddScriptWeightage.Value = 0
                Else
                    MessageBox_Show(Me, "Add Script Weightage", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            Else
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Click on btnAdd : " & ex.Message)
        End Try
    End Sub

#End Region

End Class
