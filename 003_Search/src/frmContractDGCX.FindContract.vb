' The form searches a server for DGCX commodity contracts by symbol, instrument, expiry, option
' type and token, lists the matches, and loads one contract's details into the contract tab. On
' load it fetches the expiry dates and symbol choices, disables the details tab and shows the
' search panel. Find, or a caller through ShowContracts, runs FillListView, which sends the
' search, splices a column header into the reply and hands it to FillContractListBox. Picking a
' row stores its Id in mlngDGCXContractId, then FetchAllData reads that field and fills
' mobjRecordHelper, which FillConrolsWithValues consumes, so these two steps must run in that
' order.
Imports RecordSplitter
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilityKeyEvents
Imports Constants
Imports Constants.General
Imports System.Windows.Forms
Imports GUI
Imports InheritedList
Imports InheritedList.InheritedList
Imports DataForStocks
Imports CommonDialog
Imports Infrastructure

Partial Public Class frmContractDGCX
    Inherits GUI.cmpForm
#Region "Private Members"

#End Region

    Private Sub frmContractGBOT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both helpers are assigned only here, so every later server or script lookup depends on
        ' Load having run first.
        mobjGetDataForStock = GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance

        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(EX_DGCX_VALUE, SELRANEX_COMMODITIES_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(EX_DGCX_VALUE, SELRANEX_COMMODITIES_VALUE, "", "", False, False, "", "")

        ' The button stays off until FillListView gets a reply with data.
        btnGetSelectedContract.Enabled = False



        '' Enabling and disabling available and mandatory SCRIP Tab
        EnableDisableControls(tapDGCXContract.Controls, False)
        ShowDockableMsgPnl(Me, pnlFindContract, "DGCXContracts Search", 3, pnlAllControls, dockmanger)
    End Sub


    ''' <summary>
    ''' Setting Id only stores the value and fetches nothing; GetSelectedContractDetails overwrites
    ''' it whenever a row is loaded.
    ''' </summary>
    Public Property Id() As Long
        Set(ByVal Value As Long)
            mlngDGCXContractId = Value
        End Set
        Get
            Id = mlngDGCXContractId
        End Get
    End Property




    Private Sub InitializeComponentCustom()
        MapSpecialKeyPressEvent(Me.Controls)
    End Sub


    ''' <summary>
    ''' Clears only the details tab; the search inputs and the result list keep their contents.
    ''' </summary>
    Private Sub ResetAllControls()
        ResetControls(tapDGCXContract.Controls)
    End Sub

    ''' <summary>
    ''' Unlike ResetAllControls, this also empties the search inputs, reloads the symbol choices,
    ''' and shows the dock contents again after ShowContracts hid them.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetControls(tapDGCXContract.Controls)
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(EX_DGCX_VALUE, SELRANEX_COMMODITIES_VALUE, "", "", False, False, "", "")
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Members 0 to 4 index the parameter and value arrays in FillListView, and SIZE equals 5;
    ''' those arrays have eight slots, so slots 5 to 7 stay Nothing.
    ''' </summary>
    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

    ''' <summary>
    ''' Returns False without contacting the server when no positive contract id is set. On success
    ''' mobjRecordHelper holds the reply; on an exception the details tab is cleared.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim mstrParams() As String = New String(3) {}
        Dim mstrValues() As String = New String(3) {}

        If mlngDGCXContractId <= 0 Then
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor

        mstrParams(0) = DGCXContractBean.f_Id
        ' The Long is converted to text for the request, so an id of 42 is sent as "42"; only slot
        ' 0 of the four is filled.
        mstrValues(0) = mlngDGCXContractId

        Dim mstrData As String
        Try
            mstrData = mobjGetDataForStock.GetDataFromServer(DGCXContractBean.SERVLET_NAME_GET_DGCX_CONTRACT_DETAILS, mstrParams, mstrValues, False, Nothing)

        Catch ex As Exception
            Logger.WriteLog("Error in frmContrctDGCX while FetchAllData" & ex.Message)
            Me.Cursor = Cursors.Default
            ResetAllControls()
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.CDIcxclamation)
            Return False
        End Try

        Me.Cursor = Cursors.Default
        ' A reply starting with "1" carries an error message in the rest of the text, which is
        ' shown instead of loading data.
        If mstrData.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(mstrData.Substring(1), "", Me.Text, CustomDialogIcons.CDIcxclamation)
            Return False
        End If
        mobjRecordHelper = New RecordHelper(mstrData)

        Me.Cursor = Cursors.Default
        Return True
    End Function


    ''' <summary>
    ''' Rebuilds the columns on every call, then adds one ContractItem per data row from
    ''' ROW_DATA_START up to numberOfRecords - 1. When the helper has no rows past ROW_DATA_START
    ''' the list is left with headers only.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim nRecord As Integer
        Dim maxRecord As Integer
        lstContract.SuspendLayout()

        lstContract.Items.Clear()
        Try

            FillUserHeader()

            If (pobjRecordHelper.numberOfRecords > ROW_DATA_START) Then

                Dim mstrContractIdentifire, mstrExpiryDate, mstrInstrument, mstrId, mstrOpnType, mstrStrikPrice, mstrToken As String

                maxRecord = pobjRecordHelper.numberOfRecords

                For nRecord = ROW_DATA_START To maxRecord - 1
                    mstrId = pobjRecordHelper.GetFieldByName(nRecord, DGCXContractBean.f_Id)
                    mstrToken = pobjRecordHelper.GetFieldByName(nRecord, DGCXContractBean.f_Token)
                    mstrInstrument = pobjRecordHelper.GetFieldByName(nRecord, DGCXContractBean.f_InstrumentName)
                    mstrContractIdentifire = pobjRecordHelper.GetFieldByName(nRecord, DGCXContractBean.f_ContractCode)
                    mstrExpiryDate = pobjRecordHelper.GetFieldByName(nRecord, DGCXContractBean.f_ExpiryDate)
                    mstrStrikPrice = pobjRecordHelper.GetFieldByName(nRecord, DGCXContractBean.f_StrikePrice)
                    mstrOpnType = pobjRecordHelper.GetFieldByName(nRecord, DGCXContractBean.f_OptionType)
                    ' The constructor arguments follow the same order as the columns set up in
                    ' FillUserHeader.
                    lstContract.Items.Add(New ContractItem(mstrId, mstrContractIdentifire, mstrInstrument, mstrExpiryDate, mstrStrikPrice, mstrOpnType, mstrToken))
                Next

            End If

            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContrctDGCX while FillContractListBox" & ex.Message)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClearAll_Click(sender As System.Object, e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so it is hidden, but its value is still what
    ''' GetSelectedContractDetails reads through ContractItem.Id.
    ''' </summary>
    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Contract Code", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Clicking the same column twice in a row sorts it with AltSort and resets the remembered
    ''' column to -1, so a third click sorts normally again: click 2 sets 2, click 2 gives AltSort
    ''' and -1, click 2 sets 2. Assigning ListViewItemSorter makes the ListView sort at once.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim mobjSortClass As SortClass = New SortClass
        Try

            mobjSortClass.column = e.Column
            If mintSelectedCol = e.Column Then
                mobjSortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column

            End If
            lstContract.ListViewItemSorter = mobjSortClass

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractDGCX inside lstContract_ColumnClick" & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the search fields from the caller's values, with token 0 meaning blank, then searches.
    ''' If any row comes back, the first one is selected and its details are loaded; otherwise the
    ''' details tab is cleared, which also covers FillListView returning early.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If

            dockmanger.HideAllContents()

            lstContract.Items.Clear()
            FillListView()
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowContracts" & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' The symbol is the only required input; the other fields are sent as typed, even when empty.
    ''' </summary>
    Public Sub FillListView()
        Dim pobjRecordHelper As RecordHelper
        Dim mstrParams(7) As String
        Dim mstrValues(7) As String
        Dim mstrData As String
        Dim mstrResponse As String = ""
        Me.Cursor = Cursors.WaitCursor
        Try
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.CDIInformation)
                txtSymbol.Focus()
                Exit Sub
            End If

            mstrParams(FetchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            mstrValues(FetchParameters.Symbol) = txtSymbol.Text

            mstrParams(FetchParameters.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
            mstrValues(FetchParameters.InstrumentType) = txtInstrumentName.Text

            mstrParams(FetchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            ' The expiry shown in the control is converted to its long form before it is sent to
            ' the server.
            mstrValues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(EX_DGCX_VALUE, ctlExpiryDate.ExpiryDate, SELRANEX_COMMODITIES_VALUE)

            mstrParams(FetchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            mstrValues(FetchParameters.OptionType) = txtOptionType.Text

            mstrParams(FetchParameters.ContractID) = SearchConstants.PARAMCONTRACTID
            mstrValues(FetchParameters.ContractID) = txtToken.Text

            Try
                mstrResponse = mobjGetDataForStock.GetDataFromServer(DGCXContractBean.SERVLET_NAME_DGCX_CONTRACTS_SEARCH, mstrParams, mstrValues, False, Nothing)
            Catch ex As Exception
                Logger.WriteLog("Error in FillListView in frmContractDGCX " & ex.Message)
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.CDIcxclamation)
                Exit Sub
            End Try
            Me.Cursor = Cursors.Default
            ' A leading "1" marks an error reply, and "NULL" at characters 2 to 5 means no
            ' matches; either way the text from index 2 on is shown. Any reply shorter than six
            ' characters that does not start with "1" throws here.
            If Not mstrResponse.Substring(0, 1) = "1" AndAlso Not mstrResponse.Substring(2, 4).ToUpper = "NULL" Then

                ' Takes the text before the first "~", inserts a seven-field header naming the
                ' columns, then appends the rest starting at that "~". For example, "0|x~r1~r2"
                ' becomes "0|x~7|~DGCXID|...|DGCXOptionType~r1~r2". A reply without "~" makes
                ' IndexOf return -1, and the resulting Substring exception is logged by the outer
                ' Catch.
                mstrData = mstrResponse.Substring(0, mstrResponse.IndexOf("~")) & "~7|~DGCXID|DGCXOrderbookId|DGCXInstrument|DGCXContractIdentifire|DGCXIntExpiryDate|DGCXIntStrikePrice|DGCXOptionType" & mstrResponse.Substring(mstrResponse.IndexOf("~"))
                pobjRecordHelper = New RecordHelper(mstrData)
                ' Enabled only here, once a reply with data has been parsed.
                btnGetSelectedContract.Enabled = True
                FillContractListBox(pobjRecordHelper)
            Else

                MyMessage.Show(mstrResponse.Substring(2), "", Me.Text, CustomDialogIcons.CDIcxclamation)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractDGCX in btnFind_Click" & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Only the first selected row is used. Its Id must convert to a Long; if it does not, the
    ''' exception message is shown by the Catch below.
    ''' </summary>
    Public Sub GetSelectedContractDetails()
        Try
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select some contract first.", "", Me.Text, CustomDialogIcons.CDIInformation)
                Exit Sub
            End If
            If lstContract.SelectedItems.Count > 0 Then
                ' The tab is enabled before the fetch, so it stays enabled even if FetchAllData
                ' fails.
                tapDGCXContract.Enabled = True
                Dim pobjItmContract As ContractItem = lstContract.SelectedItems(0)
                mlngDGCXContractId = CLng(pobjItmContract.Id)
                If FetchAllData() Then
                    ' Maps fields from mobjRecordHelper into the tab's controls, using the row at
                    ' ROW_DATA_START for values and the row at ROW_COLUMN_NAME for field names.
                    FillConrolsWithValues(tapDGCXContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.CDIcxclamation)
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmContractGBOT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the whole form, whichever panel is showing.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedContractDetails()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        ' Enter loads the selected row, the same as a double-click or the button.
        If (e.KeyCode = Windows.Forms.Keys.Enter OrElse e.KeyCode = Keys.Return) Then
            GetSelectedContractDetails()
        End If
    End Sub

    ''' <summary>
    ''' Narrows the expiry list to the typed symbol and instrument. The Nothing check matters
    ''' because the helper is assigned only in Load.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(sender As Object, e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtilityScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(EX_DGCX_VALUE, SELRANEX_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

End Class
