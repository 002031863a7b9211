Imports Constants
Imports Constants.General
Imports Infrastructure
Imports Utilities
Imports Utilities.UtilityKeyEvents

Partial Public Class frmContractNseCurrency
    Inherits GUI.cmpForm

    Private Sub frmContractNseCurrency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilitiesHelper.UtilityScript.GetInstance

        'Get All Symbols of Exchange ,Market-Currency,Expiry Date.
        'Expiry Dates
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_NSE_VALUE, General.SELRANEX_CURRENCY_VALUE)
        'Get All the scrip Symbols.
        Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_NSE_VALUE, General.SELRANEX_DERIVATIVE_VALUE)

        'First disable all controls on the panel pnlAllControls
        EnableDisableControls(Me.tapNSEContract.Controls, False)
        'Show the find control
        ShowDockableMsgPnl(Me, pnlFindContract, "NSECurrency Contract", 3, pnlAllControls, dockmanger)

    End Sub

    ''' <summary>
    ''' Function for the contract id of the contract
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngNSEContractId
        End Get
        Set(ByVal Value As Long)
            mlngNSEContractId = Value
        End Set
    End Property


    ''' <summary>
    ''' Sub used to Assign tag for objects
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeComponentCustom()

        'To Add Tags to user controls.
        'Numeric tag used to limit the textbox to numeric and decimal values 
        Me.txtNCCContractToken.Tag = General.NUMERIC_TAG
        Me.txtNCCCALevel.Tag = General.NUMERIC_TAG
        Me.txtNCCPermittedToTrade.Tag = General.NUMERIC_TAG
        Me.txtNCCWarningQty.Tag = General.NUMERIC_TAG
        Me.txtNCCVolFreezeQty.Tag = General.NUMERIC_TAG
        Me.txtNCCEligibilityNormalMarket.Tag = General.NUMERIC_TAG
        Me.txtNCCTradingStatusOddLot.Tag = General.NUMERIC_TAG
        Me.txtNCCTradingStatusAuvtionMarket.Tag = General.NUMERIC_TAG
        Me.txtNCCIssueRate.Tag = General.NUMERIC_TAG
        Me.txtNCCBoardLotQty.Tag = General.NUMERIC_TAG
        Me.txtNCCTickSize.Tag = General.NUMERIC_TAG
        Me.txtNCCEligibilityNormalMarket.Tag = General.NUMERIC_TAG
        Me.txtNCCOldToken.Tag = General.NUMERIC_TAG
        Me.txtNCCAssetToken.Tag = General.NUMERIC_TAG
        Me.txtNCCPurpose.Tag = General.NUMERIC_TAG
        Me.txtNCCSCID.Tag = General.NUMERIC_TAG

        'Disable the button until contracts have been found
        Me.btnGetSelectedContract.Enabled = False

        'Disable all contract related controls unit user selects one contract to modify
        EnableDisableControls(Me.tapNSEContract.Controls, False)

        'Map special key press events for the whole dialog
        MapSpecialKeyPressEvent(Me.Controls)

    End Sub


    Private Sub ResetAllControls()

        ' Clears only the contract fields; the search fields keep their values, unlike
        ' ResetSearchPanel.
        ResetControls(Me.tapNSEContract.Controls)

    End Sub

    Public Sub ResetSearchPanel()

        ResetControls(Me.tapNSEContract.Controls)

        txtSymbol.Text = ""
        'Get All the scrip Symbols of the scrip.
        Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_NSE_VALUE, General.SELRANEX_DERIVATIVE_VALUE)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""

        dockmanger.ShowAllContents()

    End Sub
    ''' <summary>
    ''' Function to Fetch Data.
    ''' as user selects a contract from the list of possible contracts 
    ''' In order to give him an option to change all contracts related data
    ''' Following step why understood by.
    ''' 1. Here we fetch all the data using GDFS using the contract id 
    ''' 2. This data is stored in Recordhelper
    ''' 3. Then we fill the control with this 
    ''' 4. AND ALSO every control has a tag variable 
    ''' THIS TAG VARIABLE GIVES US THE SCRIP FIELD ASSOCIATED WITH THE CONTROL.
    ''' SO after FillConrolsWithValues for every control with a field name we will have 
    ''' The corresponding field value that has been saved in the control. 
    ''' So when user Saves the form 
    '''  we do not need to build the fieldvalue string from the control 
    '''  (just because tag is populated we have the corresponding scrip field we need to fillin the field 
    ''' and the value is stored in the controls value)
    ''' If user changes some value in the contrl during modify then that value is automatically saved in 
    ''' the controls value. 
    '''(Hence tag has a meaning in this form)
    ''' </summary>
    ''' <remarks></remarks>
    Private Function FetchAllData() As Boolean
        Dim lstrFields(3) As String
        Dim lstrData(3) As String
        Dim lstrResult As String

        ' Zero or a negative id means no contract is chosen, and no server call is made.
        If mlngNSEContractId <= 0 Then Return False
        Me.Cursor = Cursors.WaitCursor

        lstrFields(0) = "NCCID"
        lstrData(0) = mlngNSEContractId

        Try

            lstrResult = mobjGetDataForStock.GetDataFromServer("ListNSECurrencyContract", lstrFields, lstrData, False, Nothing)

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECurrency inside  FetchAllData" & ex.Message)
            ResetAllControls()
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            Return False

        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' "1" as the first character marks an error, and the message starts at index 1 here.
        If lstrResult.Substring(0, 1) = "1" Then

            Me.Cursor = Cursors.Default
            'This message box is shown when the dataset is empty .
            CommonDialog.MyMessage.Show(lstrResult.Substring(1), "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            Return False
        Else
            ' Kept in a field because FillConrolsWithValues reads it after this returns.
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
        End If

        Me.Cursor = Cursors.Default
        Return True

    End Function


    ''' <summary>
    ''' Function it populate the value in the list based on the 
    ''' Record Helper which is send to the function 
    ''' </summary>
    ''' <param name="pobjRecordHelper"></param>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lintCount As Integer, lintTotalRows As Integer
        Dim lstrExpiryDate As String, lstrSymbol As String
        Dim lstrStrikePrice As String, lstrOptionType As String
        Dim lstrContractId As String, lstrTokenNumber As String
        Dim lstrInstrumentType As String

        Me.lstContract.SuspendLayout()
        Me.lstContract.Items.Clear()
        Try
            Dim lobjItemadd As ContractItem

            FillUserHeader()
            ' Rows before ROW_DATA_START are header rows, so data rows exist only when the count
            ' is larger.
            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then
                lintTotalRows = pobjRecordHelper.numberOfRecords()

                For lintCount = ROW_DATA_START To (lintTotalRows - 1)

                    lstrContractId = pobjRecordHelper.getFieldByName(lintCount, Constants.NSEContractBean.f_Id)
                    lstrTokenNumber = pobjRecordHelper.getFieldByName(lintCount, Constants.NSEContractBean.f_Token)
                    lstrInstrumentType = pobjRecordHelper.getFieldByName(lintCount, Constants.NSEContractBean.f_InstrumentType)
                    lstrSymbol = pobjRecordHelper.getFieldByName(lintCount, Constants.NSEContractBean.f_Symbol)

                    lstrExpiryDate = pobjRecordHelper.getFieldByName(lintCount, Constants.NSEContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintCount, Constants.NSEContractBean.f_StrikePrice)
                    lstrOptionType = pobjRecordHelper.getFieldByName(lintCount, Constants.NSEContractBean.f_OptionType)

                    lobjItemadd = New ContractItem(lstrContractId, lstrSymbol, lstrInstrumentType, lstrExpiryDate, lstrStrikePrice, lstrOptionType, lstrTokenNumber)

                    lstContract.Items.Add(lobjItemadd)

                Next

            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECurrency inside  FillContractListBox" & ex.Message)
        Finally
            'Set mouse cursor to default cursor.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        Try
            Dim lobjContract As ContractItem
            If Me.lstContract.SelectedItems.Count = 0 Then 'When user has not selected any item from the list
                CommonDialog.MyMessage.Show("Please select some contract first.", "", Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            End If

            ' Always true here, because the empty selection has already exited.
            If Me.lstContract.SelectedItems.Count > 0 Then
                'Enable all the controls on the tabpage for the contract
                Me.tapNSEContract.Enabled = True
                'Get the Object contained the contract id of the contract to be modified
                lobjContract = CType(Me.lstContract.SelectedItems.Item(0), ContractItem)
                'Set the ID property of the form with the contract Id selected by the user
                mlngNSEContractId = CLng(lobjContract.Id)
                'Fetch the contract related data using the contract id
                'this data will be stored in a record helper object used by the filling routine
                If FetchAllData() Then
                    ' Fills only after a successful fetch. An error reply leaves the previous
                    ' values in the controls; a fetch that throws clears them.
                    FillConrolsWithValues(Me.tapNSEContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If

            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Dim pstrResult As String
        Dim lrecHelper As RecordSplitter.RecordHelper
        Dim lstrData(7) As String
        Dim lstrFieldNames(7) As String
        Dim lstrContractsList As String
        Dim lstrExpDate As String
        pstrResult = ""

        Me.Cursor = Cursors.WaitCursor
        Try
            If txtSymbol.Text = "" Then
                CommonDialog.MyMessage.Show("Please enter the Symbol", "", Me.Text, CommonDialog.CustomDialogIcons.Warning)
                txtSymbol.Focus()
                Exit Sub
            End If
            lstrFieldNames(0) = SearchConstants.PARAMSYMBOL
            lstrData(0) = txtSymbol.Text

            lstrFieldNames(1) = SearchConstants.PARAMINSTRUMENTTYPE
            lstrData(1) = txtInstrumentName.Text

            lstrFieldNames(2) = SearchConstants.PARAMEXPIRYDATE
            ' The picked expiry is turned into the long form the server search expects for this
            ' exchange and market.
            lstrExpDate = mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_NSE_VALUE, ctlExpiryDate.ExpiryDate, General.SELRANEX_CURRENCY_VALUE)
            lstrData(2) = lstrExpDate

            lstrFieldNames(3) = SearchConstants.PARAMOPTIONTYPE
            lstrData(3) = txtOptionType.Text

            lstrFieldNames(4) = SearchConstants.PARAMCONTRACTID
            lstrData(4) = txtToken.Text

            Try
                ' If the call throws, the error is logged and shown, and the search ends here.
                pstrResult = mobjGetDataForStock.GetDataFromServer("NseCurrencyContractSearch", lstrFieldNames, lstrData, False, Nothing)
            Catch ex As Exception
                Logger.WriteLog("Error in frmContractNSECurrency inside  btnFind_Click" & ex.Message)
                CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try


            ' The server marks a failed search with "1" as the first character; characters 2 to 5
            ' reading "NULL" mean no match. Either way the text from index 2 on is shown as the
            ' message. A result shorter than six characters makes Substring throw, and the outer
            ' Catch only logs it.
            If (pstrResult.Substring(0, 1) <> "1") And (pstrResult.Substring(2, 4).ToUpper <> "NULL") Then

                ' The reply has no header row, so one is spliced in after its first "~": a column
                ' count and the seven field names read in FillContractListBox. For example
                ' "AB~rows" becomes "AB~7|~NCCID|NCCToken|...|NCCOptionType~rows". A reply with no
                ' "~" makes Substring throw.
                lstrContractsList = pstrResult.Substring(0, pstrResult.IndexOf("~")) & "~" & "7" & "|~" _
                & "NCCID|NCCToken|NCCInstrumentName|NCCSymbol|NCCExpiryDate|NCCStrikePrice|NCCOptionType" _
                 & pstrResult.Substring(pstrResult.IndexOf("~"))

                lrecHelper = New RecordSplitter.RecordHelper(lstrContractsList)
                ' Selecting a contract is only enabled once a search has returned rows.
                Me.btnGetSelectedContract.Enabled = True
                FillContractListBox(lrecHelper)
            Else

                CommonDialog.MyMessage.Show(pstrResult.Substring(2), "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECurrency inside  btnFind_Click" & ex.Message)
        Finally
            'Set mouse cursor to default cursor.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' Width 0 hides the contract id while keeping it in the item for
        ' btnGetSelectedContract_Click.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)

    End Sub


    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim lobjSortClass As New InheritedList.InheritedList.SortClass
        Try
            lobjSortClass.column = e.Column
            ' A second click on the same column sorts the other way. Resetting to -1 makes a third
            ' click sort the first way again.
            If mintSelectedCol = e.Column Then
                lobjSortClass.AltSort = True
                mintSelectedCol = -1

            Else
                mintSelectedCol = e.Column
            End If
            ' Assigning a sorter sorts the items at once, so no separate Sort call is needed.
            Me.lstContract.ListViewItemSorter = lobjSortClass

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECurrency inside  lstContract_ColumnClick" & ex.Message)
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
            ' A token of 0 means no token filter, so the box is left empty rather than showing
            ' "0".
            If plngToken = 0 Then txtToken.Text = "" Else txtToken.Text = plngToken
            dockmanger.HideAllContents()

            ' This runs the search at once, so the list count below reflects this search.
            lstContract.Items.Clear()
            btnFind.PerformClick()
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                btnGetSelectedContract_Click(Me, EventArgs.Empty)
            Else
                ' With no match the contract fields are cleared, but the fetch below still runs
                ' with the passed token.
                btnClearAll_Click(Me, EventArgs.Empty)
            End If
            ' The fetch below looks up NCCID with the passed token and replaces the id set by the
            ' selection above. A token of 0 makes FetchAllData return False, so the controls keep
            ' what the selection filled in.
            mlngNSEContractId = plngToken

            If FetchAllData() Then

                pnlFind.Visible = False
                pnlFindContract.Visible = False

                FillConrolsWithValues(Me.tapNSEContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECurrency inside  ShowContracts" & ex.Message)
            Exit Sub
        Finally
            'Set mouse cursor to default cursor.
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub frmContractNseCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub pnlFindContract_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFindContract.VisibleChanged
        If pnlFindContract.Visible = False Then
            ' MinimumSize is lowered before the width so the new width is not held at the old
            ' minimum. Showing the panel again does not widen the form back.
            Me.MinimumSize = New System.Drawing.Size(Me.Width - Me.pnlFindContract.Width, Me.Height)
            Me.Width = Me.Width - Me.pnlFindContract.Width
        End If
    End Sub

    Public Enum SearchParameters As Integer
        Symbol
        InstrumentName
        ExpiryDate
        OptionType
        Token
        ''' <summary>
        ''' SIZE equals the number of members above it, which is 5.
        ''' </summary>
        SIZE
    End Enum

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        'On losing focus on scrip name field.
        'Get symbol of the selected scrip name.
        'Fetch expirydates of the particular scripCode
        If mobjUtilityScrip IsNot Nothing Then
            ' mobjUtilityScrip is set only in Load, so the check skips the lookup if focus leaves
            ' before then. The expiry list is narrowed to the typed symbol and instrument.
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_NSE_VALUE, General.SELRANEX_CURRENCY_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub
End Class
