' Merges a broadcast net-position message into the net-position list on this form. Rows already in
' the list get their cells overwritten from the message, and their CMP, MTM and MTM P&L cells are
' recomputed from the latest traded price. Rows not in the list are stored through the main form,
' reloaded through the net-position screen and inserted as new items. The list, the broadcast
' record helper and the other working fields are form-level state, so all of this work runs under
' a lock on the list. Totals and persistence go through the main form and helpers on this class.
Option Strict On
Imports System.Text
Imports RecordSplitter
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Private Declarations"

#End Region

    Private Function addUpdEntryForLDB(ByVal pstrMessage As String, _
                                        ByVal pstrusId As String, _
                                        ByVal pstrExch As String, _
                                        ByVal pstrToken As String, _
                                        ByVal pstrActualDataForSave As String, _
                                        ByVal pstrWhereClause As String, _
                                        Optional ByVal pintMinusRecCntBy As Short = 2) As Boolean 'To handle both Open and Ref cases


        Dim lintRowIndx As Short
        addUpdEntryForLDB = False
        ' Locking on the list stops two messages from interleaving their use of the shared
        ' form-level fields (lobjBroadRefRecordHelper, lstrSearchKey, lintItemPos and the others)
        ' and their edits to the same rows.
        SyncLock ctlInheritedList
            Try
                lobjBroadRefRecordHelper = New RecordHelper(pstrMessage)

                ' A first field equal to 1 ends the call with False and changes nothing. A first
                ' field that is not numeric makes CDbl throw, and the outer Catch logs it and
                ' returns False.
                If CDbl(lobjBroadRefRecordHelper.getField(0, 0)) = 1 Then
                    Exit Function
                End If

                ' Data rows start at record index 5, so a message with fewer than five records
                ' holds no rows and returns False.
                If lobjBroadRefRecordHelper.numberOfRecords() < 5 Then Exit Function

                ' A list with at most one item is loaded whole from the message through
                ' SetMessage. The row-by-row match below is skipped and the call returns True.
                If ctlInheritedList.GetItemCount <= 1 Then
                    ctlInheritedList.SetMessage(lobjBroadRefRecordHelper)
                    Call FetchStatusData()

                    If mobjNetPosColHeaders Is Nothing Then
                        mobjNetPosColHeaders = ctlInheritedList.GetColumnHeaders
                    End If

                    ctlInheritedList.RefreshRow(0)
                    addUpdEntryForLDB = True
                Else
                    ctlInheritedList.SuspendLayout()
                    ctlInheritedList.BeginUpdate()
                    Try
                        Call InitializeColumnIndexes()

                        lintItemPos = 0

                        ' The last pintMinusRecCntBy records are trailer records, not data rows.
                        ' For example, 9 records with the default of 2 give the loop rows 5 to 7.
                        lintActualRecCnt = CType(lobjBroadRefRecordHelper.numberOfRecords() - pintMinusRecCntBy, Int16)

                        For lintRowIndx = 5 To lintActualRecCnt

                            lstrSearchKey = New StringBuilder()
                            lstrToken = New StringBuilder()

                            lstrDelIntra = lobjBroadRefRecordHelper.getField(CType(lintRowIndx, Integer), CType(lintDelIntrColIndx, Integer))
                            lstrExch = lobjBroadRefRecordHelper.getField(CType(lintRowIndx, Integer), CType(lintExchColIndx, Integer))
                            lstrMarket = lobjBroadRefRecordHelper.getField(CType(lintRowIndx, Integer), CType(lintSelranexColIndx, Integer))
                            lstrUsId = lobjBroadRefRecordHelper.getField(CType(lintRowIndx, Integer), CType(lintUsIdColIndx, Integer))
                            If lintDealerIndex > 0 Then
                                lstrDealer = lobjBroadRefRecordHelper.getField(CType(lintRowIndx, Integer), CType(lintDealerIndex, Integer))
                                If lstrDealer.Trim.ToUpper = "NULL" Then
                                    lstrDealer = ""
                                End If
                            Else
                                lstrDealer = ""
                            End If
                            ' The match key is token^exchange^market^user^del-intra^dealer. The
                            ' dealer part is blank when the dealer column index is not positive or
                            ' the cell holds "NULL", so such rows match list rows that have no
                            ' dealer.
                            lstrSearchKey.Append(lobjBroadRefRecordHelper.getField(CType(lintRowIndx, Integer), CType(lintTokenColIndx, Integer)).Trim()).Append("^").Append(Trim(lstrExch)).Append("^").Append(Trim(lstrMarket)).Append("^").Append(Trim(lstrUsId)).Append("^").Append(Trim(lstrDelIntra)).Append("^").Append(Trim(lstrDealer))
                            lblnFound = False
                            lintItemPos = CType(ctlInheritedList.FindTextMatchInRange(lstrSearchKey.ToString, 0, lintuniqueIndex), Short)

                            ' Only a positive index from FindTextMatchInRange counts as a match.
                            ' Zero or a negative result takes the insert path.
                            If lintItemPos > 0 Then
                                lblnFound = True
                            End If
                            If lblnFound Then
                                Try
                                    ClearALLTotalVariables()
                                    ' The totals helper runs on the row's old values here and on
                                    ' its new values after the overwrite, so this row's change
                                    ' flows into the running totals.
                                    CalculateTotals(lintItemPos, True, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, False)

                                    With ctlInheritedList
                                        .stopFlicker = True
                                        Dim lintColIndx As Short
                                        ' Field 3 of record 0 gives the column count. Each cell in
                                        ' the matched row is replaced from the message except the
                                        ' brought-forward quantity, value and average price, which
                                        ' stay as they were, and CMP, MTM and MTM P&L, which are
                                        ' filled in next.
                                        For lintColIndx = 0 To CShort(CType(lobjBroadRefRecordHelper.getField(0, 3), Integer) - 1)

                                            If lintColIndx <> lintBFQtyColIndx AndAlso lintColIndx <> lintBFValColIndx AndAlso lintColIndx <> lintBFAPRColIndx AndAlso lintCMPColIndx <> lintColIndx AndAlso lintMTMIndex <> lintColIndx AndAlso lintMTMPLIndex <> lintColIndx Then

                                                .SetModifiedValueToRecord(lobjBroadRefRecordHelper.getField(CType(lintRowIndx, Integer), CType(lintColIndx, Integer)), CType(lintItemPos, Integer), CType(lintColIndx, Integer), False)
                                            End If

                                        Next
                                    End With
                                    ' The token and exchange passed in as parameters are used for
                                    ' the price lookup on every matched row, not the values held
                                    ' in that row.
                                    Call FetchLTPandCalculateMTMPL(pstrToken, pstrExch, lintItemPos, lobjBroadRefRecordHelper, lintRowIndx)
                                    ' The result becomes True only when a matched row is updated.
                                    ' Inserting a new row leaves it unchanged.
                                    addUpdEntryForLDB = True

                                    CalculateTotals(lintItemPos, False, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, False)

                                    ctlInheritedList.RefreshRow(lintItemPos)

                                Catch objException As System.Exception
                                    Call Logger.WriteLog("Error in addupdentryForLDB for:-" & lstrSearchKey.ToString & objException.Message.ToString)
                                End Try
                                Try
                                    Logger.WriteLog("Rec found and send for insert-" & pstrActualDataForSave)
                                    ' A matched row's raw data is also queued on the main form for
                                    ' insertion. This Try is separate, so a failure in the cell
                                    ' update above still lets the row reach the queue.
                                    Call gfrmMDIMain.addDataIntoNetPosInsertQue(pstrActualDataForSave)

                                Catch objException As System.Exception
                                    Call Logger.WriteLog("Error in addDataIntoNetPosInsertQue " & objException.Message.ToString)
                                End Try


                            ElseIf Not lblnFound Then
                                Try
                                    Logger.WriteLog("Not Found in NetPos-" & lstrSearchKey.ToString)

                                    Logger.WriteLog("Rec Not found in netpos" & pstrActualDataForSave)
                                    ' For an unmatched row, the raw data is stored under type
                                    ' "82". The header data for pstrWhereClause is then reloaded,
                                    ' and the rebuilt full data is inserted as a list item from
                                    ' record 5.
                                    Call gfrmMDIMain.insertDataIntoTables(pstrActualDataForSave, "82")
                                    mobjNetPositionScreen.ProcessHeaderData(pstrWhereClause, Nothing)
                                    Dim lobjRecordHelper As New RecordSplitter.RecordHelper(mobjNetPositionScreen.FullData)

                                    ctlInheritedList.insertItem(lobjRecordHelper, 5, Nothing)

                                    ClearALLTotalVariables()

                                    CalculateTotals(lintItemPos, False, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, True)
                                    ctlInheritedList.RefreshRow(lintItemPos)

                                    If ctlInheritedList.GetItemCount > 0 Then
                                        ctlInheritedList.CheckSetNRemoveFocusNSelection(lintItemPos, ctlInheritedList.SelectedIndices)
                                        ' The totals row index is moved to the last item, because
                                        ' the insert added a row.
                                        ctlInheritedList.RowIndexOfTotals = ctlInheritedList.GetItemCount - 1
                                    End If


                                    ' An open message keyed on token^exchange^market is sent for
                                    ' the new row.
                                    Call SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & lstrMarket)

                                Catch objException As System.Exception
                                    Call Logger.WriteLog("Error in addupdentryForLDB for:-" & lstrSearchKey.ToString & objException.Message.ToString)
                                End Try
                            End If
                        Next

                    Catch objExp As Exception
                        Call Logger.WriteLog("Error in addupdentryForLDB :-" & objExp.Message.ToString)
                        ' Any failure while processing the rows makes the result False, even if
                        ' earlier rows were updated.
                        addUpdEntryForLDB = False
                    Finally
                        ' The Finally block clears stopFlicker even when an exception was thrown.
                        ' EndUpdate below is also always reached, because this inner Catch handles
                        ' every exception.
                        ctlInheritedList.stopFlicker = False

                    End Try

                    ctlInheritedList.EndUpdate()
                    lstrSearchKey = Nothing
                    lstrToken = Nothing
                End If
            Catch objExp As Exception
                Call Logger.WriteLog("Error in addupdentryForLDB :-" & objExp.Message.ToString)
                addUpdEntryForLDB = False
            End Try
        End SyncLock

    End Function

    Private Sub FetchLTPandCalculateMTMPL(ByVal pstrToken As String, ByVal pstrExchId As String, ByVal pintItemIndx As Short, ByVal pobjRecordHelper As RecordHelper, ByVal pintRecIndx As Short)
        Try
            Dim dblCMP As Double
            Dim dblLTP As Double
            Dim intCFQTY As Long
            Dim pstrSelranexId As String
            Dim structLTPValues As LDB.CurrentMarketByPrice.structLTPValues
            ' The market id is read from the list row, not from the broadcast record. The
            ' carry-forward quantity comes from the record at pintRecIndx.
            Dim pobjItem As Object = ctlInheritedList.GetModelObject(CInt(pintItemIndx))
            pstrSelranexId = ctlInheritedList.GetValueOfObjectAt(pobjItem, lintSelranexColIndx)
            dblCMP = 0.0
            intCFQTY = 0
            dblLTP = 0.0
            intCFQTY = CType(pobjRecordHelper.getField(CInt(pintRecIndx), CInt(lintCFQTYColIndx)), Long)

            ' Exchange, market id and token go through CInt, so a non-numeric value throws. The
            ' empty Catch then ends the method with no cells changed and nothing logged.
            structLTPValues = LDB.CurrentMarketByPrice.GetLTP(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, CInt(pstrExchId), CInt(pstrSelranexId), CInt(pstrToken), gblnLDBSelf)
            dblLTP = Convert.ToDouble(structLTPValues.LTP)
            ' When neither local-database flag is set, the price is scaled up by 1,000,000 for the
            ' currency market or 10,000 otherwise. CalculateMTMPL divides by the same factor. For
            ' example, a non-currency price of 105.5 becomes 1,055,000, and CalculateMTMPL turns
            ' it back into 105.5.
            If gblnLDBAll = False AndAlso gblnLDBSelf = False Then
                If pstrSelranexId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    dblLTP *= 1000000
                Else
                    dblLTP *= 10000
                End If
            End If

            ' The carry-forward quantity cell is written before the price check, so it is updated
            ' even when no price is found.
            ctlInheritedList.SetModifiedValueToRecord(CStr(intCFQTY), CInt(pintItemIndx), CInt(lintCFQTYColIndx), False)
            dblCMP = CDbl(ctlInheritedList.GetValueOfObjectAt(pobjItem, lintCMPColIndx))
            ' A zero price leaves CMP, MTM and MTM P&L untouched, and mintUpdateItemIndex and
            ' mintCFQTY keep their previous values.
            If dblLTP <> 0 Then
                If pstrSelranexId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    dblCMP *= 1000000
                Else
                    dblCMP *= 10000
                End If
                CalculateMTMPL(pstrExchId, pstrSelranexId, dblLTP, pintItemIndx, CInt(intCFQTY))
                mintUpdateItemIndex = pintItemIndx
                mintCFQTY = CInt(intCFQTY)
            End If

        Catch objExcp As Exception

        End Try

    End Sub

    ''' <summary>
    ''' MTM = (LTP - mdblCfApr) x CF qty x lot - booked P&amp;L, and MTM P&amp;L = MTM + booked
    ''' P&amp;L. For example, with LTP 105, CfApr 100, qty 10, lot 1 and P&amp;L 20, MTM is 30 and
    ''' MTM P&amp;L is 50. The average price and lot come from the form-level fields, not from the
    ''' row. A failed conversion, such as an empty P&amp;L cell, stops the remaining cell updates
    ''' without reporting.
    ''' </summary>
    Private Sub CalculateMTMPL(ByVal pstrExchId As String, ByVal pstrMktid As String, ByVal pdblLTP As Double, ByVal pintItemIndx As Short, ByVal pintCFQTY As Integer)
        Try
            Dim dblMTM As Double = 0.0
            Dim strPL As String
            strPL = ctlInheritedList.GetItemAt(CInt(pintItemIndx), CInt(lintPLIndex))
            If pstrMktid = Constants.General.SELRANEX_CURRENCY_VALUE Then
                ' Multiplying by 0.001 and dividing by 1000 divides by 1,000,000, which undoes the
                ' currency scaling in FetchLTPandCalculateMTMPL.
                pdblLTP = (pdblLTP * 0.001 / 1000)
                If pintCFQTY <> 0 Then
                    ' Long and short positions give the same result as (LTP - CfApr) x qty. For
                    ' example, a quantity of -10 with CfApr 100, LTP 95, lot 1 and P&L 0 gives
                    ' (100 - 95) x 10 = 50.
                    If pintCFQTY > 0 Then
                        dblMTM = ((pdblLTP - mdblCfApr) * Math.Abs(pintCFQTY) * mlngBroadLot) - CDbl(strPL)

                    Else
                        dblMTM = ((mdblCfApr - pdblLTP) * Math.Abs(pintCFQTY) * mlngBroadLot) - CDbl(strPL)

                    End If

                Else
                    dblMTM = 0.0
                End If

                ' Currency rows show CMP, MTM and MTM P&L with four decimals. Other markets use
                ' two.
                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(pdblLTP, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), CInt(pintItemIndx), CInt(lintCMPColIndx), False)
                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), CInt(pintItemIndx), CInt(lintMTMIndex), False)
                ' The MTM P&L is also left in the form-level ldblMTMPL, where other code on the
                ' form can read it after the call.
                ldblMTMPL = (dblMTM + CDbl(strPL))
                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), CInt(pintItemIndx), CInt(lintMTMPLIndex), False)
            Else
                ' Multiplying by 0.0001 divides by 10,000, which undoes the non-currency scaling
                ' in FetchLTPandCalculateMTMPL.
                pdblLTP = (pdblLTP * 0.0001)
                If pstrExchId = Constants.General.EX_NSE_VALUE OrElse pstrExchId = Constants.General.EX_ZALVITRO_VALUE Then
                    ' Derivatives on NSE or ZALVITRO leave out the lot multiplier, while every other
                    ' non-currency market multiplies by it.
                    If pstrMktid = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                        If pintCFQTY <> 0 Then
                            dblMTM = ((pdblLTP - mdblCfApr) * pintCFQTY) - CDbl(strPL)
                        Else
                            dblMTM = 0.0
                        End If
                    Else
                        If pintCFQTY <> 0 Then
                            dblMTM = ((((pdblLTP - mdblCfApr) * pintCFQTY) * mlngBroadLot) - CDbl(strPL))
                        Else
                            dblMTM = 0.0
                        End If
                    End If
                Else
                    If pintCFQTY <> 0 Then
                        ' Exchanges other than NSE and ZALVITRO use the same formula for every
                        ' non-currency market, with the lot multiplier included.
                        dblMTM = ((((pdblLTP - mdblCfApr) * pintCFQTY) * mlngBroadLot) - CDbl(strPL))
                    Else
                        dblMTM = 0.0
                    End If
                End If

                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(pdblLTP, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), CInt(pintItemIndx), CInt(lintCMPColIndx), False)
                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), CInt(pintItemIndx), CInt(lintMTMIndex), False)
                ' MTM adds the booked P&L back, so MTM P&L equals (LTP - CfApr) x qty x lot, or
                ' without the lot for NSE and ZALVITRO derivatives. For example, LTP 105, CfApr
                ' 100, qty 4, lot 1 and P&L 20 give MTM 0 and MTM P&L 20.
                ldblMTMPL = (dblMTM + CDbl(strPL))
                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), CInt(pintItemIndx), CInt(lintMTMPLIndex), False)

            End If

        Catch objEx As Exception

        End Try

    End Sub

End Class
