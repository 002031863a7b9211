' Implements a search form for NSE commodity contracts. The user enters a symbol, and can add an
' instrument, expiry, option type and token. FillListView sends these to a search servlet and
' lists the matches. Choosing a row stores its id in mlngNSECOMMContractId, and FetchAllData loads
' that contract's full record into mobjRecordHelper, which modGeneric copies into the controls on
' tabNSECOMMContract. The Load handler must run first, because it sets the shared data and utility
' instances that every server call and choice list uses; ShowContracts lets another form run the
' same search and open the first match.
Option Explicit On
Imports Infrastructure

Public Class frmContractNSEComm
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Detail record of the contract FetchAllData last loaded; it is replaced only on a successful
    ''' fetch and read by GetSelectedContractDetails to fill the detail tab.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Id of the contract whose details are fetched, set from the list selection or through the Id
    ''' property; FetchAllData does nothing while it is zero or negative.
    ''' </summary>
    Dim mlngNSECOMMContractId As Long
    ''' <summary>
    ''' Column last clicked for sorting, so a second click on the same column reverses the order; it
    ''' becomes -1 after that second click.
    ''' </summary>
    Dim mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript

    ''' <summary>
    ''' Slots in the parameter and value arrays that FillListView sends, so each name and its value
    ''' share an index; SIZE evaluates to 5, the count of search parameters.
    ''' </summary>
    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        [SIZE]
    End Enum

    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Private Sub frmContractNSEComm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'instantiating variables for further use
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance

        'Code to populate initial values for Contract Search Form
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Constants.General.EX_NSE_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE)
        txtNCCContractCode.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE, "", "", False, False, "", "")
        ' The Get button stays off until a search returns rows, and the detail controls stay
        ' disabled until a contract is loaded into them.
        btnGetSelectedContract.Enabled = False
        modGeneric.EnableDisableControls(tabNSECOMMContract.Controls, False)

        'Code to show custom popup window.
        modGeneric.ShowDockableMsgPnl(Me, pnlFindContract, "NSECOMMContracts Search", 3, pnlAllControls, dockmanger)
    End Sub

    ''' <summary>
    ''' Lets a caller preset the contract id that FetchAllData will request.
    ''' </summary>
    Property Id() As Long
        Get
            Return mlngNSECOMMContractId
        End Get
        Set(ByVal Value As Long)
            mlngNSECOMMContractId = Value
        End Set
    End Property
    '---------------------------------------------------------------------------------
    'Procedures for code optimization and readability
    '---------------------------------------------------------------------------------
    Private Sub InitializeComponentCustom()
        'Applying Special Key Pressed Event 
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub
    ''' <summary>
    ''' Clears only the detail tab; ResetSearchPanel also clears the search fields and shows the
    ''' search panel again.
    ''' </summary>
    Private Sub ResetAllControls()
        'resetting controls on all the tabs.
        modGeneric.ResetControls(tabNSECOMMContract.Controls)
    End Sub

    Public Sub ResetSearchPanel()
        'resetting contract detail pane
        modGeneric.ResetControls(tabNSECOMMContract.Controls)
        'resettign controls in search panel pane
        txtNCCContractCode.Text = ""
        ' Choices are reloaded with no filter, the same list Load builds, so the symbol box offers
        ' every commodity symbol again.
        txtNCCContractCode.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE, "", "", False, False, "", "")
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        ' Brings back the search panel that ShowContracts hides.
        dockmanger.ShowAllContents()
    End Sub


    ''' <summary>
    ''' Fetches the full record for mlngNSECOMMContractId from the details servlet and stores it in
    ''' mobjRecordHelper, returning True only when a record came back; a False result leaves the
    ''' previous record in place.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim lintCount As Integer
        Dim lstrFetchValues(3) As String
        ' Only slot 0 of these arrays is filled, with the id parameter and its value.
        Dim lstrFetchParameters(3) As String
        Dim lstrResult As String
        If mlngNSECOMMContractId <= 0 Then Return False

        Me.Cursor = Cursors.WaitCursor

        'Getting full Contract Data
        lstrFetchParameters(0) = Constants.NSECommContractBean.f_Id
        lstrFetchValues(0) = mlngNSECOMMContractId
        Try
            lstrResult = mobjGetDataForStock.GetDataFromServer(Constants.NSECommContractBean.SERVLET_NAME_GET_NSECOMM_CONTRACT_DETAILS, lstrFetchParameters, lstrFetchValues, False, Nothing)
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside FetchAllData" & ex.Message)
            ' A failed call is only logged; the Finally block still restores the cursor before
            ' False is returned.
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        'checking if record is  not  found
        If lstrResult.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            ' A leading "1" marks no record, and the text after that first character is the
            ' server's message shown to the user.
            CommonDialog.MyMessage.Show(lstrResult.Substring(1), "", Me.Text, CommonDialog.CustomDialogIcons.Information)
            Return False
        End If

        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
        Me.Cursor = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the list from a search record set: it clears items and columns, re-adds the
    ''' headers, and adds one ContractItem per data row. Rows below ROW_DATA_START are header rows
    ''' and are skipped, so a set with no more records than ROW_DATA_START leaves the list empty
    ''' with only its columns.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim Count As Integer
        Dim pintNoOfRecords As Integer
        Dim pstrSymbol As String
        Dim pstrExpiryDate As String
        Dim pstrInstrument As String
        Dim pstrId As String
        Dim pstrStrikePrice As String
        Dim pstrOptionType As String
        Dim pstrToken As String
        lstContract.SuspendLayout()

        lstContract.Items.Clear()

        Try
            FillUserHeader()
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                pintNoOfRecords = pobjRecordHelper.numberOfRecords
                ' For example, with ROW_DATA_START at 2 and 5 records, rows 2, 3 and 4 become list
                ' items.
                For Count = Constants.General.ROW_DATA_START To pintNoOfRecords - 1
                    pstrId = pobjRecordHelper.getFieldByName(Count, Constants.NSECommContractBean.f_Id)
                    pstrToken = pobjRecordHelper.getFieldByName(Count, Constants.NSECommContractBean.f_Token)
                    pstrInstrument = pobjRecordHelper.getFieldByName(Count, Constants.NSECommContractBean.f_InstrumentName)
                    pstrSymbol = pobjRecordHelper.getFieldByName(Count, Constants.NSECommContractBean.f_Symbol)
                    pstrExpiryDate = pobjRecordHelper.getFieldByName(Count, Constants.NSECommContractBean.f_ExpiryDate)
                    pstrStrikePrice = pobjRecordHelper.getFieldByName(Count, Constants.NSECommContractBean.f_StrikePrice)
                    pstrOptionType = pobjRecordHelper.getFieldByName(Count, Constants.NSECommContractBean.f_OptionType)
                    ' The fields go into the ContractItem in the order that FillUserHeader gives
                    ' the columns, while the reads above follow the server's field order.
                    lstContract.Items.Add(New modGeneric.ContractItem(pstrId, pstrSymbol, pstrInstrument, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside FillContractListBox" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '----------------------------------------------------
    ' Procedure   : btnGetSelectedContract_Click
    ' Purpose     : This is the click event handler for  btnGetSelectedContract
    ' Arguments   : ByVal sender As System.Object
    '             : ByVal e As System.EventArgs
    '----------------------------------------------------
    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedContractDetails()
    End Sub

    '----------------------------------------------------
    ' Procedure   : btnFind_Click
    ' Purpose     : This is the click event handler for  btnFind
    ' Arguments   : ByVal sender As System.Object
    '             : ByVal e As System.EventArgs
    '----------------------------------------------------
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so it is hidden but still carries the contract id for each row.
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
    ''' Sorts by the clicked column. A repeated click on the same column sets AltSort and resets
    ''' mintSelectedCol to -1, so a third click sorts the normal way again. Since mintSelectedCol
    ''' starts at 0, the first click on column 0 already uses AltSort.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim lobjSorter As New InheritedList.InheritedList.SortClass
        Try
            lobjSorter.column = e.Column
            If mintSelectedCol = e.Column Then
                lobjSorter.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            Me.lstContract.ListViewItemSorter = lobjSorter
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside lstContract_ColumnClick" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    '' Code added for frmShortcutScripSearch form
    'Get the scrip details on users ShortCrip selection
    'Reset Panel 2  and call fill ListView function
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        ' Fills the search fields from another form's selection and runs the search; if any rows
        ' come back, the first is selected and its details are loaded.
        Try
            txtNCCContractCode.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 means none was given, so the field is left blank and the search does
            ' not filter by token.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
            ' The search panel is hidden because the results and details are shown directly.
            dockmanger.HideAllContents()
            FillListView()
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                ' With no matches, the detail tab is cleared so it does not show an earlier
                ' contract.
                Call ResetAllControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside ShowContracts" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Runs the contract search for the current search fields and fills the list, or shows the
    ''' server's message when nothing matches. The symbol is required; the other fields are sent as
    ''' they stand, empty or not.
    ''' </summary>
    Public Sub FillListView()
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim lstrFetchValues(7) As String
        Dim lstrFetchParameters(7) As String
        Dim lstrContractDetailsFromServer As String
        Dim lstrContractDetails As String
        Dim lstrResult As String = ""
        Me.Cursor = Cursors.WaitCursor

        Try
            'check for the mandatory fieolds
            If txtNCCContractCode.Text = "" Then
                'symbol is mandatory field
                CommonDialog.MyMessage.Show("Please enter the Symbol", "", Me.Text, CommonDialog.CustomDialogIcons.Warning)
                txtNCCContractCode.Focus()
                ' Exit Sub inside the Try still runs the outer Finally, which resets the cursor.
                Exit Sub
            End If

            'Populating values in Parameters and its values arrays to be passed to SERVER
            lstrFetchParameters(FetchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            lstrFetchValues(FetchParameters.Symbol) = txtNCCContractCode.Text

            lstrFetchParameters(FetchParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            lstrFetchValues(FetchParameters.InstrumentType) = txtInstrumentName.Text

            lstrFetchParameters(FetchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The displayed expiry is converted to the long form the server expects, through the
            ' utility object for NSE commodities.
            lstrFetchValues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(Constants.General.EX_NSE_VALUE, ctlExpiryDate.ExpiryDate, Constants.General.SELRANEX_COMMODITIES_VALUE)

            lstrFetchParameters(FetchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            lstrFetchValues(FetchParameters.OptionType) = txtOptionType.Text

            lstrFetchParameters(FetchParameters.ContractID) = Constants.SearchConstants.PARAMCONTRACTID
            lstrFetchValues(FetchParameters.ContractID) = txtToken.Text

            ' Cleared before the request, so a failed call or an empty result leaves no stale
            ' rows.
            lstContract.Items.Clear()

            'Getting all the rows from the servlet
            Try
                lstrResult = mobjGetDataForStock.GetDataFromServer(Constants.NSECommContractBean.SERVLET_NAME_NSECOMM_CONTRACTS_SEARCH, lstrFetchParameters, lstrFetchValues, False, Nothing)
            Catch ex As Exception
                Logger.WriteLog("Error in frmContractNSECOMM inside btnFind_Click" & ex.Message)
                CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Information)
                ' The server error is both logged and shown, and the search stops with the list
                ' empty.
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try


            ' A leading "1", or "NULL" at offset 2, means the search found nothing, and the text
            ' from offset 2 is shown. A reply shorter than six characters fails here. Substring
            ' then throws, which is logged and shows the user nothing.
            If lstrResult.Substring(0, 1) = "1" OrElse lstrResult.Substring(2, 4).ToUpper = "NULL" Then
                CommonDialog.MyMessage.Show(lstrResult.Substring(2), "", Me.Text, CommonDialog.CustomDialogIcons.Information)
            Else

                'Adding Recordset Head parameter to the values sent from the Servlet
                lstrContractDetailsFromServer = lstrResult.Substring(0, lstrResult.IndexOf("~")) & "~7|~NCCID|NCCToken|NCCInstrumentName|NCCContractCode|NCCExpiryDate|NCCStrikePrice|NCCOptionType" & lstrResult.Substring(lstrResult.IndexOf("~"))

                objRecordHelper = New RecordSplitter.RecordHelper(lstrContractDetailsFromServer)

                ' Enabled only after a reply with rows, so Enter in the list and the Get button
                ' have something to act on.
                btnGetSelectedContract.Enabled = True
                'Calling function to fill values to contractList Listview
                FillContractListBox(objRecordHelper)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside btnFind_Click" & ex.Message)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first selected row's contract into the detail tab, warning when no row is
    ''' selected; nothing is filled if FetchAllData fails.
    ''' </summary>
    Public Sub GetSelectedContractDetails()
        Dim lobjContractItem As modGeneric.ContractItem

        Try
            If lstContract.SelectedItems.Count = 0 Then
                CommonDialog.MyMessage.Show("Please select some contract first.", "", Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Else
                If lstContract.SelectedItems.Count > 0 Then
                    tabNSECOMMContract.Enabled = True
                    ' List items are always ContractItem objects added by FillContractListBox, so
                    ' this conversion gets the hidden id.
                    lobjContractItem = lstContract.SelectedItems.Item(0)
                    mlngNSECOMMContractId = lobjContractItem.Id

                    If FetchAllData() Then
                        ' Fields are copied from mobjRecordHelper by column name, starting at its
                        ' first data row.
                        modGeneric.FillConrolsWithValues(tabNSECOMMContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                    End If
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Errors here are shown to the user rather than only logged.
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContractNSECOMM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form from any control, because the key is handled at form level.
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        Call GetSelectedContractDetails()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' PerformClick goes through the button, so Enter does nothing while the button is
            ' still disabled before a search.
            btnGetSelectedContract.PerformClick()
        End If
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNCCContractCode.LostFocus
        ' The guard skips the reload until Load has set mobjUtilityScrip; after that, the expiry
        ' list is narrowed to the typed symbol and instrument.
        If mobjUtilityScrip IsNot Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(Constants.General.EX_NSE_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE, txtNCCContractCode.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub
 
End Class
