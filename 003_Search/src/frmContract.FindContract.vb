' Partial form logic for searching NSE derivative contracts and showing one contract's full
' details. On load it fills the symbol and expiry-date choices and locks the detail tab.
' btnFind_Click posts the search fields to the server, adds column names to the reply and lists
' the matches. Picking a match stores its id in mlngNSEContractId; FetchAllData then loads that
' record into mobjRecordHelper, which fills the detail controls. ShowContracts lets other screens
' run the same sequence in code, starting from given values.
Imports Constants
Imports Constants.General
Imports Constants.NSEContractBean
Imports RecordSplitter
Imports GUI
Imports DataForStocks
Imports System.Windows.Forms
Imports CommonDialog
Imports Infrastructure
Imports Utilities
Imports Utilities.UtilitiesHelper

Partial Public Class frmContract
	Inherits GUI.cmpForm

    Private Sub frmContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both helpers come from GetInstance, so every form shares the same data-access and
        ' script-utility objects.
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtiliytScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.FetchScriptExpiryDates(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE)
        txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE, "", "", False, False, "", "")
        ' The detail tab stays disabled until a contract is chosen; btnGetSelectedContract_Click
        ' enables it again.
        EnableDisableControls(tapNSEContract.Controls, False)
        ShowDockableMsgPnl(Me, pnlFindContract, "NSEContract Search.", 3, pnlAllControls, dockmanger)
    End Sub

	''' <summary>
	''' Setting Id only stores the contract id that FetchAllData sends to the server; it does not
	''' fetch or refresh anything itself.
	''' </summary>
	Public Property Id() As Long
		Set(ByVal Value As Long)
			mlngNSEContractId = Value
		End Set
		Get
			Return mlngNSEContractId
		End Get
	End Property

	Private Sub InitializeComponentCustom()
		txtNCNToken.Tag = NUMERIC_TAG
		txtNCNCALevel.Tag = NUMERIC_TAG
		txtNCNPermittedToTrade.Tag = NUMERIC_TAG
		txtNCNWarningPercent.Tag = NUMERIC_TAG
		txtNCNFreezePercent.Tag = NUMERIC_TAG
		txtNCNNormalStatus.Tag = NUMERIC_TAG
		txtNCNOddlotStatus.Tag = NUMERIC_TAG
		txtNCNAuctionStatus.Tag = NUMERIC_TAG
		txtNCNIssueRate.Tag = NUMERIC_TAG
		txtNCNBoardLotQuantity.Tag = NUMERIC_TAG
		txtNCNTickSize.Tag = NUMERIC_TAG
		txtNCNEligibilityIndicator.Tag = NUMERIC_TAG
		txtNCNOldToken.Tag = NUMERIC_TAG
		txtNCNAssetToken.Tag = NUMERIC_TAG
		txtNCNPurpose.Tag = NUMERIC_TAG
		txtNCNSCID.Tag = NUMERIC_TAG
		btnGetSelectedContract.Enabled = False
		EnableDisableControls(tapNSEContract.Controls, False)
		MapSpecialKeyPressEvent(Me.Controls)
	End Sub

	'************************************************************************************************
	'Routine Name	: ResetAllControls() 
	'Description	: This method is used to reset all controls.
	'************************************************************************************************
	Private Sub ResetAllControls()
		' This clears only the detail tab's controls; ResetSearchPanel also clears the search
		' fields.
		ResetControls(Me.tapNSEContract.Controls)
	End Sub

	'************************************************************************************************
	'Routine Name	: ResetSearchPanel
	'Description	: Calls resetControls recursively-only for Seach Panel.
	'************************************************************************************************
	Public Sub ResetSearchPanel()
		ResetAllControls()
		txtSymbol.Text = ""
		' The symbol list is reloaded with empty filters, so all NSE derivative symbols are
		' offered again.
		txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE, "", "", False, False, "", "")
        txtInstrumentName.Text = ""
		ctlExpiryDate.Text = ""
		txtOptionType.Text = ""
		txtToken.Text = ""
        dockmanger.ShowAllContents()
    End Sub
    Private Function FetchAllData() As Boolean

        Dim lstrHeader(3) As String
        Dim lstrHeaderValues(3) As String
        Dim lstrResult As String

        ' A zero or negative id means no contract has been picked, so no request is sent and the
        ' caller skips filling the detail controls.
        If mlngNSEContractId <= 0 Then
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor

        lstrHeader(0) = f_Id
        lstrHeaderValues(0) = mlngNSEContractId

        Try
            lstrResult = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_LIST_NSE_CONTRACT, lstrHeader, lstrHeaderValues, False, Nothing)
        Catch exp As Exception
            Logger.WriteLog("Error in frmContract in FetchAllData" & exp.Message)
            ResetAllControls()
            MyMessage.Show(exp.Message, "", Me.Text, CustomDialogIcons.cdiError)
            Return False

        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' A reply starting with "1" is an error, and its text starts at the second character; any
        ' other reply is treated as record data.
        If lstrResult.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(lstrResult.Substring(1), "", Me.Text, CustomDialogIcons.cdiError)
            Return False
        Else
            ' The parsed reply is kept in a field because btnGetSelectedContract_Click reads
            ' mobjRecordHelper after this returns True.
            mobjRecordHelper = New RecordHelper(lstrResult)
            Me.Cursor = Cursors.Default
            Return True
        End If


    End Function
	Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)

		Dim llngNumberOfRecords As Integer
		Dim lintCounter As Integer

		Dim lstrSymbol As String
		Dim lstrInstrument As String
		Dim lstrExpiryDate As String
		Dim lstrStrikePrice As String
		Dim lstrOptionType As String
        Dim lstrToken As String
        Dim lstrId As String

		lstContract.SuspendLayout()
		lstContract.Items.Clear()

		Try

            ' The columns are rebuilt on every fill, in the same order as the ContractItem
            ' constructor arguments below.
            FillUserHeader()

			' Rows before ROW_DATA_START hold header data. For example, with five records and a
			' start index of 2, rows 2, 3 and 4 are listed, and with two or fewer records the list
			' stays empty.
			If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then
				llngNumberOfRecords = pobjRecordHelper.numberOfRecords

				For lintCounter = ROW_DATA_START To llngNumberOfRecords - 1
                    lstrId = pobjRecordHelper.getFieldByName(lintCounter, f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(lintCounter, f_Token)
                    lstrInstrument = pobjRecordHelper.getFieldByName(lintCounter, f_InstrumentType)
                    lstrSymbol = pobjRecordHelper.getFieldByName(lintCounter, f_Symbol)
					lstrExpiryDate = pobjRecordHelper.getFieldByName(lintCounter, f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintCounter, f_StrikePrice)
                    lstrOptionType = pobjRecordHelper.getFieldByName(lintCounter, f_OptionType)
                    lstContract.Items.Add(New ContractItem(lstrId, lstrSymbol, lstrInstrument, lstrExpiryDate, lstrStrikePrice, lstrOptionType, lstrToken))
                Next
            End If

            lstContract.ResumeLayout()

        Catch exp As Exception
            Logger.WriteLog("Error in frmContract inside FillContractListBox" & exp.Message)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
	Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
		Dim lobjContractitem As ContractItem

		Try
			If lstContract.SelectedItems.Count = 0 Then
				Call MyMessage.Show("Please select some contract first.", "", Me.Text, CustomDialogIcons.cdiInformation)
			Else
				If lstContract.SelectedItems.Count > 0 Then
					tapNSEContract.Enabled = True

					' Only the first selected item is used, so a multi-row selection loads just
					' one contract.
					lobjContractitem = lstContract.SelectedItems.Item(0)

					mlngNSEContractId = lobjContractitem.Id

					If FetchAllData() = True Then
						' The stored record fills the detail controls, using ROW_COLUMN_NAME for
						' field names and ROW_DATA_START for the values.
						FillConrolsWithValues(Me.tapNSEContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)
					End If
				End If
			End If
		Catch exp As Exception
			Me.Cursor = Cursors.Default
			MyMessage.Show(exp.Message, "", Me.Text, CustomDialogIcons.cdiError)
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
		Dim lobjRecordHelper As RecordHelper
		Dim lstrQuery As String
		Dim lstrParm(7) As String
		Dim lstrParmValues(7) As String
		Dim lstrResult As String
		lstrResult = ""

		Me.Cursor = Cursors.WaitCursor
		Try
			' The symbol is the only required field; the other search fields may be empty and are
			' sent as they are.
			If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.cdiInformation)
				txtSymbol.Focus()
				Exit Sub
			End If
			'Always assign header as many as parameters, so, that there is no mismatch.

			lstrParm(0) = SearchConstants.PARAMSYMBOL
			lstrParmValues(0) = txtSymbol.Text

            lstrParm(1) = SearchConstants.PARAMINSTRUMENTTYPE
            lstrParmValues(1) = txtInstrumentName.Text

            lstrParm(2) = SearchConstants.PARAMEXPIRYDATE
            ' The expiry date shown in the control is converted to the server's long form before
            ' it is sent.
            lstrParmValues(2) = mobjUtiliytScrip.GetLongExpiryDateForScript(EX_NSE_VALUE, ctlExpiryDate.ExpiryDate, "")

			lstrParm(3) = SearchConstants.PARAMOPTIONTYPE
			lstrParmValues(3) = txtOptionType.Text

			lstrParm(4) = SearchConstants.PARAMCONTRACTID
			lstrParmValues(4) = txtToken.Text

			Try
                lstrResult = mobjGetDataForStock.GetDataFromServer(NSEContractBean.SERVLET_NAME_CONTRACTS_SEARCH, lstrParm, lstrParmValues, False, Nothing)
            Catch exp As Exception
                Logger.WriteLog("Error in frmContract inside btnFind_Click" & exp.Message)
                lstContract.Items.Clear()
                MyMessage.Show(exp.Message, "", Me.Text, CustomDialogIcons.cdiError)
                Exit Sub

            Finally
                Me.Cursor = Cursors.Default
            End Try

			' A leading "1" marks a server error, and "NULL" at positions 2–5 means no match.
			' AndAlso skips the second test for an error reply, so a short error reply is shown.
			If lstrResult.Substring(0, 1) <> "1" AndAlso lstrResult.Substring(2, 4).ToUpper <> "NULL" Then
				' The reply has no column names, so a seven-name header is inserted after its
				' first "~" segment. For a reply "A~rows", the result is
				' "A~7|~NCNID|…|NCNOptionType~rows", which gives RecordHelper names to match
				' against.
				lstrQuery = lstrResult.Substring(0, lstrResult.IndexOf("~")) & "~7|~NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType" & lstrResult.Substring(lstrResult.IndexOf("~"))

				lobjRecordHelper = New RecordHelper(lstrQuery)

				' The Get button is enabled only after a search reply that is not an error, so
				' double-click and Enter do nothing before then.
				btnGetSelectedContract.Enabled = True
				FillContractListBox(lobjRecordHelper)
			Else
				MyMessage.Show(lstrResult.Substring(2), "", Me.Text, CustomDialogIcons.cdiError)
			End If

		Catch exp As Exception
			Me.Cursor = Cursors.Default
            Logger.WriteLog("Error in frmContract inside  btnFind_Click" & exp.Message)


		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
		ResetAllControls()
	End Sub
	Private Sub FillUserHeader()
		lstContract.Columns.Clear()
        ' The Id column has width 0, so it is hidden while still keeping its place in the column
        ' order.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

	Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

		Dim lobjSortClass As InheritedList.InheritedList.SortClass = New InheritedList.InheritedList.SortClass

		Try
			lobjSortClass.column = e.Column
			' Clicking the same column twice in a row sorts it with AltSort and resets
			' mintSelectedCol to -1. For example, clicks on column 2, 2 and 2 sort normal,
			' alternate, then normal again.
			If (mintSelectedCol = e.Column) Then
				lobjSortClass.AltSort = True
				mintSelectedCol = -1
			Else
				mintSelectedCol = e.Column
			End If

            lstContract.ListViewItemSorter = lobjSortClass

        Catch exp As Exception
            Logger.WriteLog("Error in frmContract inside lstContract_ColumnClick" & exp.Message)

		Finally
			Me.Cursor = Cursors.Default
		End Try
    End Sub

    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol

            txtInstrumentName.Text = pstrInstrument

            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType

            ' A token of 0 means no token, so the field is left blank and the search does not
            ' filter by it.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
            Me.MyText = "Contract Details"

            'Hide the contents as the Result needs to be shown on the search grid. For Ex: In order pad
            Me.dockmanger.HideAllContents()
            ' btnFind_Click returns early when the symbol is empty, leaving the list empty.
            lstContract.Items.Clear()
            ' The click handler is called directly, so the search finishes before the list count
            ' below is checked.
            btnFind_Click(Me, System.EventArgs.Empty)

            ' The first match is selected and loaded automatically; if nothing matched, the detail
            ' tab is cleared instead.
            If lstContract.Items.Count > 0 Then
                lstContract.Items.Item(0).Selected = True
                btnGetSelectedContract_Click(Me, System.EventArgs.Empty)
            Else
                btnClearAll_Click(Me, System.EventArgs.Empty)
            End If

        Catch exp As Exception
            Logger.WriteLog("Error in frmContract inside ShowContracts" & exp.Message)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

	Private Sub frmContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then
			Me.Close()
		End If
	End Sub

	Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
		' Double-click and Enter go through PerformClick, which has no effect while the button is
		' disabled, so they cannot load details before a search has succeeded.
		btnGetSelectedContract.PerformClick()
	End Sub

	Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
		If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Enter Then
			btnGetSelectedContract.PerformClick()
		End If
	End Sub

	Private Sub pnlFindContract_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFindContract.VisibleChanged

	End Sub

	''' <summary>
	''' The members follow the order of parameter slots 0 to 4 in btnFind_Click, and SIZE counts
	''' them, giving 5.
	''' </summary>
	Public Enum SearchParameters
		Symbol = 0
        InstrumentName
        ExpiryDate
		OptionType
		Token
		SIZE
	End Enum

	Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
		' The check skips the refresh if the helper has not yet been set in Load.
		If mobjUtiliytScrip Is Nothing = False Then
            ' Leaving the symbol box narrows the expiry-date choices to the typed symbol and
            ' instrument.
            ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.GetExpiryDates(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub
End Class
