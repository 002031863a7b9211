' The constructor stores the side and titles the window Buy when the side equals BUY_VALUE, and
' Sell for any other value. Load binds both back office controls to the login details and limits
' the target control to institutional clients. It also fills the exchange and market combos and
' preselects the default exchange and the equity market. Transfer runs ValidateFields first, which
' returns the message of the first failing rule or an empty string. Only an empty result leads to
' building the name/value pairs and calling the servlet, whose first record carries the status and
' message.
Imports GUI
Imports Infrastructure
Imports CommonDialog
Imports Constants

''' <summary>
''' Transfers a buy or a sell position (the side is given when the form is made) of a scrip from
''' one client to an institutional client: servlet TransferInstitutionalPosition with the trade
''' fields of the position (old and new back office id, side, exchange, market, symbol, series,
''' quantity and price).
''' </summary>
Public Class frmTransferInstitutionalPosition

    Private Const SERVLET_TRANSFER_INSTITUTIONAL_POSITION As String = "TransferInstitutionalPosition"
    ''' <summary>
    ''' Set only by the constructor, and sent unchanged as the buy/sell indicator of the transfer.
    ''' </summary>
    Private ReadOnly mstrBuySell As String

    Public Sub New(ByVal pstrBuySell As String)
        MyBase.New()
        InitializeComponent()
        mstrBuySell = pstrBuySell
        ' Any value other than BUY_VALUE, Nothing included, gives the Sell title.
        If mstrBuySell = General.BUY_VALUE Then
            Me.MyText = "Transfer Buy Position"
        Else
            Me.MyText = "Transfer Sell Position"
        End If
        Me.Text = Me.MyText
    End Sub

    Private Sub frmTransferInstitutionalPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ctlFromBackOfficeId.LoginDetails = gobjUtilityLoginDetails
            ctlToBackOfficeId.LoginDetails = gobjUtilityLoginDetails
            ' Only the target is restricted; the source may be any client.
            ctlToBackOfficeId.SearchInstitutionalClientsOnly = True
            gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
            gobjUtilityEMS.FillMarketCombo(cboMarket, False)
            cboExchange.Text = gstrDefaultExchange
            cboMarket.Text = General.SELRANEX_EQUITY
        Catch ex As Exception
            Logger.WriteLog("frmTransferInstitutionalPosition_Load : " & ex.Message)
        End Try
    End Sub

    Private Function ValidateFields() As String
        If ctlFromBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then Return "Please enter the client whose position is transferred."
        If ctlToBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then Return "Please select the institutional client."
        ' Spaces and case are ignored, so "ab1 " and "AB1" count as the same client.
        If ctlFromBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = ctlToBackOfficeId.SubUserBackOfficeId.Trim.ToUpper Then Return "The two clients must differ."
        If cboExchange.Text.Trim.Length = 0 OrElse cboMarket.Text.Trim.Length = 0 Then Return "Please select exchange and market."
        If txtSymbol.Text.Trim.Length = 0 Then Return "Please enter the symbol."
        ' OrElse stops at IsNumeric, so CDbl never sees non-numeric text. For example, "10"
        ' passes, "10.5" fails the Math.Floor test, and "0" or "-3" fail the check for above 0.
        If Not IsNumeric(txtQuantity.Text) OrElse CDbl(txtQuantity.Text) <= 0 OrElse CDbl(txtQuantity.Text) <> Math.Floor(CDbl(txtQuantity.Text)) Then Return "Quantity must be a whole number above 0."
        ' Unlike quantity, price may have a fractional part.
        If Not IsNumeric(txtPrice.Text) OrElse CDbl(txtPrice.Text) <= 0 Then Return "Price must be above 0."
        Return ""
    End Function

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        Dim lstrNames(10), lstrValues(10) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrError As String = ValidateFields()
        If lstrError.Length > 0 Then
            MyMessage.Show(lstrError, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            lstrNames(0) = TradeBean.f_OldBackOfficeId
            lstrValues(0) = ctlFromBackOfficeId.SubUserBackOfficeId.Trim
            lstrNames(1) = TradeBean.f_BackOfficeId
            lstrValues(1) = ctlToBackOfficeId.SubUserBackOfficeId.Trim
            lstrNames(2) = TradeBean.f_BuySellindicator
            lstrValues(2) = mstrBuySell
            lstrNames(3) = TradeBean.f_Exchange
            lstrValues(3) = gobjUtilityEMS.GetExchangeId(cboExchange)
            lstrNames(4) = TradeBean.f_Market
            lstrValues(4) = gobjUtilityEMS.GetMarketId(cboMarket)
            lstrNames(5) = TradeBean.f_Symbol
            ' Symbol and series are sent upper-cased whatever the user typed.
            lstrValues(5) = txtSymbol.Text.Trim.ToUpper
            lstrNames(6) = TradeBean.f_Series
            lstrValues(6) = txtSeries.Text.Trim.ToUpper
            lstrNames(7) = TradeBean.f_Volume
            lstrValues(7) = txtQuantity.Text.Trim
            lstrNames(8) = TradeBean.f_Price
            lstrValues(8) = txtPrice.Text.Trim
            lobjRecordHelper = New RecordSplitter.RecordHelper(GetDataFromServer(SERVLET_TRANSFER_INSTITUTIONAL_POSITION, lstrNames, lstrValues, False, Nothing, False, ""))
            ' The cursor is reset before any message box appears; the Catch resets it too, since
            ' an exception skips this line.
            Me.Cursor = Cursors.Default
            ' Field 0 of the first record is the status. On any other value, field 1 is shown as
            ' the server's reason, and the form stays open so the user can retry.
            If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                MyMessage.Show("Position transferred.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Me.Close()
            Else
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("frmTransferInstitutionalPosition.btnTransfer_Click : " & ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
