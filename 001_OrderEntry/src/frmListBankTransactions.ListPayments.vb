Imports Infrastructure
Imports RecordSplitter

''' <summary>
''' The payment book's listing: the search properties, the fetch of the payment list from the
''' server, the reply handlers and the cached column positions.
''' </summary>
Partial Public Class frmListBankTransactions

    ''' <summary>The servlet that lists the user's bank payment transactions.</summary>
    Private Const URL_LIST_PAYMENTS As String = "ListPayments"

    ''' <summary>
    ''' Builds the designer's controls, puts the totals on the status strip and joins the form's,
    ''' the buttons' and the lists' events to their handlers (none of them carries a Handles
    ''' clause).
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        sbarStatusStrip.Items.Add(sbpQty)
        sbarStatusStrip.Items.Add(sbpPendingQty)
        sbarStatusStrip.Items.Add(sbpValue)
        sbarStatusStrip.Items.Add(sbpTradesTotal)
        sbarStatusStrip.Items.Add(sbpTradedValue)
        AddHandler Me.Load, AddressOf frmListBankTransactions_Load
        AddHandler Me.KeyDown, AddressOf frmListBankTransactions_KeyDown
        AddHandler Me.Closing, AddressOf frmListBankTransactions_Closing
        AddHandler Me.Activated, AddressOf frmListBankTransactions_Activated
        AddHandler Me.GotFocus, AddressOf frmListBankTransactions_GotFocus
        AddHandler cmdFind.Click, AddressOf cmdFind_Click
        AddHandler btnResend.Click, AddressOf ResendRequest
        AddHandler btnCancel.Click, AddressOf btnCancel_Click
        AddHandler ctlInheritedList.GotFocus, AddressOf ctlInheritedList_GotFocus
        AddHandler ctlInheritedList.LostFocus, AddressOf ctlInheritedList_LostFocus
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf ctlInheritedList_ColumnResizePositionComplete
        AddHandler ctlTradeInheritedListview.ColumnResizePositionComplete, AddressOf ctlTradeInheritedListview_ColumnResizePositionComplete
    End Sub

    ''' <summary>
    ''' Sizes the request arrays (two spare slots at the end for the login key and client pairs),
    ''' fills the status list, sets up the search panel and shows the payment list alone.
    ''' </summary>
    Private Sub frmListBankTransactions_Load(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ReDim mstrNameParameters(OrderList.SIZE + 1)
            ReDim mstrValueParameters(OrderList.SIZE + 1)
            ReDim mstrTradeValueParameters(TradeList.SIZE + 1)
            ReDim mstrFilterParam(7)
            mStrBookType = New String(,) {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
            mStrStatus = New String(,) {{"-1", "All"}}
            For lintRow As Integer = 0 To mStrStatus.GetUpperBound(0)
                cboStatus.Items.Add(mStrStatus(lintRow, 1))
            Next
            cboStatus.SelectedIndex = 0

            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            modMDI.FillSearchControlDefaults(ctlSearchControl)
            Me.AcceptButton = cmdFind
            SetNameParameters()
            ctlInheritedList.FetchNSaveToLDB = modMDI.FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
            ShowDockableMsgPnl(Me, pnlSearch, "Payment Book Search.", 3, pnlSearchResult, dockmanger)
            showCombinedBook(False)
            mblnLoadComplete = True
            If gblnDefaultOpenSearchPanelInBooks = False Then
                ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while loading Payment Book ." & ex.Message)
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As EventArgs)
        ListPaymnts(True, True, "", "", "", "", "", "", Nothing)
    End Sub

    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSymbol = Value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSeries = Value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property

    ''' <summary>
    ''' Fetches the payment list for the current filter; the reply is loaded by RefreshForm. A
    ''' transaction number (a broadcast) reloads the book with the filter already set.
    ''' </summary>
    Public Sub ListPaymnts(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordHelper)
        If mblnLoadComplete = False Then Exit Sub
        If Me.InvokeRequired Then
            Me.Invoke(New del_ListPayments(AddressOf ListPaymnts), New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper})
            Exit Sub
        End If
        Try
            If pblnSetPrefix AndAlso LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 AndAlso ctlSearchControl.SelectedAccount.Trim.Length = 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
            If pblnGetValuesFromControl Then
                SetValueParametersFromControl()
            End If
            GetDataByCallingServlet(URL_LIST_PAYMENTS, mstrNameParameters, mstrValueParameters, False, "", pstrOrdNum)
        Catch ex As Exception
            Logger.WriteLog("frmListBankTransactions ListPaymnts Exception " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a trade list reply into the lower list. A positive status in field (0,0) shows the
    ''' message in field (0,1) and empties that list.
    ''' </summary>
    Private Sub HandleFetchTradeCallBack(ByVal pstrResult As String)
        If mblnLoadComplete = False Then Exit Sub
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf HandleFetchTradeCallBack), pstrResult)
            Exit Sub
        End If
        SyncLock Me
            Try
                Dim lobjRecordHelper As RecordHelper
                If pstrResult.LastIndexOf("~") > 0 Then
                    lobjRecordHelper = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                Else
                    lobjRecordHelper = New RecordHelper(pstrResult)
                End If
                If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                    MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    ClearTradeBook(lobjRecordHelper)
                Else
                    lobjRecordHelper.setField(0, 4, CStr(-1))
                    ctlTradeInheritedListview.SetMessage(lobjRecordHelper)
                End If
                ClearTradeStatusStrip()
            Catch ex As Exception
                Logger.WriteLog("frmListBankTransactions HandleFetchTradeCallBack Exception " & ex.Message)
            End Try
            EnabledDisable(True)
            GetTradeLablelNSetFocus(Nothing)
        End SyncLock
    End Sub

    ''' <summary>
    ''' The reply to a resent (status query) request: an error in field (0,0) is shown with its
    ''' text; otherwise the payment list is fetched again to show the new status.
    ''' </summary>
    Private Sub HandleResendOrderCallBack(ByVal pstrResult As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf HandleResendOrderCallBack), pstrResult)
            Exit Sub
        End If
        Try
            Dim lobjRecordHelper As New RecordHelper(pstrResult)
            If lobjRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Else
                ListPaymnts(True, True, "", "", "", "", "", "", Nothing)
            End If
        Catch ex As Exception
            Logger.WriteLog("frmListBankTransactions HandleResendOrderCallBack Exception " & ex.Message)
        End Try
        EnabledDisable(True)
    End Sub

    Private Sub InitializeColumnIndexes()
        With ctlInheritedList
            mintOrderIDIndex = .GetColumnIndex("OEID")
            mintExOrderNoIndex = .GetColumnIndex("Ex. Order No")
            mintTotaQtyIndex = .GetColumnIndex("Qty")
            mintTotalPenQtyColIndx = .GetColumnIndex("Pending Qty")
            mintTotalValueIndex = .GetColumnIndex("Value")
        End With
    End Sub

    ''' <summary>Saves the payment list's changed column layout to the screen settings.</summary>
    Private Sub ColumnSettingChanged()
        Try
            If mobjOrderScreen IsNot Nothing Then
                mobjOrderScreen.ColumnSettingChanged()
            End If
        Catch ex As Exception
            Logger.WriteLog("frmListBankTransactions ColumnSettingChanged Exception " & ex.Message)
        End Try
    End Sub

End Class
