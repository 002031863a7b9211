' A dialog that collects a quantity, buy/sell side and intraday/delivery choice for changing a net
' position, and hands them back through the TradeModication event rather than a return value. The
' constructor fixes the upper quantity limit and intraday flag, OK only validates before closing,
' and the Closing handler builds the PartialTradeModification and raises the event on every close.
' Cancel closes with quantity -1.
Imports GUI
Imports System.ComponentModel
Imports Utilities
Imports CommonDialog
Imports CommonDialog.MyMessage

Public Class frmTradeModificationNetPosition
    Private mintMaxQty As Integer
    ''' <summary>
    ''' Holds the flag string passed to the constructor, stored as a Char.
    ''' </summary>
    Private mstrIntradayDeliveryFlag As Char

    Public Sub New(ByVal pintMaxQuantity As Integer, ByVal pstrIntradayDeliveryFlag As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        mintMaxQty = pintMaxQuantity
        Me.lblMaxQuantityValue.Text = mintMaxQty
        mstrIntradayDeliveryFlag = pstrIntradayDeliveryFlag

        ' A flag matching neither constant leaves the combo text empty, so OK will refuse to close
        ' until the user picks an option.
        If pstrIntradayDeliveryFlag = Constants.General.ORDER_TYPE_INTRADAY_VALUE Then
            Me.cboIntradayDelivery.Text = Constants.General.ORDER_TYPE_INTRADAY
        ElseIf pstrIntradayDeliveryFlag = Constants.General.ORDER_TYPE_DELIVERY_VALUE Then
            Me.cboIntradayDelivery.Text = Constants.General.ORDER_TYPE_DELIVERY
        End If

        Me.cboBuySell.SelectedIndex = 0
    End Sub

    Private Sub frmTradeModificationNetPosition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Limits typed input in the quantity box to numeric keys.
        AddHandler Me.txtQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Because Closing always raises the event, -1 lets subscribers tell a cancel from a real
        ' quantity.
        Me.txtQty.Text = -1
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If String.IsNullOrWhiteSpace(Me.cboIntradayDelivery.Text) = True Then
            MyMessage.Show("Please Select Intraday Delivery Option.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(Me.cboBuySell.Text) = True Then
            MyMessage.Show("Please Select Buy Sell Option.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        Dim lintQty As Integer
        ' With a limit of 100, entries of 0, 150 or non-numeric text are rejected and the dialog
        ' stays open.
        If Not Integer.TryParse(Me.txtQty.Text.Trim, lintQty) OrElse lintQty <= 0 OrElse lintQty > mintMaxQty Then
            MyMessage.Show("Please Enter Valid Quantity.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        Me.Close()
    End Sub

    Private Sub frmTradeModificationNetPosition_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Me.txtQty.Text.Trim.Length = 0 Then
            ' Turns an empty box into 0 so the Integer assignment below does not fail on empty
            ' text.
            Me.txtQty.Text = 0
        End If

        Dim lsngBuySell As Int16

        ' If the text matches neither side, the Int16 keeps its default of 0.
        If Me.cboBuySell.Text.Trim.ToUpper = Constants.General.BUY.ToUpper Then
            lsngBuySell = Constants.General.BUY_VALUE
        ElseIf Me.cboBuySell.Text.Trim.ToUpper = Constants.General.SELL.ToUpper Then
            lsngBuySell = Constants.General.SELL_VALUE
        End If

        Dim lobjPartialTradeModification As New PartialTradeModification
        lobjPartialTradeModification.ModifiedQty = Me.txtQty.Text
        lobjPartialTradeModification.BuySellIndicator = lsngBuySell
        ' Sends the constructor's flag, not whatever the combo box currently shows.
        lobjPartialTradeModification.IntrdayDeliver = mstrIntradayDeliveryFlag

        RaiseEvent TradeModication(lobjPartialTradeModification)

    End Sub


    Public Event TradeModication(ByVal pobjPartialTradeModification As PartialTradeModification)

End Class

Public Class PartialTradeModification
    Public Property ModifiedQty As Integer
    Public Property BuySellIndicator As Int16
    Public Property IntrdayDeliver As Char
End Class
