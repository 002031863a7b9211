' Searches and shows repo contracts for one exchange. Load fills the symbol and expiry choices and
' disables the detail tab. Find, or ShowContracts from another caller, checks that a symbol was
' given, sends a search request and adds a column header to the reply before listing it. Choosing
' a row, by button or double click, stores its id in mlngZALVITRORepoContractId. FetchAllData then
' loads that contract into mobjRecordHelper, from which the detail controls are filled. Load must
' run before a search, because it sets the shared utility instances that later calls use.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports GUI
Imports RecordSplitter
Imports Constants
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports Infrastructure.Logger
Imports Infrastructure.Delegates
Imports MagicLibrary
Imports CommonDialog
Imports InheritedList.InheritedList
Public Class frmContractZALVITRORepo

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Holds the last contract fetched by FetchAllData and is read when the detail controls are
    ''' filled; it is replaced on each successful fetch.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Id of the contract to fetch, set by the Id property or by a list selection; a value of zero
    ''' or less makes FetchAllData return False without a request.
    ''' </summary>
    Private mlngZALVITRORepoContractId As Long
    ''' <summary>
    ''' Last clicked list column, used to switch sort direction; it starts at 0, so a first click on
    ''' column 0 sorts in the alternate direction.
    ''' </summary>
    Private mintSelectedCol As Integer
    ''' <summary>
    ''' Shared instances assigned in the Load handler; they stay Nothing until Load has run.
    ''' </summary>
    Private mobjGetDataForStock As GetDataForStocks
    Private mobjUtilityScrip As UtilityScript
    Private mobjUtilityEMS As UtilityEMS

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponentCustom() 'this adds the tag NUMERIC_TAG to NUMERIC fields

    End Sub

#End Region

#Region "Public Enumerations"
    ''' <summary>
    ''' Values index the parameter name and value arrays built in FillListView, so each value sets
    ''' one request slot.
    ''' </summary>
    Public Enum FetchParameters    'Note: this order should be maintained as present in code_table database table
        Symbol = 0
        InstrumentType = 1
        ExpiryDate = 2
        OptionType = 3
        ContractID = 4
        SIZE = 5
    End Enum
#End Region

#Region " Form Events "

    ''' <summary>
    ''' Detail controls and the Get button stay disabled until a search succeeds, so no contract can
    ''' be requested before a list exists.
    ''' </summary>
    Private Sub frmZALVITRORepoContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        mobjGetDataForStock = GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance
        mobjUtilityEMS = UtilityEMS.GetInstance
        'fill the choices of expiry date control
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_ZALVITRO_VALUE, General.SELRANEX_REPO_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptRepoSymbols(General.EX_ZALVITRO_VALUE, General.SELRANEX_REPO_VALUE)
        modGeneric.EnableDisableControls(tapZALVITRORepoContract.Controls, False)
        btnGetSelectedContract.Enabled = False

        Dim lstrExchSelranexName As String = ""
        ' Builds a title such as "<exchange string> <repo constant>" that is used for both the tab
        ' caption and the search panel caption.
        lstrExchSelranexName = mobjUtilityEMS.GetExchangeString(General.EX_ZALVITRO_VALUE) & " " & General.SELRANEX_REPO

        tapZALVITRORepoContract.Text = lstrExchSelranexName & " Contracts"
        ShowDockableMsgPnl(Me, pnlFindContract, lstrExchSelranexName & " Contract Search", 3, pnlAllControls, Me.dockmanger)
        dockmanger.HideAllContents()
    End Sub

#End Region


#Region " Public Properties "

    Public Property Id() As Long
        Get
            Return mlngZALVITRORepoContractId
        End Get
        Set(ByVal Value As Long)
            mlngZALVITRORepoContractId = Value
        End Set
    End Property

#End Region

#Region " Private Functions"

    Private Sub InitializeComponentCustom()

        'add the tag (for numeric text fields)

        txtBRCToken.Tag = General.NUMERIC_TAG


        txtBRCSecurityType.Tag = General.NUMERIC_TAG
        txtBRCStartDate.Tag = General.NUMERIC_TAG

        'map the event to all the special keypress events (enter,ctrl+A,space)
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub


    ''' <summary>
    ''' Only "1" or "Y" after trimming checks the box; every other value, including lowercase "y"
    ''' and empty text, clears it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)
        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub

    Private Sub ResetAllControls()
        modGeneric.ResetControls(tapZALVITRORepoContract.Controls)
    End Sub

    ''' <summary>
    ''' Loads the contract with id mlngZALVITRORepoContractId into mobjRecordHelper. Returns True only
    ''' when the server replied without an error flag.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        ' The arrays hold four slots, but only slot 0 is filled, with the id name and value.
        Dim strParameters(3) As String
        Dim strParamValues(3) As String
        Dim strOutput As String


        If mlngZALVITRORepoContractId <= 0 Then
            Return False
        End If
        Me.Cursor = Cursors.WaitCursor
        strParameters(0) = ZALVITRORepoContractBean.f_Id
        strParamValues(0) = mlngZALVITRORepoContractId
        Try
            ' If this call throws, the handler logs the error and returns False, and the Finally
            ' block restores the cursor.
            strOutput = mobjGetDataForStock.GetDataFromServer(ZALVITRORepoContractBean.SERVLET_NAME_GET_ZALVITRO_REPO_CONTRACT, strParameters, strParamValues, False, Nothing)

        Catch objException As Exception

            Me.Cursor = Cursors.Default
            WriteLog("Error in frmContractZALVITRORepo inside FetchAllData" & objException.Message)

            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        'check for erroneous records
        If strOutput.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(strOutput.Substring(1), "", Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Return False
        End If

        ' Holds the last fetched contract, which GetSelectedZALVITRORepoContractDetails reads when
        ' filling the detail controls.
        mobjRecordHelper = New RecordHelper(strOutput)
        Me.Cursor = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Rows are read from General.ROW_DATA_START up to numberOfRecords - 1, and fields are looked
    ''' up by the column names that FillListView adds to the reply.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim strBRCId As String
        Dim strBRCToken As String
        Dim strBRCTransferable As String
        Dim strBRCSymbol As String
        Dim strBRCMaturityDate As String
        Dim strStrikePrice As String
        Dim strOptionType As String
        Dim intRow As Integer
        Dim intTotalRows As Integer

        lstContract.SuspendLayout()
        ' The list is cleared before the header is rebuilt, so repeated searches never add to an
        ' earlier result.
        lstContract.Items.Clear()
        Try

            FillUserHeader()
            'start filling all the information in the listview
            'if there is only one record then no data in record
            If pobjRecordHelper.numberOfRecords() > General.ROW_DATA_START Then
                intTotalRows = pobjRecordHelper.numberOfRecords()
                For intRow = General.ROW_DATA_START To intTotalRows - 1

                    strBRCId = pobjRecordHelper.getFieldByName(intRow, ZALVITRORepoContractBean.f_Id)
                    strBRCToken = pobjRecordHelper.getFieldByName(intRow, ZALVITRORepoContractBean.f_Token)
                    ' This literal name must match the name in the header string added in
                    ' FillListView, or the lookup will not find the field.
                    strBRCTransferable = pobjRecordHelper.getFieldByName(intRow, "BRCTransferable")
                    strBRCSymbol = pobjRecordHelper.getFieldByName(intRow, ZALVITRORepoContractBean.f_Symbol)
                    strBRCMaturityDate = pobjRecordHelper.getFieldByName(intRow, ZALVITRORepoContractBean.f_MaturityDate)
                    Me.lstContract.Items.Add(New ContractItem(strBRCId, strBRCSymbol, strBRCTransferable, strBRCMaturityDate, strStrikePrice, strOptionType, strBRCToken))
                Next
            End If

            lstContract.ResumeLayout()
        Catch objException As Exception
            WriteLog("Error in frmContractZALVITRORepo inside FillContractListBox" & objException.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uses only the first selected row. The tab is enabled before the fetch, so it stays enabled
    ''' even when the fetch fails, but controls are filled only when FetchAllData returns True.
    ''' </summary>
    Private Sub GetSelectedZALVITRORepoContractDetails()
        Dim objContractItem As ContractItem
        Try

            If lstContract.SelectedItems.Count > 0 Then
                tapZALVITRORepoContract.Enabled = True
                objContractItem = lstContract.SelectedItems(0)
                mlngZALVITRORepoContractId = objContractItem.Id
                If FetchAllData() Then
                    FillConrolsWithValues(tapZALVITRORepoContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch objException As Exception
            WriteLog("Error in frmContractZALVITRORepo inside btnGetSelectedContract_Click" & objException.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Control Events "


    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedZALVITRORepoContractDetails()

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()

    End Sub

    ''' <summary>
    ''' Needs a non-empty symbol. The option type and token text are sent as typed, and the expiry
    ''' is converted to its long form before it is sent.
    ''' </summary>
    Private Sub FillListView()
        Dim strParameters(7) As String
        Dim strParamValues(7) As String
        Dim strOutput As String = ""
        Dim strOutputForListView As String
        Dim objRecordHelper As RecordHelper

        Me.Cursor = Cursors.WaitCursor
        'clear the list control for fresh set of records
        lstContract.Items.Clear()
        'call the business object which to make the data call and get the data
        'if user has not selected any of the required parameter then 
        Try
            ' Exit Sub here still runs the Finally block, so the wait cursor is reset.
            If txtSymbol.Text = "" Then

                CommonDialog.MyMessage.Show("Please enter the Symbol", "", Me.Text, CommonDialog.CustomDialogIcons.ExclamationIcon)
                txtSymbol.Focus()
                Exit Sub
            End If

            strParameters(FetchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            strParamValues(FetchParameters.Symbol) = txtSymbol.Text
            strParameters(FetchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            strParamValues(FetchParameters.ExpiryDate) = (mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_ZALVITRO_VALUE, ctlExpiryDate.ExpiryDate, ""))
            strParameters(FetchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            strParamValues(FetchParameters.OptionType) = txtOptionType.Text
            strParameters(FetchParameters.ContractID) = SearchConstants.PARAMCONTRACTID
            strParamValues(FetchParameters.ContractID) = txtToken.Text

            'String sets the strOutput to the contract details

            Try
                strOutput = mobjGetDataForStock.GetDataFromServer(ZALVITRORepoContractBean.SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH, strParameters, strParamValues, False, Nothing)


            Catch objException As Exception
                CommonDialog.MyMessage.Show(objException.Message, "", Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)

            End Try


            'check for erroneous records
            If strOutput.Substring(0, 1) <> "1" AndAlso strOutput.Substring(2, 4).ToUpper <> "NULL" Then

                ' Inserts a column-name row after the first "~". For example, "A~B" becomes
                ' "A~7|~BRCId|BRCToken|BRCTransferable|BRCSymbol|BRCMaturityDate~B". This lets
                ' FillContractListBox look up fields by name.
                strOutputForListView = strOutput.Substring(0, strOutput.IndexOf("~")) & "~7|~BRCId|BRCToken|BRCTransferable|BRCSymbol|BRCMaturityDate" & strOutput.Substring(strOutput.IndexOf("~"))

                objRecordHelper = New RecordHelper(strOutputForListView)
                'FillContractListview adds all records in the listview control
                FillContractListBox(objRecordHelper)


                ' The Get button is enabled only after a reply is accepted, even when that reply
                ' lists no rows.
                btnGetSelectedContract.Enabled = True

            Else
                CommonDialog.MyMessage.Show(strOutput.Substring(2), "", Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            End If
        Catch objException As Exception
            WriteLog("Error in frmContractZALVITRORepo inside btnFind_Click" & objException.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' The Id column has zero width, so users do not see it.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Clicking the same column twice sorts it in the alternate direction and resets the stored
    ''' column to -1, so a third click sorts normally again. For example, clicks on 2, 2, 2 give
    ''' normal, alternate, normal.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim sorter As New SortClass

        Try
            sorter.column = e.Column

            If mintSelectedCol = e.Column Then
                sorter.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If

            ' Assign the new sorter to the ListView. 
            lstContract.ListViewItemSorter = sorter
        Catch objException As Exception
            WriteLog("Error in frmContractZALVITRORepo inside lstContract_ColumnClick" & objException.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Lets another caller run a search with given criteria. If results come back, the first row is
    ''' selected and its details are loaded; if not, for example because the symbol was empty, all
    ''' controls are reset.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try

            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 leaves the token box empty, so the search is not limited to one token.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
            FillListView()
            If lstContract.Items.Count > 0 Then
                ' Hides the search panel so the loaded contract details are visible.
                dockmanger.HideAllContents()
                lstContract.Items(0).Selected = True
                GetSelectedZALVITRORepoContractDetails()
            Else
                ResetAllControls()
            End If
        Catch objException As Exception
            WriteLog("Error in frmContractZALVITRORepo inside ShowContracts" & objException.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Escape closes the form.
    ''' </summary>
    Private Sub frmContractZALVITRORepo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub


    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedZALVITRORepoContractDetails()
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' The guard skips the refresh if focus leaves the symbol box before Load has assigned the
        ' utility instance.
        If mobjUtilityScrip Is Nothing = False Then

            ' Reloads the expiry choices for the typed symbol and instrument, replacing the list
            ' filled at load time.
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_ZALVITRO_VALUE, General.SELRANEX_REPO_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)

        End If

    End Sub

#End Region

End Class
