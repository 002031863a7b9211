' Sets up the VELROREN trade book when the form loads: the list's selection mode, the book type
' choices, the search defaults, the parameter names and the local-database fetch. It also hooks
' the partial-download refresh from the main window. EditOrder opens an early recall, early repay
' or roll-over for a single selected trade. It requires the trade id, side, token, order number
' and quantity columns to be present in the list. Any earlier recall window is closed first, and
' the new one is shown only when it accepts the trade.
Imports Infrastructure
Imports Constants

''' <summary>
''' The VELROREN trade book's loading, and the early recall / early repay / roll-over of the
''' selected trade.
''' </summary>
Partial Public Class frmListVELRORENTrades

    ''' <summary>Bits of the user's USFlags that this book tests.</summary>
    Private Enum BooleanFlags As Long
        ''' <summary>
        ''' A single bit, 2^29.
        ''' </summary>
        IsModifyTradeAuthority = 536870912
    End Enum

    Private Sub frmListVELRORENTrades_Load(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ctlInheritedList.MultiSelect = False
            ctlInheritedList.HideSelection = True
            ' Length counts every element of the two-dimensional table, so halving it gives one
            ' combo item per row when each row has two columns. For example, 3 types give 6
            ' elements and items 0 to 2, each showing column 1.
            For lintCtr As Integer = 0 To CInt(mStrBookType.Length / 2) - 1
                cboBookType.Items.Add(mStrBookType(lintCtr, 1))
            Next
            ' The first book type is selected, which is row 0 of the table.
            cboBookType.SelectedIndex = 0

            ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_TRADES
            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            modMDI.FillSearchControlDefaults(ctlSearchControl)
            Me.AcceptButton = cmdFind
            btnPrint.Visible = False

            SetNameParameters()
            sbarStatusStrip.Visible = True
            ' Whether the list fetches from and saves to the local database is decided from the
            ' logged-in user's id and back-office id.
            ctlInheritedList.FetchNSaveToLDB = modMDI.FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
            ctlInheritedList.RetainListViewEvenAfterClosingForm = True
            ctlInheritedList.MaxIdColumnName = "TRID"

            AddHandler txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            ' A partial download in the main window queues a refresh of this book on its UI
            ' thread.
            AddHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload
            ShowDockableMsgPnl(Me, pnlSearch, "VELROREN TradeBook Search.", 3, pnlSearchResult, dockmanger)

            ' The load-complete flag is set before the search panel may be hidden.
            mblnLoadComplete = True
            If gblnDefaultOpenSearchPanelInBooks = False Then
                ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while loading VELROREN Trade Book ." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the early recall / repay (or, with pblnIsRollOver, the roll-over) window for the one
    ''' selected trade. The new order takes the opposite side of a lent or borrowed trade for an
    ''' early close, and the same side for a roll-over; a Buy is a recall or a borrow roll-over.
    ''' </summary>
    Private Sub EditOrder(ByVal pblnIsRollOver As Boolean, ByVal pblnCalledFromOutSide As Boolean)
        Dim lobjSelected As ListViewItem = Nothing
        Dim lintCount As Integer
        ' In checkbox mode the checked rows count as the selection; otherwise the highlighted rows
        ' do.
        If ctlInheritedList.CheckBoxes Then
            lintCount = ctlInheritedList.CheckedItems.Count
            If lintCount > 0 Then lobjSelected = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
        Else
            lintCount = ctlInheritedList.SelectedItems.Count
            If lintCount > 0 Then lobjSelected = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
        End If
        If lintCount = 0 Then
            MessageBox_Show(Me, "Please select a Trade", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        ElseIf lintCount > 1 Then
            MessageBox_Show(Me, "Single trade can be selected at a time", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' A negative index means that column is not shown in the list, so its value cannot be read
        ' from the row.
        If mintTrIdIndx < 0 OrElse mintBuySellColumnIndex < 0 OrElse mintTokenColumnIndex < 0 OrElse mintOrdNoColIndex < 0 OrElse mintQtyIndex < 0 Then
            MessageBox_Show(Me, "Please select TRID, Borrow/Lend, Token, Ord. No and Qty Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim lstrTradeId As String = lobjSelected.SubItems(mintTrIdIndx).Text.Trim
        If lstrTradeId.Length = 0 Then
            MessageBox_Show(Me, "There is no Trade selected", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim lstrSide As String = lobjSelected.SubItems(mintBuySellColumnIndex).Text.Trim.ToUpper
        ' The side text is upper-cased and tested for a leading "B". "Borrow" or "Buy" counts as
        ' buy, and "Lend" counts as sell.
        Dim lblnTradeIsBuy As Boolean = (lstrSide.StartsWith("B"))
        Dim lstrClientId As String = ctlSearchControl.SelectedAccount
        ' The client id comes from the row when that column is shown, and otherwise from the
        ' account in the search panel.
        If mintClientIdIndex >= 0 Then lstrClientId = lobjSelected.SubItems(mintClientIdIndex).Text.Trim
        ' For example, a lent trade (not buy) gives a buy order for an early close and a sell
        ' order for a roll-over.
        Dim lblnNewOrderIsBuy As Boolean = If(pblnIsRollOver, lblnTradeIsBuy, Not lblnTradeIsBuy)

        ' Any earlier recall window still open is closed, so only one is open at a time.
        If lobjEarlyRecallReturm IsNot Nothing AndAlso Not lobjEarlyRecallReturm.IsDisposed Then
            lobjEarlyRecallReturm.Close()
        End If
        lobjEarlyRecallReturm = New frmEarlyRecallReturn
        lobjEarlyRecallReturm.MdiParent = MdiParent
        ' The market passed is always the VELROREN market name. Val reads the leading number of
        ' the quantity text, and text with no leading number gives 0.
        If lobjEarlyRecallReturm.EditTradeAndPlaceNewOrder(ctlInheritedList.GetSelectedValue("Exch"), gobjUtilityEMS.GetMarketString(General.SELRANEX_VELROREN_VALUE), _
                                                          CLng(lstrTradeId), lblnNewOrderIsBuy, lobjSelected.SubItems(mintTokenColumnIndex).Text.Trim, _
                                                          lobjSelected.SubItems(mintOrdNoColIndex).Text.Trim, lstrClientId, _
                                                          CInt(Val(lobjSelected.SubItems(mintQtyIndex).Text)), pblnIsRollOver) Then
            ' The window is shown only when it accepts the trade; otherwise it stays hidden.
            lobjEarlyRecallReturm.Show()
        End If
    End Sub

End Class
