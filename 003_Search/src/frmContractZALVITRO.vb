' Searches one exchange's derivative contracts and shows the chosen contract's details in a tab.
' Load fetches the shared helper instances, fills the symbol and expiry choices, and disables the
' detail tab. Find builds matching arrays of parameter names and criteria, calls the search
' servlet, and adds a header to the reply before parsing it into the list view. Selecting a row
' (button, double click or ShowContracts) stores its Id, fetches details into mobjRecordHelper,
' then fills the tab from it. Load must run before searching, because the helpers used there are
' only assigned in Load.
Option Explicit On

Imports GUI
Imports Utilities
Imports System.Data.OleDb
Imports System.Data.Common
Imports CommonDialog

Public Class frmContractZALVITRO
    Inherits cmpForm


#Region "Declarations"

    ''' <summary>
    ''' Parsed detail reply from the last successful FetchAllData; a failed fetch leaves the
    ''' previous record in place.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Contract whose details are fetched; it is set from the selected list row or the Id property,
    ''' and FetchAllData refuses values of zero or less.
    ''' </summary>
    Private mlngZALVITROContractId As Long

#End Region
    ''' <summary>
    ''' Last sorted column, used to toggle sort direction. Clicking column 2 twice gives a normal
    ''' sort and then AltSort, and the reset to -1 makes a third click sort normally again. Because
    ''' the field starts at 0, the first click on column 0 already gives AltSort.
    ''' </summary>
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Indexes into the name and criteria arrays sent to the search servlet, so each parameter name
    ''' and its value share a slot.
    ''' </summary>
    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Private Sub frmZALVITROContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' The helpers are fetched here rather than in the constructor, so code that runs before
        ' Load sees them as Nothing.
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

        ' Starts with expiry dates for every symbol on the exchange; txtSymbol_LostFocus later
        ' narrows them to the typed symbol.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_DERIVATIVE_VALUE)


        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_DERIVATIVE_VALUE)


        ' Detail fields stay disabled until a contract is selected, and the Get button stays
        ' disabled until a search succeeds.
        EnableDisableControls(tapZALVITROContract.Controls, False)
        btnGetSelectedContract.Enabled = False

        Dim str As String
        str = ""
        ' The exchange's display name is used for both the tab caption and the search panel title.
        str = mobjUtilityEMS.GetExchangeString(Constants.General.EX_ZALVITRO_VALUE)
        tapZALVITROContract.Text = str & " Contracts"
        ShowDockableMsgPnl(Me, pnlFindContract, str & " Contract Search", 3, pnlAllControls, dockmanger)
    End Sub

#Region "Public Properties Implementation"

    ''' <summary>
    ''' This property is added to implement Id property in child classes
    ''' </summary>
    Public Property Id() As Long
        Get
            Id = mlngZALVITROContractId
        End Get
        Set(ByVal Value As Long)
            mlngZALVITROContractId = Value
        End Set
    End Property

#End Region

    Private Sub InitializeComponentCustom()
        'Added to give entry Event key for different controls Set for universal availability
        txtBCNToken.Tag = Constants.General.NUMERIC_TAG
        txtBCNMarketLot.Tag = Constants.General.NUMERIC_TAG
        txtBCNTickSize.Tag = Constants.General.NUMERIC_TAG
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Only "1" or "Y" after trimming checks the box; anything else, including "y" or an empty
    ''' string, clears it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As System.Windows.Forms.CheckBox, ByVal strData As String)
        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub

    Private Sub ResetAllControls()
        ResetControls(tapZALVITROContract.Controls)
    End Sub

    ''' <summary>
    ''' Sends the contract Id as the only field to the details servlet. It returns True only when
    ''' the reply parsed, and False on a bad Id, an exception or a server error reply.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim strFieldNames(3) As String
        Dim strData(3) As String
        Dim strData1 As String
        If mlngZALVITROContractId <= 0 Then Return False
        Cursor = Cursors.WaitCursor
        strFieldNames(0) = Constants.ZALVITROContractBean.f_Id
        strData(0) = CStr(mlngZALVITROContractId)
        Try
            strData1 = mobjGetDataForStock.GetDataFromServer(Constants.ZALVITROContractBean.SERVLET_NAME_GET_ZALVITRO_CONTRACT_DETAILS, strFieldNames, strData)
        Catch ex As Exception
            Cursor = Cursors.Default
            Infrastructure.Logger.WriteLog("Error in frmContractZALVITRO inside FetchAllData" & ex.Message)
            Return False
        Finally
            Cursor = Cursors.Default
        End Try

        ' A reply starting with "1" is an error whose message follows; Exit Function then returns
        ' the default False.
        If strData1.Substring(0, 1) = "1" Then
            Cursor = Cursors.Default
            MyMessage.Show(strData1.Substring(1), "", Text, CustomDialogIcons.cdiError)
            Exit Function
        End If

        mobjRecordHelper = New RecordSplitter.RecordHelper(strData1)
        Cursor = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the columns, then adds one item per record from ROW_DATA_START onward, since
    ''' earlier records are header rows. Fields are read by the bean name constants, so those
    ''' constants must match the column names in the header.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim intCounter As Integer
        Dim intRecCount As Integer
        Dim strCode As String
        Dim strExpiryDate As String
        Dim strSymbol As String
        Dim strInstrumentType As String
        Dim strStrikePrice As String
        Dim strOptionType As String
        Dim strToken As String
        lstContract.SuspendLayout()
        lstContract.Items.Clear()

        Try
            FillUserHeader()
            If pobjRecordHelper.numberOfRecords() > Constants.General.ROW_DATA_START Then
                intRecCount = pobjRecordHelper.numberOfRecords()
                For intCounter = Constants.General.ROW_DATA_START To intRecCount - 1
                    strCode = pobjRecordHelper.getFieldByName(intCounter, Constants.ZALVITROContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intCounter, Constants.ZALVITROContractBean.f_Token)
                    strInstrumentType = pobjRecordHelper.getFieldByName(intCounter, Constants.ZALVITROContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(intCounter, Constants.ZALVITROContractBean.f_SeriesCode)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intCounter, Constants.ZALVITROContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intCounter, Constants.ZALVITROContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intCounter, Constants.ZALVITROContractBean.f_OptionStyle)
                    ' The Id stored on each item is what GetSelectedZALVITROContractDetails later
                    ' reads to fetch details.
                    lstContract.Items.Add(New ContractItem(strCode, strSymbol, strInstrumentType, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmContractZALVITRO inside FillContractListBox" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uses only the first selected row; with no selection, nothing changes and the tab stays as it
    ''' was.
    ''' </summary>
    Private Sub GetSelectedZALVITROContractDetails()
        Dim objContractItem As ContractItem
        Try

            If lstContract.SelectedItems.Count > 0 Then

                tapZALVITROContract.Enabled = True

                objContractItem = CType(lstContract.SelectedItems(0), ContractItem)
                ' A non-numeric Id makes CLng throw, which the handler below logs.
                mlngZALVITROContractId = CLng(objContractItem.Id)

                If FetchAllData() Then
                    ' Fills the tab controls from the first data row, matching them by the column
                    ' names found at ROW_COLUMN_NAME.
                    FillConrolsWithValues(tapZALVITROContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If

            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmContractZALVITRO inside btnGetSelectedContract_Click" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedZALVITROContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' The list is cleared before validation, so an empty symbol also leaves the list empty.
    ''' </summary>
    Private Sub FillListView()
        Dim objFillDetails As RecordSplitter.RecordHelper
        Dim strFieldNames(7) As String
        Dim strFindCriteria(7) As String
        Dim strData2 As String
        Dim strData1 As String

        strData2 = ""
        Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()

        Try
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Text, CustomDialogIcons.cdiExclamationInfo)
                txtSymbol.Focus()
                ' Exit Sub inside Try still runs Finally, so the wait cursor is reset.
                Exit Sub
            End If

            strFieldNames(FetchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            strFindCriteria(FetchParameters.Symbol) = txtSymbol.Text
            strFieldNames(FetchParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            strFindCriteria(FetchParameters.InstrumentType) = txtInstrumentName.Text
            strFieldNames(FetchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The chosen expiry is converted to the exchange's long expiry form before it is sent.
            strFindCriteria(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(Constants.General.EX_ZALVITRO_VALUE, ctlExpiryDate.ExpiryDate, "")
            strFieldNames(FetchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            strFindCriteria(FetchParameters.OptionType) = txtOptionType.Text
            strFieldNames(FetchParameters.ContractID) = Constants.SearchConstants.PARAMCONTRACTID
            strFindCriteria(FetchParameters.ContractID) = txtToken.Text

            Try
                ' If this call throws, its message is shown and strData2 stays "", so the
                ' Substring check below throws and the outer handler logs it.
                strData2 = mobjGetDataForStock.GetDataFromServer(Constants.ZALVITROContractBean.SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH, strFieldNames, strFindCriteria)
            Catch expException As Exception
                MyMessage.Show(expException.Message, "", Text, CustomDialogIcons.cdiError)
            End Try

            ' A reply counts as a result only if it does not start with "1" and characters 2 to 5
            ' are not "NULL". The column header is inserted after the first "~": a reply "X~R"
            ' becomes "X~7|~BCNID|…|BCNOptionType~R", where 7 equals the number of column names
            ' listed.
            If strData2.Substring(0, 1) <> "1" AndAlso strData2.Substring(2, 4).ToUpper() <> "NULL" Then
                strData1 = strData2.Substring(0, strData2.IndexOf("~")) + "~" + "7" + "|~BCNID|BCNToken|BCNInstrumentType|BCNSeriesCode|BCNExpiryDate|BCNStrikePrice|BCNOptionType" + strData2.Substring(strData2.IndexOf("~"))

                objFillDetails = New RecordSplitter.RecordHelper(strData1)
                FillContractListBox(objFillDetails)
                btnGetSelectedContract.Enabled = True
            Else
                ' Error text is shown from the third character on, skipping the status character
                ' and its separator.
                MyMessage.Show(strData2.Substring(2), "", Text, CustomDialogIcons.cdiError)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmContractZALVITRO inside btnFind_Click" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' A width of zero hides the Id column while keeping it as the item's first column.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

        Dim SortClass As InheritedList.InheritedList.SortClass = New InheritedList.InheritedList.SortClass
        Try
            SortClass.column = e.Column
            If mintSelectedCol = e.Column Then
                SortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            ' Assigning a sorter makes the list view re-sort immediately with the chosen column
            ' and direction.
            Me.lstContract.ListViewItemSorter = SortClass

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmContractZALVITRO inside lstContract_ColumnClick" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the search fields and runs the search, then opens the first result's details, or
    ''' clears the tab when nothing was found. A token of 0 leaves the token filter blank.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, _
    ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, _
    ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try

            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = CStr(plngToken)
            End If
            FillListView()

            If lstContract.Items.Count > 0 Then
                ' Hiding the docked contents reveals the detail tab when there is a match to show.
                dockmanger.HideAllContents()
                lstContract.Items(0).Selected = True
                GetSelectedZALVITROContractDetails()
            Else
                ResetAllControls()
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmContractZALVITRO inside ShowContracts" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' 'Added for handling escape key.
    ''' </summary>
    Private Sub frmContractZALVITRO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape closes the form from any control that passes the key through to the form's
        ' KeyDown.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    '''  'Get Contract Details on Double Clicking.
    ''' </summary>
    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedZALVITROContractDetails()
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' The guard skips the reload if focus is lost before Load has assigned the helper.
        ' Otherwise the expiry list is narrowed to the typed symbol and instrument.
        If Not mobjUtilityScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(Constants.General.EX_ZALVITRO_VALUE, Constants.General.SELRANEX_DERIVATIVE_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

End Class
