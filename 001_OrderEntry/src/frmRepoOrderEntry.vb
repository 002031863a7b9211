' Load binds the back office control to the login details. It then ties the contract selector to
' the ZALVITRO repo exchange and market and fills the side combo with Buy then Sell, with Buy
' selected. Submit copies every selector value and trimmed text field into a new RepoOrderEntry
' and subscribes the form to its OrderSent event. It then calls SaveOrder once or twice and shows
' any non-blank message as a warning. Exceptions in either handler are only logged, so the user
' sees nothing when one occurs.
Imports GUI
Imports Infrastructure
Imports CommonDialog
Imports Constants
Imports OrderEntry

''' <summary>
''' Repo order entry: the repo contract is chosen in the repo contract selector (security type,
''' symbol, settlement, repo type, tenure, maturity), then side, amount, rate and client; Submit
''' sends it as a RepoOrderEntry on the ZALVITRO repo market.
''' </summary>
Public Class frmRepoOrderEntry

    Private Sub frmRepoOrderEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
            ' Submit resolves these same two constants to strings for the order, so the contracts
            ' offered here and the exchange and market sent with the order stay in step.
            ctlRepoContract.SetExchangeMarket(General.EX_ZALVITRO_VALUE, General.SELRANEX_REPO_VALUE)
            ctlRepoContract.SelectFirstSecurityType()
            cboBuySell.Items.Clear()
            cboBuySell.Items.AddRange(New String() {General.BUY, General.SELL})
            cboBuySell.SelectedIndex = 0
        Catch ex As Exception
            Logger.WriteLog("frmRepoOrderEntry_Load : " & ex.Message)
        End Try
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim lobjOrder As RepoOrderEntry
        Dim lstrMessage As String = ""
        Try
            lobjOrder = New RepoOrderEntry
            lobjOrder.Mode = 1
            lobjOrder.Exchange = gobjUtilityEMS.GetExchangeString(General.EX_ZALVITRO_VALUE)
            lobjOrder.Market = gobjUtilityEMS.GetMarketString(General.SELRANEX_REPO_VALUE)
            lobjOrder.SecurityType = ctlRepoContract.SecurityType
            lobjOrder.Symbol = ctlRepoContract.Symbol
            lobjOrder.SettlementType = ctlRepoContract.SettlementType
            lobjOrder.RepoType = ctlRepoContract.RepoType
            lobjOrder.RepoTenure = ctlRepoContract.RepoTenure
            lobjOrder.MaturityDate = ctlRepoContract.MaturityDate
            lobjOrder.BuySellIndicator = cboBuySell.Text
            ' Amount and rate go into the order as trimmed text; this form does no numeric check
            ' of its own.
            lobjOrder.Volume = txtAmount.Text.Trim
            lobjOrder.Price = txtRate.Text.Trim
            lobjOrder.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId.Trim
            lobjOrder.LoginId = ctlBackOfficeId.SubUserBackOfficeId.Trim
            lobjOrder.CustodianCode = txtCustodian.Text.Trim
            ' The handler is attached before SaveOrder runs, so an OrderSent raised while the
            ' order is being sent reaches this form.
            AddHandler lobjOrder.OrderSent, AddressOf OrderSent
            ' The first call validates; when it stops there (order key set), the second sends.
            If lobjOrder.SaveOrder(lstrMessage) AndAlso lobjOrder.OrderEntryState = 2 Then lobjOrder.SaveOrder(lstrMessage)
            ' The message is only shown when it has text besides spaces.
            If lstrMessage.Trim.Length > 0 Then MyMessage.Show(lstrMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        Catch ex As Exception
            Logger.WriteLog("frmRepoOrderEntry.btnSubmit_Click : " & ex.Message)
        End Try
    End Sub

    Private Sub OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ' When there is no main window, the sent message is dropped without any notice.
        If gfrmMDIMain IsNot Nothing Then gfrmMDIMain.OrderSentShowBroadCastMsg(pstrMessage, pstrBuySellIndicator)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
