' Converts a carried-forward position between delivery and intraday by sending its identifying
' fields and a chosen quantity to the server. The constructor stores the five identifiers and
' shows them read-only. Load fills the target choice, and the Convert handler checks the quantity,
' builds the request from the stored fields and closes the form only on a success reply.
Imports GUI
Imports Infrastructure
Imports CommonDialog
Imports Constants

''' <summary>
''' Converts a carried-forward net position between intraday and delivery (CNC): the position is
''' named by its token, exchange, market, user and unique identifier as the net position book
''' shows them; the chosen quantity is sent to servlet PositionConversion with the delivery flag
''' (Y for delivery, N for intraday, as for trades).
''' </summary>
Public Class frmPositionConversion

    Private Const SERVLET_POSITION_CONVERSION As String = "PositionConversion"
    Private ReadOnly mstrToken As String
    Private ReadOnly mstrExchange As String
    Private ReadOnly mstrMarket As String
    Private ReadOnly mstrUserId As String
    Private ReadOnly mstrUniqueId As String

    Public Sub New(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrUserId As String, ByVal pstrUniqueId As String)
        MyBase.New()
        InitializeComponent()
        ' Nothing becomes an empty string, so neither the request values nor the display text ever
        ' hold Nothing.
        mstrToken = If(pstrToken, "")
        mstrExchange = If(pstrExchange, "")
        mstrMarket = If(pstrMarket, "")
        mstrUserId = If(pstrUserId, "")
        mstrUniqueId = If(pstrUniqueId, "")
        txtPosition.Text = mstrExchange & " " & mstrMarket & " " & mstrToken
        txtPosition.ReadOnly = True
        txtUser.Text = mstrUserId
        txtUser.ReadOnly = True
    End Sub

    Private Sub frmPositionConversion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboConvertTo.Items.Clear()
        cboConvertTo.Items.AddRange(New String() {"Delivery (CNC)", "Intraday"})
        ' Index 0 is delivery; btnConvert_Click sends Y for index 0 and N for any other index, so
        ' reordering these entries flips the flag sent.
        cboConvertTo.SelectedIndex = 0
    End Sub

    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        ' Each array has nine slots, but only slots 0 to 6 are filled below; slots 7 and 8 stay
        ' Nothing.
        Dim lstrNames(8), lstrValues(8) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lintQty As Integer
        ' Only a lower bound is checked, with no limit against the position size: "0", "-3", "2.5"
        ' and "abc" are all rejected, while "5" passes.
        If Not Integer.TryParse(txtQuantity.Text.Trim, lintQty) OrElse lintQty < 1 Then
            MyMessage.Show("Quantity must be a whole number above 0.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtQuantity.Focus()
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            lstrNames(0) = TradeBean.f_Token
            lstrValues(0) = mstrToken
            lstrNames(1) = TradeBean.f_Exchange
            lstrValues(1) = mstrExchange
            lstrNames(2) = TradeBean.f_Market
            lstrValues(2) = mstrMarket
            lstrNames(3) = TradeBean.f_UsId
            lstrValues(3) = mstrUserId
            lstrNames(4) = TradeBean.f_Identifier
            lstrValues(4) = mstrUniqueId
            lstrNames(5) = TradeBean.TRADETODELIVERY
            lstrValues(5) = If(cboConvertTo.SelectedIndex = 0, "Y", "N")
            lstrNames(6) = TradeBean.f_Volume
            lstrValues(6) = CStr(lintQty)
            lobjRecordHelper = New RecordSplitter.RecordHelper(GetDataFromServer(SERVLET_POSITION_CONVERSION, lstrNames, lstrValues, False, Nothing, False, ""))
            Me.Cursor = Cursors.Default
            ' Field 0 of row 0 holds the result code and field 1 the server's message. On failure
            ' the form stays open so the user can change the input and retry.
            If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                MyMessage.Show("Position converted.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Me.Close()
            Else
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            ' Exceptions are only logged and no message is shown, so the form stays open with no
            ' feedback.
            Me.Cursor = Cursors.Default
            Logger.WriteLog("frmPositionConversion.btnConvert_Click : " & ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
