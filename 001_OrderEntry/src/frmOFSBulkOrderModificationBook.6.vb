Imports Infrastructure
Imports RecordSplitter

''' <summary>
''' The OFS bulk order book's listing: the search properties, the fetch of the order (and, in the combined
''' view, the trade) list from the server, the reply handling and the cached column positions.
''' </summary>
Partial Public Class frmOFSBulkOrderModificationBook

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

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedInstrumentName = Value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property


    Public Sub ListOrder(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
    End Sub

    ''' <summary>
    ''' Fetches the order list for the current filter; in the combined view the trade list too. A
    ''' broadcast (an order number or a record) reloads the book with the filter already set.
    ''' </summary>
    Public Sub ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordHelper)
        If mblnLoadComplete = False Then Exit Sub
        If Me.InvokeRequired Then
            Me.Invoke(New del_ListOrders(AddressOf ListOrders), New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper})
            Exit Sub
        End If
        Try
            If pblnSetPrefix AndAlso LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 AndAlso ctlSearchControl.SelectedAccount.Trim.Length = 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
            If pblnGetValuesFromControl Then
                SetValueParametersFromControl()
            End If
            GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_ORDER, mstrNameParameters, mstrValueParameters, False, "", pstrOrdNum)
            If chkShowCombinedBook.Checked Then
                GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValueParameters, True, "", "")
            End If
        Catch ex As Exception
            Logger.WriteLog("frmOFSBulkOrderModificationBook ListOrders Exception " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the request on a worker thread. "" lists orders (or trades); "CANCELALL" and
    ''' "RELEASEALL" go through AsynchronousCancellALL, which relists the orders on success;
    ''' "CANCELUNSEND" sends without a reply handler. Anything else sends nothing and returns False.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String, _
                                             ByVal pblnCalled_For_Trade As Boolean, Optional ByVal pstrCancelledFrom As String = "", Optional ByVal pstrOrderNumber As String = "") As Boolean
        Try
            Dim lobjCallBackDelg As [Delegate] = Nothing
            Dim lblnAutoRefresh As Boolean = False
            Dim lblnSend As Boolean = True
            EnabledDisable(False)

            Select Case pstrCancelledFrom
                Case ""
                    If pblnCalled_For_Trade = False Then
                        lobjCallBackDelg = New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)
                        lblnAutoRefresh = True
                    Else
                        lobjCallBackDelg = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshTradeBook)
                    End If
                Case "CANCELALL", "RELEASEALL"
                    lobjCallBackDelg = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf AsynchronousCancellALL)
                Case "CANCELUNSEND"
                Case Else
                    lblnSend = False
            End Select

            If lblnSend Then
                If pstrCancelledFrom = "CANCELALL" AndAlso gblnSendOrderOverInteractiveIP Then
                    GetDataFromInteractiveServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, lobjCallBackDelg, lblnAutoRefresh, pstrOrderNumber)
                Else
                    GetDataFromServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, lobjCallBackDelg, lblnAutoRefresh, pstrOrderNumber)
                End If
            End If
            If lobjCallBackDelg Is Nothing Then EnabledDisable(True)
            Return lblnSend
        Catch ex As Exception
            EnabledDisable(True)
            Logger.WriteLog("frmOFSBulkOrderModificationBook GetDataByCallingServlet Exception " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads an order list reply. A positive status in field (0,0) shows the message in field (0,1)
    ''' and empties the list. The text after the last "~" carries the totals.
    ''' </summary>
    Public Sub RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)
        If mblnLoadComplete = False Then Exit Sub
        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), pstrResult, pstrOrdNumber)
            Exit Sub
        End If
        SyncLock Me
            Dim lobjDumpVariable As RecordHelper = Nothing
            Try
                If pstrResult.LastIndexOf("~") > 0 Then
                    lobjDumpVariable = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                Else
                    lobjDumpVariable = New RecordHelper(pstrResult)
                End If
                If CInt(lobjDumpVariable.getField(0, 0)) > 0 Then
                    MessageBox_Show(Me, lobjDumpVariable.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                    ClearList(lobjDumpVariable)
                Else
                    lobjDumpVariable.setField(0, 4, CStr(-1))
                    If lobjDumpVariable.records.Length > 5 Then
                        Try
                            Dim lobjExtraRecordHelper As New RecordHelper("~" & pstrResult.Substring(pstrResult.LastIndexOf("~"), (pstrResult.Length - pstrResult.LastIndexOf("~"))) & "~~~")
                            lobjExtraRecordHelper.records(1) = lobjDumpVariable.getRecord(1)
                            lobjExtraRecordHelper.records(Constants.LEVEL_5) = lobjExtraRecordHelper.records(Constants.LEVEL_2)
                            mlngTotalQty = IIf(lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Qty", 1) = "", 0, lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Qty", 1))
                            mlngTotalPendingQty = IIf(lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Pending Qty", 1) = "", 0, lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Pending Qty", 1))
                            mdmlTotalOrderValue = IIf(lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Value", 1) = "", 0, lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Value", 1))
                        Catch ex As Exception
                        End Try
                    End If
                    ctlInheritedList.SetMessageForOrderBook(lobjDumpVariable, glstRemarksColl, "")
                    mblnFocusOnOrdList = True
                End If
                ClearOrderStatusStrip()
            Catch ex As Exception
                Logger.WriteLog("frmOFSBulkOrderModificationBook RefreshForm Exception " & ex.Message)
            End Try
            Try
                InitializeColumnIndexes()
                EnabledDisable(True)
                GetLablelNSetFocus(Nothing)
            Catch ex As Exception
                Logger.WriteLog("frmOFSBulkOrderModificationBook RefreshForm Exception1 " & ex.Message)
            End Try
        End SyncLock
    End Sub

    Private Sub InitializeColumnIndexes()
        With ctlInheritedList
            mintExOrderNoIndex = .GetColumnIndex("Ex. Order No")
            mintQtyColumnIndex = .GetColumnIndex("Qty")
            mintPendingQtyColumnIndex = .GetColumnIndex("Pending Qty")
            mintValueColumnIndex = .GetColumnIndex("Value")
            mintTotaQtyIndex = mintQtyColumnIndex
            mintTotalPenQtyColIndx = mintPendingQtyColumnIndex
            mintTotalValueIndex = mintValueColumnIndex
        End With
    End Sub

End Class
