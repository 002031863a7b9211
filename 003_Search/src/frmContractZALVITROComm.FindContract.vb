' Lets a user search ZALVITRO commodity contracts by symbol, instrument, expiry, option type and
' token, list the matches, and load one contract's full details into the tab's controls. Find (or
' ShowContracts) runs FillListView, which sends the filters to the search servlet, adds a column
' header to the reply and hands it to FillContractListBox. Picking a row by button, double-click
' or Enter runs GetSelectedContractDetails, which stores the row's Id in mlngBSECOMMContractId.
' FetchAllData then reads that Id, calls the details servlet and keeps the parsed reply in
' mobjRecordHelper for FillConrolsWithValues. Load must run first, because it sets the helpers
' that every server call uses.
Imports InheritedList.InheritedList
Imports CommonDialog
Imports RecordSplitter
Imports DataForStocks
Imports System.Resources
Imports Constants
Imports Utilities
Imports Infrastructure


Partial Public Class frmContractZALVITROComm
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Each member is a slot index into the parameter and value arrays built in FillListView, so
    ''' Symbol is 0 through ContractID at 4; the names and values for one filter must share the same
    ''' index.
    ''' </summary>
    Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

    ''' <summary>
    ''' Sets the two helpers before any search can run; the details tab stays disabled and the
    ''' get-contract button stays off until a search returns rows.
    ''' </summary>
    Private Sub frmContractZALVITROComm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance

        ' The expiry list starts with every ZALVITRO commodities expiry. It is narrowed per symbol when
        ' the symbol box loses focus.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE)
        btnGetSelectedContract.Enabled = False
        EnableDisableControls(Me.tapBSECOMMContract.Controls, False)
        ShowDockableMsgPnl(Me, pnlFindContract, "BSECOMMContracts Search", 3, pnlAllControls, dockmanger)
    End Sub

    ''' <summary>
    ''' The contract id that GetSelectedContractDetails writes and FetchAllData sends; FetchAllData
    ''' refuses any value of zero or below.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngBSECOMMContractId
        End Get
        Set(ByVal value As Long)
            mlngBSECOMMContractId = value
        End Set
    End Property

    Private Sub InitializeComponentCustom()
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Private Sub ResetAllControls()
        ResetControls(Me.tapBSECOMMContract.Controls)
    End Sub

    ''' <summary>
    ''' Unlike ResetAllControls, this also clears every search box, reloads the symbol choices and
    ''' shows the docked contents again, which ShowContracts hides.
    ''' </summary>
    Public Sub ResetSearchPanel()

        ResetControls(Me.tapBSECOMMContract.Controls)
        Me.txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""

        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Returns True only after a successful reply has been parsed into mobjRecordHelper; on a
    ''' thrown error it also resets the tab controls, and on a server error it leaves them as they
    ''' were.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim lstrResult As String
        Dim lstrParams(3) As String
        Dim lstrValues(3) As String

        If mlngBSECOMMContractId <= 0 Then
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor

        lstrParams(0) = ZALVITROCommContractBean.f_Id
        lstrValues(0) = mlngBSECOMMContractId

        Try
            lstrResult = mobjGetDataForStock.GetDataFromServer(ZALVITROCommContractBean.SERVLET_NAME_GET_BSECOMM_CONTRACT_DETAILS, _
                                                         lstrParams, lstrValues)
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractBSECOMM inside FetchAllData" + ex.Message)
            ResetAllControls()
            MyMessage.Show(Text:=ex.Message, Title:=Me.Text, Icon:=CustomDialogIcons.ERR)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' A reply whose first character is "1" is an error, and the rest of the text is the
        ' message shown to the user.
        If lstrResult.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(Text:=lstrResult.Substring(1), Title:=Me.Text, Icon:=CustomDialogIcons.ERR)
            Return False
        End If

        mobjRecordHelper = New RecordHelper(lstrResult)

        Me.Cursor = Cursors.Default

        Return True
    End Function

    ''' <summary>
    ''' Builds the column header even when there are no data rows, so an empty search still leaves a
    ''' list with headings. Rows start at ROW_DATA_START, and the loop runs only when there is at
    ''' least one row past it.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lngIndex As Integer
        Dim lcntRecCount As Integer
        Dim lstrContractCode As String
        Dim lstrExpiryDate As String
        Dim lstrInstrumentName As String
        Dim lstrId As String
        Dim lstrOptionType As String
        Dim lstrToken As String
        Dim lstrStrikePrice As String

        Me.lstContract.SuspendLayout()
        Me.lstContract.Items.Clear()

        Try
            FillUserHeader()
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                lcntRecCount = pobjRecordHelper.numberOfRecords

                For lngIndex = Constants.General.ROW_DATA_START To lcntRecCount - 1
                    lstrId = pobjRecordHelper.getFieldByName(lngIndex, ZALVITROCommContractBean.f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(lngIndex, ZALVITROCommContractBean.f_Token)
                    lstrInstrumentName = pobjRecordHelper.getFieldByName(lngIndex, ZALVITROCommContractBean.f_InstrumentName)
                    lstrContractCode = pobjRecordHelper.getFieldByName(lngIndex, ZALVITROCommContractBean.f_ContractCode)
                    lstrExpiryDate = pobjRecordHelper.getFieldByName(lngIndex, ZALVITROCommContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lngIndex, ZALVITROCommContractBean.f_StrikePrice)
                    lstrOptionType = pobjRecordHelper.getFieldByName(lngIndex, ZALVITROCommContractBean.f_OptionType)
                    ' Each row keeps its Id inside the ContractItem, which is what
                    ' GetSelectedContractDetails later reads.
                    Me.lstContract.Items.Add(New ContractItem(lstrId, lstrContractCode, lstrInstrumentName, _
                                                                lstrExpiryDate, lstrStrikePrice, lstrOptionType, lstrToken))
                Next
            End If
            Me.lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractBSECOMM inside FillContractListBox" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    Private Sub FillUserHeader()
        Me.lstContract.Columns.Clear()
        ' A width of 0 keeps the Id column hidden while it still holds the key for each row.
        Me.lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Contract Code", 100, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        Me.lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Clicking the same column twice reverses its order and clears mintSelectedCol. For example,
    ''' three clicks on column 2 sort it normally, then reversed, then normally again.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim loSort As New SortClass
        Try
            loSort.column = e.Column
            If mintSelectedCol = e.Column Then
                loSort.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            lstContract.ListViewItemSorter = loSort
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractBSECOmm inside lstContract_ColumnClick" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the search boxes from the caller, runs the search, and then loads the first match at
    ''' once or clears the tab if nothing matched. A token of 0 leaves the token box empty, so the
    ''' token is not used as a filter.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try
            Me.txtSymbol.Text = pstrSymbol
            Me.txtInstrumentName.Text = pstrInstrument
            Me.ctlExpiryDate.ExpiryDate = pstrExpiryDate
            Me.txtOptionType.Text = pstrOptionType
            If plngToken = 0 Then
                Me.txtToken.Text = ""
            Else
                Me.txtToken.Text = plngToken
            End If
            Me.dockmanger.HideAllContents()
            Me.lstContract.Items.Clear()
            FillListView()

            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITROComm inside ShowContracts" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Symbol is the only required filter. Empty boxes are sent as empty values, and only slots 0
    ''' to 4 of the eight-slot arrays are filled.
    ''' </summary>
    Public Sub FillListView()
        Dim lobjRecordHelper As RecordHelper
        Dim lstrParams(7) As String
        Dim lstrValues(7) As String
        Dim lstrResult As String
        Dim lstrContractsResult As String = ""

        Me.Cursor = Cursors.WaitCursor
        Try

            If txtSymbol.Text = "" Then
                MyMessage.Show(Text:="Please enter the Symbol", Title:=Me.Text, Icon:=CustomDialogIcons.ExclamationError)
                txtSymbol.Focus()
                Exit Sub
            End If
            lstrParams(FetchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            lstrValues(FetchParameters.Symbol) = Me.txtSymbol.Text

            lstrParams(FetchParameters.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
            lstrValues(FetchParameters.InstrumentType) = Me.txtInstrumentName.Text

            lstrParams(FetchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            ' The picked expiry is converted to its long form for ZALVITRO commodities before it is
            ' sent.
            lstrValues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(Constants.General.EX_ZALVITRO_VALUE, Me.ctlExpiryDate.ExpiryDate, Constants.General.SELRANEX_COMMODITIES_VALUE)

            lstrParams(FetchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            lstrValues(FetchParameters.OptionType) = Me.txtOptionType.Text

            lstrParams(FetchParameters.ContractID) = SearchConstants.PARAMCONTRACTID
            lstrValues(FetchParameters.ContractID) = Me.txtToken.Text
            Try
                lstrContractsResult = mobjGetDataForStock.GetDataFromServer(ZALVITROCommContractBean.SERVLET_NAME_BSECOMM_CONTRACTS_SEARCH, lstrParams, _
                                                                  lstrValues)
            Catch ex As Exception
                Logger.WriteLog("Error in frmContractZALVITROComm inside btnFind_Click" + ex.Message)
                Me.lstContract.Items.Clear()
                MyMessage.Show(Text:=ex.Message, Title:=Me.Text, Icon:=CustomDialogIcons.ERR)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default

            End Try

            ' The search is treated as successful only when the reply does not start with "1" and
            ' the four characters from position 2 are not "NULL"; in every other case the text
            ' from position 2 on is shown as the message.
            If lstrContractsResult.Substring(0, 1) <> "1" AndAlso lstrContractsResult.Substring(2, 4).ToUpper <> "NULL" Then
                ' Inserts a header segment naming the seven fields at the first "~", so
                ' RecordHelper can look fields up by name. For example, "abc~rest" becomes
                ' "abc~7|~BCCID|...|BCCOptionType~rest".
                lstrResult = lstrContractsResult.Substring(0, lstrContractsResult.IndexOf("~")) & _
                             "~7|~BCCID|BCCToken|BCCInstrumentName|BCCContractCode|BCCExpiryDate" & _
                             "|BCCStrikePrice|BCCOptionType" & _
                             lstrContractsResult.Substring(lstrContractsResult.IndexOf("~"))
                lobjRecordHelper = New RecordHelper(lstrResult)
                ' The get-contract button is enabled only after a search succeeds, so Enter and
                ' the button do nothing before results exist.
                Me.btnGetSelectedContract.Enabled = True
                FillContractListBox(lobjRecordHelper)
            Else
                Me.lstContract.Items.Clear()
                MyMessage.Show(Text:=lstrContractsResult.Substring(2), Title:=Me.Text, Icon:=CustomDialogIcons.ERR)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractBSECOMM inside btnFind_Click" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The Id must be stored in mlngBSECOMMContractId before FetchAllData runs, because
    ''' FetchAllData reads that field rather than taking a parameter; the controls are filled only
    ''' when the fetch returns True.
    ''' </summary>
    Public Sub GetSelectedContractDetails()
        Dim lobjContractItem As ContractItem
        Try
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show(Text:="Please select some contract first.", Title:=Me.Text, Icon:=CustomDialogIcons.ExclamationError)
                Exit Sub
            End If
            If lstContract.SelectedItems.Count > 0 Then
                Me.tapBSECOMMContract.Enabled = True
                ' With several rows selected, only the first selected one is used.
                lobjContractItem = lstContract.SelectedItems(0)
                mlngBSECOMMContractId = lobjContractItem.Id
                If FetchAllData() Then
                    FillConrolsWithValues(Me.tapBSECOMMContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(Text:=ex.Message, Title:=Me.Text, Icon:=CustomDialogIcons.ERR)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContractZALVITROComm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedContractDetails()
    End Sub
    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            ' PerformClick does nothing while the button is disabled, so Enter in the list cannot
            ' fetch details before a successful search.
            btnGetSelectedContract.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Narrows the expiry choices to the typed symbol and instrument. The check skips this when
    ''' Load has not yet set the helper.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If mobjUtilityScrip IsNot Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(Constants.General.EX_ZALVITRO_VALUE, _
                                                                        Constants.General.SELRANEX_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text)
        End If
    End Sub

End Class
