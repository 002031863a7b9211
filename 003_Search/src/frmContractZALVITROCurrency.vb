' This form searches the currency contracts of one exchange and shows the full details of a chosen
' contract. On load it fills the symbol choices and expiry dates for the exchange named by the
' Exchange property, disables the detail tab and shows a dockable search panel. Find or
' ShowContracts sends the search fields to a servlet, inserts a column header into the reply and
' lists the rows in lstContract. Picking a row stores its Id, and FetchAllData loads that record
' into mobjRecordHelper, which then fills the detail controls. Is_USECurrency chooses the servlet
' pair for both requests, and Exchange must be set before Load because every lookup maps it to an
' exchange id.
Imports CommonDialog
Imports DataForStocks
Imports Utilities
Imports InheritedList
Imports Infrastructure
Public Class frmContractZALVITROCurrency
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Holds the parsed detail reply from the last FetchAllData that returned True.
    ''' GetSelectedZALVITROCurrencyContractDetails reads it only after such a call.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Key sent to the detail servlet. FetchAllData refuses zero or negative values, so a contract
    ''' must be selected first.
    ''' </summary>
    Dim mlngZALVITROCurrencyContractId As Long
    ''' <summary>
    ''' Last column sorted in normal order. It is set to -1 after a reversed sort, so the next click
    ''' on that same column sorts it normally again.
    ''' </summary>
    Private mintSelectedCol As Integer
    Dim mobjGetDataForStock As GetDataForStocks
    Dim mobjUtilityScrip As UtilitiesHelper.UtilityScript
    Dim mobjUtilityEMS As UtilitiesHelper.UtilityEMS

#Region "Enumerations"
    ''' <summary>
    ''' Slot indexes into the key and value arrays built by FillListView. Symbol is 0 through
    ''' ContractID at 4, so SIZE comes out as 5.
    ''' </summary>
    Public Enum FetchParameters
        Symbol = 0
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

#End Region

    ''' <summary>
    ''' The designer setup must run first, because the custom setup tags and hooks controls that it
    ''' creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Private Sub frmContractZALVITROCurrency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance()
        mobjUtilityScrip = UtilitiesHelper.UtilityScript.GetInstance()
        mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance()

        ' Loads the expiry dates for the whole currency segment of the exchange.
        ' txtSymbol_LostFocus later narrows them to the typed symbol.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(Exchange), Constants.General.SELRANEX_CURRENCY_VALUE)

        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(mobjUtilityEMS.GetExchangeId(Exchange), _
                                                           Constants.General.SELRANEX_CURRENCY_VALUE)
        ' The detail tab stays disabled until a contract is picked. The Get button stays off until
        ' a search has filled the list.
        EnableDisableControls(tabZALVITROCurrencyContract.Controls, False)
        btnGetSelectedContract.Enabled = False
        Dim strExchangeString As String = String.Empty
        strExchangeString = mobjUtilityEMS.GetExchangeString(mobjUtilityEMS.GetExchangeId(Exchange))
        tabZALVITROCurrencyContract.Text = strExchangeString & " Currency Contract "
        ShowDockableMsgPnl(Me, pnlFindContract, Microsoft.VisualBasic.UCase(strExchangeString) & " Currency Contract", 3, pnlAllControls, dockmanger)
    End Sub
    Public Property Id() As Long
        Get
            Return (mlngZALVITROCurrencyContractId)
        End Get
        Set(ByVal Value As Long)
            mlngZALVITROCurrencyContractId = Value
        End Set
    End Property
    Private Sub InitializeComponentCustom()
        txtBCCToken.Tag = Constants.General.NUMERIC_TAG
        txtBCCMarketLot.Tag = Constants.General.NUMERIC_TAG
        txtBCCTickSize.Tag = Constants.General.NUMERIC_TAG

        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

#Region "Private Functions"
    ''' <summary>
    ''' After trimming, only "1" or "Y" checks the box. Anything else, including "y" or an empty
    ''' string, unchecks it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)
        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub
    Private Sub ResetAllControls()
        ResetControls(tabZALVITROCurrencyContract.Controls)
    End Sub

    ''' <summary>
    ''' Clears both the detail and search fields and reloads the symbol choices. ShowAllContents
    ''' undoes the HideAllContents done by ShowContracts.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetControls(tabZALVITROCurrencyContract.Controls)
        txtSymbol.Text = String.Empty
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(mobjUtilityEMS.GetExchangeId(Exchange), _
                                                                    Constants.General.SELRANEX_CURRENCY_VALUE)
        txtInstrumentName.Text = String.Empty
        txtToken.Text = String.Empty
        txtOptionType.Text = String.Empty
        ctlExpiryDate.Text = String.Empty
        dockmanger.ShowAllContents()
    End Sub
    ''' <summary>
    ''' Sends only the Id key and value, in slot 0 of the four-slot arrays. It stores the parsed
    ''' reply in mobjRecordHelper and returns True only when the request succeeds and the reply does
    ''' not begin with "1".
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim lstrKeys(3) As String
        Dim lstrValues(3) As String
        Dim lstrResult As String


        If mlngZALVITROCurrencyContractId <= 0 Then Return False

        Cursor = Cursors.WaitCursor
        lstrKeys(0) = Constants.ZALVITROCurrencyContractBean.f_Id
        lstrValues(0) = CStr(mlngZALVITROCurrencyContractId)
        Try
            ' This String property is tested as a Boolean through implicit conversion. A value
            ' converting to False selects the NTA servlet, and any other convertible value selects
            ' the ZALVITRO servlet.
            If Is_USECurrency Then
                lstrResult = mobjGetDataForStock.GetDataFromServer(Constants.ZALVITROCurrencyContractBean.SERVLET_NAME_GET_ZALVITRO_Currency_CONTRACT_DETAILS, lstrKeys, lstrValues, False, Nothing)
            Else
                lstrResult = mobjGetDataForStock.GetDataFromServer("ListNTACurrencyContracts", lstrKeys, lstrValues, False, Nothing)
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside FetchAllData" & ex.Message)
            Return False
        Finally
            ' This resets the cursor on every path, including the early Return in the Catch block.
            Cursor = Cursors.Default
        End Try
        ' A reply that starts with "1" is an error, and the text after that first character is
        ' shown to the user. An empty reply would throw here, and the caller's handler would log
        ' it.
        If lstrResult.Substring(0, 1) = "1" Then

            Cursor = Cursors.Default
            MyMessage.Show(lstrResult.Substring(1), "", Me.Text, CommonDialog.CustomDialogIcons.InformationIcon)
            Return False
        End If

        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
        Cursor = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the columns, then adds one ContractItem for each record from ROW_DATA_START onward.
    ''' Records before that index are header rows, so the list stays empty unless there is at least
    ''' one more record.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            FillUserHeader()
            Dim lintNumberOfRecords, lintRow As Integer
            Dim lstrId, lstrExpiryDate, lstrInstrumentType As String
            Dim lstrOptionType, lstrStrikePrice, lstrSeriesCode, lstrToken As String

            If pobjRecordHelper.numberOfRecords() > Constants.General.ROW_DATA_START Then
                lintNumberOfRecords = pobjRecordHelper.numberOfRecords()

                For lintRow = Constants.General.ROW_DATA_START To lintNumberOfRecords - 1
                    lstrId = pobjRecordHelper.getFieldByName(lintRow, Constants.ZALVITROCurrencyContractBean.f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(lintRow, Constants.ZALVITROCurrencyContractBean.f_Token)
                    lstrInstrumentType = pobjRecordHelper.getFieldByName(lintRow, Constants.ZALVITROCurrencyContractBean.f_InstrumentType)
                    lstrSeriesCode = pobjRecordHelper.getFieldByName(lintRow, Constants.ZALVITROCurrencyContractBean.f_SeriesCode)
                    lstrExpiryDate = pobjRecordHelper.getFieldByName(lintRow, Constants.ZALVITROCurrencyContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintRow, Constants.ZALVITROCurrencyContractBean.f_StrikePrice)
                    ' The Option Type column is filled from the option style field.
                    lstrOptionType = pobjRecordHelper.getFieldByName(lintRow, Constants.ZALVITROCurrencyContractBean.f_OptionStyle)
                    ' Arguments go in column order: id, series code, instrument, expiry, strike,
                    ' option and token. As a result, the series code appears under the Symbol
                    ' header.
                    lstContract.Items.Add(New ContractItem(lstrId, lstrSeriesCode, lstrInstrumentType, lstrExpiryDate, lstrStrikePrice, lstrOptionType, lstrToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside FillContractListBox" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Uses only the first selected item. It enables the tab, sets the contract id and fetches its
    ''' record. Only on success does it fill the tab's controls from the data row, with field names
    ''' taken from the column-name row.
    ''' </summary>
    Private Sub GetSelectedZALVITROCurrencyContractDetails()
        Try
            If lstContract.SelectedItems.Count > 0 Then
                tabZALVITROCurrencyContract.Enabled = True
                Dim lobjContractItem As ContractItem
                lobjContractItem = DirectCast(lstContract.SelectedItems(0), ContractItem)
                mlngZALVITROCurrencyContractId = CLng(lobjContractItem.Id)
                If FetchAllData() Then
                    FillConrolsWithValues(tabZALVITROCurrencyContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            ' The log text names the button handler, although this method is also reached by a
            ' double-click and by ShowContracts.
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside btnGetSelectedContract_Click" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
#End Region
    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedZALVITROCurrencyContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Validates the symbol, then fills five named slots (symbol, instrument, long-form expiry,
    ''' option type, token) and sends them to the search servlet. Any rows it returns replace the
    ''' list.
    ''' </summary>
    Private Sub FillListView()
        Dim lstrKeys(7) As String
        Dim lstrValues(7) As String
        Dim lstrResult, lstrParsedString As String

        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()
        Try
            ' Only the symbol is required. Other fields may be empty and are still sent.
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CommonDialog.CustomDialogIcons.ExclamationIcon)
                txtSymbol.Focus()
                Exit Sub
            End If

            lstrKeys(FetchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            lstrValues(FetchParameters.Symbol) = txtSymbol.Text

            lstrKeys(FetchParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            lstrValues(FetchParameters.InstrumentType) = txtInstrumentName.Text

            lstrKeys(FetchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' Converts the picked expiry into the long form the exchange lookup expects.
            lstrValues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(Exchange), ctlExpiryDate.ExpiryDate, "")

            lstrKeys(FetchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            lstrValues(FetchParameters.OptionType) = txtOptionType.Text

            lstrKeys(FetchParameters.ContractID) = Constants.SearchConstants.PARAMCONTRACTID
            ' The token box supplies the contract-id parameter.
            lstrValues(FetchParameters.ContractID) = txtToken.Text
            lstrResult = String.Empty
            Try
                If Is_USECurrency Then
                    lstrResult = mobjGetDataForStock.GetDataFromServer(
                           Constants.ZALVITROCurrencyContractBean.SERVLET_NAME_ZALVITRO_CURRENCY_CONTRACTS_SEARCH, lstrKeys, lstrValues, False, Nothing)
                Else
                    lstrResult = mobjGetDataForStock.GetDataFromServer(
                         "NTACurrencyContractsSearch", lstrKeys, lstrValues, False, Nothing)
                End If
            Catch ex As Exception
                ' After a failure, lstrResult stays empty, so the check below throws and the outer
                ' handler logs it.
                MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.InformationIcon)
            End Try

            ' A reply is accepted only when it does not start with "1" and its characters at
            ' indexes 2 to 5 do not read NULL in any case. Otherwise the text from index 2 onward
            ' is shown as a message.
            If lstrResult.Substring(0, 1) <> "1" AndAlso lstrResult.Substring(2, 4).ToUpper <> "NULL" Then
                ' Splices a header of BCC column names in at the first "~". For example, "A~rows"
                ' becomes "A~7|~BCCID|…|BCCOptionStyle~rows". FillContractListBox looks fields up
                ' by these names.
                lstrParsedString = lstrResult.Substring(0, lstrResult.IndexOf("~")) & _
                                    "~7|~BCCID|BCCToken|BCCInstrumentType|BCCSeriesCode|BCCExpiryDate|BCCStrikePrice|BCCOptionStyle" & _
                                    lstrResult.Substring(lstrResult.IndexOf("~"))
                lobjRecordHelper = New RecordSplitter.RecordHelper(lstrParsedString)
                FillContractListBox(lobjRecordHelper)
                btnGetSelectedContract.Enabled = True
            Else
                MyMessage.Show(lstrResult.Substring(2), "", Me.Text, CommonDialog.CustomDialogIcons.InformationIcon)
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside  btnFind_Click" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Clears only the detail tab and leaves the search fields and list intact, unlike
    ''' ResetSearchPanel.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    Private Sub FillUserHeader()

        lstContract.Columns.Clear()
        ' A zero width hides the Id column while keeping it as the first column.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' The first click on a column sorts it normally. A second click on the same column sets
    ''' AltSort for the opposite order, and a third click starts over.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

        Dim objHLVColumnSorter As New InheritedList.InheritedList.SortClass
        Try
            objHLVColumnSorter.column = e.Column
            If mintSelectedCol = e.Column Then
                objHLVColumnSorter.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            lstContract.ListViewItemSorter = objHLVColumnSorter
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside lstContract_ColumnClick" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Public Property Exchange() As String
        Get
            Return _Exchange
        End Get
        Set(ByVal Value As String)
            _Exchange = Value
        End Set
    End Property

    ''' <summary>
    ''' A String is tested as a Boolean in FetchAllData and FillListView, so a value that cannot be
    ''' converted would throw there.
    ''' </summary>
    Public Property Is_USECurrency As String
        Get
            Return _Is_USECurrency
        End Get
        Set(ByVal Value As String)
            _Is_USECurrency = Value
        End Set
    End Property
    Dim _Exchange, _Is_USECurrency As String

    ''' <summary>
    ''' Fills the search fields from code, runs the search, and loads the first result's details
    ''' when there are any.
    ''' </summary>
    Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long, pIs_USECurrency As Long)
        Try
            ' The Long is implicitly converted to a String, so 0 becomes "0". That tests False and
            ' selects the NTA servlets.
            Is_USECurrency = pIs_USECurrency
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 means no token filter, so the box is left empty.
            If plngToken = 0 Then
                txtToken.Text = String.Empty
            Else
                txtToken.Text = plngToken
            End If
            ' Hides the dockable search panel so only the results and details show.
            If dockmanger IsNot Nothing Then dockmanger.HideAllContents()
            FillListView()
            ' The list can also be empty when FillListView exits early on a blank symbol or an
            ' error reply. In those cases the details are cleared.
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedZALVITROCurrencyContractDetails()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside ShowContracts" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form.
    ''' </summary>
    Private Sub frmContractZALVITRO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedZALVITROCurrencyContractDetails()
    End Sub
    ''' <summary>
    ''' Narrows the expiry dates to the typed symbol and instrument. The Nothing check skips this
    ''' when focus moves before Load has created the helpers.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If mobjUtilityScrip IsNot Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(mobjUtilityEMS.GetExchangeId(Exchange), _
                                                                        Constants.General.SELRANEX_CURRENCY_VALUE, _
                                                                        txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub
End Class
