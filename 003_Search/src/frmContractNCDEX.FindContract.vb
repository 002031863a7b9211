' Provides a search-and-view form for NCDEX commodity contracts. The user enters a symbol and
' optional filters, and the search servlet's rows are listed in lstContract. Selecting a row
' stores its id in mlngNCDEXContractId. FetchAllData then downloads the full record for that id
' into mobjRecordHelper, and FillConrolsWithValues copies it into the detail tab. ShowContracts
' runs the same path from code: it fills in the criteria, searches, and opens the first match. The
' helper singletons cached in Load are used by every server call and symbol lookup that follows.
Option Strict Off
Option Explicit On

Imports GUI
Imports CommonDialog
Imports Infrastructure

Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Caches the server and script helpers, preloads NCDEX commodity expiry dates and symbol
    ''' choices, and locks the detail controls. The Get button stays disabled until a search fills
    ''' the list.
    ''' </summary>
    Private Sub frmContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance

        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Constants.General.EX_NCDEX_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_NCDEX_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE, "", "", False, False, "", "")

        EnableDisableControls(tapNCDEXContract.Controls, False)
        btnGetSelectedContract.Enabled = False

        ' Docks the search panel over the form, titled with the exchange-based form name.
        ShowDockableMsgPnl(Me, pnlFindContract, mstrFormNameUse + " Search", 3, pnlAllControls, dockmanger)

    End Sub

    ''' <summary>
    ''' Setting this only stores the id; nothing is loaded until FetchAllData runs and reads the
    ''' same field.
    ''' </summary>
    Public Property Id() As Long 'contract id
        Set(ByVal Value As Long)
            mlngNCDEXContractId = Value
        End Set
        Get
            Id = mlngNCDEXContractId
        End Get
    End Property

    Private Sub InitializeComponentCustom()

        Dim objGeneral As Utilities.UtilitiesHelper.UtilityEMS
        Try
            objGeneral = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            If objGeneral.IsValidExchange(Constants.General.EX_NCDEX_VALUE) Then
                Me.mstrFormNameUse = objGeneral.GetExchangeString(Constants.General.EX_NCDEX_VALUE) + " Contract "
                Me.MyText = mstrFormNameUse
                Me.Text = mstrFormNameUse
                Me.tapNCDEXContract.MyText = mstrFormNameUse
                Me.tapNCDEXContract.Text = mstrFormNameUse
            End If


            objGeneral = Nothing

        Catch ex As Exception

        End Try

        txtNCDToken.Tag = Constants.General.NUMERIC_TAG
        txtNCDCALevel.Tag = Constants.General.NUMERIC_TAG
        txtNCDPermittedToTrade.Tag = Constants.General.NUMERIC_TAG
        txtNCDWarningPercent.Tag = Constants.General.NUMERIC_TAG
        txtNCDFreezePercent.Tag = Constants.General.NUMERIC_TAG
        txtNCDNormalStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCDOddlotStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCDAuctionStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCDIssueRate.Tag = Constants.General.NUMERIC_TAG
        txtNCDBoardLotQuantity.Tag = Constants.General.NUMERIC_TAG
        txtNCDTickSize.Tag = Constants.General.NUMERIC_TAG
        txtNCDEligibilityIndicator.Tag = Constants.General.NUMERIC_TAG
        txtNCDOldToken.Tag = Constants.General.NUMERIC_TAG
        txtNCDAssetToken.Tag = Constants.General.NUMERIC_TAG
        txtNCDPurpose.Tag = Constants.General.NUMERIC_TAG
        txtNCDSCID.Tag = Constants.General.NUMERIC_TAG


        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    ''' <summary>
    ''' Checks the box only when the trimmed text is exactly "1" or "Y"; anything else, including
    ''' "", "0" or lowercase "y", leaves it unchecked.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)
        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Clears only the detail tab; the search criteria and symbol choices are kept, unlike
    ''' ResetSearchPanel.
    ''' </summary>
    Private Sub ResetAllControls()
        ResetControls(tapNCDEXContract.Controls)
    End Sub

    ''' <summary>
    ''' Full reset: clears the detail tab and every search field, reloads the complete symbol list,
    ''' and shows the docked search panel again.
    ''' </summary>
    Public Sub ResetSearchPanel()

        ResetControls(tapNCDEXContract.Controls)

        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_NCDEX_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE, "", "", False, False, "", "")

        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""

        dockmanger.ShowAllContents()

    End Sub

    ''' <summary>
    ''' Loads one contract by id through the list servlet. It returns True only when the server
    ''' reply is not flagged as an error, and then mobjRecordHelper holds the parsed record for the
    ''' caller.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim strServletOut As String
        Dim astrParamList(3) As String
        Dim astrValueList(3) As String

        ' A zero or negative id leaves the function with its default False, so no server call is
        ' made.
        If mlngNCDEXContractId <= 0 Then
            Exit Function
        End If

        Me.Cursor = Cursors.WaitCursor

        astrParamList(0) = Constants.NCDEXContractBean.f_Id
        astrValueList(0) = mlngNCDEXContractId

        Try
            strServletOut = mobjGetDataForStock.GetDataFromServer(Constants.NCDEXContractBean.SERVLET_NAME_LIST_NCDEX_CONTRACT, astrParamList, astrValueList, False, Nothing)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("Error in frmContractNCDEX inside FetchAllData" + ex.Message)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try


        ' The first character is a status flag: "1" marks an error, and the message text starts at
        ' the second character.
        If strServletOut.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(strServletOut.Substring(1), "", Me.Text, CustomDialogIcons.CriticalErrorIcon)
            Return False
        End If
        mobjRecordHelper = New RecordSplitter.RecordHelper(strServletOut)
        Me.Cursor = Cursors.Default
        Return True

    End Function

    ''' <summary>
    ''' Rebuilds the column headers and adds one ContractItem per data row. Rows before
    ''' ROW_DATA_START are skipped, so a helper holding ROW_DATA_START + 3 records yields three
    ''' items, and one holding ROW_DATA_START or fewer yields none.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim i As Integer
        Dim strNcdExpiryDate As String
        Dim strNcdInstrumentName As String
        Dim strNcdid As String

        Dim strNcdOptionType As String
        Dim strNcdStrikePrice As String
        Dim strNcdSymbol As String
        Dim strNcdToken As String

        ' Layout is suspended while items are added and resumed after the loop, avoiding a redraw
        ' per row.
        lstContract.SuspendLayout()
        lstContract.Items.Clear()

        Try
            FillUserHeader()
            If pobjRecordHelper.numberOfRecords() > Constants.General.ROW_DATA_START Then
                For i = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1

                    ' Fields are read by name, not position, so the order of the server's columns
                    ' does not matter.
                    strNcdid = pobjRecordHelper.getFieldByName(i, Constants.NCDEXContractBean.f_Id)

                    strNcdToken = pobjRecordHelper.getFieldByName(i, Constants.NCDEXContractBean.f_Token)

                    strNcdInstrumentName = pobjRecordHelper.getFieldByName(i, Constants.NCDEXContractBean.f_InstrumentType)

                    strNcdSymbol = pobjRecordHelper.getFieldByName(i, Constants.NCDEXContractBean.f_Symbol)
                    strNcdExpiryDate = pobjRecordHelper.getFieldByName(i, Constants.NCDEXContractBean.f_ExpiryDate)

                    strNcdStrikePrice = pobjRecordHelper.getFieldByName(i, Constants.NCDEXContractBean.f_StrikePrice)
                    strNcdOptionType = pobjRecordHelper.getFieldByName(i, Constants.NCDEXContractBean.f_OptionType)

                    lstContract.Items.Add(New ContractItem(strNcdid, strNcdSymbol, strNcdInstrumentName, strNcdExpiryDate, strNcdStrikePrice, strNcdOptionType, strNcdToken))
                Next
            End If

            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNCDEX inside FillContractListBox" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Opens the first selected contract. It enables the tab, takes the item's Id, and fetches the
    ''' full record. On success it fills the tab's controls from the data row, matching fields
    ''' against the column-name row.
    ''' </summary>
    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        Dim objContractItem As ContractItem
        Try

            If lstContract.SelectedItems.Count > 0 Then
                tapNCDEXContract.Enabled = True
                objContractItem = CType(lstContract.SelectedItems.Item(0), ContractItem)
                mlngNCDEXContractId = objContractItem.Id
                If FetchAllData() Then
                    FillConrolsWithValues(tapNCDEXContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNCDEX inside btnGetSelectedContract_Click" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Searches contracts for the criteria on screen. A symbol is required. Each parameter's slot
    ''' in the parallel name and value arrays is given by its position in FetchParameters, and the
    ''' expiry date is sent in the long form produced by GetLongExpiryDateForScript.
    ''' </summary>
    Public Sub FillListView()
        Dim astrParamList(7) As String
        Dim astrValueList(7) As String
        Dim objRecHelp As RecordSplitter.RecordHelper
        Dim strServletOut As String
        Dim strResult As String = ""

        Me.Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()
        Try

            ' Without a symbol the search stops here, with the list already cleared.
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.ErrorIcon)
                txtSymbol.Focus()
                Exit Sub
            End If

            'Search Parameters
            astrParamList(FetchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            astrValueList(FetchParameters.Symbol) = txtSymbol.Text

            astrParamList(FetchParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            astrValueList(FetchParameters.InstrumentType) = txtInstrumentName.Text

            astrParamList(FetchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
            astrValueList(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(Constants.General.EX_NCDEX_VALUE, ctlExpiryDate.ExpiryDate, Constants.General.SELRANEX_COMMODITIES_VALUE)

            astrParamList(FetchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            astrValueList(FetchParameters.OptionType) = txtOptionType.Text

            astrParamList(FetchParameters.ContractID) = Constants.SearchConstants.PARAMCONTRACTID
            astrValueList(FetchParameters.ContractID) = txtToken.Text

            Try
                strResult = mobjGetDataForStock.GetDataFromServer(Constants.NCDEXContractBean.SERVLET_NAME_CONTRACTS_SEARCH, astrParamList, astrValueList, False, Nothing)
            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.CriticalErrorIcon)
            End Try

            ' A reply is rejected when its first character is "1" or characters 2 to 5 read
            ' "NULL". The text from index 2 onward is shown as the message.
            If strResult.Substring(0, 1) = "1" OrElse strResult.Substring(2, 4).ToUpper = "NULL" Then
                MyMessage.Show(strResult.Substring(2), "", Me.Text, CustomDialogIcons.CriticalErrorIcon)
                Exit Sub
            Else
                ' Inserts a column-count and column-name record after the first "~"-delimited
                ' segment, so RecordHelper has names to resolve fields by. For example, "0~a|b~"
                ' becomes "0~7|~NCDID|…|NCDOptionType~a|b~".
                strServletOut = strResult.Substring(0, strResult.IndexOf("~")) + "~7|~NCDID|NCDToken|NCDInstrumentName|NCDSymbol|NCDExpiryDate|NCDStrikePrice|NCDOptionType" + strResult.Substring(strResult.IndexOf("~"))
            End If

            'Creating Record Helper Object
            objRecHelp = New RecordSplitter.RecordHelper(strServletOut)


            FillContractListBox(objRecHelp)

            ' The Get button becomes usable only once a search has filled the list.
            btnGetSelectedContract.Enabled = True

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNCDEX inside btnFind_Click" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' Sets up the seven list columns. The Id column has width 0, so it is invisible yet still
    ''' present.
    ''' </summary>
    Private Sub FillUserHeader()

        lstContract.Columns.Clear()

        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Clicking the same column a second time sorts it the alternate way and resets mintSelectedCol
    ''' to -1, so a third click returns to the normal order. For example, clicks on column 2 go
    ''' normal, alternate, normal. Assigning ListViewItemSorter makes the ListView re-sort at once.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

        'Create a new instance of the sort class 
        Dim objSortClass As InheritedList.InheritedList.SortClass
        objSortClass = New InheritedList.InheritedList.SortClass

        Try
            'Set the ListView column number that was clicked 
            objSortClass.column = e.Column

            'Perform the sort with these new sort options. 
            If mintSelectedCol = e.Column Then
                objSortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If

            lstContract.ListViewItemSorter = objSortClass

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNCDEX inside lstContract_ColumnClick" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Drives the form from outside. It copies the criteria into the search fields, searches, and
    ''' when anything matches, selects the first row and opens it; otherwise the detail tab is
    ''' cleared.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String,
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

            dockmanger.HideAllContents()

            FillListView()

            If lstContract.Items.Count > 0 Then
                dockmanger.HideAllContents()
                lstContract.Items(0).Selected = True
                btnGetSelectedContract.PerformClick()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNCDEX inside ShowContract" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Changing the selection loads the newly selected contract at once. A change that leaves
    ''' nothing selected does nothing.
    ''' </summary>
    Private Sub lstContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.SelectedIndexChanged
        If lstContract.SelectedItems.Count > 0 Then
            btnGetSelectedContract_Click(Me, New System.EventArgs)
        End If
    End Sub

    Private Sub frmContractNCDEX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape closes the form from any focused control that passes the key to the form.
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        ' Double-clicking a row opens it through the same path as the Get button.
        btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' The check covers a LostFocus that fires before Load has cached the helper. After that,
        ' the expiry list is narrowed to the entered symbol and instrument.
        If mobjUtilityScrip IsNot Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(Constants.General.EX_NCDEX_VALUE, Constants.General.SELRANEX_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

    ''' <summary>
    ''' The positions double as array indexes in FillListView. SIZE is 5, one past ContractID, which
    ''' matches the number of real parameters.
    ''' </summary>
    Enum FetchParameters
        Symbol
        InstrumentType 'EQ, FUT, OPT
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum
End Class
