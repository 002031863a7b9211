' Lets the user pick an equity symbol or a derivative contract, sends a "ListMarketMovement"
' request at a chosen rounding interval, shows the reply in a list, and charts high/low range,
' traded volume and open interest per time slot. btnFind_Click picks one of two request builders:
' FillListView reads the combos and text boxes, and FillListViewfromcontractselecttor reads the
' contract selector. Both send parallel name/value arrays indexed by Parameters, with
' FillListViewAfterResponse as the callback. That callback moves to the UI thread, loads the list,
' applies the per-user column file, and then LoadChart reads the rows back out of the list to
' build the chart. txtToken is the shared hand-off: the global script, the search form and the
' symbol lookup all write the token there, and both builders send it.
Imports System.Web
Imports GUI
Imports System.IO

Imports System.Runtime.InteropServices
Imports System.Data

Imports CommonDialog
Imports System.data.sqlclient
Imports Utilities.UtilitiesHelper.Constants
Imports Constants
Imports Constants.General
Imports ContractSelector


Imports Utilities
Imports Utilities.utilities
Imports GUI.utilities
Imports Utilities.UtilitiesHelper
Imports ReadIndices
Imports System.Drawing.Drawing2D
Imports KeyMaps
Imports Search
Imports ElreLio.MyBusinessPortfolio
Imports System.Windows.Forms.DataVisualization.Charting
Imports HTTPRequestHelper
Imports Infrastructure
Imports RecordSplitter


Partial Public Class frmListMarketByMovement
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' InitializeComponent_Custom must run after InitializeComponent because it fills combos and
    ''' the contract selector that the designer call creates.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent_Custom()

    End Sub

    ''' <summary>
    ''' Set to True when a script search is started from btnGo_Click and reset to False once
    ''' ReceiveSelectedScript has handled the search result.
    ''' </summary>
    Private mblnClickBtnGo As Boolean
    ''' <summary>
    ''' True only while FillControlsUsingCurrentlySelectedScript copies the global script into the
    ''' controls, so cboSegment_SelectedIndexChanged does not call SetExchangeMarket and overwrite
    ''' the contract selector fields that were just set.
    ''' </summary>
    Private isFormLoad As Boolean = False

    Private Shadows mobjDateCol() As Date
    Private mobjLowCol() As Decimal
    Private mobjHighCol() As Decimal
    Private mobjVolCol() As Integer
    Private mobjOICol() As Decimal


    ''' <summary>
    ''' The member order fixes the slot each field takes in the name/value arrays sent to the server
    ''' (ExchangeId is 0 and RoundInterval is 5); SIZE marks the end.
    ''' </summary>
    Public Enum Parameters
        ExchangeId
        SegmentId
        Token
        Market
        Symbol
        RoundInterval
        SIZE
    End Enum

    Private Sub InitializeComponent_Custom()
        Try
            gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
            gobjUtilityEMS.FillMarketCombo(cboMarket, False)
            gobjUtilityEMS.FillSegmentCombo(cboSegment, False, False)

            gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

            txtSeries.MaxLength = 2

            ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange), "")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a request from the exchange, segment and market combos plus txtToken, txtSymbol and
    ''' the interval, then hands it to GetDataFromServer. The reply is handled in
    ''' FillListViewAfterResponse, so this method only validates, fills the arrays and starts the
    ''' request.
    ''' </summary>
    Public Sub FillListView()
        ' The interval must be numeric before anything is built; for example, "5" passes, while ""
        ' or "5m" shows an error and sends nothing.
        If Not IsNumeric(cmbinterval.Text) Then
            MyMessage.Show("Please Enter Valid Interval.", gstrMyTitle, Me.Text, CustomDialogIcons.Err)
            Exit Sub

        End If
        ' Nine slots, addressed through Parameters; slots that no Parameters member reaches stay
        ' Nothing.
        Dim lstrFieldName() As String = New String(8) {}
        Dim lstrFieldValue() As String = New String(8) {}
        Me.Cursor = Cursors.WaitCursor
        lstrFieldName(Parameters.ExchangeId) = SecurityByQuarterBean.f_ExId
        lstrFieldValue(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId((cboExchange))

        lstrFieldName(Parameters.SegmentId) = SecurityByQuarterBean.f_SegmentId
        lstrFieldValue(Parameters.SegmentId) = gobjUtilityEMS.GetSegmentId((cboSegment))

        lstrFieldName(Parameters.Token) = SecurityByQuarterBean.f_Token
        lstrFieldValue(Parameters.Token) = txtToken.Text

        lstrFieldName(Parameters.Symbol) = SecurityByQuarterBean.f_Symbol
        lstrFieldValue(Parameters.Symbol) = txtSymbol.Text

        ' Unlike the other field names, which come from SecurityByQuarterBean, this name is a
        ' literal that the server must recognise.
        lstrFieldName(Parameters.RoundInterval) = "RoundInterval"
        lstrFieldValue(Parameters.RoundInterval) = cmbinterval.Text

        lstrFieldName(Parameters.Market) = SecurityByQuarterBean.f_Market
        lstrFieldValue(Parameters.Market) = gobjUtilityEMS.GetMarketId((cboMarket))

        ' An empty token or "-1" means no contract is chosen, so the list is emptied and the
        ' cursor restored (it was set to WaitCursor above) before returning without a request.
        If lstrFieldValue(Parameters.Token) = "" OrElse lstrFieldValue(Parameters.Token) = "-1" Then
            Me.Cursor = Cursors.Default
            ctlInheritedList.Items.Clear()
            Exit Sub
        End If

        Me.Invalidate()
        Try

            ' Writes the full call stack to the log before every request, which shows which UI
            ' path triggered the fetch.
            Dim objStackTrace2 = New System.Diagnostics.StackTrace
            Logger.WriteLog(objStackTrace2.ToString())
            ' Passing False and "" are fixed options to GetDataFromServer; the delegate routes the
            ' raw reply string to FillListViewAfterResponse.
            GetDataFromServer("ListMarketMovement", lstrFieldName, lstrFieldValue, False, New HTTPHelper.ResponseReturned(AddressOf FillListViewAfterResponse), False, "")


        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Err)
        End Try
        ' Runs once the request call returns, whether or not it threw, so the wait cursor never
        ' stays on.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same request as FillListView, but the exchange, market and symbol come from the contract
    ''' selector. The token still comes from txtToken, which btnFind_Click fills from the selector's
    ''' CurrentToken just before calling this.
    ''' </summary>
    Public Sub FillListViewfromcontractselecttor()
        Dim objStackTrace2 = New System.Diagnostics.StackTrace
        Logger.WriteLog(objStackTrace2.ToString())

        If Not IsNumeric(cmbinterval.Text) Then
            MyMessage.Show("Please Enter Valid Interval.", gstrMyTitle, Me.Text, CustomDialogIcons.Err)
            Exit Sub

        End If
        Dim lstrFieldName() As String = New String(8) {}
        Dim lstrFieldValue() As String = New String(8) {}
        Me.Cursor = Cursors.WaitCursor
        lstrFieldName(Parameters.ExchangeId) = SecurityByQuarterBean.f_ExId
        lstrFieldValue(Parameters.ExchangeId) = ctlContractSelector.ExchangeId

        lstrFieldName(Parameters.SegmentId) = SecurityByQuarterBean.f_SegmentId
        ' The segment is derived from the selector's instrument name rather than from cboSegment,
        ' using the same "N" flag as the other segment lookups in this form.
        lstrFieldValue(Parameters.SegmentId) = Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(ctlContractSelector.InstrumentName, "N")


        lstrFieldName(Parameters.Token) = SecurityByQuarterBean.f_Token
        lstrFieldValue(Parameters.Token) = txtToken.Text

        lstrFieldName(Parameters.Symbol) = SecurityByQuarterBean.f_Symbol
        lstrFieldValue(Parameters.Symbol) = ctlContractSelector.Symbol

        lstrFieldName(Parameters.RoundInterval) = "RoundInterval"
        lstrFieldValue(Parameters.RoundInterval) = cmbinterval.Text
        lstrFieldName(Parameters.Market) = SecurityByQuarterBean.f_Market
        lstrFieldValue(Parameters.Market) = ctlContractSelector.MarketId

        If lstrFieldValue(Parameters.Token) = "" OrElse lstrFieldValue(Parameters.Token) = "-1" Then
            Me.Cursor = Cursors.Default
            ctlInheritedList.Items.Clear()
            Exit Sub
        End If

        Me.Invalidate()
        Try



            GetDataFromServer("ListMarketMovement", lstrFieldName, lstrFieldValue, False, New HTTPHelper.ResponseReturned(AddressOf FillListViewAfterResponse), False, "")


        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Err)
        End Try
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Copies the application-wide currently selected script (CM globals for equity, FNO globals
    ''' for derivatives) into this form's controls, then runs the same fetch as pressing Find.
    ''' </summary>
    Public Sub FillControlsUsingCurrentlySelectedScript()

        Dim lstrSymbol As String = ""
        Dim llngToken As Long
        Dim lintSegmentId As Long
        Dim lintExchangeId As Long
        isFormLoad = True
        Try
            ' Selects the third interval entry, the same default that the Load handler sets.
            cmbinterval.SelectedIndex = 2
            ' A segment below SELRANEX_EQUITY_VALUE matches neither case, so the token stays 0 and the
            ' refresh sends "0".
            Select Case gintCurrentSegment
                Case SELRANEX_EQUITY_VALUE
                    lstrSymbol = gstrCMSymbol
                    llngToken = glngCMToken
                    lintSegmentId = SGT_EQUITY_VALUE
                    lintExchangeId = gobjUtilityEMS.GetExchangeId(gstrCMExchange)

                ' For derivative markets, the contract selector is filled field by field, and
                ' lintSegmentId is derived from the instrument name instead of being fixed to
                ' equity.
                Case Is > SELRANEX_EQUITY_VALUE
                    lstrSymbol = gstrFNOSymbol
                    llngToken = glngFNOToken
                    lintExchangeId = gobjUtilityEMS.GetExchangeId(gstrFNOExchange)
                    ctlContractSelector.SetExchangeMarket(lintExchangeId, gintCurrentSegment)
                    ctlContractSelector.InstrumentName = gstrFNOInstrumentName
                    ctlContractSelector.Symbol = gstrFNOSymbol
                    ' Events are suppressed only around the expiry assignment, so setting
                    ' ExpiryDate does not make the selector react before the strike price and
                    ' option type are in place.
                    ctlContractSelector.DoNotFireAnyEvents = True
                    ctlContractSelector.ExpiryDate = gstrFNOExpiryDate
                    ctlContractSelector.DoNotFireAnyEvents = False

                    ' An empty global strike price is sent as "-1" to GetDisplayStrikePrice, so
                    ' the selector always receives a value.
                    ctlContractSelector.DisplayStrikePrice = Utilities.ContractBase.GetDisplayStrikePrice(gintCurrentSegment, IIf(String.IsNullOrEmpty(gstrFNOStrikePrice), "-1", gstrFNOStrikePrice))
                    ctlContractSelector.OptionType = gstrFNOOptionType
                    lintSegmentId = Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(gstrFNOInstrumentName, "N")
            End Select

            ' The combos are set after the selector. Changing cboSegment fires
            ' cboSegment_SelectedIndexChanged, which switches between the equity panel and the
            ' contract selector; isFormLoad keeps that handler from resetting the selector.
            gobjUtilityEMS.SetExchangeId(cboExchange, lintExchangeId)
            gobjUtilityEMS.SetMarketId(cboMarket, gintCurrentSegment)
            gobjUtilityEMS.SetSegmentId(cboSegment, lintSegmentId)

            txtSymbol.Text = lstrSymbol
            txtSeries.Text = gstrCMSeries
            ' The Long token is converted to text implicitly. In the uncovered segment case
            ' described above, it becomes "0" rather than "", so the token guard in the fill
            ' methods does not stop the request.
            txtToken.Text = llngToken
            isFormLoad = False

        Catch ex As Exception
            Logger.WriteLog("Error in frmListMarketByMovement_Activated : " & ex.Message)
        End Try

        ' Called outside the Try, so a fetch is attempted even when copying the globals failed
        ' part way.
        btnFind_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Walks a control collection recursively, blanking text boxes, deselecting combos and
    ''' descending into panels. Types are matched by comparing the full type name string with the
    ''' TYPE_ constants, so subclasses of those controls are not matched.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        Dim lobjCtls As Control
        For Each lobjCtls In pobjControls
            If lobjCtls.GetType.ToString = TYPE_TEXT_BOX Then
                lobjCtls.Text = ""
            End If
            If lobjCtls.GetType.ToString = TYPE_COMBO_BOX Then
                CType(lobjCtls, ComboBox).SelectedIndex = -1
            End If
            If lobjCtls.GetType.ToString = TYPE_PANEL Then
                Call ResetControls(lobjCtls.Controls)
            End If
        Next


        ' Runs at every recursion level, so the list is cleared once per panel visited as well as
        ' at the top.
        ctlInheritedList.Items.Clear()
    End Sub
    ''' <summary>
    ''' Entry point that starts the recursive reset at the form's own controls.
    ''' </summary>
    Public Sub ResetControls()

        Call ResetControls(Me.Controls)

    End Sub

    ''' <summary>
    ''' Empties the symbol, series and every contract selector field. txtToken is left as it is.
    ''' </summary>
    Private Sub ClearSegmentBasedControls()
        txtSymbol.Text = ""
        txtSeries.Text = ""
        ctlContractSelector.InstrumentName = ""
        ctlContractSelector.Symbol = ""
        ctlContractSelector.ExpiryDate = ""
        ctlContractSelector.DisplayStrikePrice = ""
        ctlContractSelector.OptionType = ""
    End Sub

    ''' <summary>
    ''' The search form instance is kept between searches and handed to ShowScripSearchForm each
    ''' time.
    ''' </summary>
    Private mobjSearchedScriptSearchForm As frmSearchContracts

    ''' <summary>
    ''' Opens the script search for the given exchange and market. The chosen result comes back
    ''' through the method named by the string "ReceiveSelectedScript", so renaming that method
    ''' breaks the callback.
    ''' </summary>
    Public Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            ShowScripSearchForm(pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", "", True, True)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Err)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Raised by the LostFocus handlers of txtSymbol and txtSeries, and handled by this form's own
    ''' ReceiveEquitySymbolChangedEvent, which is attached in the Load handler.
    ''' </summary>
    Public Delegate Sub EquitySymbolChangedEventHandler(ByVal pstrSymbol As String)
    Public Event EquitySymbolChanged As EquitySymbolChangedEventHandler
    Private Sub frmListMarketByMovement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The handler is attached each time Load runs, which connects the symbol text boxes to the
        ' token lookup.
        AddHandler EquitySymbolChanged, AddressOf ReceiveEquitySymbolChangedEvent
        ClearChartArea(crtMarketByMovement)
        ctlContractSelector.BackColor = Me.BackColor


        cmbinterval.SelectedIndex = 2
        ctlInheritedList.ScreenId = 911
    End Sub


    ''' <summary>
    ''' Column header texts in the order found in the user's column file. If no file has set it, it
    ''' is filled from the list's own headers after the first successful reply.
    ''' </summary>
    Private mobjActiveVolumePosColHeaders() As String
    ''' <summary>
    ''' Header texts whose columns are forced to width 0. It is cleared on each successful reply,
    ''' before the column file is applied.
    ''' </summary>
    Private mobjHideColList As New ArrayList

    ''' <summary>
    ''' Hides listed columns by setting their width to 0; matching is on the exact header text, so
    ''' case and spacing must agree.
    ''' </summary>
    Private Sub HideColumnsForCFBFSD()

        Dim lobjColHdr As ColumnHeader
        If Not (mobjHideColList Is Nothing) AndAlso mobjHideColList.Count > 0 Then

            For Each lobjColHdr In Me.ctlInheritedList.Columns
                If mobjHideColList.Contains(lobjColHdr.Text) Then
                    lobjColHdr.Width = 0
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Applies saved column order and width from a per-user file at
    ''' StartupPath\UserId\ListMarketMovementcollist.txt. Only the first line is read. It holds
    ''' "|"-separated entries of the form name,order,width,..., and entries with fewer than four
    ''' comma fields are skipped. For example, "High Price,2,80,1" makes the column whose header
    ''' equals "HIGH PRICE" (ignoring case) display third (order 2) and 80 pixels wide.
    ''' </summary>
    Private Sub SetColumnDtlsFrmFile()
        Try

            Dim lstrInputFile As String
            lstrInputFile = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\ListMarketMovementcollist.txt"

            If IO.File.Exists(lstrInputFile) Then
                Dim lobjinStream As IO.StreamReader
                Dim lstrLine As String


                lobjinStream = New IO.StreamReader(lstrInputFile)
                Try

                'Read first line
                lstrLine = lobjinStream.ReadLine()

                ' A missing or blank first line leaves the columns and
                ' mobjActiveVolumePosColHeaders as they are.
                If Not (lstrLine Is Nothing) AndAlso lstrLine.Trim() <> "" Then
                    Dim lstrColList() As String
                    lstrColList = lstrLine.Split("|")
                    If lstrColList.Length > 0 Then
                        Dim lstrVals() As String
                        Dim objLVCOLUMN As LV_COLUMN
                        Dim retval As Boolean
                        Dim larrColSelected As New ArrayList

                        ' EndUpdate sits in a Finally so the list repaints even if a bad order or
                        ' width value throws part way through the file.
                        Me.ctlInheritedList.BeginUpdate()
                        Try
                        For Each lstrLine In lstrColList
                            lstrVals = lstrLine.Split(",")
                            If lstrVals.Length >= 4 Then
                                For Each lobjColHdr As ColumnHeader In Me.ctlInheritedList.Columns
                                    If lstrVals(0).Trim().ToUpper() = lobjColHdr.Text.Trim().ToUpper() Then
                                        objLVCOLUMN = New LV_COLUMN
                                        ' LVCF_ORDER tells the control that only iOrder is
                                        ' meaningful, so LVM_SETCOLUMN changes the display
                                        ' position without touching the column text or width.
                                        objLVCOLUMN.mask = LVCF_ORDER
                                        ' The order field is converted from text implicitly; a
                                        ' non-numeric value throws and ends up in the outer catch,
                                        ' which skips the remaining entries.
                                        objLVCOLUMN.iOrder = lstrVals(1)
                                        retval = (SendMessage(Me.ctlInheritedList.Handle, LVM_SETCOLUMN, lobjColHdr.Index, objLVCOLUMN) <> 0)

                                        ' Columns in the hide list get width 0 even if the file
                                        ' gives them a width.
                                        If Not mobjHideColList.Contains(lobjColHdr.Text) Then
                                            lobjColHdr.Width = CInt(lstrVals(2))
                                        Else
                                            lobjColHdr.Width = 0
                                        End If

                                        larrColSelected.Add(lobjColHdr.Text)

                                        ' Only the first header with a matching name is updated
                                        ' for each entry.
                                        Exit For
                                    End If

                                Next
                            End If

                        Next
                        Finally
                            Me.ctlInheritedList.EndUpdate()
                        End Try
                        ' Holds only the names that matched a column, in file order. File names
                        ' that match no header are dropped.
                        mobjActiveVolumePosColHeaders = larrColSelected.ToArray(GetType(String))

                    End If


                End If
                Finally
                    ' The reader is closed in Finally, so the file is released even when parsing
                    ' fails.
                    lobjinStream.Close()
                End Try
                lobjinStream = Nothing
            Else
                ' When the user has no file yet, the shared template in the startup folder is
                ' copied into the user's folder and the method calls itself to read the copy. If
                ' the copy fails, the exception is swallowed and the columns stay unchanged.
                File.Copy(System.Windows.Forms.Application.StartupPath & "\ListMarketMovementcollist.txt", lstrInputFile)
                SetColumnDtlsFrmFile()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Callback from the search form. It acts only when the caller's handle matches this form's, so
    ''' results meant for other forms are ignored. It takes the first script in the result. In all
    ''' cases it then hides the search form, brings this form back and clears mblnClickBtnGo.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Try

            If (Not e Is Nothing) AndAlso (Not e.Caller Is Nothing) Then
                ' The handles are compared through their hash codes.
                If e.Caller.Handle.GetHashCode.Equals(Me.Handle.GetHashCode) Then
                    Dim lstrInstrumentName As String
                    Dim objScriptCollection As ScriptCollection
                    Dim objScript As IScript
                    Dim lintExchangeId As String
                    Dim lintMarketId As String
                    ' Equity is the default segment; it is replaced only when the selected script
                    ' belongs to a derivative market.
                    Dim lintSegId As String = SGT_EQUITY_VALUE

                    objScriptCollection = e.Script
                    If objScriptCollection.Count > 0 Then
                        objScript = objScriptCollection.Item(0)
                        lintExchangeId = objScript.ExchangeId
                        lintMarketId = objScript.MarketId
                        txtSymbol.Text = objScript.Symbol

                        txtToken.Text = objScript.Token
                        ' The market id is held as a string and compared numerically. From
                        ' SELRANEX_DERIVATIVE_VALUE upward, the script is treated as a
                        ' ContractBase and its contract fields go into the selector.
                        If lintMarketId >= SELRANEX_DERIVATIVE_VALUE Then
                            Dim lobjContractBase As Utilities.ContractBase
                            lobjContractBase = objScript
                            ctlContractSelector.SetExchangeMarket(lintExchangeId, lintMarketId)
                            ctlContractSelector.InstrumentName = lobjContractBase.InstrumentName
                            ctlContractSelector.Symbol = lobjContractBase.Symbol
                            ' For derivatives, the token shown is the script's Id, overwriting the
                            ' Token set just above.
                            txtToken.Text = objScript.Id
                            ctlContractSelector.ExpiryDate = lobjContractBase.ExpiryDate
                            ctlContractSelector.DisplayStrikePrice = lobjContractBase.StrikePrice
                            ctlContractSelector.OptionType = lobjContractBase.OptionType
                            lintSegId = Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(lobjContractBase.InstrumentName, "N")
                        End If
                        ' Setting the combos triggers their SelectedIndexChanged handlers, which
                        ' rebuild the dependent combos and show either the symbol panel or the
                        ' contract selector.
                        gobjUtilityEMS.SetExchangeId(cboExchange, lintExchangeId)
                        gobjUtilityEMS.SetMarketId(cboMarket, lintMarketId)
                        gobjUtilityEMS.SetSegmentId(cboSegment, lintSegId)
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failed cast or lookup only restores the cursor; the controls keep whatever was set
            ' before the failure.
            Me.Cursor = Cursors.Default
        End Try

        If sender IsNot Nothing Then
            sender.Hide()
        End If
        Me.Show()
        Me.Activate()
        mblnClickBtnGo = False
    End Sub
    ''' <summary>
    ''' Reads the exchange and market ids from the combo text (trimmed and upper-cased) and opens
    ''' the script search for them.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As Object, ByVal e As EventArgs)

        mblnClickBtnGo = True
        Dim lintExchangeId As Integer = gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim().ToUpper())
        Dim lintMarketId As Integer = gobjUtilityEMS.GetMarketId(cboMarket.Text.Trim().ToUpper())

        ScriptSearch(lintExchangeId, lintMarketId)

    End Sub
    ''' <summary>
    ''' The selector's visibility, set by cboSegment_SelectedIndexChanged, decides the path: a
    ''' non-equity segment uses the contract selector, and equity uses the text boxes.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If ctlContractSelector.Visible Then
            ' PopulateCurrentToken must run before CurrentToken is read, or the request would
            ' carry the previous contract's token.
            ctlContractSelector.PopulateCurrentToken()
            txtToken.Text = ctlContractSelector.CurrentToken
            FillListViewfromcontractselecttor()
        Else
            FillListView()
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmListMarketByMovement_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Records this form as the active popup in the shared global, by its type name.
        gstrActivePopupWin = "frmListMarketByMovement"
    End Sub

    ''' <summary>
    ''' Escape closes the form and moves to another popup, Delete is ignored, Ctrl+Tab switches
    ''' popups without closing, and every other key goes to the MDI main form's key handler.
    ''' </summary>
    Private Sub frmListMarketByMovement_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                Me.Close()
                Call ShiftBetweenPopupWindows(True)
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            Call ShiftBetweenPopupWindows(True)
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The equity segment enables the free-text symbol with an autocomplete list for the chosen
    ''' exchange; any other segment shows the contract selector and the Find Contract button
    ''' instead.
    ''' </summary>
    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSegment.SelectedIndexChanged
        Dim lintExchangeId As Integer = gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim().ToUpper())
        Dim lintMarketId As Integer = gobjUtilityEMS.GetMarketId(cboMarket.Text.Trim().ToUpper())
        If gobjUtilityEMS.GetSegmentId(cboSegment.Text) = SGT_EQUITY_VALUE Then
            txtSymbol.Enabled = True

            If lintExchangeId = EX_ZALVITRO_VALUE Then
                txtSymbol.Choices = gobjZALVITRO_EQ_Symbols
            Else
                txtSymbol.Choices = gobjNSE_EQ_Symbols
            End If
            ctlContractSelector.Enabled = False
            ctlContractSelector.Visible = False
            pnlSymbolSeries.Enabled = True
            pnlSymbolSeries.Visible = True
            btnFindContract.Enabled = False
            btnFindContract.Visible = False
        Else
            ' While the form is copying the global script, the selector has already been set up,
            ' so it is not reset here.
            If Not isFormLoad Then
                ctlContractSelector.SetExchangeMarket(lintExchangeId, lintMarketId)
            End If
            txtSymbol.Enabled = False
            pnlSymbolSeries.Enabled = False
            pnlSymbolSeries.Visible = False
            ctlContractSelector.Enabled = True
            ctlContractSelector.Visible = True
            btnFindContract.Enabled = True
            btnFindContract.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Accepts only ASCII digits (48-57), upper-case letters (65-90), lower-case letters (97-122)
    ''' and backspace. For example, "-" (45) or a space (32) is marked handled and never reaches the
    ''' text box.
    ''' </summary>
    Private Sub txtSymbol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSymbol.KeyPress
        Dim intNumberPressed As Integer = 0

        ' Finding value stored in 'KeyAscii' variable 
        intNumberPressed = Asc(e.KeyChar)

        Select Case intNumberPressed
            Case 48 To 57, 65 To 90, 97 To 122, Keys.Back ' Alpa Numerical
                e.Handled = False
            Case Else ' All other keys
                e.Handled = True
        End Select
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtSymbol.LostFocus
        ' Raised only for the SELRANEX_EQUITY_VALUE market with a non-blank symbol, so leaving an
        ' empty box triggers no lookup.
        If gobjUtilityEMS.GetMarketId(cboMarket.Text.Trim().ToUpper()) = SELRANEX_EQUITY_VALUE AndAlso txtSymbol.Text.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(txtSymbol.Text.Trim)
        End If
    End Sub
    Private Sub txtSeries_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtSeries.LostFocus
        ' Leaving the series box sends the symbol, not the series, because the handler reads the
        ' series from txtSeries itself.
        If gobjUtilityEMS.GetMarketId(cboMarket.Text.Trim().ToUpper()) = SELRANEX_EQUITY_VALUE AndAlso txtSymbol.Text.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(txtSymbol.Text.Trim)
        End If
    End Sub
    ''' <summary>
    ''' Resolves an equity symbol plus series into a token. A blank series shows an error and puts
    ''' focus back on txtSeries. If the lookup finds no script, txtToken keeps its previous value.
    ''' </summary>
    Public Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If txtSeries.Text.Length <= 0 Then
            MyMessage.Show("Please Fill Series...", Me.MyText, Me.Text, CustomDialogIcons.Err)
            txtSeries.Focus()
        Else
            Dim lintExchangeId As Integer = gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim().ToUpper())
            Dim lintMarketId As Integer = gobjUtilityEMS.GetMarketId(cboMarket.Text.Trim().ToUpper())
            ' The market id is compared as text against the constant through implicit conversion.
            If lintMarketId.ToString = SELRANEX_EQUITY_VALUE AndAlso Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
                txtSymbol.Text = pstrSymbol.Trim()
                Dim lobjSelectedScript As IScript = gobjUtilityScript.GetScript(lintExchangeId, lintMarketId, pstrSymbol.Trim(), txtSeries.Text.Trim)

                If Not lobjSelectedScript Is Nothing Then
                    txtToken.Text = lobjSelectedScript.Id
                End If

            End If
        End If
    End Sub
    Private Sub btnClearContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearContract.Click
        ClearContract(ctlContractSelector)
    End Sub

    ''' <summary>
    ''' Resizing or moving a column re-runs Find, so the list and chart are reloaded after every
    ''' column layout change.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind.PerformClick()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Changing the exchange cascades to the market and segment combos through the shared
        ' helper.
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' Changing the market cascades to the segment combo the same way.
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    ''' <summary>
    ''' Returns the requested name itself.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Return pstrName
    End Function

    ''' <summary>
    ''' Rebuilds the chart from the rows currently in the list, reading cells by the headers "High
    ''' Price", "Low Price", "Time Slot", "Traded Volume" and "Open Interest". Renaming any of them
    ''' makes the lookups fail, and the catch only logs the error. The chart is drawn only when the
    ''' list holds no total row.
    ''' </summary>
    Private Sub LoadChart()
        Try

            Dim lintOpenIndex() As Integer
            Dim ldtTimeSlots() As Date
            Dim PrevArray(,) As Decimal
            Dim ldecOIArray() As Decimal
            Dim lintVolumeArray() As Integer

            ' These shared layout fields are assigned first because the position blocks further
            ' down copy them into the chart areas.
            IS3DENABLE = True
            INCLINATION = 15
            ISCLUSTERED = True
            ISRIGHTANGLEAXES = True
            PERSPECTIVE = 10
            ROTATION = 5
            WALLWIDTH = 0

            POINTDEPTH = 200
            POINTGAPDEPTH = 100

            ISAUTOPOSITION = True
            POSITIONX = 15
            POSITIONY = 10
            POSITIONHEIGHT = 85
            POSITIONWIDTH = 80
            INNERPOSITIONX = 5
            INNERPOSITIONY = 20
            INNERPOSITIONWIDTH = 80
            INNERPOSITIONHEIGHT = 70

            ClearChartArea(crtMarketByMovement)

            crtMarketByMovement.BackColor = Color.FromArgb(211, 223, 240)
            crtMarketByMovement.BackGradientStyle = GradientStyle.TopBottom
            crtMarketByMovement.BorderlineColor = Color.FromArgb(26, 59, 105)


            crtMarketByMovement.BorderlineDashStyle = ChartDashStyle.Solid
            crtMarketByMovement.BorderlineWidth = 2
            crtMarketByMovement.BorderSkin.SkinStyle = BorderSkinStyle.Emboss

            CreateChartArea(crtMarketByMovement, 0, "MarketMovement", True)
            CreateSeries(crtMarketByMovement, "HighLow", DataVisualization.Charting.SeriesChartType.RangeColumn, "MarketMovement")
            crtMarketByMovement.Series("HighLow").XValueType = DataVisualization.Charting.ChartValueType.DateTime
            crtMarketByMovement.Series("HighLow").XAxisType = DataVisualization.Charting.AxisType.Primary

            CreateSeries(crtMarketByMovement, "TVolume", DataVisualization.Charting.SeriesChartType.SplineArea, "MarketMovement")
            CreateSeries(crtMarketByMovement, "OpenIntrest", DataVisualization.Charting.SeriesChartType.Spline, "MarketMovement")

            CreateChartLegend(crtMarketByMovement, "HighLow", "HighLow")
            CreateChartLegend(crtMarketByMovement, "TradedVolume", "TVolume")
            CreateChartLegend(crtMarketByMovement, "OpenIntrest", "OpenIntrest")

            ReDim PrevArray(1, 1)
            ReDim ldtTimeSlots(1)
            ReDim lintOpenIndex(1)
            ReDim lintVolumeArray(1)
            ReDim ldecOIArray(1)

            ' Sized to one more row than the list holds, with column 0 for low and 1 for high.
            ReDim PrevArray(ctlInheritedList.GetItemCount(), 1)

            If ctlInheritedList.IsTotalIncluded = False Then
                ReDim Preserve ldtTimeSlots(ctlInheritedList.GetItemCount() - 1)
                ReDim Preserve lintOpenIndex(ctlInheritedList.GetItemCount() - 1)
                ReDim Preserve lintVolumeArray(ctlInheritedList.GetItemCount() - 1)
                ReDim Preserve ldecOIArray(ctlInheritedList.GetItemCount() - 1)

                ' Rows are walked from last to first, so points are added to every series in
                ' reverse list order.
                For r As Integer = ctlInheritedList.GetItemCount() - 1 To 0 Step -1

                    Dim ldecHigh As Decimal = ctlInheritedList.GetItemAt(r, ctlInheritedList.GetColumnIndex("High Price"))
                    Dim ldecLow As Decimal = ctlInheritedList.GetItemAt(r, ctlInheritedList.GetColumnIndex("Low Price"))
                    PrevArray(r, 0) = ldecLow
                    PrevArray(r, 1) = ldecHigh
                    Dim ldtTimeSlot As Date
                    ldtTimeSlot = CType(ctlInheritedList.GetItemAt(r, ctlInheritedList.GetColumnIndex("Time Slot")), Date)
                    ' Only the time of day is kept. For example, a slot of 10:15 on any date
                    ' becomes 10:15 on today's date.
                    ldtTimeSlots(r) = CDate(ldtTimeSlot.TimeOfDay.ToString)

                    Dim lstrLowHigh As String = ldecLow.ToString & "," & ldecHigh.ToString
                    Dim mydblpntRange As DataVisualization.Charting.DataPoint
                    ' The "low,high" string supplies both Y values a RangeColumn point needs. For
                    ' example, a low of 101.5 and a high of 104 draw a bar from 101.5 to 104.
                    mydblpntRange = New DataVisualization.Charting.DataPoint(0, lstrLowHigh)
                    mydblpntRange.AxisLabel = ldtTimeSlot.TimeOfDay.ToString
                    crtMarketByMovement.Series("HighLow").Points.Add(mydblpntRange)

                    Dim lintVolume As Integer = ctlInheritedList.GetItemAt(r, ctlInheritedList.GetColumnIndex("Traded Volume"))
                    lintVolumeArray(r) = lintVolume
                    Dim mydblpntVolume As DataVisualization.Charting.DataPoint
                    mydblpntVolume = New DataVisualization.Charting.DataPoint(0, lintVolume)
                    mydblpntVolume.AxisLabel = ldtTimeSlot.TimeOfDay.ToString
                    crtMarketByMovement.Series("TVolume").Points.Add(mydblpntVolume)

                    Dim ldecOI As Decimal = ctlInheritedList.GetItemAt(r, ctlInheritedList.GetColumnIndex("Open Interest"))
                    ldecOIArray(r) = ldecOI
                    lintOpenIndex(r) = r
                    ' The open interest point gets only a Y value, so its X positions follow the
                    ' order of insertion.
                    crtMarketByMovement.Series("OpenIntrest").Points.Add(ldecOI)

                Next

                crtMarketByMovement.ChartAreas("MarketMovement").AxisY.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount
                crtMarketByMovement.ChartAreas("MarketMovement").AxisY2.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount

                crtMarketByMovement.ChartAreas("MarketMovement").AxisY2.MajorGrid.Enabled = False
                crtMarketByMovement.ChartAreas("MarketMovement").AxisY2.MinorGrid.Enabled = False

                crtMarketByMovement.ChartAreas("MarketMovement").AxisX.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont

                ' Volume uses the secondary Y axis because its scale differs from price. Alpha 150
                ' makes the volume area translucent so the price bars show through.
                crtMarketByMovement.Series("TVolume").YAxisType = DataVisualization.Charting.AxisType.Secondary
                crtMarketByMovement.Series("TVolume").Color = Color.FromArgb(150, crtMarketByMovement.Series("TVolume").Color)
                crtMarketByMovement.ChartAreas("MarketMovement").Position = New DataVisualization.Charting.ElementPosition(25, 10, 68, 85) 'set the position in % for graphing
                crtMarketByMovement.ChartAreas("MarketMovement").InnerPlotPosition = New DataVisualization.Charting.ElementPosition(10, 0, 90, 90)
                'set the position of the actual plot

                crtMarketByMovement.ChartAreas("MarketMovement").AxisX.Title = "Time"
                crtMarketByMovement.ChartAreas("MarketMovement").AxisY.Title = "High/Low Price"
                crtMarketByMovement.ChartAreas("MarketMovement").AxisY2.Title = "Traded Volume"

                crtMarketByMovement.ChartAreas("MarketMovement").AxisX.TitleFont = New Font("Verdana", 12, FontStyle.Bold)
                crtMarketByMovement.ChartAreas("MarketMovement").AxisY.TitleFont = New Font("Verdana", 12, FontStyle.Bold)
                crtMarketByMovement.ChartAreas("MarketMovement").AxisY2.TitleFont = New Font("Verdana", 12, FontStyle.Bold)

                ' The position code below addresses the areas "ChartArea_OpenIntrest" and
                ' "AxisY_ChartArea_OpenIntrest", which must exist after this call; if either name
                ' is missing, an exception is thrown and the layout stops there.
                CreateYAxis(crtMarketByMovement, crtMarketByMovement.ChartAreas("MarketMovement"), crtMarketByMovement.Series("OpenIntrest"), 22, 8, "Open Intrest")


                ShowChartTital(crtMarketByMovement, "Market By Movement")

                crtMarketByMovement.ChartAreas("MarketMovement").Position.Auto = ISAUTOPOSITION
                crtMarketByMovement.ChartAreas("MarketMovement").Position.X = POSITIONX
                crtMarketByMovement.ChartAreas("MarketMovement").Position.Y = POSITIONY
                crtMarketByMovement.ChartAreas("MarketMovement").Position.Width = POSITIONWIDTH
                crtMarketByMovement.ChartAreas("MarketMovement").Position.Height = POSITIONHEIGHT

                crtMarketByMovement.ChartAreas("MarketMovement").InnerPlotPosition.Auto = ISAUTOPOSITION
                crtMarketByMovement.ChartAreas("MarketMovement").InnerPlotPosition.X = INNERPOSITIONX
                crtMarketByMovement.ChartAreas("MarketMovement").InnerPlotPosition.Y = INNERPOSITIONY
                crtMarketByMovement.ChartAreas("MarketMovement").InnerPlotPosition.Width = INNERPOSITIONWIDTH
                crtMarketByMovement.ChartAreas("MarketMovement").InnerPlotPosition.Height = INNERPOSITIONHEIGHT

                ' The open interest area gets the same outer and inner position as the main area
                ' so that its line overlays the price plot.
                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").Position.Auto = ISAUTOPOSITION
                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").Position.X = POSITIONX
                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").Position.Y = POSITIONY
                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").Position.Width = POSITIONWIDTH
                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").Position.Height = POSITIONHEIGHT

                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").InnerPlotPosition.Auto = ISAUTOPOSITION
                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").InnerPlotPosition.X = INNERPOSITIONX
                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").InnerPlotPosition.Y = INNERPOSITIONY
                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").InnerPlotPosition.Width = INNERPOSITIONWIDTH
                crtMarketByMovement.ChartAreas("ChartArea_OpenIntrest").InnerPlotPosition.Height = INNERPOSITIONHEIGHT

                ' The axis-only area is moved left (X 5, inner X 1) so that the open interest
                ' scale sits beside the main plot instead of on top of it.
                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").Position.Auto = ISAUTOPOSITION
                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").Position.X = 5
                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").Position.Y = 10
                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").Position.Width = 85
                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").Position.Height = 85

                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").InnerPlotPosition.Auto = ISAUTOPOSITION
                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").InnerPlotPosition.X = 1
                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").InnerPlotPosition.Y = INNERPOSITIONY
                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").InnerPlotPosition.Width = 70
                crtMarketByMovement.ChartAreas("AxisY_ChartArea_OpenIntrest").InnerPlotPosition.Height = INNERPOSITIONHEIGHT


            End If
        Catch ex As Exception
            Logger.WriteLog("Error in load chart : " & ex.Message)
        End Try

    End Sub
    Private Shadows Delegate Sub delFillListViewAfterResponse(ByVal lstrMsg As String)
    ''' <summary>
    ''' Handles the server reply. Called off the UI thread, it re-posts itself with BeginInvoke and
    ''' polls every 5 ms until that call finishes, so the calling thread waits for the UI work. On
    ''' the UI thread, field (0,0) equal to 0 means success: the list is reloaded, the column file
    ''' is applied, and the chart is drawn unless the row count in field (0,2) is 0. Any other
    ''' status shows field (0,1) as the error text.
    ''' </summary>
    Private Sub FillListViewAfterResponse(ByVal lstrMsg As String)
        Try


            If Me.InvokeRequired Then
                Dim DelObj As New delFillListViewAfterResponse(AddressOf FillListViewAfterResponse)
                Dim _AsyncResult As IAsyncResult = Me.BeginInvoke(DelObj, New Object() {lstrMsg})
                Do Until _AsyncResult.IsCompleted
                    System.Threading.Thread.Sleep(5)
                Loop
                Me.EndInvoke(_AsyncResult)
            Else

                Dim objRecordHelper As New RecordHelper(lstrMsg)
                If CType((objRecordHelper.getField(0, 0)), Integer) = 0 Then
                    ' The hide list is cleared with the list, so each reply starts with no
                    ' forced-hidden columns.
                    ctlInheritedList.Clear()
                    mobjHideColList.Clear()

                    ctlInheritedList.AutoAdjustSize = False

                    ctlInheritedList.SetMessage(lstrMsg)

                    ' Must run after SetMessage, because the column file can only be matched
                    ' against the headers the reply just created.
                    Call SetColumnDtlsFrmFile()

                    ' The fallback runs only while nothing is stored, so once set from the file or
                    ' headers, the header array stays for later replies.
                    If mobjActiveVolumePosColHeaders Is Nothing Then
                        mobjActiveVolumePosColHeaders = ctlInheritedList.GetColumnHeaders()
                    End If
                    Dim llngCnt As Double = objRecordHelper.getField(0, 2)
                    ' With no data rows, the method returns before LoadChart, so no chart is built
                    ' for an empty result.
                    If llngCnt = 0 Then
                        Exit Sub
                    End If


                    LoadChart()


                Else
                    MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Err)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception On FillListViewAfterResponse -->" & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Sequential layout with the same field order as the Win32 LVCOLUMN structure, so SendMessage
    ''' can pass it to the list view. This form fills only mask and iOrder.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure LV_COLUMN
        Public mask As Integer
        Public fmt As Integer
        Public cx As Integer
        Public pszText As String
        Public cchTextMax As Integer
        Public iSubItem As Integer
        Public iImage As Integer
        Public iOrder As Integer
    End Structure
    ''' <summary>
    ''' ByRef passes a pointer to the structure, as list view column messages expect. For
    ''' LVM_SETCOLUMN, a non-zero return means the control accepted the change.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function
    ''' <summary>
    ''' List view messages are numbered from 0x1000. Offset 96 is the Unicode set-column message and
    ''' 95 the Unicode get-column message, which matches the CharSet.Auto marshalling of pszText.
    ''' </summary>
    Private Const LVM_FIRST As Integer = &H1000
    ''' <summary>
    ''' Mask bit telling the list view that the iOrder field carries the column's display position.
    ''' </summary>
    Private Const LVCF_ORDER = &H20
    Private Const LVM_GETCOLUMN As Integer = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Integer = LVM_FIRST + 96

End Class
