' Shows a client's stock holdings in a list, lets the user record a bought price for each row, and
' sells holdings on ZALVITRO or NSE. ListMargin fetches the holdings from the server and adds
' Bought Price and P/L columns to the reply before loading it into ctlInheritedList. It then
' restores saved bought prices from a per-user text file and draws nested doughnut charts of
' quantity, profit and loss. Editing a Bought Price recomputes that row's P/L and the total row,
' then rewrites the file. Selling has three paths: context-menu items send market sell orders for
' checked rows through SaveOrderCash, the square-off button hands the first checked row to the
' shared floating order form, and square-off-all posts every row in one request after a prompt and
' then reloads the list.
Imports Constants.UserBean
Imports Constants.General
Imports Constants.ScreenConstants
Imports CommonDialog
Imports GUI
Imports Utilities.UtilitiesHelper
Imports KeyMaps
Imports RecordSplitter.RecordHelper
Imports HTTPRequestHelper.HTTPHelper
Imports Constants.OrderBean
Imports Constants.OrderConstants
Imports Infrastructure
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.ToolStripItem
Imports CashOrderEntry = OrderEntry.CashOrderEntry
Imports CashOrderInfo = OrderEntry.CashOrderInfo

''' <summary>
''' The methods share some state. mstrFileName is set by ListMargin and read by ReadFileAndSetValues
''' and SaveToTextFile. The three chart totals are set by the chart builders and read by the tooltip
''' handler. mobjScripColl is filled by PopulateScripColl for OpenMarketWatch.
''' </summary>
Public Class frmUserStocks
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Enums "
    ''' <summary>
    ''' Indexes into mstrValueParameters. Only SIZE is used, as slot 2, where SetUserStockValues
    ''' puts the symbol text.
    ''' </summary>
    Private Enum Parameters
        ExchangeId
        Market
        SIZE
    End Enum

    ''' <summary>
    ''' Indexes into mstrNameParameters in SetNameParameters. Slots 0, 1 and 2 name the back-office
    ''' id, login id and symbol, matching the value slots that SetUserStockValues fills.
    ''' </summary>
    Enum UserStock As Integer
        BackOfficeId
        LoginId
        Symbol
        SIZE
    End Enum
#End Region

#Region " Private Variables "

    ''' <summary>
    ''' Six name slots for the holdings request. Only slots 0 to 2 are given names; the rest stay
    ''' Nothing while their values are blanked.
    ''' </summary>
    Private mstrNameParameters(5) As String
    ''' <summary>
    ''' Values parallel to mstrNameParameters. SetUserStockValues clears and refills them before
    ''' each fetch.
    ''' </summary>
    Private mstrValueParameters(5) As String
    ''' <summary>
    ''' Path of the per-user bought-price file. ListMargin rebuilds it on every load, so
    ''' ReadFileAndSetValues and SaveToTextFile act on the file for the back office currently shown.
    ''' </summary>
    Private mstrFileName As String = String.Empty
    ''' <summary>
    ''' Built once in the constructor and passed with every cash sell order, so replies can reach
    ''' OrderResponseArrived.
    ''' </summary>
    Private mobjMessageArrivedDelegate As ResponseReturned

    ''' <summary>
    ''' Raised only for failed order replies, carrying the reply text and the "1" or "2" chosen in
    ''' OrderResponseArrived.
    ''' </summary>
    Public Event OrderSent(ByVal pstrReason As String, ByVal pintBuySellIndicator As String)
    ''' <summary>
    ''' Net-available total from CreateChart. It is the divisor for the percentage in the quantity
    ''' tooltip.
    ''' </summary>
    Private mintTotalQty As Integer = 0
    ''' <summary>
    ''' Sum of the positive P/L values from CreateProfitChart. It is the divisor for the Level1
    ''' tooltip.
    ''' </summary>
    Private mdecProfit As Decimal = 0
    ''' <summary>
    ''' Sum of the negative P/L values from CreatelossChart, so it is zero or below. It is the
    ''' divisor for the Level2 tooltip.
    ''' </summary>
    Private mdecLoss As Decimal = 0
    ''' <summary>
    ''' Temporary market watch that OpenMarketWatch builds from the holdings.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    ''' <summary>
    ''' Search arguments that wrap mobjScripColl for that market watch.
    ''' </summary>
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Securities gathered by PopulateScripColl. Each call replaces this collection.
    ''' </summary>
    Private mobjScripColl As Utilities.ScriptCollection
#End Region

#Region " Constructor "

    ''' <summary>
    ''' The delegate is created once the designer controls exist and before any order can be sent,
    ''' so SaveOrderCash has a callback from the start.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Define message arrived delegate.
        Me.mobjMessageArrivedDelegate = New ResponseReturned(AddressOf OrderResponseArrived)
    End Sub

#End Region

#Region " Form Level Events "
    ''' <summary>
    ''' Escape is marked handled, and nothing else is done with it here.
    ''' </summary>
    Private Sub frmUserStocks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If

    End Sub
    Private Sub frmUserStocks_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblHoldingsAsOn.Visible = False
            ' DropDownList stops typed values, so cboThreshold.Text is one of the listed numbers
            ' that the chart code passes on as the collected-slice threshold.
            cboThreshold.DropDownStyle = ComboBoxStyle.DropDownList

            ' The list runs from 0.1 to 1.0 in tenths, then from 2 to 100, giving 10 + 99 = 109
            ' entries.
            For i As Integer = 1 To 10
                cboThreshold.Items.Add(i / 10.0)
            Next

            For i As Integer = 2 To 100
                cboThreshold.Items.Add(i)
            Next

            ' Index 9 is the tenth item, 10 / 10.0 = 1, so the charts start by merging slices
            ' below 1 percent.
            cboThreshold.SelectedIndex = 9

            ' The handlers are attached only after the default selection is set, so that
            ' assignment does not run the chart handler before any chart exists.
            AddHandler cboThreshold.SelectedIndexChanged, AddressOf cboThreshold_SelectedIndexChanged
            AddHandler chkshowProfitLoss.CheckedChanged, AddressOf chkshowProfitLoss_CheckedChanged

            ' A true NowModel app setting hides both square-off buttons. If reading the setting
            ' fails, the error is logged and the buttons stay visible.
            Dim objAppSettingReader As New System.Configuration.AppSettingsReader
            Dim blnNowModel As Boolean = CBool(objAppSettingReader.GetValue("NowModel", GetType(Boolean)))
            If blnNowModel Then
                btnSquareOff.Visible = False
                btnSquareOffAll.Visible = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while fetching the NowModel flag from the Config File." & ex.Message)
        End Try

        ' The search panel gets its background only when the image file sits next to the
        ' executable.
        Dim strFileLoc As String = System.Windows.Forms.Application.StartupPath & "\ColumnHeader.gif"
        If File.Exists(strFileLoc) Then
            Me.pnlSearch.BackgroundImage = New Bitmap(System.Windows.Forms.Application.StartupPath & "\ColumnHeader.gif")
        End If
        ' The back-office control gets the login details, and the list gets its screen id and
        ' check boxes. GetSelectedRecords and the square-off buttons read those check boxes
        ' through CheckedItems.
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = SCREEN_USER_STOCKS
        ctlInheritedList.ShowSelectColumns = False
        ctlInheritedList.CheckBoxes = True
        ' Both context-menu items send market sell orders at price "0" for the checked rows. They
        ' differ only in the exchange value they pass to GetSelectedRecords.
        Dim SquareOff As New ToolStripMenuItem()
        SquareOff.Text = "Sell in ZALVITRO At Market"
        AddHandler SquareOff.Click, AddressOf ClickOnSellInZALVITRO
        Dim SquareOffNse As New ToolStripMenuItem()
        SquareOffNse.Text = "Sell in NSE At Market"
        AddHandler SquareOffNse.Click, AddressOf ClickOnSellInNSE
        Me.ContextMenuStrip.Items.AddRange(New ToolStripMenuItem() {SquareOff, SquareOffNse})

        ' The symbol list is bound first and its text is then cleared, so the first fetch sends an
        ' empty value in the symbol slot.
        FillSymbolBasedOnExchange()
        cboExchange.Text = ""
        ' Normal and NRI users whose form is not a multi-form owner have their holdings loaded at
        ' once through the Find handler.
        If Not Me.Is_MultiFormOwner AndAlso ((gobjUtilityLoginDetails.UserType) = USER_TYPE_NORMAL Or (gobjUtilityLoginDetails.UserType) = USER_TYPE_NRI) Then
            btnFind_Click(Sender, e)
        End If
    End Sub

#End Region

#Region "New Functionality For only Symbol shown in ZALVITRO "
    ''' <summary>
    ''' Binds cboExchange to the equity symbols of ZALVITRO when chkZalvitroSymbol is ticked, and of
    ''' NSE otherwise. Without gobjUtilityScript the list is left as it is, and any error is only
    ''' logged.
    ''' </summary>
    Private Sub FillSymbolBasedOnExchange()
        Try

            If Not gobjUtilityScript Is Nothing Then
                If chkZalvitroSymbol.Checked = True Then
                    cboExchange.DataSource = gobjUtilityScript.GetScriptSymbols(CInt(EX_ZALVITRO_VALUE), CInt(SELRANEX_EQUITY_VALUE), "", "", False, False, "", "")
                Else
                    cboExchange.DataSource = gobjUtilityScript.GetScriptSymbols(CInt(EX_NSE_VALUE), CInt(SELRANEX_EQUITY_VALUE), "", "", False, False, "", "")
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While FillSymbolBasedOnExchange : " & ex.Message)
        End Try
    End Sub
#End Region

#Region "New Functionality For ZALVITRO and NSE selling"
    ''' <summary>
    ''' Nothing happens unless the list holds more than one row. An empty first cell means there is
    ''' no stock, and no checked row means nothing was chosen; each case shows a message before any
    ''' order is sent.
    ''' </summary>
    Private Sub ClickOnSellInZALVITRO(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If ctlInheritedList.Items.Count > 1 Then
                If ctlInheritedList.Items(0).Text <> "" Then
                    If Me.ctlInheritedList.CheckedItems.Count = 0 Then
                        MyMessage.Show("Please select a Stock to Sell", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                        Exit Sub
                    End If
                Else
                    MyMessage.Show("There is no Stock to Sell", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                GetSelectedRecords(CInt(EX_ZALVITRO_VALUE))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While ClickOnSellInZALVITRO : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same checks as ClickOnSellInZALVITRO but sends the orders to NSE.
    ''' </summary>
    Private Sub ClickOnSellInNSE(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If ctlInheritedList.Items.Count > 1 Then
                If ctlInheritedList.Items(0).Text <> "" Then
                    If Me.ctlInheritedList.CheckedItems.Count = 0 Then
                        MyMessage.Show("Please select a Stock to Sell", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                        Exit Sub
                    End If
                Else
                    MyMessage.Show("There is no Stock to Sell", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                GetSelectedRecords(CInt(EX_NSE_VALUE))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While ClickOnSellInNSE : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one sell order for each checked row, or for each selected row when check boxes are
    ''' off. An exception stops the remaining rows and is only logged.
    ''' </summary>
    Private Sub GetSelectedRecords(ByVal pintExchange As Integer)
        Try
            Dim intSelectedCount As Integer
            Dim lstSelected As IList

            If Me.ctlInheritedList.CheckBoxes Then
                intSelectedCount = ctlInheritedList.CheckedItems.Count
                lstSelected = ctlInheritedList.CheckedItems
            Else
                intSelectedCount = ctlInheritedList.SelectedItems.Count
                lstSelected = ctlInheritedList.SelectedItems
            End If

            ' Column positions come from their headings, so TOKEN, NET AVAILABLE and User must
            ' exist in the loaded layout. The "User" column supplies the back-office id for each
            ' order.
            Dim intToken As Integer = ctlInheritedList.GetColumnIndex("TOKEN")
            Dim intCmp As Integer = ctlInheritedList.GetColumnIndex("CMP")
            Dim intnetAvailable As Integer = ctlInheritedList.GetColumnIndex("NET AVAILABLE")
            Dim intUsid As Integer = ctlInheritedList.GetColumnIndex("User")
            For i As Integer = 0 To lstSelected.Count - 1
                Dim strToken As String = lstSelected(i).SubItems(intToken).Text
                ' Price "0" is passed for every row, which GetValuesCash treats as the
                ' blank-or-zero price case.
                Dim strPrice As String = CStr(0)
                Dim strVolume As String = lstSelected(i).SubItems(intnetAvailable).Text
                Dim strBackofficeId As String = lstSelected(i).SubItems(intUsid).Text
                SendSellOrder(strToken, CStr(pintExchange), SELRANEX_EQUITY_VALUE, strVolume, strBackofficeId, strPrice)
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in GetSelected Records " & ex.Message)
        End Try
    End Sub

#Region " Send Order "
    ''' <summary>
    ''' Builds a CashOrderInfo for a delivery sell of pstrVolume at pstrPrice and hands it to
    ''' SaveOrderCash. The row's user value fills both UserId and BackOfficeId, while AdminUsId is
    ''' the logged-in user. Book and order type are both ORDER_TYPE_RL_VALUE, with retention
    ''' EOTODY_VALUE.
    ''' </summary>
    Private Sub SendSellOrder(ByVal pstrToken As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrVolume As String, ByVal pstrBackOfficeId As String, ByVal pstrPrice As String)
        Try
            Dim objScriptInfo As New OrderEntry.CashOrderInfo
            With objScriptInfo
                .UserId = pstrBackOfficeId
                .BackOfficeId = pstrBackOfficeId
                .AdminUsId = CStr(gobjUtilityLoginDetails.UserId)
                .BookType = ORDER_TYPE_RL_VALUE
                .OrderType = ORDER_TYPE_RL_VALUE
                .OrderRetentionStatus = EOTODY_VALUE
            End With

            Dim objScript As Utilities.SecurityBase
            ' With either local-database flag set, the security comes from gobjUtilitySQLScript;
            ' otherwise it comes from the business-logic script details. A missing security stops
            ' here with a message.
            If gblnLDBAll OrElse gblnLDBSelf Then
                objScript = gobjUtilitySQLScript.GetScript(Integer.Parse(pstrExchangeId), CLng(pstrToken), Integer.Parse(pstrMarketId))
            Else
                objScript = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(pstrExchangeId), CLng(pstrToken), Integer.Parse(pstrMarketId))
            End If

            If Not objScript Is Nothing Then
                With objScriptInfo
                    .Exchange = pstrExchangeId
                    .Market = pstrMarketId
                    ' The token is first set from the row and is then overwritten by the
                    ' security's Id further down, so the order carries the id the lookup returned.
                    .Token = CLng(pstrToken)
                    .Delivery = True
                End With

                objScriptInfo.SecurityInfo = objScript
                objScriptInfo.Price = pstrPrice
                objScriptInfo.Volume = pstrVolume
                ' Symbol and series are copied from the looked-up security rather than from the
                ' list row.
                objScriptInfo.BuySellIndicator = SELL_VALUE
                objScriptInfo.Symbol = objScriptInfo.SecurityInfo.Symbol
                objScriptInfo.Series = objScriptInfo.SecurityInfo.Series
                objScriptInfo.Token = objScriptInfo.SecurityInfo.Id
                SaveOrderCash(objScriptInfo)
            Else
                MyMessage.Show("Security Not found.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Save Order - Cash "
    ''' <summary>
    ''' ValidateOrderCash must pass before anything is sent. GetNamesCash and GetValuesCash build
    ''' parallel arrays for URL_ADD_ORDER. They go through the interactive server when
    ''' gblnSendOrderOverInteractiveIP is set, or the regular one otherwise, and the delegate lets
    ''' the reply reach OrderResponseArrived.
    ''' </summary>
    Private Sub SaveOrderCash(ByVal pobjScriptInfo As CashOrderInfo)
        Dim blnDummy As Boolean = False
        If ValidateOrderCash() = True AndAlso blnDummy = False Then
            If gblnSendOrderOverInteractiveIP Then
                GetDataFromInteractiveServer(URL_ADD_ORDER, GetNamesCash(), GetValuesCash(pobjScriptInfo), False, mobjMessageArrivedDelegate, False, "")
            Else
                GetDataFromServer(URL_ADD_ORDER, GetNamesCash(), GetValuesCash(pobjScriptInfo), False, mobjMessageArrivedDelegate, False, "")
            End If
        End If
    End Sub

    Public Function ValidateOrderCash() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Returns 42 field names whose slots line up one to one with GetValuesCash. Slots 19, 20, 27
    ''' to 30 and 32 are blank, and slots 39 to 41 stay Nothing. Moving a name means moving its
    ''' value to the same index.
    ''' </summary>
    Public Function GetNamesCash() As String()
        Dim strNames(41) As String

        strNames(0) = f_Token
        strNames(1) = f_NseToken
        strNames(2) = f_ZalvitroToken
        strNames(3) = f_Destination
        strNames(4) = f_Market
        strNames(5) = f_Symbol
        strNames(6) = f_Series
        strNames(7) = f_Volume
        strNames(8) = f_Price
        strNames(9) = f_TriggerPrice
        strNames(10) = f_DisclosedVolume
        strNames(11) = f_BackOfficeId
        strNames(12) = f_Field3
        strNames(13) = f_BuySellIndicator
        strNames(14) = f_AlphaChar
        strNames(15) = f_ActualApproverId
        strNames(16) = f_VolumeRemaining
        strNames(17) = f_DisclosedVolumeRemaining
        strNames(18) = f_AdminUsId
        strNames(21) = OrderBean.f_Status
        strNames(22) = f_ProClientIndicator
        strNames(23) = f_ParticipantType
        strNames(24) = f_IntuitionalClient
        strNames(25) = f_GoodTillDate
        strNames(31) = f_BookType
        strNames(35) = f_BlockDeal
        strNames(36) = f_Reason
        ' Slot 26 is the immediate-or-cancel field, and GetValuesCash puts "1" or "0" there.
        strNames(26) = PARAMORDERIOC
        strNames(27) = ""
        strNames(28) = ""
        strNames(29) = ""
        strNames(32) = ""
        strNames(30) = ""
        strNames(19) = ""
        strNames(20) = ""
        strNames(33) = f_Segment
        strNames(34) = f_Group
        strNames(37) = f_ApproverRemarks
        strNames(38) = f_SolicitorPeriod

        Return strNames
    End Function

    ''' <summary>
    ''' Fills the value slots in the same order as GetNamesCash from the order info. Boolean flags
    ''' become YESNO_Y or YESNO_N, or "1" or "0", depending on the slot.
    ''' </summary>
    Public Function GetValuesCash(ByVal mobjCashOrderInfo As CashOrderInfo) As String()
        Dim strValues(41) As String

        ' Slot 0 is the security's Id, and slots 1 and 2 carry its Token.
        strValues(0) = CStr(mobjCashOrderInfo.SecurityInfo.Id)
        ' Only the NSE or the ZALVITRO token slot is filled, and the other carries "-1".
        If mobjCashOrderInfo.ExchangeID = EX_ZALVITRO_VALUE Then
            strValues(1) = "-1"
            strValues(2) = CStr(mobjCashOrderInfo.SecurityInfo.Token)
        Else
            strValues(1) = CStr(mobjCashOrderInfo.SecurityInfo.Token)
            strValues(2) = "-1"
        End If
        ' Destination and market are sent as the exchange and market ids converted to text.
        strValues(3) = CStr(mobjCashOrderInfo.ExchangeID)
        strValues(4) = CStr(mobjCashOrderInfo.MarketID)
        ' Slot 13 is SELL_VALUE whatever BuySellIndicator holds, so every order built here is a
        ' sell.
        strValues(13) = SELL_VALUE
        strValues(5) = mobjCashOrderInfo.Symbol
        strValues(6) = mobjCashOrderInfo.Series
        strValues(7) = mobjCashOrderInfo.Volume
        strValues(16) = mobjCashOrderInfo.VolumeRemaining
        strValues(10) = mobjCashOrderInfo.DisclosedVolume
        strValues(17) = mobjCashOrderInfo.DisclosedVolumeRemaining
        strValues(8) = mobjCashOrderInfo.Price
        strValues(9) = mobjCashOrderInfo.TriggerPrice
        strValues(11) = mobjCashOrderInfo.BackOfficeId
        ' The block-deal flag goes into slot 35 as YESNO_Y or YESNO_N.
        If mobjCashOrderInfo.BlockDeal = True Then
            strValues(35) = YESNO_Y
        Else
            strValues(35) = YESNO_N
        End If
        ' Pro orders, and ZALVITRO orders for the OWN institutional client, replace the back-office id
        ' with "BROKER" and send indicator "2". All other orders send "1".
        If mobjCashOrderInfo.ProClientIndicator = True OrElse (mobjCashOrderInfo.ExchangeID = EX_ZALVITRO_VALUE AndAlso mobjCashOrderInfo.InstitutionalClient.ToUpper() = OWN.ToUpper()) Then
            strValues(11) = "BROKER"
            strValues(22) = "2"
        Else
            strValues(22) = "1"
        End If
        ' The institutional client and participant code are copied as given; slot 24 also feeds
        ' the OWN test just above.
        strValues(24) = mobjCashOrderInfo.InstitutionalClient
        strValues(23) = mobjCashOrderInfo.ParticipantCode
        ' SendSellOrder sets Delivery, so its orders send YESNO_Y in slot 12.
        If mobjCashOrderInfo.Delivery Then
            strValues(12) = YESNO_Y
        Else
            strValues(12) = YESNO_N
        End If
        strValues(14) = mobjCashOrderInfo.AlphaChar
        strValues(15) = mobjCashOrderInfo.ActualApproverId
        strValues(18) = mobjCashOrderInfo.AdminUsId
        ' Slot 21 is "1" for batch orders and empty otherwise.
        If mobjCashOrderInfo.BatchOrder = True Then
            strValues(21) = "1"
        Else
            strValues(21) = ""
        End If

        ' NSE orders send retention "0". Other exchanges map the upper-cased OrderRetentionStatus
        ' through CashOrderEntry.GetRetentionTypeId; SendSellOrder sets it to EOTODY_VALUE.
        If mobjCashOrderInfo.ExchangeID = EX_NSE_VALUE Then
            strValues(25) = CStr(0)
        Else
            strValues(25) = CashOrderEntry.GetRetentionTypeId(mobjCashOrderInfo.OrderRetentionStatus.ToUpper())
        End If

        ' The reason always ends with "^", so an empty reason still sends "^".
        strValues(36) = mobjCashOrderInfo.Reason + "^"
        If mobjCashOrderInfo.ImmediateOrCancel = True Then
            strValues(26) = "1"
        Else
            strValues(26) = "0"
        End If
        strValues(27) = ""
        strValues(28) = ""
        strValues(29) = ""
        strValues(30) = ""
        strValues(32) = ""
        strValues(19) = ""
        strValues(20) = ""
        ' The book type id is looked up through CashOrderEntry; SendSellOrder passes
        ' ORDER_TYPE_RL_VALUE.
        strValues(31) = CashOrderEntry.GetBookTypeId(mobjCashOrderInfo.BookType)
        ' Slot 33 takes the segment value as it stands on the order info.
        strValues(33) = mobjCashOrderInfo.SegmentValue

        If mobjCashOrderInfo.ExchangeID = EX_ZALVITRO_VALUE Then
            ' For ZALVITRO, SecurityInfo must be a ZALVITROSecurity, or this cast throws.
            strValues(34) = CType(mobjCashOrderInfo.SecurityInfo, Utilities.ZALVITROSecurity).Group
        Else
            strValues(34) = ""
        End If

        ' Slot 37 carries ExcelFlag, under the f_ApproverRemarks name.
        strValues(37) = mobjCashOrderInfo.ExcelFlag
        ' Slot 38 is filled only for ZALVITRO equity orders of type ORDER_TYPE_RL_VALUE with a
        ' blank or zero price. It tries the trigger price, then the security's default protection
        ' percentage, then glngDefaultProtectionPercentage, each scaled by 100000000; every other
        ' case sends "". For example, TriggerPrice "1.5" gives 1.5 × 100000000 = 150000000.
        If mobjCashOrderInfo.ExchangeID = EX_ZALVITRO_VALUE AndAlso mobjCashOrderInfo.MarketID = SELRANEX_EQUITY_VALUE Then
            ' The blank-price test comes first so CDec is never given an empty string. A blank or
            ' zero price on ZALVITRO equity is the market case that fills slot 38.
            If mobjCashOrderInfo.Price.Trim.Length = 0 OrElse CDec(mobjCashOrderInfo.Price) = Decimal.Zero Then
                If mobjCashOrderInfo.OrderType = ORDER_TYPE_RL_VALUE Then
                    If Not String.IsNullOrWhiteSpace(mobjCashOrderInfo.TriggerPrice) Then
                        strValues(38) = CStr(CDbl(mobjCashOrderInfo.TriggerPrice) * 100000000)
                    ElseIf mobjCashOrderInfo.SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(mobjCashOrderInfo.SecurityInfo.defaultProtPer) AndAlso CDbl(mobjCashOrderInfo.SecurityInfo.defaultProtPer) > 0 Then
                        strValues(38) = CStr(CDbl(mobjCashOrderInfo.SecurityInfo.defaultProtPer) * 100000000)
                    ElseIf glngDefaultProtectionPercentage > 0 Then
                        strValues(38) = CStr(glngDefaultProtectionPercentage * 100000000)
                    Else
                        strValues(38) = ""
                    End If
                Else
                    strValues(38) = ""
                End If
            Else
                strValues(38) = ""
            End If
        Else
            strValues(38) = ""
        End If
        Return strValues
    End Function

    ''' <summary>
    ''' The reply is split by RecordHelper. Field (0,0) is the status and field (0,1) is the text
    ''' passed with the event. For example, a failing text "Buy limit exceeded" contains BUY once
    ''' upper-cased and raises OrderSent with "1", while "Sell rejected" raises it with "2".
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim objRecord As New RecordSplitter.RecordHelper(pstrResponse)

        ' Only failures raise OrderSent. "BUY" must appear in the
        ' trimmed text to pick "1".
        If objRecord.getField(0, 0) <> SUCCESS_FLAG Then
            If objRecord.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(objRecord.getField(0, 1), CStr(1))
            Else
                RaiseEvent OrderSent(objRecord.getField(0, 1), CStr(2))
            End If
        End If
    End Sub
#End Region
#End Region

#Region " Control Events "
    ''' <summary>
    ''' Rebuilds the whole chart from the list. It clears all areas, series, legends and
    ''' annotations, adds the outer 3D doughnut "Qty" showing net available per stock, and anchors a
    ''' callout to its first point. The parameter is never read, so CreateChart(Nothing) works.
    ''' </summary>
    Private Sub CreateChart(ByVal Precord As RecordSplitter.RecordHelper)
        Chart1.BackColor = Color.FromArgb(1, 223, 233, 245)

        Chart1.ChartAreas.Clear()
        Chart1.Series.Clear()
        Chart1.Legends.Clear()

        CreateChartArea(0, "Area1", True)
        Chart1.Series.Add("Qty")
        Chart1.Series("Qty").ChartType = SeriesChartType.Doughnut
        Chart1.Series("Qty").ChartArea = "Area1"
        ' With CollectedThresholdUsePercent set, slices below this percent of the total merge into
        ' one white "Other" slice.
        Chart1.Series("Qty")("CollectedThreshold") = cboThreshold.Text
        Chart1.Series("Qty")("CollectedLabel") = "Other"
        Chart1.ChartAreas(0).Area3DStyle.Enable3D = True

        Chart1.Series("Qty")("DoughnutRadius") = "30"
        Chart1.Series("Qty").Palette = ChartColorPalette.EarthTones

        Chart1.Series("Qty").ToolTip = "Percent: #PERCENT"

        Chart1.Series("Qty")("CollectedLegendText") = "Other"
        Chart1.Series("Qty")("CollectedThresholdUsePercent") = "True"
        Chart1.Series("Qty")("CollectedColor") = "White"
        Chart1.Series("Qty")("CollectedToolTip") = "Percent: #PERCENT"

        ' The arrays start with two slots and are resized to the row count, less one when the last
        ' row is the totals row.
        Dim dec() As Decimal = New Decimal(1) {}
        Dim str() As String = New String(1) {}
        Dim Qty As Decimal
        Dim intQty As Integer
        Dim j As Integer

        mintTotalQty = 0

        ' With a totals row, the last row is skipped and each slice value is the quantity divided
        ' by 100, so 250 becomes 2.5. Without one, the raw integer quantity is used. Labels show
        ' the undivided quantity, and mintTotalQty sums undivided values in both branches.
        If ctlInheritedList.IsTotalIncluded Then
            Array.Resize(dec, ctlInheritedList.GetItemCount - 1)
            Array.Resize(str, ctlInheritedList.GetItemCount - 1)

            For j = 0 To ctlInheritedList.GetItemCount - 2
                Qty = CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Net Available")))
                mintTotalQty += Qty
                dec(j) = Qty / 100
                str(j) = ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & Qty & ")"
            Next
        Else
            Array.Resize(dec, ctlInheritedList.GetItemCount)
            Array.Resize(str, ctlInheritedList.GetItemCount)

            For j = 0 To ctlInheritedList.GetItemCount - 1
                intQty = CInt(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Net Available")))
                mintTotalQty += intQty
                dec(j) = intQty
                str(j) = ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & intQty & ")"
            Next
        End If


        ' The labels become the X values and the quantities the Y values of the doughnut points.
        Me.Chart1.Series("Qty").Points.DataBindXY(str, dec) 'Pie money display


        ' Annotations are cleared here, so only callouts added afterwards survive;
        ' CreateProfitChart and CreatelossChart add theirs later.
        Me.Chart1.Annotations.Clear()

        ' The callout anchors to point 0 of series 0, so at least one point must have been bound.
        AddannotationCallout(0, 0, "Net Available (" & mintTotalQty.ToString & " )")

    End Sub

    ''' <summary>
    ''' Adds the middle doughnut "Level1" in area "PArea1", built only from rows whose P/L is above
    ''' zero, and sums those values into mdecProfit. It must follow CreateChart, which creates area
    ''' 0 and series "Qty", both changed here. With no rows it does nothing.
    ''' </summary>
    Private Sub CreateProfitChart()
        Dim j As Integer

        If ctlInheritedList.GetItemCount Then
            CreateChartArea(1, "PArea1", True)
            Chart1.Series.Add("Level1")
            Chart1.Series("Level1").Palette = ChartColorPalette.Pastel
            Chart1.Series("Level1").ChartType = SeriesChartType.Doughnut
            Chart1.Series("Level1").ChartArea = "PArea1"
            Chart1.Series("Level1")("CollectedThreshold") = cboThreshold.Text
            Chart1.Series("Level1")("CollectedLabel") = "Other"
            Chart1.ChartAreas(1).Area3DStyle.Enable3D = False
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            Chart1.Series("Level1")("DoughnutRadius") = "30"
            Chart1.Series("Level1")("CollectedLegendText") = "Other"
            Chart1.Series("Level1")("CollectedThresholdUsePercent") = "true"
            Chart1.Series("Level1").ToolTip = "Percent: #PERCENT"
            Chart1.Series("Level1")("CollectedSliceExploded") = "False"
            Chart1.Series("Qty")("CollectedSliceExploded") = "False"
            Chart1.Series("Level1")("CollectedColor") = "Green"
            Chart1.Series("Level1")("CollectedToolTip") = "Other"

            mdecProfit = 0
            Dim decimal1(1) As Decimal
            Dim str1(1) As String

            ' k counts the profitable rows written. Slots after it keep 0 and have no label. For
            ' example, P/L values 100, -50 and 300 give points 100 and 300, mdecProfit 400, and k
            ' ending at 2.
            Dim k As Integer = 0

            Dim dec1 As Decimal

            If ctlInheritedList.IsTotalIncluded Then
                Array.Resize(decimal1, ctlInheritedList.GetItemCount - 1)
                Array.Resize(str1, ctlInheritedList.GetItemCount - 1)

                For j = 0 To ctlInheritedList.GetItemCount - 2
                    dec1 = CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("P/L")))
                    If dec1 > 0 Then
                        mdecProfit += dec1

                        decimal1(k) = dec1
                        str1(k) = ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & dec1 & ")"
                        k += 1

                    End If
                Next
            Else
                Array.Resize(decimal1, ctlInheritedList.GetItemCount)
                Array.Resize(str1, ctlInheritedList.GetItemCount)

                For j = 0 To ctlInheritedList.GetItemCount - 1

                    dec1 = CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("P/L")))
                    If dec1 > 0 Then
                        mdecProfit += dec1

                        decimal1(k) = dec1
                        str1(k) = ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & dec1 & ")"
                        k += 1

                    End If
                Next
            End If

            Me.Chart1.Series("Level1").Points.DataBindXY(str1, decimal1)

            ' Anchored to point 0 of series 1, the first profitable entry.
            AddannotationCallout(1, 0, "Profit")

        End If
    End Sub

    ''' <summary>
    ''' Adds the inner doughnut "Level2" in area "PArea2" from rows whose P/L is below zero, and
    ''' sums them into mdecLoss. It indexes ChartAreas(1), so it must run after CreateProfitChart.
    ''' </summary>
    Private Sub CreatelossChart()
        Dim j As Integer

        If ctlInheritedList.GetItemCount Then
            CreateChartArea(2, "PArea2", True)
            Chart1.Series.Add("Level2")

            ' The legend named "Level2" is added with Enabled set to False.
            Dim objLegend As New Legend
            objLegend.Alignment = StringAlignment.Center
            objLegend.BackColor = Color.Transparent
            objLegend.Docking = Docking.Bottom
            objLegend.Enabled = False
            objLegend.Font = New Font("Tahoma", 9.25F, Drawing.FontStyle.Bold)
            objLegend.IsTextAutoFit = False
            objLegend.Name = "Level2"
            Chart1.Legends.Add(objLegend)


            Chart1.Series("Level2").Palette = ChartColorPalette.Fire
            Chart1.Series("Level2").ChartType = SeriesChartType.Doughnut
            Chart1.Series("Level2").ChartArea = "PArea2"
            Chart1.Series("Level2")("CollectedThreshold") = cboThreshold.Text
            Chart1.Series("Level2")("CollectedLabel") = "Other"
            Chart1.ChartAreas(1).Area3DStyle.Enable3D = False
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            Chart1.Series("Level2")("DoughnutRadius") = "30"
            Chart1.Series("Level2")("CollectedLegendText") = "Other"
            Chart1.Series("Level2").IsVisibleInLegend = True
            Chart1.Series("Level2")("CollectedThresholdUsePercent") = "true"
            Chart1.Series("Level2").ToolTip = "Percent: #PERCENT"
            Chart1.Series("Level2")("CollectedSliceExploded") = "True"
            Chart1.Series("Level2")("CollectedColor") = "Green"
            Chart1.Series("Level2")("CollectedToolTip") = "Other"

            mdecLoss = 0
            Dim decimal1(1) As Decimal
            Dim str1(1) As String

            Dim k As Integer = 0

            Dim dec1 As Decimal

            If ctlInheritedList.IsTotalIncluded Then
                Array.Resize(decimal1, ctlInheritedList.GetItemCount - 1)
                Array.Resize(str1, ctlInheritedList.GetItemCount - 1)

                For j = 0 To ctlInheritedList.GetItemCount - 2
                    dec1 = CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("P/L")))
                    ' For example, P/L values 100, -50 and -150 give points -50 and -150 and a
                    ' mdecLoss of -200.
                    If dec1 < 0 Then
                        mdecLoss += dec1

                        decimal1(k) = dec1
                        str1(k) = ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & dec1 & ")"
                        k += 1

                    End If
                Next
            Else
                Array.Resize(decimal1, ctlInheritedList.GetItemCount)
                Array.Resize(str1, ctlInheritedList.GetItemCount)

                For j = 0 To ctlInheritedList.GetItemCount - 1
                    dec1 = CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("P/L")))
                    If dec1 < 0 Then
                        mdecLoss += dec1

                        decimal1(k) = dec1
                        str1(k) = ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & dec1 & ")"
                        k += 1

                    End If
                Next
            End If

            Me.Chart1.Series("Level2").Points.DataBindXY(str1, decimal1)

            ' Anchored to point 0 of series 2, the first loss entry.
            AddannotationCallout(2, 0, "Loss")
        End If
    End Sub

    ''' <summary>
    ''' Each level moves the area 15 percent right and down and shrinks it by 30 percent. Levels 0,
    ''' 1 and 2 get positions 2, 17 and 32 and sizes 80, 50 and 20, so every centre falls at 42 and
    ''' the three doughnuts nest as rings. The inner plot fills the whole area.
    ''' </summary>
    Private Sub CreateChartArea(ByVal level As Integer, ByVal AreaName As String, ByVal ShowBorder As Boolean)
        Chart1.ChartAreas.Add(AreaName)
        Chart1.ChartAreas(AreaName).BackColor = Color.Transparent
        If ShowBorder Then
            Chart1.ChartAreas(AreaName).BorderWidth = 1
        Else
            Chart1.ChartAreas(AreaName).BorderWidth = 0
        End If

        Chart1.ChartAreas(AreaName).InnerPlotPosition.Auto = False

        Chart1.ChartAreas(AreaName).InnerPlotPosition.Height = 100
        Chart1.ChartAreas(AreaName).InnerPlotPosition.Width = 100

        Chart1.ChartAreas(AreaName).InnerPlotPosition.X = 0
        Chart1.ChartAreas(AreaName).InnerPlotPosition.Y = 0

        Chart1.ChartAreas(AreaName).Position.X = 2 + level * 15
        Chart1.ChartAreas(AreaName).Position.Y = 2 + level * 15

        Chart1.ChartAreas(AreaName).Position.Height = 80 - level * 30
        Chart1.ChartAreas(AreaName).Position.Width = 80 - level * 30
    End Sub
    ''' <summary>
    ''' Find reloads the list using the values currently on the controls.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        ListMargin()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Names for slots 0 to 2 of the holdings request, indexed by the UserStock enum.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(UserStock.BackOfficeId) = f_BackOfficeId
        mstrNameParameters(UserStock.LoginId) = f_LoginId
        mstrNameParameters(UserStock.Symbol) = "Symbol"

    End Sub

    ''' <summary>
    ''' Takes the sub-user back-office id and login id from ctlBackOffice.
    ''' </summary>
    Private Sub SetValueParametersFromControl()
        Me.SetUserStockValues(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
    End Sub

    ''' <summary>
    ''' Blanks all six value slots, then sets the back-office id and login id. Slot 2
    ''' (Parameters.SIZE) gets the trimmed text of cboExchange, which sits under the "Symbol" name.
    ''' </summary>
    Private Sub SetUserStockValues(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        Dim intCount As Integer

        For intCount = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intCount) = ""
        Next
        mstrValueParameters(0) = pstrBackOfficeId
        mstrValueParameters(1) = pstrLoginId
        mstrValueParameters(Parameters.SIZE) = cboExchange.Text.Trim
    End Sub
#End Region

#Region " Public Interface "

    ''' <summary>
    ''' Loads holdings for a given back-office id without reading it from the control. A null or
    ''' blank id becomes "" and is shown in ctlBackOffice. ListMargin(False) keeps the values set
    ''' here, while the symbol slot still comes from cboExchange.
    ''' </summary>
    Public Sub OpenDP(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then pstrBackOfficeId = ""
        ctlBackOffice.SetTxtBackOfficeId = pstrBackOfficeId
        SetUserStockValues(pstrBackOfficeId, pstrLoginId)

        ListMargin(False)
    End Sub

    ''' <summary>
    ''' Fetches the holdings, reshapes the reply to add Bought Price and P/L columns, and loads it
    ''' into ctlInheritedList. It then restores saved bought prices, rebuilds the charts and shows
    ''' the holdings date. The list is cleared first, so a failed fetch leaves it empty.
    ''' </summary>
    Public Sub ListMargin(Optional ByVal pblnGetValuesFromControl As Boolean = True)
        Dim objRecHelp As RecordSplitter.RecordHelper
        ' The file sits in a folder named after the logged-in user id and is named from
        ' ctlBackOffice.MyTextData. For example, user 15 with text "A1" gives 15\UserStockA1.txt
        ' under the startup path.
        mstrFileName = Application.StartupPath & "\" & CStr(gobjUtilityLoginDetails.UserId) & "\UserStock" & Me.ctlBackOffice.MyTextData & ".txt"
        Dim strComboValuue As String = ""
        Me.Cursor = Cursors.WaitCursor
        Me.ctlInheritedList.Items.Clear()

        Try
            ' Names are set every time. Values come from the control only when
            ' pblnGetValuesFromControl is True; otherwise the slots OpenDP filled are sent.
            SetNameParameters()

            If pblnGetValuesFromControl = True Then
                SetValueParametersFromControl()
            End If

            'Send the Get data request to server.
            strComboValuue = GetDataFromServer(Constants.UserConstants.URL_LIST_USER_STOCKS, mstrNameParameters, mstrValueParameters, False, Nothing, False, "")

        Catch exp As Exception
            ' On failure the message is shown and strComboValuue stays "", which still goes
            ' through the parsing below.
            Me.Cursor = Cursors.Default
            MyMessage.Show(exp.Message, gstrMyTitle, Text, CustomDialogIcons.Error)

        End Try

        Dim strHoldingsAsOn As String = ""
        Dim Splitarray() As String
        Dim NewCol() As String
        Dim intCntRecords As Integer

        ' The reply is a "~"-separated list of records with "|"-separated fields. When the first
        ' record starts with "0", the last record holds the holdings date. It is removed by
        ' replacing "~" plus that text with a space before the reply is split again.
        Splitarray = strComboValuue.Split(CType("~", Char))
        If Splitarray.Length > 0 Then
            If (Splitarray(0).StartsWith("0")) Then
                strHoldingsAsOn = Splitarray(Splitarray.Length - 1)
                If strHoldingsAsOn.Trim() <> "" Then
                    strComboValuue = strComboValuue.Replace("~" & strHoldingsAsOn, " ")
                End If
                Splitarray = strComboValuue.Split(CType("~", Char))
                ' Record 0 is the header. Records 1 to 4 gain the two new columns' entries:
                ' "Bought Price|P/L", "SRNO|SRNO", "100|100" and "9|10". The last record gets a
                ' trailing "|". Every other record is a data row and gains "0" for Bought Price
                ' and "0" for P/L.
                For intCntRecords = 0 To Splitarray.Length - 1
                    Select Case intCntRecords

                        Case 0
                            NewCol = Splitarray(0).Split(CType("|", Char))
                            If NewCol.Length >= 3 Then
                                ' Header field 3 goes up by 2, matching the two columns appended
                                ' to the other records; for example, 7 becomes 9.
                                NewCol(3) = CType(CType(NewCol(3), Int32) + 2, String)
                                Join(NewCol, "|")
                                strComboValuue = Join(NewCol, "|")
                            End If
                        Case 1
                            Splitarray(intCntRecords) += "|Bought Price|P/L"
                            strComboValuue += "~" + Splitarray(intCntRecords)
                        Case 2
                            Splitarray(intCntRecords) += "|SRNO|SRNO"
                            strComboValuue += "~" + Splitarray(intCntRecords)
                        Case 3
                            Splitarray(intCntRecords) += "|100|100"
                            strComboValuue += "~" + Splitarray(intCntRecords)
                        Case 4
                            Splitarray(intCntRecords) += "|9|10"
                            strComboValuue += "~" + Splitarray(intCntRecords)

                        ' Select Case takes the first match, so when the last index is 4 or less
                        ' an earlier Case wins and no trailing "|" is added.
                        Case Splitarray.Length - 1
                            strComboValuue += "~" + Splitarray(intCntRecords) + "|"
                        Case Else
                            Splitarray(intCntRecords) += "|0|0"
                            strComboValuue += "~" + Splitarray(intCntRecords)
                    End Select
                Next
            End If
        End If

        objRecHelp = New RecordSplitter.RecordHelper(strComboValuue)

        ' A positive status in field (0,0), or an empty field (0,2), shows field (0,1) as a
        ' message and leaves the list empty.
        If Val(objRecHelp.getField(0, 0)) > 0 OrElse objRecHelp.getField(0, 2) = "" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(objRecHelp.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Information)
        Else
            ' Cell editing is off while SetMessage loads the records and is then set to
            ' double-click. CellEditStarting limits editing to Bought Price cells.
            ctlInheritedList.ColumnsChanged = True
            ctlInheritedList.CellEditActivation = FasTradeListview.ObjectListView.CellEditActivateMode.None

            ctlInheritedList.SetMessage(objRecHelp)
            ctlInheritedList.CellEditActivation = FasTradeListview.ObjectListView.CellEditActivateMode.DoubleClick

            ctlInheritedList.ColumnsInDisplayOrder(ctlInheritedList.GetColumnIndex("Bought Price")).AutoCompleteEditor = False

            ' Saved bought prices are applied before charting, so the charts read the restored P/L
            ' values.
            ReadFileAndSetValues()
            ' Charts are drawn only when header field 4 is above zero. The profit and loss rings
            ' follow only when chkshowProfitLoss is ticked.
            If CInt(objRecHelp.getField(0, 4)) > 0 Then
                CreateChart(objRecHelp)
                If chkshowProfitLoss.Checked = True Then
                    CreateProfitChart()
                    CreatelossChart()
                End If
            End If

            ' A holdings value of "0|" shows "Client does not Exist" and blanks the label. Any
            ' other value is shown, reformatted with EXPIRY_DATE_FORMAT when it parses as a date
            ' and left as it is otherwise.
            If strHoldingsAsOn <> "0|" Then
                Try
                    Dim dtCheck As Date
                    dtCheck = CDate(strHoldingsAsOn)
                    strHoldingsAsOn = Format(dtCheck, Constants.StockConstants.EXPIRY_DATE_FORMAT)

                Catch ex As Exception
                End Try
                lblHoldingsAsOn.Text = strHoldingsAsOn
            Else
                MyMessage.Show("Client does not Exist", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                lblHoldingsAsOn.Text = ""
            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns Nothing for every name.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object _
        Implements IBaseForm.GetValue
        Return Nothing
    End Function
#End Region

#Region "btnSquareOff Clicked Event"
    ''' <summary>
    ''' Passes the first checked row to the shared floating order form instead of sending an order
    ''' from here. Price "0" and the row's net available quantity are used.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Dim intToken As Integer
        Dim intCMP As Integer
        Dim intNetAvailable As Integer
        Dim a_strLimitInfo As ArrayList
        Dim strExchange As String
        Dim strToken As String
        Dim strPrice As String
        Dim strVolume As String
        Try
            If ctlInheritedList.Items.Count > 0 AndAlso ctlInheritedList.Items(0).Text <> "" Then
                If Me.ctlInheritedList.CheckedItems.Count = 0 Then
                    MyMessage.Show("Please select a Stock to Sell", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                Else
                    Me.Cursor = Cursors.WaitCursor

                    strExchange = If(chkZalvitroSymbol.Checked, EX_ZALVITRO_VALUE, EX_NSE_VALUE)
                    intToken = ctlInheritedList.GetColumnIndex("TOKEN")
                    intCMP = ctlInheritedList.GetColumnIndex("CMP")
                    intNetAvailable = ctlInheritedList.GetColumnIndex("NET AVAILABLE")
                    ' Only the first checked row is sold, on the exchange whose symbols cboExchange
                    ' lists (ZALVITRO Symbol ticked: ZALVITRO, else NSE), with the back-office id
                    ' from the control.
                    strToken = ctlInheritedList.CheckedItems(0).SubItems(intToken).Text
                    strPrice = CStr(0)
                    strVolume = ctlInheritedList.CheckedItems(0).SubItems(intNetAvailable).Text
                    ' The returned list is empty when the security is not found, and it is still
                    ' passed to the floating order form.
                    a_strLimitInfo = GetCurrentlySelectedScript(strToken, strExchange, SELRANEX_EQUITY_VALUE, strVolume, ctlBackOffice.SubUserBackOfficeId, strPrice)

                    ' gfrmFloatingOrder is created, owned by the main MDI form, sized and shown on
                    ' first use, then reused. Layout is suspended while the order is added and
                    ' resumed after both paths.
                    If gfrmFloatingOrder Is Nothing Then
                        gfrmFloatingOrder = New frmFloatingOrder
                        gfrmFloatingOrder.SuspendLayout()

                        gfrmMDIMain.AddOwnedForm(gfrmFloatingOrder)

                        'Set maximum width to floating order.
                        gfrmFloatingOrder.SetMaxScreenBounds = gfrmFloatingOrder.ctlBuySellControl.Width
                        gfrmFloatingOrder.Show()
                        gfrmFloatingOrder.Addorder(a_strLimitInfo)
                    Else
                        gfrmFloatingOrder.SuspendLayout()

                        gfrmFloatingOrder.Addorder(a_strLimitInfo)
                    End If
                    gfrmFloatingOrder.ResumeLayout()
                    gfrmFloatingOrder.Refresh()
                End If
            Else
                MyMessage.Show("There is no Stock to Sell", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("frmUserStocks btnSquareOff_Click Exception = " & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds the same sell CashOrderInfo as SendSellOrder, but sets LoginId instead of UserId and
    ''' AdminUsId and leaves book, order and retention types unset. It returns the order in a
    ''' one-item ArrayList, or an empty list when the security lookup fails.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(ByVal pstrToken As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrVolume As String, ByVal pstrBackOfficeId As String, ByVal pstrPrice As String) As ArrayList
        Dim objScriptInfo As New OrderEntry.CashOrderInfo
        Dim a_objScriptInfo As New ArrayList
        'In the case of cash order.
        objScriptInfo.LoginId = pstrBackOfficeId
        objScriptInfo.BackOfficeId = pstrBackOfficeId
        Dim objScript As Utilities.SecurityBase
        If gblnLDBAll OrElse gblnLDBSelf Then
            objScript = gobjUtilitySQLScript.GetScript(Integer.Parse(pstrExchangeId), CLng(pstrToken), Integer.Parse(pstrMarketId))
        Else
            objScript = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(pstrExchangeId), CLng(pstrToken), Integer.Parse(pstrMarketId))
        End If

        If Not objScript Is Nothing Then
            objScriptInfo.Exchange = pstrExchangeId
            objScriptInfo.Market = pstrMarketId
            objScriptInfo.Token = CLng(pstrToken)
            objScriptInfo.Delivery = True

            objScriptInfo.SecurityInfo = objScript
            objScriptInfo.Price = pstrPrice
            objScriptInfo.Volume = pstrVolume
            objScriptInfo.BuySellIndicator = SELL_VALUE
            objScriptInfo.Symbol = objScriptInfo.SecurityInfo.Symbol
            objScriptInfo.Series = objScriptInfo.SecurityInfo.Series
            objScriptInfo.Token = objScriptInfo.SecurityInfo.Id
            a_objScriptInfo.Add(objScriptInfo)
        Else
            MyMessage.Show("Security Not found.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
        Return a_objScriptInfo
    End Function

#End Region

#Region "btnSquareOffAll_Click"
    ''' <summary>
    ''' Sends every row in one DpSquareOff request after a Yes to the prompt, then reloads the list
    ''' through btnFind.
    ''' </summary>
    Private Sub btnSquareOffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOffAll.Click
        Dim strList As String = ""
        Dim strReceived As String
        Dim c As Byte = 0
        Dim strStockResults() As String
        Dim strBackOfficeIDs As String = ""
        Dim strStockNames As String = ""
        Dim strTokens As String = ""
        Dim i As Integer = 0
        Dim index As Integer
        Dim x As Integer = 0
        Dim strName() As String
        Dim strValue() As String

        Try

            If ctlInheritedList.Items.Count = 0 OrElse ctlInheritedList.Items(0).Text = "" Then
                MyMessage.Show("There is no Stock to SquareoffAll", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor

            ' Each row writes 4 fixed pairs, one pair per matching heading out of the four
            ' checked, and a transaction code. That is 9 per row when each heading appears once,
            ' so with NUMBEROFRECORDS it fits the Count × 9 + 4 slots.
            ReDim strName(ctlInheritedList.Items.Count * 9 + 3)
            ReDim strValue(ctlInheritedList.Items.Count * 9 + 3)
            index = 0


            If MyMessage.Show("Are you sure you want to SquareOffAll at Market Price ", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                For i = 0 To ctlInheritedList.Items.Count - 1

                    With ctlInheritedList
                        ' Slots are written at i + index. index counts the pairs written so far,
                        ' and i adds one for each earlier row's transaction code, which is written
                        ' without advancing index. For example, row 0 with three matching columns
                        ' fills slots 0 to 6 and puts its code at 7; row 1 then starts at 1 + 7 =
                        ' 8.
                        strName(i + index) = "OEDestination" & (i)
                        ' The destination follows chkZalvitroSymbol and is the same for every row.
                        strValue(i + index) = If(chkZalvitroSymbol.Checked, EX_ZALVITRO_VALUE, EX_NSE_VALUE)
                        index += 1
                        strName(i + index) = "OEMarket" & (i)
                        strValue(i + index) = SELRANEX_EQUITY_VALUE
                        index += 1
                        strName(i + index) = "OESegment" & (i)
                        strValue(i + index) = SGT_EQUITY_VALUE
                        index += 1
                        strName(i + index) = "Account" & (i)
                        ' Every row uses the back-office id on ctlBackOffice, not a value from the
                        ' row.
                        strValue(i + index) = ctlBackOffice.SubUserBackOfficeId
                        index += 1

                        ' Headings are compared upper-cased, so "TOKEN" and "token" both match.
                        For c = 0 To .Columns.Count - 1
                            If .Columns.Item(c).Text.ToUpper = "Token".ToUpper Then
                                strName(i + index) = "OEToken" & (i)
                                strValue(i + index) = ctlInheritedList.Items(i).SubItems(c).Text
                                index += 1
                            End If
                            If .Columns.Item(c).Text.ToUpper = "UserId".ToUpper Then
                                strName(i + index) = "OEUSID" & (i)
                                strValue(i + index) = ctlInheritedList.Items(i).SubItems(c).Text
                                index += 1
                            End If
                            If .Columns.Item(c).Text.ToUpper = "Net Available".ToUpper Then
                                strName(i + index) = "Qty" & (i)
                                strValue(i + index) = ctlInheritedList.Items(i).SubItems(c).Text
                                index += 1
                            End If
                            If .Columns.Item(c).Text.ToUpper = "Delv/Intra Day".ToUpper Then
                                strName(i + index) = "INTRADELV" & (i)
                                ' A Delv/Intra Day column sends "Y" whatever the cell holds.
                                strValue(i + index) = "Y"
                                index += 1
                            End If
                        Next

                        strName(i + index) = "OETransactionCode" & (i)
                        strValue(i + index) = "2000"

                        strList = (strStockNames & "|" & strTokens & "|" & strBackOfficeIDs) & "~" & strList
                        x += 1
                    End With
                Next

            End If

            ' After the loop, i equals the row count, so the count lands in the next free slot.
            ' When the prompt is answered No, the loop is skipped, i and index are 0, and the
            ' request goes with NUMBEROFRECORDS "0" alone.
            strName(i + index) = "NUMBEROFRECORDS"
            strValue(i + index) = CStr(x)

            strReceived = (GetDataFromServer("DpSquareOff", strName, strValue, False, Nothing, False, ""))
            ' A reply whose first "|" field is "1" is an error, and its second field is shown. The
            ' list is reloaded in either case.
            strStockResults = strReceived.Split(CType("|", Char))
            If strStockResults(0) = "1" Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(strStockResults(1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
            btnFind.PerformClick()
        Catch ex As Exception

            Logger.WriteLog("frmUserStocks btnSquareoffAll_Click Exception = " & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Letting My Marget Watch "
    ''' <summary>
    ''' Builds a temporary market watch called "My Stocks" from the holdings and then closes this
    ''' form. It runs only when cboExchange's text maps to the ZALVITRO or NSE exchange id.
    ''' </summary>
    Private Sub OpenMarketWatch()
        Dim strArrParam(4) As String
        Dim strArrValues(4) As String
        Dim strDataToBeSent As String = ""
        Dim ObjRecordHelper As RecordSplitter.RecordHelper
        Dim strFormName As String = ""
        Try
            If (gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) <> EX_ZALVITRO_VALUE AndAlso gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) <> EX_NSE_VALUE) Then
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor

            strArrParam(0) = Constants.UserBean.f_BackOfficeId
            strArrParam(1) = Constants.UserBean.f_LoginId

            ' Both value slots carry the sub-user login id, including the one under the
            ' back-office id name.
            strArrValues(0) = ctlBackOffice.SubUserLoginId
            strArrValues(1) = ctlBackOffice.SubUserLoginId

            strDataToBeSent = GetDataFromServer(Constants.UserConstants.URL_LIST_USER_STOCKS, strArrParam, strArrValues, False, Nothing, False, "")

            'frmUserStocks is used in buysell confirmation screen 
            'when SymbolChange keyboard shortcut is used.
            strFormName = "frmUserStocks"

            ObjRecordHelper = New RecordSplitter.RecordHelper(strDataToBeSent)

            ' Status 0 and more than one row in field (0,2) are required before the records are
            ' turned into securities.
            If Convert.ToInt16(ObjRecordHelper.getField(0, 0)) = 0 Then
                If (CInt(ObjRecordHelper.getField(0, 2)) > 1) Then
                    PopulateScripColl(ObjRecordHelper, strFormName)
                    If (Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0) Then
                        mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                        ' The market watch is created with the collected securities, and this form
                        ' closes right after.
                        mobjTempMW = New TemporaryMW("My Stocks", mobjSearchEventArg,
                                                     "Default", False, False, True)
                        Me.Close()
                    Else
                        MyMessage.Show("Invalid data ", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    End If
                Else
                    MyMessage.Show("No data is available", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                End If
            Else
                MyMessage.Show(ObjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If

            ObjRecordHelper = Nothing
            strArrParam = Nothing
            strArrValues = Nothing

        Catch ex As Exception
            Logger.WriteLog("Error while creating My Stocks MW from MyMarket Watch " & ex.Message.ToString())
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears and replaces mobjScripColl. For each row counted in field (0,2), it reads a record
    ''' starting at record 5, after the header and the four column records, and adds the security
    ''' that gobjUtilityScript finds. Rows with no security are skipped, and an exception ends the
    ''' loop with a log entry.
    ''' </summary>
    Private Sub PopulateScripColl(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrFormName As String)
        Dim intNoOfRows As Integer = CInt(pobjRecordHelper.getField(0, 2))
        Dim intStartingIndex As Integer = 5
        If Not mobjScripColl Is Nothing Then
            mobjScripColl.Clear()
            mobjScripColl = Nothing
        End If
        mobjScripColl = New Utilities.ScriptCollection

        Dim strExchangeId As String
        Dim strMarketId As String
        Dim strInstNameCode As String
        Dim objScript As Utilities.IScript
        Dim strToken As String

        Try
            For intCtr As Integer = 0 To intNoOfRows - 1

                ' For "FRMUSERSTOCKS", compared without case, the exchange comes from cboExchange,
                ' the market from the equity segment, and the token from the "Token" column. Other
                ' form names read all three through the form's key map.
                If UCase(pstrFormName) <> "FRMUSERSTOCKS" Then
                    strExchangeId = pobjRecordHelper.getFieldByName(intStartingIndex + intCtr, CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, (pstrFormName)), FormColumnMap).ActualColumnName, 1)
                    strExchangeId = gobjUtilityEMS.GetExchangeId(strExchangeId)

                    strMarketId = pobjRecordHelper.getFieldByName(intStartingIndex + intCtr, CType(MyBase.GetValue(KeyMapConstants.MARKET, (pstrFormName)), FormColumnMap).ActualColumnName, 1)
                    strMarketId = gobjUtilityEMS.GetSegmentId(strMarketId)

                    strInstNameCode = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strMarketId, ""))

                    strToken = pobjRecordHelper.getFieldByName(intStartingIndex + intCtr, CType(MyBase.GetValue(KeyMapConstants.TOKEN, (pstrFormName)), FormColumnMap).ActualColumnName, 1)
                Else
                    strExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange.Text)

                    strInstNameCode = gobjUtilityEMS.GetSegmentId(SELRANEX_EQUITY)
                    strToken = pobjRecordHelper.getFieldByName(intStartingIndex + intCtr, "Token", 1)

                End If

                ' All three parts must be present before the lookup, and the CInt and CLng
                ' conversions must succeed or the loop ends.
                If Not strExchangeId Is Nothing AndAlso Not strInstNameCode Is Nothing AndAlso Not strToken Is Nothing Then
                    Dim strInstrumentIdentifier As String = strToken & "^" & strExchangeId & "^" & strInstNameCode
                    objScript = gobjUtilityScript.GetScript(CInt(strExchangeId), CLng(strToken), CInt(strInstNameCode))

                    If Not objScript Is Nothing Then
                        mobjScripColl.Add(objScript)
                    End If
                End If
            Next

            objScript = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error in PopulateScripColl in MyMarket Watch for " & pstrFormName & ex.Message.ToString())
        End Try

    End Sub
#End Region

#Region "New changes for BoughtPrice inserted by user"
    ''' <summary>
    ''' Editing is allowed only in the Bought Price column and never on the totals row.
    ''' </summary>
    Private Sub ctlInheritedList_CellEditStarting(ByVal sender As System.Object, ByVal e As FasTradeListview.CellEditEventArgs) Handles ctlInheritedList.CellEditStarting
        If ctlInheritedList.IsTotalIncluded Then
            If ctlInheritedList.GetItemCount - 1 = e.ListViewItem.Index Then
                e.Cancel = True
            End If
        End If

        If e.Column.Text <> "Bought Price" Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' A non-zero bought price updates the cell and the record, recomputes P/L as CURR. VALUE −
    ''' bought price × Net Available, saves the file and refreshes the total. For example, a value
    ''' of 5000, price 40 and quantity 100 give a P/L of 1000. A zero entry changes nothing.
    ''' </summary>
    Private Sub ctlInheritedList_CellEditFinishing(ByVal sender As System.Object, ByVal e As FasTradeListview.CellEditEventArgs) Handles ctlInheritedList.CellEditFinishing
        If CDec(e.NewValue) <> 0 Then

            e.ListViewItem.SubItems(e.SubItemIndex).Text = CStr(e.NewValue)


            ctlInheritedList.SetModifiedValueToRecord(CStr(e.NewValue), e.ListViewItem.Index, e.SubItemIndex, False)


            Dim decProfit As Decimal = CDec(ctlInheritedList.GetItemAt(e.ListViewItem.Index, ctlInheritedList.GetColumnIndex("CURR. VALUE"))) - (CDec(e.NewValue) * CDec(ctlInheritedList.GetItemAt(e.ListViewItem.Index, ctlInheritedList.GetColumnIndex("Net Available"))))
            e.ListViewItem.SubItems(ctlInheritedList.GetColumnIndex("P/L")).Text = CStr(decProfit)

            ctlInheritedList.SetModifiedValueToRecord(CStr(decProfit), e.ListViewItem.Index, ctlInheritedList.GetColumnIndex("P/L"), False)
            SaveToTextFile()

            CalculateAndSetTotalofProfitLoss()
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric entries are refused, so the CDec calls in CellEditFinishing get a number.
    ''' </summary>
    Private Sub ctlInheritedList_CellEditValidating(ByVal sender As System.Object, ByVal e As FasTradeListview.CellEditEventArgs) Handles ctlInheritedList.CellEditValidating
        If Not IsNumeric(e.NewValue) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Read data from file if file is available and set values
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReadFileAndSetValues()
        ' The file holds "~"-separated records of Token^UserID|price, loaded into a table keyed by
        ' Token^UserID. Each matching row with a non-zero saved price gets that price and a
        ' recomputed P/L, skipping the totals row. The total is recomputed even when no file
        ' exists.
        If File.Exists(mstrFileName) Then
            Dim strFileContent As String = System.IO.File.ReadAllText(mstrFileName)
            Dim strToken() As String
            Dim j, i As Integer
            Dim strRecords As String
            Dim strTempValue As String

            strToken = strFileContent.Split(CType("~", Char))

            Dim strKey As String
            Dim objht As New Hashtable

            'Add values to hashtable
            For i = 0 To strToken.Length - 1
                ' Each record must contain "|" and each key must be unique, or Substring or
                ' Hashtable.Add throws.
                strKey = strToken(i).Substring(0, strToken(i).IndexOf("|"))
                strRecords = strToken(i).Substring(strToken(i).IndexOf("|") + 1)

                objht.Add(strKey, strRecords)

            Next

            If ctlInheritedList.IsTotalIncluded Then

                For j = 0 To ctlInheritedList.GetItemCount - 2
                    If objht.ContainsKey(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Token")).ToString & "^" & ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("USerID")).ToString) Then
                        strTempValue = CStr(objht(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Token")).ToString & "^" & ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("USerID")).ToString))
                        ' A saved "0" leaves the row's Bought Price and P/L as the server reply
                        ' set them.
                        If CDec(strTempValue) <> 0 Then
                            ctlInheritedList.SetModifiedValueToRecord(strTempValue, j, ctlInheritedList.GetColumnIndex("Bought Price"), False)

                            Dim decProfit As Decimal = CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("CURR. VALUE"))) - (CDec(strTempValue) * CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Net Available"))))
                            ctlInheritedList.SetModifiedValueToRecord(CStr(decProfit), j, ctlInheritedList.GetColumnIndex("P/L"), False)

                        End If
                    End If
                Next
            Else
                For j = 0 To ctlInheritedList.GetItemCount - 1
                    If objht.ContainsKey(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Token")).ToString & "^" & ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("USerID")).ToString) Then
                        strTempValue = CStr(objht(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Token")).ToString & "^" & ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("USerID")).ToString))
                        If CDec(strTempValue) <> 0 Then
                            ctlInheritedList.SetModifiedValueToRecord(strTempValue, j, ctlInheritedList.GetColumnIndex("Bought Price"), False)

                            Dim decProfit As Decimal = CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("CURR. VALUE"))) - (CDec(strTempValue) * CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("Net Available"))))
                            ctlInheritedList.SetModifiedValueToRecord(CStr(decProfit), j, ctlInheritedList.GetColumnIndex("P/L"), False)

                        End If
                    End If
                Next
            End If
        End If

        CalculateAndSetTotalofProfitLoss()

    End Sub

    ''' <summary>
    ''' Save Values to file
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveToTextFile()
        ' Rewrites the whole file from every list row, a totals row included, as
        ' Token^UserID|Bought Price records joined by "~". For example, rows 101/U1 at 40 and
        ' 102/U1 at 0 give "101^U1|40~102^U1|0". The old file is deleted before the try block.
        If File.Exists(mstrFileName) Then
            File.Delete(mstrFileName)
        End If
        Dim sb As New System.Text.StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor
            For i As Integer = 0 To ctlInheritedList.Items.Count - 1
                Dim viewitem As System.Windows.Forms.ListViewItem

                viewitem = ctlInheritedList.Items(i)

                If sb.Length > 0 Then sb.Append("~")
                sb.Append(viewitem.SubItems(ctlInheritedList.GetColumnIndex("Token")).Text.ToString & "^" & viewitem.SubItems(ctlInheritedList.GetColumnIndex("USerID")).Text.ToString & "|" & viewitem.SubItems(ctlInheritedList.GetColumnIndex("Bought Price")).Text.ToString)
            Next

            Call System.IO.File.WriteAllText(mstrFileName, sb.ToString)
            sb = Nothing
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("Error in save User stock file " & ex.Message.ToString())
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' When a totals row is present, sums the P/L of every row but the last into the last row and
    ''' redraws it; for example, 1000 and -300 give 700. Without a totals row nothing changes.
    ''' </summary>
    Private Sub CalculateAndSetTotalofProfitLoss()
        Dim decTotalTemp As Decimal = 0
        If ctlInheritedList.IsTotalIncluded Then
            For j As Integer = 0 To ctlInheritedList.GetItemCount - 2
                decTotalTemp += CDec(ctlInheritedList.GetItemAt(j, ctlInheritedList.GetColumnIndex("P/L")))
            Next
            ctlInheritedList.SetModifiedValueToRecord(CStr(decTotalTemp), ctlInheritedList.GetItemCount - 1, ctlInheritedList.GetColumnIndex("P/L"), False)
            ctlInheritedList.RefreshRow(ctlInheritedList.GetItemCount - 1)
        End If


    End Sub
    ''' <summary>
    ''' Opens the Bought Price editor on the selected row. It does nothing when there are no rows,
    ''' no selection, or the totals row is selected.
    ''' </summary>
    Private Sub SetMenuItemBoughtPrice()
        If ctlInheritedList.GetItemCount <> 0 Then
            If ctlInheritedList.SelectedIndex < 0 Then Exit Sub
            If ctlInheritedList.TotalIncluded Then
                If ctlInheritedList.SelectedIndex = ctlInheritedList.GetItemCount - 1 Then
                    Exit Sub
                End If
            End If

            ctlInheritedList.EditSubItem(ctlInheritedList.SelectedItem, ctlInheritedList.GetColumnIndex("Bought Price"))
        End If
    End Sub
#End Region

#Region "Changes in Chart"
    ''' <summary>
    ''' Pushes a numeric threshold into the live chart series. "Level1" and "Level2" are updated
    ''' only when more than one series exists, since CreateProfitChart and CreatelossChart add them
    ''' together.
    ''' </summary>
    Private Sub cboThreshold_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsNumeric(cboThreshold.Text) Then
            If Chart1.Series.Count > 0 Then
                Chart1.Series("Qty")("CollectedThreshold") = cboThreshold.Text
                If Chart1.Series.Count > 1 Then
                    Chart1.Series("Level1")("CollectedThreshold") = cboThreshold.Text
                    Chart1.Series("Level2")("CollectedThreshold") = cboThreshold.Text
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Redraws the charts when the box changes, unless the list is empty or holds only the totals
    ''' row. Unticking leaves only the "Qty" ring, because CreateChart clears all series first.
    ''' </summary>
    Private Sub chkshowProfitLoss_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If ctlInheritedList.GetItemCount Then
            If ctlInheritedList.GetItemCount = 1 AndAlso ctlInheritedList.IsTotalIncluded Then

            Else

                CreateChart(Nothing)
                If chkshowProfitLoss.Checked = True Then
                    CreateProfitChart()
                    CreatelossChart()

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets tooltip text by chart element. For doughnut points it shows the label and the point's
    ''' share of the series total. For example, a Qty point of 50 with mintTotalQty 200 shows 25,
    ''' and a loss point of -30 with mdecLoss -120 also shows 25, as the signs cancel.
    ''' </summary>
    Private Sub Chart1_GetToolTipText(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs)
        ' Check selected chart element and set tooltip text
        Select Case e.HitTestResult.ChartElementType
            Case ChartElementType.Axis
                e.Text = e.HitTestResult.Axis.Name
            Case ChartElementType.DataPoint
                Dim dataPoint As DataPoint = DirectCast(e.HitTestResult.Object, DataPoint)

                ' Points with two Y values show low and high instead of a share.
                If (dataPoint.YValues.Length > 1) Then
                    e.Text = "Low :" + dataPoint.YValues(0).ToString() + " High :" + dataPoint.YValues(1).ToString()
                Else

                    If e.HitTestResult.Series.Name = "Qty" Then
                        e.Text = dataPoint.AxisLabel.ToString() & "(" & (((dataPoint.YValues(0) * 100) / mintTotalQty).ToString & " % )")

                    ElseIf e.HitTestResult.Series.Name = "Level1" Then
                        e.Text = dataPoint.AxisLabel.ToString() & "(" & ((((dataPoint.YValues(0)) * 100) / CDbl(mdecProfit)).ToString & " % )")
                    ElseIf e.HitTestResult.Series.Name = "Level2" Then
                        e.Text = dataPoint.AxisLabel.ToString() & "(" & ((((dataPoint.YValues(0)) * 100) / CDbl(mdecLoss)).ToString & " % )")

                    End If

                End If
            Case ChartElementType.Gridlines
                e.Text = "Grid Lines"
            Case ChartElementType.LegendItem
                Dim legendItem As LegendItem = DirectCast(e.HitTestResult.Object, LegendItem)
                e.Text = legendItem.Name
            Case ChartElementType.PlottingArea
                e.Text = "Plotting Area"
            Case ChartElementType.StripLines
                e.Text = "Strip Lines"
            Case ChartElementType.TickMarks
                e.Text = "Tick Marks"
            Case ChartElementType.Title
                e.Text = "Title"
        End Select
    End Sub

    ''' <summary>
    ''' Adds a yellow callout anchored to one point of a series and clipped to that series' area.
    ''' The callout cannot be moved, re-anchored or selected. The series and the point must already
    ''' exist.
    ''' </summary>
    Private Sub AddannotationCallout(ByVal pintSeriesIndex As Integer, ByVal pintDataPoint As Integer, ByVal pstrDisplayString As String)
        Dim dataPoint As CalloutAnnotation = New CalloutAnnotation()
        dataPoint.AnchorDataPoint = Chart1.Series(pintSeriesIndex).Points(pintDataPoint)
        dataPoint.Text = pstrDisplayString

        dataPoint.BackColor = Color.FromArgb(255, 255, 128)
        dataPoint.ClipToChartArea = Chart1.Series(pintSeriesIndex).ChartArea
        dataPoint.AllowMoving = False
        dataPoint.AllowAnchorMoving = False
        dataPoint.AllowSelecting = False

        Chart1.Annotations.Add(dataPoint)

    End Sub
#End Region

#Region " New change for Only display symbol for ZALVITRO "
    ''' <summary>
    ''' Switching the checkbox rebinds the symbol list to ZALVITRO or NSE equity symbols.
    ''' </summary>
    Private Sub chkZalvitroSymbol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZalvitroSymbol.CheckedChanged
        ' Rebinding replaces the symbol list but does not reload the holdings.
        FillSymbolBasedOnExchange()
    End Sub
#End Region

End Class
