' Places an offer-for-sale buy bid for a client. On load, the exchange list gets whichever of the
' two exchanges the EMS utility accepts, and the series defaults to EQ. Clicking the bid button
' looks up the scrip in the OFS market of the chosen exchange and fills a new CashOrderEntry as a
' limit buy. It then saves that entry, showing any message it returns. Order-sent events from the
' entry are passed on to the main window's broadcast display, and exceptions are logged, not
' shown.
Imports GUI
Imports Infrastructure
Imports CommonDialog
Imports Constants
Imports OrderEntry

''' <summary>
''' Offer for sale (OFS): a buy bid on an equity scrip in the OFS market of its exchange, for a
''' client, at a limit price, sent as a cash order (CashOrderEntry) with market OFS.
''' </summary>
Public Class frmOFS

    Private Sub frmOFS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
            cboExchange.Items.Clear()
            ' The combo holds display strings, not ids; the bid handler turns the selected text
            ' back into an id with GetExchangeId.
            For Each lstrExchange As String In New String() {General.EX_NSE_VALUE, General.EX_ZALVITRO_VALUE}
                If gobjUtilityEMS.IsValidExchange(lstrExchange) Then cboExchange.Items.Add(gobjUtilityEMS.GetExchangeString(lstrExchange))
            Next
            ' If neither exchange is valid, nothing is selected and the bid handler stops at its
            ' exchange and symbol check.
            If cboExchange.Items.Count > 0 Then cboExchange.SelectedIndex = 0
            txtSeries.Text = "EQ"
        Catch ex As Exception
            Logger.WriteLog("frmOFS_Load : " & ex.Message)
        End Try
    End Sub

    Private Sub btnPlaceBid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceBid.Click
        Dim lobjSecurity As Utilities.SecurityBase
        Dim lobjOrder As CashOrderEntry
        Dim lstrMessage As String = ""
        Dim lintExchangeId As Integer
        Try
            ' Only exchange and symbol are checked here; quantity and price go to the order entry
            ' as raw trimmed text.
            If cboExchange.Text.Trim.Length = 0 OrElse txtSymbol.Text.Trim.Length = 0 Then
                MyMessage.Show("Please enter exchange and symbol.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
            lintExchangeId = CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text))
            ' TryCast gives Nothing when the lookup returns anything other than a SecurityBase,
            ' which leads to the invalid-security warning.
            lobjSecurity = TryCast(gobjUtilityScript.GetScript(lintExchangeId, CInt(General.SELRANEX_OFS_VALUE), txtSymbol.Text.Trim.ToUpper, txtSeries.Text.Trim.ToUpper), Utilities.SecurityBase)
            If lobjSecurity Is Nothing Then
                MyMessage.Show("Not a valid Security.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Exit Sub
            End If
            lobjOrder = New CashOrderEntry
            lobjOrder.Mode = CashOrderEntry.MODES.Add
            lobjOrder.BusinessLogic = gobjBusinessLogic
            lobjOrder.Exchange = cboExchange.Text
            lobjOrder.Market = General.SELRANEX_OFS
            lobjOrder.SecurityInfo = lobjSecurity
            lobjOrder.Token = lobjSecurity.Id
            lobjOrder.Symbol = lobjSecurity.Symbol
            lobjOrder.Series = txtSeries.Text.Trim.ToUpper
            lobjOrder.BuySellIndicator = General.BUY_VALUE
            lobjOrder.Volume = txtQuantity.Text.Trim
            lobjOrder.Price = txtPrice.Text.Trim
            lobjOrder.TriggerPrice = ""
            lobjOrder.OrderType = General.ORDER_TYPE_LIMIT_VALUE
            ' The sub-user back office id is used both as back office id and as login id.
            lobjOrder.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId.Trim
            lobjOrder.LoginId = ctlBackOfficeId.SubUserBackOfficeId.Trim
            ' Each click builds a new entry, so the handler is attached once per order.
            AddHandler lobjOrder.OrderSent, AddressOf OrderSent
            ' The first call validates; when it stops there (order key set), the second sends.
            If lobjOrder.SaveOrder(lstrMessage) AndAlso lobjOrder.OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then lobjOrder.SaveOrder(lstrMessage)
            If lstrMessage.Trim.Length > 0 Then MyMessage.Show(lstrMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        Catch ex As Exception
            Logger.WriteLog("frmOFS.btnPlaceBid_Click : " & ex.Message)
        End Try
    End Sub

    Private Sub OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ' With no main window set, the sent notice is dropped.
        If gfrmMDIMain IsNot Nothing Then gfrmMDIMain.OrderSentShowBroadCastMsg(pstrMessage, pstrBuySellIndicator)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
