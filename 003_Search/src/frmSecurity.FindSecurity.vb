' Lets the user search securities by symbol, series and company name, lists the matches, and loads
' the chosen security's details through FetchAllData. A search sends the entered fields to the
' SERVLET_NAME_SEARCH_SECURITY servlet; the reply gets a six-name header spliced in at its first
' '~', RecordHelper parses it, and each row is checked with mobjUtilityScrip.GetScript before a
' SecurityItem is added to lvwSecurity. The FindScrip without arguments reads the text boxes and
' waits for the reply. The overload with arguments passes RefreshForm as a callback, which
' marshals to the form's thread and opens the first match at once. ShowSecurityDetails skips the
' list and looks one security up by symbol and series; search and lookup both use the utility
' singletons the Load handler assigns.
Imports System.ComponentModel
Imports InheritedList
Imports CommonDialog
Imports Constants
Imports Constants.General
Imports Constants.SecurityBean
Imports Constants.SearchConstants
Imports Constants.SecurityConstants
Imports RecordSplitter
Imports DataForStocks

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Name and value positions for the security, NSE and ZALVITRO pairs; each value index is its
    ''' name index plus one.
    ''' </summary>
    Public Enum NameValueIndexes
        SecurityNameIndex = 2
        SecurityValueIndex = 3
        NSENameIndex = 4
        NSEValueIndex = 5
        ZALVITRONameIndex = 6
        ZALVITROValueIndex = 7
    End Enum
#Region " Windows Form Designer generated code "

#End Region
#Region "Form Events"


    ''' <summary>
    ''' Builds the message panel and utility singletons, then keeps the NSE and ZALVITRO tab pages
    ''' only when mobjUitlityEMS reports that exchange valid, removing each page otherwise.
    ''' </summary>
    Private Sub frmSecurity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lstrSendString As String
        Dim lstrReceivedValue As String

        'Initialise Text Box and other Control Values here

        ShowDockableMsgPnl(Me, Me.pnlFindSecurity, "Security Search.", 3, Me.pnlAllControls, Me.dockmanger)

        Me.pnlFindSecurity.Visible = True

        mobjGetDataForStock = GetDataForStocks.GetInstance 'utility object
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        mobjUitlityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

        ' The page caption is the exchange string followed by "  Security ", set on both MyText
        ' and Text.
        If mobjUitlityEMS.IsValidExchange(EX_NSE_VALUE) Then
            lstrSendString = mobjUitlityEMS.GetExchangeString(EX_NSE_VALUE) & "  Security "
            tapNSESecurity.MyText = lstrSendString
            tapNSESecurity.Text = lstrSendString
        Else
            ' The Contains check keeps Remove from running for a page that is no longer in the tab
            ' control.
            If tabSecurity.Controls.Contains(tapNSESecurity) Then
                tabSecurity.Controls.Remove(tapNSESecurity)
            End If
        End If
        If mobjUitlityEMS.IsValidExchange(EX_ZALVITRO_VALUE) Then
            lstrReceivedValue = mobjUitlityEMS.GetExchangeString(EX_ZALVITRO_VALUE) & "  Security "
            tapZALVITROSecurity.MyText = lstrReceivedValue
            tapZALVITROSecurity.Text = lstrReceivedValue
        Else
            If tabSecurity.Controls.Contains(tapZALVITROSecurity) Then
                tabSecurity.Controls.Remove(tapZALVITROSecurity)
            End If
        End If

        ' Symbol choices are loaded before the starting tab is chosen from mintExchangeID.
        PopulateSymbols()
        If mintExchangeID = EX_NSE_VALUE Then
            ' If the NSE page was removed above, the ZALVITRO page is selected instead, yet the
            ' NSE page's controls are still enabled.
            If tabSecurity.Contains(tapNSESecurity) Then
                tabSecurity.SelectedTab = tapNSESecurity
            Else
                tabSecurity.SelectedTab = tapZALVITROSecurity
            End If
            EnableDisableControls(tapNSESecurity.Controls, True)
        Else
            ' Any exchange id other than EX_NSE_VALUE opens on the ZALVITRO page.
            tapZALVITROSecurity.BringToFront()
            tabSecurity.SelectedTab = tapZALVITROSecurity
        End If

    End Sub
    Private Sub PopulateSymbols()

        ' CheckForIllegalCrossThreadCalls is a shared setting, so this turns the framework's
        ' cross-thread check off for every control in the application, not only this form.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

        Me.txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(False, SELRANEX_EQUITY_VALUE)
    End Sub


    ''' <summary>
    ''' Rebuilds the list from the parsed reply, reading record indexes ROW_DATA_START through
    ''' numberOfRecords - 1. A row is shown only when GetScript resolves it, and the ISIN and
    ''' ExchangeId stored in the item come from that result, not from the reply.
    ''' </summary>
    Private Sub FillSecurityListBox(ByRef pobjRecordHelper As RecordHelper)

        Dim iIndex As Integer
        Dim lRecords As Integer
        Dim lstrScId As String
        Dim lstrSymbol As String
        Dim lstrCompanyName As String
        Dim lstrSeries As String
        Dim lstrNSCID As String
        Dim lstrBSCID As String
        Dim lstrExchangeID As String
        Dim lobjSecirity As Utilities.SecurityBase


        ' Clearing items and then rebuilding the columns leaves an empty list with headers when
        ' the reply holds no data rows.
        lvwSecurity.Items.Clear()
        FillSecurityHeader()

        ' For N records, indexes ROW_DATA_START to N - 1 are read; when N is ROW_DATA_START or
        ' less nothing is added.
        If pobjRecordHelper.numberOfRecords() > ROW_DATA_START Then
            lRecords = pobjRecordHelper.numberOfRecords

            For iIndex = ROW_DATA_START To lRecords - 1
                lstrScId = pobjRecordHelper.getFieldByName(iIndex, f_Id)
                lstrSymbol = pobjRecordHelper.getFieldByName(iIndex, f_Symbol)
                lstrCompanyName = pobjRecordHelper.getFieldByName(iIndex, f_CompanyName)
                lstrSeries = pobjRecordHelper.getFieldByName(iIndex, f_Series)
                lstrNSCID = pobjRecordHelper.getFieldByName(iIndex, NSESecurityBean.f_Id)
                lstrBSCID = pobjRecordHelper.getFieldByName(iIndex, ZALVITROSecurityBean.f_Id)
                ' A security with an NSE id is looked up on NSE, even if it also has a ZALVITRO id.
                ' Only securities without an NSE id are looked up on ZALVITRO.
                If Not String.IsNullOrWhiteSpace(lstrNSCID) Then
                    lstrExchangeID = EX_NSE_VALUE
                Else
                    lstrExchangeID = EX_ZALVITRO_VALUE
                End If
                ' CLng and CInt throw on an empty or non-numeric id; both callers catch this, but
                ' items added before the failing row stay in the list.
                lobjSecirity = mobjUtilityScrip.GetScript(CInt(lstrExchangeID), CLng(lstrScId), CInt(SELRANEX_EQUITY_VALUE))
                ' Rows GetScript cannot resolve are dropped without any message.
                If Not lobjSecirity Is Nothing Then
                    lvwSecurity.Items.Add(New SecurityItem(lstrScId, lstrSymbol, lstrSeries, lstrCompanyName, lstrNSCID, lstrBSCID, lobjSecirity.ISIN, lobjSecirity.ExchangeId))
                End If

            Next

        End If
    End Sub

    '---fill the list view's column headers
    Private Sub FillSecurityHeader()

        ' Id, NSC Id and BSC Id get width 0, so they hold values but stay hidden; the column order
        ' matches SecurityItem's Text followed by its SubItems.
        lvwSecurity.Columns.Clear()
        lvwSecurity.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lvwSecurity.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lvwSecurity.Columns.Add("Company Name", 120, HorizontalAlignment.Left)
        lvwSecurity.Columns.Add("Series", 50, HorizontalAlignment.Center)
        lvwSecurity.Columns.Add("NSC Id", 0, HorizontalAlignment.Right)
        lvwSecurity.Columns.Add("BSC Id", 0, HorizontalAlignment.Right)

    End Sub

    '---click event for get secutiry button
    Private Sub btnGetSelectedSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedSecurity.Click
        ' Called by the button, by the double-click handler, and by UpdateControls after it
        ' selects the first row.
        Try
            If lvwSecurity.SelectedItems.Count > 0 Then
                If lvwSecurity.SelectedIndices(0) <> -1 Then
                    tabSecurity.Enabled = True
                    ' FillSecurityListBox adds SecurityItem objects, so the cast recovers the
                    ' SCId, ISIN and ExchangeId stored there.
                    Dim lobjCALRILORShare As SecurityItem = CType(lvwSecurity.SelectedItems.Item(0), SecurityItem)
                    mlngSecurityId = lobjCALRILORShare.SCId
                    ' The exchange passed here comes from the GetScript result, not from the
                    ' NSE/ZALVITRO choice made while filling the list.
                    FetchAllData(lobjCALRILORShare.ISIN, lobjCALRILORShare.ExchangeId)
                End If
            End If
        Catch ex As Exception
            ' Any failure, including one from FetchAllData, ends in an error dialog titled with
            ' the form's text.
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindScrip()
    End Sub

    ''' <summary>
    ''' Waits on GetDataFromServer with no callback, then fills the list from the returned string;
    ''' only the first three parameter slots are filled.
    ''' </summary>
    Private Sub FindScrip()
        Dim lstrseperators(4) As String
        Dim lstrInputString(4) As String
        Dim lstrreceivestring As String
        Dim lstrResult As String = ""
        Dim lobjRecordHelper As RecordHelper

        Cursor = Cursors.WaitCursor

        ' An empty symbol stops the search before any server call and restores the cursor.
        If txtSymbol.Text = "" Then
            MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
            Cursor = Cursors.Default
            Exit Sub
        Else
            lstrseperators(0) = PARAMSYMBOL
            lstrInputString(0) = txtSymbol.Text
            lstrseperators(1) = PARAMSERIES
            lstrInputString(1) = txtSeries.Text
            lstrseperators(2) = PARAMCOMPANYNAME
            lstrInputString(2) = txtCompanyName.Text
        End If

        Try 'code for getting the data from server
            ' If this call throws, lstrResult keeps its empty initial value, so the reply check
            ' below throws as well and its Catch shows a second message and resets the cursor.
            lstrResult = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_SEARCH_SECURITY, lstrseperators, lstrInputString, False, Nothing)
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try

        Try

            ' Both tests are evaluated because And does not short-circuit, so a reply shorter than
            ' six characters throws into the Catch. A reply that starts with "1", or has NULL in
            ' any case at characters 2 to 5, shows everything after its first two characters as
            ' the error.
            If lstrResult.Substring(0, 1) = "1" = False And lstrResult.Substring(2, 4).ToUpper() = "NULL" = False Then
                '--- now add the field names to the results
                lstrreceivestring = lstrResult.Substring(0, lstrResult.IndexOf("~")) & "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID" & lstrResult.Substring(lstrResult.IndexOf("~"))
                lobjRecordHelper = New RecordHelper(lstrreceivestring)
                btnGetSelectedSecurity.Enabled = True
                '--- fill the list view with retrieved values
                FillSecurityListBox(lobjRecordHelper)
            Else
                ' The list is not cleared here, so rows from an earlier search stay visible while
                ' the button is disabled.
                btnGetSelectedSecurity.Enabled = False
                MyMessage.Show(lstrResult.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Adds exchange and ISIN parameters and hands RefreshForm to GetDataFromServer as the reply
    ''' callback, so this returns before results arrive and the wait cursor stays until
    ''' UpdateControls runs.
    ''' </summary>
    Private Sub FindScrip(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchangeId As String, ByVal pstrISIN As String)
        Dim lstrseperators(6) As String
        Dim lstrInputString(6) As String
        Dim lstrResult As String = ""

        Cursor = Cursors.WaitCursor

        If txtSymbol.Text = "" Then
            MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
            Cursor = Cursors.Default
            Exit Sub
        Else
            lstrseperators(0) = PARAMSYMBOL
            lstrInputString(0) = pstrSymbol
            lstrseperators(1) = PARAMSERIES
            lstrInputString(1) = pstrSeries
            lstrseperators(2) = PARAMCOMPANYNAME
            lstrInputString(2) = txtCompanyName.Text
            lstrseperators(3) = PARAMEXCHANGE
            lstrInputString(3) = pstrExchangeId
            lstrseperators(4) = "ISIN_NO"
            ' A blank or Nothing ISIN leaves slot 4 as Nothing while its ISIN_NO name is still
            ' set.
            If Not pstrISIN Is Nothing AndAlso pstrISIN.Trim.Length > 0 Then lstrInputString(4) = pstrISIN
        End If

        Try 'code for getting the data from server
            Dim lobjDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            ' The return value is not used; the reply arrives through the delegate instead.
            mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_SEARCH_SECURITY, lstrseperators, lstrInputString, False, lobjDelegate)
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    Private Delegate Sub del_RefreshForm(ByVal pstrResult As String)
    ''' <summary>
    ''' The callback may arrive on another thread; when InvokeRequired is true it re-enters itself
    ''' through Invoke, which blocks that thread until UpdateControls finishes on the form's thread.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)

        If Me.InvokeRequired Then
            Dim obj_RefreshForm As New del_RefreshForm(AddressOf RefreshForm)
            Dim args(0) As Object
            args(0) = pstrResult
            Me.Invoke(obj_RefreshForm, args)
        Else
            UpdateControls(pstrResult)
        End If

    End Sub

    ''' <summary>
    ''' Applies the same reply check and header splice as the FindScrip without arguments, then
    ''' opens the first listed match directly, or clears the form when no row was resolved.
    ''' </summary>
    Private Sub UpdateControls(ByVal pstrResult As String)
        Dim lstrreceivestring As String
        Dim lobjRecordHelper As RecordHelper

        Try
            If pstrResult.Substring(0, 1) = "1" = False And pstrResult.Substring(2, 4).ToUpper() = "NULL" = False Then
                '--- now add the field names to the results
                lstrreceivestring = pstrResult.Substring(0, pstrResult.IndexOf("~")) & "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID" & pstrResult.Substring(pstrResult.IndexOf("~"))
                lobjRecordHelper = New RecordHelper(lstrreceivestring)
                btnGetSelectedSecurity.Enabled = True
                '--- fill the list view with retrieved values
                FillSecurityListBox(lobjRecordHelper)
                Me.MyText = "Security Details"
                If (lvwSecurity.Items.Count > 0) Then
                    ' Row 0 must be selected first because the click handler reads SelectedItems
                    ' and does nothing when nothing is selected.
                    lvwSecurity.Items(0).Selected = True
                    btnGetSelectedSecurity_Click(Me, EventArgs.Empty)
                Else
                    btnClearAll_Click(Me, EventArgs.Empty)
                End If
            Else
                btnGetSelectedSecurity.Enabled = False
                MyMessage.Show(pstrResult.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    '---click event for clear all button and cancell button
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
        ' After clearing, the Add button is shown and Edit is disabled until a security is loaded
        ' again.
        btnAddSecurity.Visible = True
        btnEditSecurity.Enabled = False
    End Sub

    '---click event for sorting the column by data
    Private Sub lvwSecurity_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwSecurity.ColumnClick

        ' Clicking the same column twice in a row sets AltSort and resets mintselectedcol to -1,
        ' so clicks on column 1, 1, 1 sort normal, AltSort, normal. Assigning ListViewItemSorter
        ' makes the list sort at once.
        Dim lobjSorter As New InheritedList.InheritedList.SortClass

        lobjSorter.column = e.Column
        If mintselectedcol = e.Column Then
            lobjSorter.AltSort = True
            mintselectedcol = -1
        Else
            mintselectedcol = e.Column
        End If
        lvwSecurity.ListViewItemSorter = lobjSorter

    End Sub
    Private Sub frmSecurity_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' Only a calling form whose direct base type's full name equals TYPE_FORM is made
            ' visible again; any error is swallowed.
            If mobjCallingForm Is Nothing = False AndAlso mobjCallingForm.GetType.BaseType.FullName() = TYPE_FORM Then
                CType(mobjCallingForm, Form).Visible = True
            End If
        Catch ex As Exception
            'do nothing the form has already been disposed any error can be ignored
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' List row that keeps the search fields as properties beside its visible text. Changing a
    ''' property later updates only the stored field, not the displayed sub-item, and ISIN and
    ''' ExchangeId are held without being shown.
    ''' </summary>
    Public Class SecurityItem
        Inherits ListViewItem

        Private mstrSCId As String
        Private mstrSymbol As String
        Private mstrSeries As String
        Private mstrCompanyName As String
        Private mstrNSCID As String
        Private mstrBSCID As String
        Private mstrISIN As String

        Public Property SCId() As String
            Get
                Return mstrSCId
            End Get
            Set(ByVal Value As String)
                mstrSCId = Value
            End Set
        End Property

        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value
            End Set
        End Property

        Public Property Series() As String
            Get
                Return mstrSeries
            End Get
            Set(ByVal Value As String)
                mstrSeries = Value
            End Set
        End Property

        Public Property CompanyName() As String
            Get
                Return mstrCompanyName
            End Get
            Set(ByVal Value As String)
                mstrCompanyName = Value
            End Set
        End Property

        Public Property NSCID() As String
            Get
                Return mstrNSCID
            End Get
            Set(ByVal Value As String)
                mstrNSCID = Value
            End Set
        End Property

        Public Property BSCID() As String
            Get
                Return mstrBSCID
            End Get
            Set(ByVal Value As String)
                mstrBSCID = Value
            End Set
        End Property

        Public Property ISIN() As String
            Get
                Return _ISIN
            End Get
            Set(ByVal Value As String)
                _ISIN = Value
            End Set
        End Property

        ''' <summary>
        ''' Backing fields for ISIN and ExchangeId, set through their properties in the constructor.
        ''' </summary>
        Private _ISIN As String
        Private _ExchangeId As String

        Public Sub New(ByVal pstrSCId As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                       ByVal pstrCompanyName As String, ByVal pstrNSCID As String, ByVal pstrBSCID As String, ByVal pstrISIN As String, ByVal pstrExchangeID As String)

            mstrSCId = pstrSCId
            mstrSymbol = pstrSymbol
            mstrCompanyName = pstrCompanyName
            mstrSeries = pstrSeries
            mstrNSCID = pstrNSCID
            mstrBSCID = pstrBSCID
            Me.ISIN = pstrISIN
            Me.ExchangeId = pstrExchangeID
            ' Text fills the hidden Id column, and each SubItems.Add takes the next column in
            ' FillSecurityHeader's order.
            Text = pstrSCId
            SubItems.Add(pstrSymbol)
            SubItems.Add(pstrCompanyName)
            SubItems.Add(pstrSeries)
            SubItems.Add(pstrNSCID)
            SubItems.Add(pstrBSCID)
        End Sub

        Public Property ExchangeId() As String
            Get
                Return _ExchangeId
            End Get
            Set(ByVal Value As String)
                _ExchangeId = Value
            End Set
        End Property

    End Class

    Private Sub frmSecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The form's own KeyDown sees keys from child controls only when KeyPreview is on, which
        ' is why the tab pages and the list also handle Escape.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub tapNSESecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tapNSESecurity.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub tapZALVITROSecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tapZALVITROSecurity.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' This opens the screen preset to a symbol and exchange. The text boxes are filled first
    ''' because FetchAschData reads them. BeginInvoke posts the lookup to the form's thread and returns
    ''' at once. del_RefreshForm is reused only because it has the same one-string signature.
    ''' </summary>
    Public Sub ShowSecurityDetails(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchange As String)
        Dim lDelegate As del_RefreshForm
        Dim lstrExchange As String

        txtSymbol.Text = pstrSymbol
        txtSeries.Text = pstrSeries
        ' Any exchange id other than EX_NSE_VALUE selects the ZALVITRO page.
        lstrExchange = mobjUitlityEMS.GetExchangeId(pstrExchange)

        If lstrExchange = EX_NSE_VALUE Then
            tabSecurity.SelectedTab = tapNSESecurity
            tapNSESecurity.BringToFront()
        Else
            tapZALVITROSecurity.BringToFront()
            tabSecurity.SelectedTab = tapZALVITROSecurity
        End If

        lDelegate = New del_RefreshForm(AddressOf FetchAschData)
        ' BeginInvoke throws when the form has no window handle, so before the form is shown the
        ' lookup runs inline instead.
        If Me.IsHandleCreated Then
            Me.BeginInvoke(lDelegate, lstrExchange)
        Else
            FetchAschData(lstrExchange)
        End If

    End Sub
    ''' <summary>
    ''' Looks the security up by exchange, equity type, symbol and series. If none is found it
    ''' returns quietly, leaving the company name, mlngSecurityId and mintExchangeID as they were.
    ''' </summary>
    Private Sub FetchAschData(ByVal pstrExchangeID As String)
        Dim lobjSecurity As Utilities.SecurityBase

        lobjSecurity = mobjUtilityScrip.GetScript(CInt(pstrExchangeID), CInt(SELRANEX_EQUITY_VALUE), txtSymbol.Text, txtSeries.Text)
        If lobjSecurity Is Nothing Then Exit Sub
        txtCompanyName.Text = lobjSecurity.CompanyName
        mlngSecurityId = lobjSecurity.Id
        ' The Load handler reads mintExchangeID to choose its starting tab.
        mintExchangeID = lobjSecurity.ExchangeId
        FetchAllData(lobjSecurity.ISIN, lobjSecurity.ExchangeId)

    End Sub

    Private Sub lvwSecurity_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSecurity.DoubleClick
        ' Calling the handler directly bypasses the button's Enabled state, so a double-click
        ' opens the selection even when the button is disabled.
        btnGetSelectedSecurity_Click(sender, e)
    End Sub

    Private Sub lvwSecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSecurity.KeyDown
        ' PerformClick does nothing while the button is disabled, unlike the double-click path.
        If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Return Then btnGetSelectedSecurity.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub tabSecurity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSecurity.SelectedIndexChanged
        If tabSecurity.SelectedTab Is tapZALVITROSecurity Then
            ' The ZALVITRO tab is resized to match tapSecurity each time it is selected.
            tapZALVITROSecurity.Height = tapSecurity.Height
            tapZALVITROSecurity.Width = tapSecurity.Width
        End If
    End Sub

End Class
