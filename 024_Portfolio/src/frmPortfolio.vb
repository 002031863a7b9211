' Manages arbitrage portfolios and their detail rows (symbol or index, series, weightage,
' contract) through a combo box of portfolios and a list view of details. The form has two
' independent modes, and the current button captions serve as the mode flags: btnDeletePortfolio
' reads "&CancelPortfolio" while a new portfolio name is being typed, and
' btnEditRecord/btnDeleteRecords read "&Save"/"&Cancel" while a detail row is being edited.
' Editing runs in a fixed order: PreEditPortfolioDetails loads the selected row into
' mobjArbitragePortfolioDetails, FillPortfolios(False) copies it into the inputs, and
' SavePortfolioDetails later reuses its stored IDs. A hashtable keyed by portfolio ID resolves a
' detail row's parent portfolio.
Imports Constants
Imports RecordSplitter
Imports CommonDialog
Public Class frmPortfolio

#Region " Declarations "
    ''' <summary>
    ''' Portfolio objects keyed by portfolio ID; filled by ListPortfolios, extended when a portfolio
    ''' is saved, and read by PreEditPortfolioDetails using a detail's mintAPID.
    ''' </summary>
    Private mobjArbitragePortfolioHash As Collections.Hashtable
    ''' <summary>
    ''' Detail row currently being edited; its exchange, market, ID, segment, token and row state
    ''' are carried into the edited record on save. Set to Nothing when pre-edit fails so SetRecord
    ''' does not enter edit mode.
    ''' </summary>
    Private mobjArbitragePortfolioDetails As ArbitragePortfolioDetails
    ''' <summary>
    ''' True only when SavePortfolioDetails ran to its end without validation failure or exception;
    ''' SetRecord checks it before leaving edit mode.
    ''' </summary>
    Private mblnDetailsSaved As Boolean
#End Region

    Public Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        MyBase.New()
        InitializeComponent()
        ' The data source is stored on a shared member of Portfolio rather than on this form.
        Portfolio.GetDataForStocks = pobjGetDataForStocks
    End Sub

#Region " Load Error "
    Private Sub frmPortfolio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Cursor = Cursors.WaitCursor
            ' Builds the ID hashtable and the portfolio combo before the detail list is shown.
            ListPortfolios()
            'Fill the list with the portfolio details
            lstPortfolioDetails.SetMessage(ArbitragePortfolioDetails.ListPortfolioDetails())
            'Fill Cahced Combos
            If cboPContract.Items.Count > 0 Then cboPContract.SelectedIndex = 0
            ' Selecting the first portfolio raises cboPortfolios_SelectedIndexChanged, which
            ' overrides the contract index just set to 0 with that portfolio's FutureLeg.
            If cboPortfolios.Items.Count > 0 Then cboPortfolios.SelectedIndex = 0

            txtSymbolIndex.CharacterCasing = CharacterCasing.Upper
            txtSeries.CharacterCasing = CharacterCasing.Upper
            ' The series box starts hidden even though SavePortfolioDetails requires it to be
            ' non-empty; FillPortfolios(False) fills it from the edited row.
            txtSeries.Visible = False : lblSeries.Visible = False
            txtName.Visible = False
        Catch ex As Exception
            MyMessage.Show(ex.Message, , Me.Text, CustomDialogIcons.Critical)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region " AddPortfolio Save Cancel Error "

    Private Sub btnAddPortfolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPortfolio.Click
        ' Switches to portfolio-name entry mode; the form leaves it through Save or the renamed
        ' Cancel button.
        FillPortfolioDetails(True)
    End Sub

    Private Sub btnSavePortfolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePortfolio.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If txtName.Text.Trim = "" Then
                MyMessage.Show("Please Insert Some Text..", , Me.Text, CustomDialogIcons.Critical)
                txtName.Focus()
            Else
                ' The contract is passed as the combo index plus one, so the first entry is sent
                ' as 1.
                Dim objportfolio As New ArbitragePortfolio(txtName.Text.Trim, cboPContract.SelectedIndex + 1)
                If objportfolio.Add Then
                    MyMessage.Show("Successfully added", , Me.Text)
                    cboPortfolios.Items.Add(objportfolio)
                    ' Hashtable.Add throws on a duplicate ID; the Catch below shows that as a
                    ' message after the combo already holds the new item.
                    mobjArbitragePortfolioHash.Add(objportfolio.mintID, objportfolio)
                End If
                ' Returns to browse mode even when Add reports failure, so the typed name is not
                ' kept in an entry mode.
                FillPortfolioDetails(False)
            End If
            txtName.SelectAll()
            txtName.Focus()
        Catch ex As Exception
            MyMessage.Show(ex.Message, , Me.Text, CustomDialogIcons.Critical)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnDeletePortfolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePortfolio.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The caption set by FillPortfolioDetails decides whether this button cancels name
            ' entry or deletes the selected portfolio.
            If btnDeletePortfolio.Text = "&CancelPortfolio" Then
                FillPortfolioDetails(False)
            Else
                Dim objPortfolio As ArbitragePortfolio
                Dim mstrError As String = ""
                objPortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
                If objPortfolio Is Nothing Then
                    MyMessage.Show("Please select portfolio to Delete", , Me.Text, CustomDialogIcons.Critical)
                ElseIf MyMessage.Show("Are you sure you want to delete portfolio and its all details?", , Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    ' On success the text Delete puts in mstrError is shown as the confirmation
                    ' message.
                    If objPortfolio.Delete(mstrError) Then
                        MyMessage.Show(mstrError, , Me.Text)
                        cboPortfolios.Items.Remove(objPortfolio)
                        ' Walks backwards so removing a row does not shift the indexes still to be
                        ' visited.
                        For lintCount As Integer = lstPortfolioDetails.Items.Count - 1 To 0 Step -1
                            ' Column 1 of each detail row holds its portfolio ID; every row of the
                            ' deleted portfolio is removed from the list.
                            If CDbl(lstPortfolioDetails.Items.Item(lintCount).SubItems(1).Text.Trim) = objPortfolio.ID Then
                                lstPortfolioDetails.Items.Item(lintCount).Remove()
                            End If
                        Next lintCount
                    End If
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, , Me.Text, CustomDialogIcons.Critical)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Btn Add Edit Delete Error"
    ' Saves The Portfolio Detail
    Private Sub btnAddRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRecord.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' btnAddRecord is hidden during edit mode by FillPortfolios(False), so this normally
            ' takes the add branch of SavePortfolioDetails.
            SavePortfolioDetails()
            txtSymbolIndex.Focus()
        Catch ex As Exception
            MyMessage.Show(ex.Message, , Me.Text, CustomDialogIcons.Critical)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' One step drives both halves of editing: with caption "&amp;Edit" it loads the selected row
    ''' and switches to edit mode; with "&amp;Save" it saves and returns to browse mode only if the
    ''' save succeeded.
    ''' </summary>
    Private Sub SetRecord()
        If btnEditRecord.Text = "&Save" Then
            SavePortfolioDetails()
            If mblnDetailsSaved Then FillPortfolios(True)
        ElseIf btnEditRecord.Text = "&Edit" Then
            PreEditPortfolioDetails()
            ' PreEditPortfolioDetails clears the field when loading fails, so a failed load leaves
            ' the form in browse mode.
            If mobjArbitragePortfolioDetails IsNot Nothing Then FillPortfolios(False)
        End If
        txtSymbolIndex.Focus()
    End Sub

    ' Changes the text from Edit to Save
    Private Sub btnEditRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRecord.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            SetRecord()
        Catch ex As Exception
            MyMessage.Show(ex.Message, , Me.Text, CustomDialogIcons.Critical)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnDeleteRecords_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRecords.Click
        ' "&Cancel" appears only in edit mode and simply restores browse mode without saving.
        If btnDeleteRecords.Text = "&Cancel" Then
            FillPortfolios(True)
        ElseIf btnDeleteRecords.Text = "&Delete" AndAlso _
            lstPortfolioDetails.SelectedItems IsNot Nothing AndAlso _
            lstPortfolioDetails.SelectedItems.Count > 0 Then
            If MyMessage.Show("Are you sure, You want to delete Selected Record?", , Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                Try
                    Me.Cursor = Cursors.WaitCursor
                    ' Column 0 of a detail row holds the detail ID; a non-numeric value throws and
                    ' is reported by the Catch. Only the first selected row is deleted, even when
                    ' several are selected.
                    Dim lintID As Integer = CType(lstPortfolioDetails.SelectedItems.Item(0).Text.Trim, Integer)
                    Dim obj As New ArbitragePortfolioDetails(lintID)
                    Dim lstrError As String = ""
                    If obj.Delete(lstrError) Then
                        MyMessage.Show(lstrError, , Me.Text)
                        lstPortfolioDetails.SelectedItems.Item(0).Remove()
                        If lstPortfolioDetails.Items.Count > 0 Then
                            ' Reselects the top row so a following Edit or Delete has a target.
                            lstPortfolioDetails.Items(0).Selected = True
                        End If
                    End If
                Catch ex As Exception
                    MyMessage.Show(ex.Message, , Me.Text, CustomDialogIcons.Critical)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

#Region " Pre Edit/ Save "
    ''' <summary>
    ''' Loads the selected detail row by its ID, then selects its parent portfolio and contract in
    ''' the combos. Throws when no row is selected, which the callers' handlers report; other
    ''' failures are shown here and leave mobjArbitragePortfolioDetails Nothing.
    ''' </summary>
    Private Sub PreEditPortfolioDetails()
        ' For Edit
        If lstPortfolioDetails.SelectedItems IsNot Nothing AndAlso _
        lstPortfolioDetails.SelectedItems.Count > 0 Then
            Try
                Dim lintID As Integer = CType(lstPortfolioDetails.SelectedItems.Item(0).Text.Trim, Integer)
                Dim objPortfolioDetails As New ArbitragePortfolioDetails(lintID)

                objPortfolioDetails.PreEdit(lintID)
                'Pre Edit Operation
                Dim objPortfolio As ArbitragePortfolio = CType(mobjArbitragePortfolioHash.Item(objPortfolioDetails.mintAPID), ArbitragePortfolio)
                cboPortfolios.SelectedItem = objPortfolio
                mobjArbitragePortfolioDetails = objPortfolioDetails
                ' Set after the portfolio selection, whose change handler also sets this combo.
                cboPContract.SelectedIndex = Convert.ToInt16(objPortfolio.FutureLeg)
            Catch ex As Exception
                mobjArbitragePortfolioDetails = Nothing
                MyMessage.Show(ex.Message, , Me.Text, CustomDialogIcons.Critical)
            End Try
        Else
            Throw New Exception("Please Select Row for Edit")
        End If
    End Sub

#Region " Savework "
    ''' <summary>
    ''' Validates the inputs, then either updates the row held in mobjArbitragePortfolioDetails
    ''' (caption "&amp;Save") or adds a new row, refreshing only the affected list rows.
    ''' </summary>
    Private Sub SavePortfolioDetails()
        mblnDetailsSaved = False
        ' Save Part
        If cboPortfolios.SelectedIndex = -1 Or _
           cboPContract.SelectedIndex = -1 Or _
            txtSeries.Text.Trim = "" Or _
            txtSymbolIndex.Text.Trim = "" Or _
            txtWeightage.Text.Trim = "" Then
            MyMessage.Show("Some of the Field is Empty?", , Me.Text, CustomDialogIcons.Critical)
            Exit Sub
        ElseIf CDbl(txtWeightage.Text.Trim) > 100 Then
            MyMessage.Show("Weightage should not be more then 100%?", , Me.Text, CustomDialogIcons.Critical)
            Exit Sub
        End If
        Try
            Dim objPortfolio As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
            Dim lintIndexStockFlag As Integer
            If objPortfolio Is Nothing Then
                MyMessage.Show("Please Select Portfolio.", , Me.Text, CustomDialogIcons.Critical)
                Exit Sub
            ElseIf optIndex.Checked Then
                ' Flag values: 2 for index, 1 for symbol, 0 when neither option is checked;
                ' FillPortfolios maps 2 and 1 back to the radio buttons.
                lintIndexStockFlag = CType("2", Integer)  'Represemt Index
            ElseIf optSymbol.Checked Then
                lintIndexStockFlag = CType("1", Integer)
            Else
                lintIndexStockFlag = CType("0", Integer)
            End If

            Dim objPortfolioDetails As ArbitragePortfolioDetails
            Dim lobjRecordHelper As RecordHelper
            If btnEditRecord.Text = "&Save" Then
                ' Identity fields come from the row loaded at pre-edit while the editable fields
                ' come from the form; the contract again uses combo index plus one.
                objPortfolioDetails = New ArbitragePortfolioDetails(objPortfolio.ID, lintIndexStockFlag, _
                                                                                         mobjArbitragePortfolioDetails.mintIDExchange, mobjArbitragePortfolioDetails.mintIDmarket, _
                                                                                         mobjArbitragePortfolioDetails.mintID, mobjArbitragePortfolioDetails.mintIDSegment, _
                                                                                         mobjArbitragePortfolioDetails.mintToken, txtSymbolIndex.Text.Trim, _
                                                                                         txtSeries.Text.Trim, CDbl(txtWeightage.Text.Trim), _
                                                                                         mobjArbitragePortfolioDetails.mintRowstate, cboPContract.SelectedIndex + 1)
                lobjRecordHelper = objPortfolioDetails.Edit
                ' Here we are Not refreshing Full list but only modified/added eows 

                ' If ID Changed then delete its its current ListRowItem
                If CDbl(lstPortfolioDetails.SelectedItems.Item(0).Text.Trim) = mobjArbitragePortfolioDetails.mintID Then
                    'if same rowitem is selected deleting it and adding edited row help on their same rowitems
                    lstPortfolioDetails.SelectedItems.Item(0).Remove()
                Else
                    'if different rowitem is selected for edit (here maybe not nessescarry) but still deleting old row with changed id
                    For lintCount As Integer = lstPortfolioDetails.Items.Count - 1 To 0 Step -1
                        ' Only the first matching row is removed, after which the loop stops.
                        If CDbl(lstPortfolioDetails.Items.Item(lintCount).Text.Trim) = mobjArbitragePortfolioDetails.mintID Then
                            lstPortfolioDetails.Items.Item(lintCount).Remove()
                            Exit For
                        End If
                    Next lintCount
                End If
                lstPortfolioDetails.AddListViewRows(lobjRecordHelper)
            Else ' Save Normal Case
                ' New details pass zeros for all identity fields and row state; Add returns the
                ' row data to append.
                objPortfolioDetails = New ArbitragePortfolioDetails(objPortfolio.ID, lintIndexStockFlag, _
                                                                        0, 0, 0, 0, 0, txtSymbolIndex.Text.Trim, _
                                                                        txtSeries.Text.Trim, CDbl(txtWeightage.Text.Trim), 0, cboPContract.SelectedIndex + 1)
                lobjRecordHelper = objPortfolioDetails.Add
                lstPortfolioDetails.AddListViewRows(lobjRecordHelper)
            End If
            mblnDetailsSaved = True
        Catch ex As Exception
            MyMessage.Show(ex.Message, , Me.Text, CustomDialogIcons.Critical)
        End Try
    End Sub
#End Region

#End Region

#End Region

#Region " Fill Portfolio Details "
    ''' <summary>
    ''' True restores browse mode: Edit/Delete captions, portfolio panel and Add button shown,
    ''' inputs cleared except series. False enters edit mode and copies
    ''' mobjArbitragePortfolioDetails into the inputs, which requires it to be loaded first.
    ''' </summary>
    Private Sub FillPortfolios(ByVal makeEmpty As Boolean)
        If makeEmpty Then
            btnEditRecord.Text = "&Edit" : btnDeleteRecords.Text = "&Delete"
            pnlPortfolio.Visible = True
            txtName.Text = ""
            txtSymbolIndex.Text = "" : txtWeightage.Text = ""
            btnAddRecord.Visible = True
        Else
            btnEditRecord.Text = "&Save" : btnDeleteRecords.Text = "&Cancel"
            pnlPortfolio.Visible = False
            ' The hidden name box receives the detail's token.
            txtName.Text = mobjArbitragePortfolioDetails.mintToken
            txtSeries.Text = mobjArbitragePortfolioDetails.mstrSeries
            txtSymbolIndex.Text = mobjArbitragePortfolioDetails.mstrSysmbolIndex
            txtWeightage.Text = mobjArbitragePortfolioDetails.mdblWeightage
            If mobjArbitragePortfolioDetails.mintIndexStockFlag = 2 Then    'Represemt Index
                ' Checking optIndex raises optIndex_CheckedChanged, which rewrites txtSymbolIndex
                ' after it was filled above.
                optIndex.Checked = True
            ElseIf mobjArbitragePortfolioDetails.mintIndexStockFlag = 1 Then
                optSymbol.Checked = True
            End If
            btnAddRecord.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' True enters portfolio-name entry mode by swapping the combo for the name box and hiding the
    ''' records panel and fetch button; False reverses every change.
    ''' </summary>
    Private Sub FillPortfolioDetails(ByVal makeEmpty As Boolean)
        If makeEmpty Then
            cboPortfolios.Visible = False : txtName.Visible = True
            pnlRecords.Visible = False
            btnAddPortfolio.Visible = False : btnSavePortfolio.Visible = True
            btnDeletePortfolio.Text = "&CancelPortfolio"
            btnFatchPortfolioDetails.Visible = False
        Else
            cboPortfolios.Visible = True : txtName.Visible = False
            pnlRecords.Visible = True
            btnAddPortfolio.Visible = True : btnSavePortfolio.Visible = False
            btnDeletePortfolio.Text = "&DeletePortfolio"
            btnFatchPortfolioDetails.Visible = True
        End If
    End Sub

    Public Sub ListPortfolios()
        Try
            If mobjArbitragePortfolioHash Is Nothing Then
                mobjArbitragePortfolioHash = New Hashtable
            Else
                mobjArbitragePortfolioHash.Clear()
            End If
            ' The hashtable is replaced by the one ListShared returns, which is given the
            ' portfolio combo as well.
            mobjArbitragePortfolioHash = ArbitragePortfolio.ListShared(cboPortfolios)
        Catch ex As Exception
            ' Rethrows so that the load handler reports the failure.
            Throw ex
        End Try
    End Sub

#End Region

#Region " Combo Box Control "

    Private Sub btnFatchPortfolioDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFatchPortfolioDetails.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim lobjArbitragePortfolio As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
            Dim prHelperObjData As RecordHelper
            If lobjArbitragePortfolio Is Nothing Then
                ' With no portfolio selected every detail row is loaded; otherwise only rows of
                ' the selected portfolio ID.
                prHelperObjData = ArbitragePortfolioDetails.ListPortfolioDetails()
            Else
                prHelperObjData = ArbitragePortfolioDetails.ListPortfolioDetails(lobjArbitragePortfolio.ID.ToString)
            End If
            lstPortfolioDetails.SetMessage(prHelperObjData)
        Catch ex As Exception
            MyMessage.Show(ex.Message, , Me.Text, CustomDialogIcons.Critical)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cboPortfolios_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPortfolios.SelectedIndexChanged
        Dim objPortfolio As ArbitragePortfolio = CType(cboPortfolios.SelectedItem, ArbitragePortfolio)
        If objPortfolio Is Nothing Then
            Exit Sub
        Else
            ' Keeps the contract combo in step with the chosen portfolio's FutureLeg, used
            ' directly as the index.
            cboPContract.SelectedIndex = objPortfolio.FutureLeg
        End If
    End Sub
#End Region

#Region " Textbox, Form, RadioButton Control "
    Private Sub txtWeightage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeightage.GotFocus
        txtWeightage.SelectAll()
    End Sub
    Private Sub optIndex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optIndex.CheckedChanged
        If optIndex.Checked = True Then
            ' Choosing index mode prefills "Nifty" and selects it so typing replaces it; leaving
            ' index mode clears the box.
            txtSymbolIndex.Text = "Nifty" : txtSymbolIndex.SelectAll()
        Else
            txtSymbolIndex.Text = ""
        End If
        txtSymbolIndex.Focus()
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the name box acts as the Save button.
            btnSavePortfolio.PerformClick()
        End If
    End Sub

    Private Sub frmPortfolio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txtSymbolIndex_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSymbolIndex.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the symbol box runs the same Edit/Save step as the Edit button, without
            ' that button's exception handler.
            SetRecord()
        End If
    End Sub

#End Region

End Class
