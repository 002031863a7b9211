''' <summary>
''' The order book's Modify (frmListOrders.EditOrderEvent, raised with the order's OEID): the order as
''' the server keeps it (PreEditOrder) opens in the floating order entry window in edit mode.
''' </summary>
Partial Public Class frmMDI

    Private Sub EditOrderFromBook(ByVal plngOrderId As Long)
        Try
            OpenOrderForEdit(plngOrderId)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in EditOrderFromBook : " & ex.Message)
        End Try
    End Sub

    Private Sub OpenOrderForEdit(ByVal plngOrderId As Long)
        ' Two spare slots: the request adds the login key and client pairs.
        Dim lstrNames() As String = {Constants.Orders.OE_ID, Nothing, Nothing}
        Dim lstrValues() As String = {CStr(plngOrderId), Nothing, Nothing}
        Dim lobjOrder As New RecordSplitter.RecordHelper(GetDataFromServer(Constants.Orders.SERVLET_NAME_PRE_EDIT_ORDER, lstrNames, lstrValues, False, Nothing, False, ""))
        If lobjOrder.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            MessageBox_Show(Me, lobjOrder.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Return
        End If
        Dim f As Func(Of String, String) = Function(n) lobjOrder.getFieldByName(Constants.General.ROW_DATA_START, n)
        Dim lstrMarket As String = f(Constants.OrderBean.f_Market)
        If lstrMarket = Constants.General.SELRANEX_MF_VALUE Then
            ' A scheme order is modified on the scheme order screen: a purchase's amount is its price, a redemption's units its volume.
            Dim lblnPurchase As Boolean = f(Constants.OrderBean.f_BuySellIndicator) = Constants.General.BUY_VALUE
            Dim lfrmScheme As New frmStarMFBuySell(f(Constants.OrderBean.f_Symbol), "0", f(Constants.OrderBean.f_Token), lblnPurchase, True,
                                                   f(If(lblnPurchase, Constants.OrderBean.f_Price, Constants.OrderBean.f_Volume)), lobjOrder)
            ' Placed as the scheme search places it.
            lfrmScheme.MdiParent = Me
            lfrmScheme.TopMost = True
            lfrmScheme.StartPosition = FormStartPosition.Manual
            lfrmScheme.FormBorderStyle = FormBorderStyle.FixedToolWindow
            lfrmScheme.Show()
            Return
        End If
        Dim lobjOrders As ArrayList = GetCurrentlySelectedScript(f(Constants.OrderBean.f_Token) & "^" & f(Constants.OrderBean.f_Source) & "^" & lstrMarket, CInt(f(Constants.OrderBean.f_BuySellIndicator)),
                                                                 CLng(f(Constants.OrderBean.f_Volume)), lstrMarket = Constants.General.SELRANEX_EQUITY_VALUE, f(Constants.OrderBean.f_USBackOfficeId), False)
        If lobjOrders.Count = 0 Then Return
        Dim lobjInfo As OrderEntry.OrderInfo = CType(lobjOrders(0), OrderEntry.OrderInfo)
        lobjInfo.Price = f(Constants.OrderBean.f_Price)
        lobjInfo.TriggerPrice = f(Constants.OrderBean.f_TriggerPrice)
        lobjInfo.DisclosedVolume = f(Constants.OrderBean.f_DisclosedVolume)
        lobjInfo.OrderId = CStr(plngOrderId)
        lobjInfo.OrderNumber = f(Constants.OrderBean.f_OrderNumber)
        lobjInfo.RowState = f(Constants.OrderBean.f_RowState)
        If gfrmFloatingOrder Is Nothing OrElse gfrmFloatingOrder.IsDisposed Then
            gfrmFloatingOrder = New frmFloatingOrder
            Me.AddOwnedForm(gfrmFloatingOrder)
            gfrmFloatingOrder.SetMaxScreenBounds = gfrmFloatingOrder.ctlBuySellControl.Width
        End If
        gfrmFloatingOrder.Show()
        gfrmFloatingOrder.EditOrder(lobjInfo)
    End Sub

End Class
