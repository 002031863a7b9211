' Drives a search-and-detail form for NMCE commodity contracts. The user, or a caller through
' ShowContracts, enters search criteria; FillListView sends them to a search servlet, and
' FillContractListBox lists the returned rows. Choosing a row stores its Id, FetchAllData pulls
' that contract's details from a second servlet, and the record is spread across the detail tab's
' controls. Load must run first, because it obtains the helper instances that every server call
' uses. mlngNMCEContractId and mobjRecordHelper carry state from the list selection to the detail
' fill.
Imports Search.modGeneric
Imports Constants
Imports Constants.SearchConstants
Imports CommonDialog
Imports RecordSplitter
Imports Infrastructure
Imports Utilities.UtilityKeyEvents
Imports DataForStocks.GetDataForStocks
Imports Constants.General
Imports Utilities.UtilitiesHelper.UtilityScript

Public Class frmContractNMCE

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponentCustom runs after InitializeComponent so that the text boxes it tags
    ''' already exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        InitializeComponentCustom()

    End Sub

#End Region

    ''' <summary>
    ''' Holds the most recent successful detail reply; FetchAllData replaces it, and the detail
    ''' controls are filled from it.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Contract Id used by FetchAllData; a selection in the list overwrites any value set through
    ''' Id.
    ''' </summary>
    Private mlngNMCEContractId As Long
    ''' <summary>
    ''' Column last sorted in normal order, or -1 after a reversed sort, so that repeated clicks on
    ''' one header alternate the order.
    ''' </summary>
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript

    ''' <summary>
    ''' Obtains the shared helper instances, loads the NMCE commodity expiry dates and symbol
    ''' choices, and locks the detail controls until a contract is loaded.
    ''' </summary>
    Private Sub frmNMCEContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance

        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(EX_NMCE_VALUE, SELRANEX_COMMODITIES_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(EX_NMCE_VALUE, SELRANEX_COMMODITIES_VALUE)
        EnableDisableControls(tapNMCEContract.Controls, False)
        ' Stays disabled until a search returns rows, because there is nothing to select before
        ' that.
        btnGetSelectedContract.Enabled = False
        ShowDockableMsgPnl(Me, pnlFindContract, "NMCEContracts " & CustomMsg3, cintTop, pnlAllControls, dockmanger)

    End Sub

    ''' <summary>
    ''' Lets a caller preset the contract Id; FetchAllData returns False for zero or negative
    ''' values.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngNMCEContractId
        End Get
        Set(ByVal Value As Long)
            mlngNMCEContractId = Value
        End Set
    End Property

    Private Sub InitializeComponentCustom()
        txtNMToken.Tag = NUMERIC_TAG
        txtNMMarketLot.Tag = NUMERIC_TAG
        txtNMTickSize.Tag = NUMERIC_TAG
        MapSpecialKeyPressEvent(Controls)
    End Sub


    ''' <summary>
    ''' Checks the box only for a trimmed "1" or "Y", compared case-sensitively; anything else,
    ''' including "y" or an empty string, clears it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As CheckBox, _
        ByVal strData As String)

        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If

    End Sub

    'Objective: To reset the controls
    'Input Parameters: None
    'Return Value: None
    Private Sub ResetAllControls()
        ' Clears only the detail tab and leaves the search criteria as they are.
        ResetControls(tapNMCEContract.Controls)
    End Sub

    'Objective: Reset all the values in the search panel and
    'delete the entries in the list
    'Called From: Module
    Public Sub ResetSearchPanel()
        ' Unlike ResetAllControls, this also clears every search field, reloads the symbol choices
        ' and shows the dock contents that ShowContracts hides.
        ResetControls(tapNMCEContract.Controls)
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(EX_NMCE_VALUE, SELRANEX_COMMODITIES_VALUE)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub

    'Objective:    Fetch detail of the contract from server
    'Input Parameters: None
    'Return Values:    Boolean:    True:   Data Fetch Successful
    '                              Other:  Data Fetch Un-successful
    Private Function FetchAllData() As Boolean
        Dim strDetail As String
        ' These arrays hold four slots, but only the Id in slot 0 is sent.
        Dim strParamName(3) As String
        Dim strParamValue(3) As String

        ' Ids of zero or less count as no selection, so no server call is made.
        If mlngNMCEContractId <= 0 Then Return False

        Cursor = Cursors.WaitCursor

        strParamName(0) = NMCEContractBean.f_Id
        strParamValue(0) = CStr(mlngNMCEContractId)

        ' The Finally block restores the cursor even when the Catch returns early.
        Try
            strDetail = mobjGetDataForStock.GetDataFromServer(NMCEContractBean.SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS, strParamName, strParamValue, False, Nothing)
        Catch ex As Exception
            Cursor = Cursors.Default
            Logger.WriteLog("Error in frmContractNMCE inside FetchAllData" _
                         & ex.Message)
            Return False
        Finally
            Cursor = Cursors.Default
        End Try

        ' A leading "1" marks an error reply whose remaining text is the message; for example,
        ' "1Not found" shows "Not found".
        If strDetail.Substring(0, 1) = "1" Then
            Cursor = Cursors.Default
            MyMessage.Show(strDetail.Substring(1), "", Me.Text, CustomDialogIcons.SmallIcon)
            Return False
        End If
        mobjRecordHelper = New RecordHelper(strDetail)

        Cursor = Cursors.Default
        Return True

    End Function


    'Objective: Fill the records in the listbox from recordhelper object
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim intCount As Integer
        Dim intTotalRecords As Integer
        Dim strExpiryDate As String
        Dim strInstrumentType As String
        Dim strID As String
        Dim strToken As String
        Dim strSeriesCode As String
        Dim strStrikePrice As String
        Dim strOptionStyle As String
        ' Layout is suspended while the list is rebuilt, to avoid repainting on every add.
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            FillUserHeader()

            ' Rows before ROW_DATA_START are not contracts, so nothing is added unless the reply
            ' holds more rows than that.
            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then
                intTotalRecords = pobjRecordHelper.numberOfRecords
                For intCount = ROW_DATA_START To intTotalRecords - 1
                    strID = pobjRecordHelper.getFieldByName(intCount, NMCEContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intCount, NMCEContractBean.f_Token)
                    strInstrumentType = pobjRecordHelper.getFieldByName(intCount, NMCEContractBean.f_InstrumentType)
                    strSeriesCode = pobjRecordHelper.getFieldByName(intCount, NMCEContractBean.f_SeriesCode)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intCount, NMCEContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intCount, NMCEContractBean.f_StrikePrice)
                    strOptionStyle = pobjRecordHelper.getFieldByName(intCount, NMCEContractBean.f_OptionStyle)
                    ' Each item keeps the row's Id, which GetSelectedNMCEContractDetails reads
                    ' back later.
                    lstContract.Items.Add(New ContractItem(strID, strSeriesCode, strInstrumentType, strExpiryDate, strStrikePrice, strOptionStyle, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside FillContractListBox" _
                        & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub GetSelectedNMCEContractDetails()
        Try
            If lstContract.SelectedItems.Count > 0 Then
                ' Enables the tab before the fetch so that the filled controls are usable.
                tapNMCEContract.Enabled = True
                Dim lvItem As ContractItem
                ' Only the first selected item is used, even if several are selected.
                lvItem = lstContract.SelectedItems(0)
                mlngNMCEContractId = lvItem.Id

                ' The controls are filled only after a successful fetch, so a failed fetch leaves
                ' the previous values in place.
                If FetchAllData() Then
                    FillConrolsWithValues(tapNMCEContract.Controls, ROW_DATA_START, _
                                            ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside btnGetSelectedContract_Click" _
                        & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedNMCEContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Call FillListView()
    End Sub

    Private Sub FillListView()

        Dim objRecordHelper As RecordHelper
        Dim strParamName(7) As String
        Dim strParamValue(7) As String
        Dim strData As String
        Dim strRecord As String = ""

        Cursor = Cursors.WaitCursor

        lstContract.Items.Clear()

        Try
            ' Symbol is the one required criterion; Exit Sub inside the Try still runs the Finally
            ' that resets the cursor.
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
                txtSymbol.Focus()
                Exit Sub
            End If

            ' Each criterion goes in the slot given by its FetchParameters value, so names and
            ' values stay paired by index; slots that are not used stay Nothing.
            strParamName(FetchParameters.Symbol) = PARAMSYMBOL
            strParamValue(FetchParameters.Symbol) = txtSymbol.Text

            strParamName(FetchParameters.InstrumentType) = PARAMINSTRUMENTTYPE
            strParamValue(FetchParameters.InstrumentType) = txtInstrumentName.Text

            strParamName(FetchParameters.ExpiryDate) = PARAMEXPIRYDATE
            ' The chosen expiry is converted to the script helper's long form before it is sent.
            strParamValue(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(EX_NMCE_VALUE, ctlExpiryDate.ExpiryDate, SELRANEX_COMMODITIES_VALUE)

            strParamName(FetchParameters.OptionType) = PARAMOPTIONTYPE
            strParamValue(FetchParameters.OptionType) = txtOptionType.Text

            strParamName(FetchParameters.ContractID) = PARAMCONTRACTID
            strParamValue(FetchParameters.ContractID) = txtToken.Text

            ' A failed call shows its message and leaves strRecord empty; the outer Catch logs
            ' anything that the checks below then throw.
            Try
                strRecord = mobjGetDataForStock.GetDataFromServer(NMCEContractBean.SERVLET_NAME_NMCE_CONTRACTS_SEARCH, _
                                strParamName, strParamValue, False, Nothing)

            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.SmallIcon)
            End Try

            ' A reply is accepted unless it starts with the "1" error flag or characters 2 to 5
            ' read "NULL" in any case.
            If Not (strRecord.Substring(0, 1) = "1") AndAlso Not (strRecord.Substring(2, 4).ToUpper = "NULL") Then

                ' Inserts a "~7|~" segment with seven column names before the first "~"; for
                ' example, the reply "0~rows" becomes "0~7|~NMID|...|NMOptionType~rows", which
                ' gives RecordHelper named fields for the seven values read per row.
                strData = strRecord.Substring(0, strRecord.IndexOf("~")) _
                                & "~7|~NMID|NMToken|NMInstrumentType|NMSeriesCode|NMExpiryDate|NMStrikePrice|NMOptionType" _
                                & strRecord.Substring(strRecord.IndexOf("~"))

                objRecordHelper = New RecordHelper(strData)

                FillContractListBox(objRecordHelper)
                btnGetSelectedContract.Enabled = True
            Else
                ' Shows the reply from its third character on, skipping the leading flag part.
                MyMessage.Show(strRecord.Substring(2), "", Me.Text, CustomDialogIcons.SmallIcon)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside btnFind_Click" _
                     & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Call ResetAllControls()
    End Sub

    'Objective: Describes the list structure of listview
    'and adds header to it
    'Called from: List Fill
    'Calls To: None
    'Input Parameters: None
    'Return Values: None
    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' The Id column has zero width, so it stays hidden while it keeps column index 0 aligned
        ' with the item's first value.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)

    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

        Dim objSortClass As New InheritedList.InheritedList.SortClass

        Try
            objSortClass.column = e.Column

            ' Clicking column 2 sorts it normally and records 2; clicking it again sets AltSort
            ' and resets the record to -1; a third click sorts normally again.
            If mintSelectedCol = e.Column Then
                objSortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If

            ' Assigning a new ListViewItemSorter makes the ListView re-sort right away.
            lstContract.ListViewItemSorter = objSortClass

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside lstContract_ColumnClick" _
                     & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lets other code run a search with preset criteria and, when rows come back, load the first
    ''' contract's details directly.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
            ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType

            ' A token of 0 means no token filter, so the field is left blank instead of showing
            ' "0".
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If

            ' Hides the dockable search panel, since the criteria here come from the caller.
            dockmanger.HideAllContents()

            FillListView()

            ' Selecting row 0 before the detail call is what gives GetSelectedNMCEContractDetails
            ' an item to read; with no rows, the detail tab is cleared.
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedNMCEContractDetails()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside ShowContracts" _
                         & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContractNMCE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub


    Private Sub lstContract_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        Call GetSelectedNMCEContractDetails()
    End Sub

    'Objective:    To get the expiry dates for NMCE contracts for the selected Symbol.
    'Input Parameters: None
    'Return Values:    None
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' The helper is set only in Load, so a focus change before Load would otherwise fail.
        If mobjUtilityScrip IsNot Nothing Then
            ' Narrows the expiry choices to the symbol and instrument currently entered.
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(EX_NMCE_VALUE, SELRANEX_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

    'Objective:    All possible parameters for which the contract search can be narrowed down.
    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

End Class
