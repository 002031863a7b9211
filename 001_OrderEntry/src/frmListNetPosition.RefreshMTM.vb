' Recalculates mark-to-market figures in the net position list when a price broadcast arrives, and
' merges broadcast position records into that list. RefreshMTM builds a caret-joined key from the
' broadcast and finds every row carrying that key. It asks CheckLTPUpdateCondition whether each
' row needs work, and UpdateColumnValuesForMBPData rewrites that row's CMP, MTM and MTM+PL. The
' running totals in the last list row are then adjusted by each row's change. Column positions are
' cached in form fields by InitializeColumnIndexes and are refreshed only after
' onColoPositonsChanged raises mblnIsColResized. addUpdEntry either loads the whole list from a
' message or updates and inserts rows one record at a time, keeping the totals in step.
Imports GUI
Imports Constants
Imports Infrastructure
Imports Infrastructure.Delegates
Imports KeyMaps
Imports KeyMaps.KeyMapConstants
Imports Infrastructure.Interfaces

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm


#Region "---Totals Calculation---"

#End Region

    ''' <summary>
    ''' Does nothing for a blank message, and any parse or conversion error is logged and swallowed,
    ''' so a bad broadcast leaves the list unchanged from that point on. The whole update runs under
    ''' a lock on the form instance, while addUpdEntry locks on the list control instead.
    ''' </summary>
    Private Sub RefreshMTM(ByVal pstrBroadCastMsg As String)
        Dim lblnRowUpdated As Boolean
        If String.IsNullOrWhiteSpace(pstrBroadCastMsg) = False Then
            SyncLock Me
                Dim lintExchValue As Integer
                Dim lintMarketValue As Integer

                Dim lstrNewRecord As String
                Try

                    ' The fixed prefix is put in front of the broadcast before splitting, and
                    ' every getField(2, …) call below reads the broadcast's own content after that
                    ' prefix.
                    pstrBroadCastMsg = "0|~0|1|54~" & pstrBroadCastMsg

                    Dim lobjMBPUpdateMsg As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(pstrBroadCastMsg)
                    Dim lstrLTP As String
                    Dim ldblMultiplier As Double = 1
                    Dim ldblOpenPriceMultiplier As Double = 1

                    ' The key is field 4, field 2 and field 3 joined with "^". It must match both
                    ' the keys in mobjTotalTokenColl and the text in the CMP identifier column, or
                    ' no row is found.
                    Dim lstrMBPKey As Text.StringBuilder = New Text.StringBuilder()
                    lstrMBPKey.Append(lobjMBPUpdateMsg.getField(2, 4))
                    lstrMBPKey.Append("^")
                    lstrMBPKey.Append(lobjMBPUpdateMsg.getField(2, 2))
                    lstrMBPKey.Append("^")
                    lstrMBPKey.Append(lobjMBPUpdateMsg.getField(2, 3))
                    lstrNewRecord = lstrMBPKey.ToString()
                    lintExchValue = lobjMBPUpdateMsg.getField(2, 2)
                    lintMarketValue = lobjMBPUpdateMsg.getField(2, 3)
                    lstrLTP = lobjMBPUpdateMsg.getField(2, 8)
                    ' The price multiplier is only taken from the message when record 2 has
                    ' exactly 67 fields, and it is field 65 divided by field 66. For example, 10
                    ' and 100 give 0.1. Any other field count keeps it at 1.
                    If lobjMBPUpdateMsg.numberOfFields(2) = 67 Then
                        ldblMultiplier = lobjMBPUpdateMsg.getField(2, 65)
                        ldblOpenPriceMultiplier = lobjMBPUpdateMsg.getField(2, 66)
                        ldblMultiplier = ldblMultiplier / ldblOpenPriceMultiplier
                    End If
                    ' For this exchange and market combination the multiplier is forced back to 1,
                    ' whatever the message carried.
                    If lintExchValue = EX_MCX_VALUE AndAlso lintMarketValue = SELRANEX_COMMODITIES_VALUE Then
                        ldblMultiplier = 1
                    End If

                    Dim lstrMarketLot As String
                    ' The lot size comes from field 70 when that field is numeric, and otherwise
                    ' from field 64. If both are blank, currency defaults to 1000 and every other
                    ' market to 1.
                    lstrMarketLot = lobjMBPUpdateMsg.getField(2, 70)
                    If lstrMarketLot Is Nothing OrElse IsNumeric(lstrMarketLot) = False Then
                        lstrMarketLot = lobjMBPUpdateMsg.getField(2, 64)
                    End If


                    If String.IsNullOrWhiteSpace(lstrMarketLot) = True Then
                        If lintMarketValue = SELRANEX_CURRENCY_VALUE Then
                            lstrMarketLot = "1000"
                        Else
                            lstrMarketLot = "1"
                        End If
                    End If


                    ' Tokens not registered in mobjTotalTokenColl are ignored entirely, so neither
                    ' the rows nor the totals change.
                    If mobjTotalTokenColl IsNot Nothing AndAlso mobjTotalTokenColl.Contains(lstrNewRecord) Then

                        'get previous mtm for particular token.
                        Dim ldblPreviousMTM As Double = 0
                        Dim ldblPreviousMTMPL As Double = 0

                        Dim ldblListTotalMtm As Double = 0
                        Dim ldblListTotalMtmPL As Double = 0
                        InitializeColumnIndexes() 'get column index for LTP and MTMPl

                        ' Every row whose CMP identifier column matches the key is returned,
                        ' because the same scrip can appear on several rows.
                        Dim indices() As Integer = ctlInheritedList.FindTextMatchsInRange(lstrNewRecord, 0, lintCMPIdentifierIndex)
                        If indices IsNot Nothing AndAlso indices.Length > 0 Then 'there are matching rows
                            ' The last list row holds the totals. Its current MTM and MTM+PL are
                            ' read once, and each updated row's old value is subtracted and its
                            ' new value added. For example, a total of 500 with a row moving from
                            ' 40 to 60 becomes 520.
                            ldblListTotalMtm = CDbl(ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, lintMTMIndex))
                            ldblListTotalMtmPL = CDbl(ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, lintMTMPLIndex))
                            Dim lintIndex As Integer
                            For lintCntr As Integer = 0 To indices.Length - 1
                                lintIndex = indices(lintCntr)

                                If CheckLTPUpdateCondition(lintIndex, lstrLTP) Then
                                    lblnRowUpdated = True
                                    'get previous mtm for particular token.
                                    ldblPreviousMTM = CDbl(ctlInheritedList.GetItemAt(lintIndex, lintMTMIndex))
                                    ldblPreviousMTMPL = CDbl(ctlInheritedList.GetItemAt(lintIndex, lintMTMPLIndex))

                                    ldblListTotalMtm = ldblListTotalMtm - ldblPreviousMTM
                                    ldblListTotalMtmPL = ldblListTotalMtmPL - ldblPreviousMTMPL

                                    ' For currency, a numeric lot size stored on the row itself
                                    ' overrides the lot size from the broadcast. That override
                                    ' persists for the later matching rows in this loop, because
                                    ' lstrMarketLot is not reset. This only happens when the
                                    ' MarketLot column index is greater than zero.
                                    If lintMarketValue = SELRANEX_CURRENCY_VALUE AndAlso lintMarketLotIndex > 0 Then
                                        Dim lstrTempLot As String
                                        lstrTempLot = ctlInheritedList.GetItemAt(lintIndex, lintMarketLotIndex)
                                        If String.IsNullOrWhiteSpace(lstrTempLot) = False AndAlso IsNumeric(lstrTempLot) Then
                                            lstrMarketLot = lstrTempLot
                                        End If
                                    End If

                                    ' The market value is passed as the market ID string argument,
                                    ' so it is converted to text before the currency comparison
                                    ' inside.
                                    UpdateColumnValuesForMBPData(lstrLTP, lintIndex, lstrMarketLot, lintMarketValue, lstrNewRecord.ToString, ldblMultiplier)

                                    'get current mtm for particular token.
                                    ldblPreviousMTM = CDbl(ctlInheritedList.GetItemAt(lintIndex, lintMTMIndex))
                                    ldblPreviousMTMPL = CDbl(ctlInheritedList.GetItemAt(lintIndex, lintMTMPLIndex))

                                    'Add PL and MTM to Total value
                                    ldblListTotalMtm = ldblListTotalMtm + ldblPreviousMTM
                                    ldblListTotalMtmPL = ldblListTotalMtmPL + ldblPreviousMTMPL
                                End If

                            Next

                        End If
                        ' The totals row is only rewritten when at least one row passed
                        ' CheckLTPUpdateCondition. Currency totals use 4 decimals and the other
                        ' markets use 2.
                        If lblnRowUpdated Then
                            If (lintMarketValue = SELRANEX_CURRENCY_VALUE) Then
                                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblListTotalMtm, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), ctlInheritedList.GetItemCount - 1, lintMTMIndex, True)
                                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblListTotalMtmPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), ctlInheritedList.GetItemCount - 1, lintMTMPLIndex, True)
                            Else
                                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblListTotalMtm, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), ctlInheritedList.GetItemCount - 1, lintMTMIndex, True)
                                ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblListTotalMtmPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), ctlInheritedList.GetItemCount - 1, lintMTMPLIndex, True)
                            End If
                            ctlInheritedList.RefreshRow(ctlInheritedList.GetItemCount - 1)
                            ' The status bar shows the raw double for MTM+PL, not the formatted
                            ' value written to the totals row.
                            sbpNetMTM.Text = "Net MTM+PL = " & ldblListTotalMtmPL
                        End If
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error While refreshing MTM in netposition " & ex.Message.ToString)
                End Try
            End SyncLock

        End If
    End Sub
    ''' <summary>
    ''' Returns true when the row's CF quantity is a nonzero number. It also returns true when the
    ''' quantity is zero but MTM still holds a nonzero number, so that the MTM gets cleared. For
    ''' example, a quantity of "0" with an MTM of "25" returns true, and
    ''' UpdateColumnValuesForMBPData then writes 0. A blank or non-numeric quantity returns false.
    ''' </summary>
    Private Function CheckLTPUpdateCondition(ByVal pintSearchedIndex As Integer, ByVal pstrLTP As String) As Boolean
        'MTM P/L calculations
        ' if CFQTY is zero and mtm contains some value do the calculation firstime
        Dim lstrCFQty As String = ctlInheritedList.GetItemAt(pintSearchedIndex, lintCFQTYColIndx)
        Dim lstrMTM As String = ctlInheritedList.GetItemAt(pintSearchedIndex, lintMTMIndex)
        If lstrCFQty.Length > 0 AndAlso IsNumeric(lstrCFQty.Trim()) AndAlso CDbl(lstrCFQty.Trim()) <> 0.0 Then  'If CFQTY is not zero
            Return True
        End If
        If lstrCFQty.Length > 0 AndAlso IsNumeric(lstrCFQty.Trim()) AndAlso CDbl(lstrCFQty.Trim()) = 0.0 AndAlso IsNumeric(lstrMTM.Trim()) AndAlso CDbl(lstrMTM.Trim()) <> 0.0 Then 'If CFQTY is  zero and mtm has value
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Computes the unrealised MTM from the row's CF average price and CF quantity against the new
    ''' LTP. It then subtracts the row's booked P/L and writes CMP, MTM and MTM+PL, so MTM+PL always
    ''' equals the unadjusted unrealised figure. Rows with no model object are left untouched.
    ''' </summary>
    Private Sub UpdateColumnValuesForMBPData(ByVal pstrLTP As String, ByVal pintSearchedIndex As Integer, ByVal pstrMarketLot As String, ByVal pstrMarketID As String, ByVal pstrKey As String, ByVal pdblMultiplier As Double)
        ' Any failure here is logged and not rethrown, so a row can be left with CMP updated but
        ' MTM unchanged.
        Try
            Dim ldblMTM As Double = 0.0
            Dim ldblNewAveragePrice As Double
            Dim lstrNewQuantity, lstrNewAveragePrice As String
            lstrNewAveragePrice = ""
            lstrNewQuantity = ""

            Dim ldblQty As Double
            Dim ldblPreviousPL As Double
            Dim ldblTotalMTMPL As Double
            Dim objItem As Object
            Dim objvListfast As InheritedList.InheritedVirtualListfast

            objvListfast = Me.ctlInheritedList
            objItem = objvListfast.GetModelObject(pintSearchedIndex)
            If objItem IsNot Nothing Then
                lstrNewAveragePrice = objvListfast.GetValueOfObjectAt(objItem, lintCFAPRColIndx)
                lstrNewQuantity = objvListfast.GetValueOfObjectAt(objItem, lintCFQTYColIndx)
                ldblNewAveragePrice = CDbl(lstrNewAveragePrice.Trim)
                ldblQty = CDbl(lstrNewQuantity.Trim)

                ' Only rows whose market column is not the derivative value are multiplied by the
                ' lot size. Derivative rows use the quantity alone.
                If objvListfast.GetValueOfObjectAt(objItem, lintSelranexColIndx) <> SELRANEX_DERIVATIVE_VALUE Then
                    If ldblQty > 0 Then 'Unrealised P/L
                        ' Longs gain when LTP is above average, and shorts gain when it is below.
                        ' For example, a quantity of 5, an average of 100, an LTP of 110, a lot of
                        ' 1 and a multiplier of 1 give 50. A quantity of -5 with the same prices
                        ' gives -50. A quantity of 0 leaves MTM at 0.
                        ldblMTM = ((CDbl(pstrLTP) - ldblNewAveragePrice) * System.Math.Abs(ldblQty) * CDbl(pstrMarketLot)) * pdblMultiplier
                    ElseIf ldblQty < 0 Then 'Unrealised P/L
                        ldblMTM = ((ldblNewAveragePrice - CDbl(pstrLTP)) * System.Math.Abs(ldblQty) * CDbl(pstrMarketLot)) * pdblMultiplier
                    End If
                Else
                    If ldblQty > 0 Then 'Unrealised P/L
                        ldblMTM = ((CDbl(pstrLTP) - ldblNewAveragePrice) * System.Math.Abs(ldblQty)) * pdblMultiplier
                    ElseIf ldblQty < 0 Then 'Unrealised P/L
                        ldblMTM = ((ldblNewAveragePrice - CDbl(pstrLTP)) * System.Math.Abs(ldblQty)) * pdblMultiplier
                    End If
                End If

                ' A blank P/L cell counts as 0. Continuing the example above, a P/L of 20 turns
                ' the MTM of 50 into 30, and the MTM+PL below becomes 30 + 20 = 50.
                ldblPreviousPL = CDbl(IIf(objvListfast.GetValueOfObjectAt(objItem, lintPLIndex).Length > 0, objvListfast.GetValueOfObjectAt(objItem, lintPLIndex).Trim(), 0))
                ldblMTM = ldblMTM - ldblPreviousPL
                ' A flat position clears both figures, so a zero-quantity row ends with MTM 0 and
                ' MTM+PL 0, whatever its P/L cell shows.
                If ldblQty = 0 Then
                    ldblMTM = 0
                    ldblPreviousPL = 0
                End If

                'CMP should change according LTP of same scrip , if exchange msg is not there
                ctlInheritedList.SetModifiedValueToRecord(pstrLTP, pintSearchedIndex, lintCMPColIndx, False)

                'adding or updating entry in unique LTP hash table
                If mobjUniqueLTP_PerScrip.Contains(pstrKey) Then
                    mobjUniqueLTP_PerScrip(pstrKey) = pstrLTP
                Else
                    mobjUniqueLTP_PerScrip.Add(pstrKey, pstrLTP)
                End If

                ldblTotalMTMPL = ldblMTM + ldblPreviousPL

                ' Currency rows are formatted to 4 decimals, matching the totals row in
                ' RefreshMTM. All other rows use 2 decimals.
                If pstrMarketID = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex, False)

                    ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblTotalMTMPL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex, False)

                Else
                    ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMIndex, False)

                    ctlInheritedList.SetModifiedValueToRecord(FormatNumber(ldblTotalMTMPL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault), pintSearchedIndex, lintMTMPLIndex, False)

                End If
                ctlInheritedList.RefreshRow(pintSearchedIndex)
            End If

            objvListfast = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error While updating MTM for row in netposition " & ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' After the column layout changes, the next InitializeColumnIndexes call rereads every index.
    ''' The list is only rebuilt when one of the two global flags is set.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        mblnIsColResized = True

        If (gblnLDBSelf = True OrElse gblnLDBAll = True) Then
            ListNetPositions(False, True, "", "", "", Nothing, "")
        End If
    End Sub

    ''' <summary>
    ''' Cached column positions are looked up by the actual column names from the form's column map.
    ''' CMP and LTR also accept a column named "LTP". Every index used by RefreshMTM and addUpdEntry
    ''' depends on this having run after the last layout change.
    ''' </summary>
    Private Sub InitializeColumnIndexes()
        If mblnIsColResized = True Then
            With Me.ctlInheritedList
                lintTokenColIndx = .GetColumnIndex(CType(MyBase.GetValue(TOKEN, ""), FormColumnMap).ActualColumnName)
                lintExchColIndx = .GetColumnIndex(CType(MyBase.GetValue(EXCHANGE, ""), FormColumnMap).ActualColumnName)
                lintSelranexColIndx = .GetColumnIndex(CType(MyBase.GetValue(MARKET, ""), FormColumnMap).ActualColumnName)
                lintUsIdColIndx = .GetColumnIndex(CType(MyBase.GetValue(USERID, ""), FormColumnMap).ActualColumnName)
                lintDealerIndex = .GetColumnIndex(DealerID)
                lintDelIntrColIndx = .GetColumnIndex(CType(MyBase.GetValue(DELINTRA, ""), FormColumnMap).ActualColumnName)

                lintBFQtyColIndx = .GetColumnIndex(CType(MyBase.GetValue(BFQTY, ""), FormColumnMap).ActualColumnName)
                lintBFValColIndx = .GetColumnIndex(CType(MyBase.GetValue(BFVAL, ""), FormColumnMap).ActualColumnName)
                lintBFAPRColIndx = .GetColumnIndex(CType(MyBase.GetValue(BFAVPR, ""), FormColumnMap).ActualColumnName)

                lintCFAPRColIndx = .GetColumnIndex(CType(MyBase.GetValue(CFAVPR, ""), FormColumnMap).ActualColumnName)
                lintCFQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(CFQTY, ""), FormColumnMap).ActualColumnName)
                lintCFVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(CFVAL, ""), FormColumnMap).ActualColumnName)
                lintCMPColIndx = .GetColumnIndexForMultinames(CType(MyBase.GetValue(CMP, ""), FormColumnMap).ActualColumnName, "LTP")
                lintLTRColIndx = .GetColumnIndexForMultinames(CType(MyBase.GetValue(LTREPORATE, ""), FormColumnMap).ActualColumnName, "LTP")
                lintBQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(BQTY, ""), FormColumnMap).ActualColumnName)
                lintBVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(BVAL, ""), FormColumnMap).ActualColumnName)

                lintSQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(SQTY, ""), FormColumnMap).ActualColumnName)
                lintSVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(SVAL, ""), FormColumnMap).ActualColumnName)

                lintPLIndex = .GetColumnIndex(CType(MyBase.GetValue(PROFITLOSS, ""), FormColumnMap).ActualColumnName)

                lintMTMIndex = .GetColumnIndex(CType(MyBase.GetValue(M2M, ""), FormColumnMap).ActualColumnName)
                lintMTMPLIndex = .GetColumnIndex(MTMPL)

                lintuniqueIndex = .GetColumnIndex(UniqueIdentifier)
                lintCMPIdentifierIndex = .GetColumnIndex(CMPIndentifier)
                lintMarketLotIndex = .GetColumnIndex("MarketLot")

            End With
            ' The flag is cleared so that later calls reuse the cached indexes until
            ' onColoPositonsChanged sets it again.
            mblnIsColResized = False
        End If
    End Sub
    ''' <summary>
    ''' This function makes decision whether to add or update the order put in the list.
    ''' </summary>
    ''' <param name="pstrMessage"></param>
    ''' <param name="pstrusId"></param>
    ''' <param name="pstrExch"></param>
    ''' <param name="pstrToken"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function addUpdEntry(ByVal pstrMessage As String, ByVal pstrusId As String, ByVal pstrExch As String, ByVal pstrToken As String, Optional ByVal pblnIsNewRecord As Boolean = False, Optional ByVal pintMinusRecCntBy As Short = 2) As Boolean

        ' Status stays false when the message's first field is 1, or when it has fewer than 5
        ' records, and nothing in the list changes then.
        Dim lblnStatus As Boolean = False

        SyncLock Me.ctlInheritedList

            Try
                lobjBroadRefRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)

                Dim lstrMarket As String

                ' If the list holds at most one row (for example, only the totals row), the whole
                ' message is loaded in one step. Otherwise the records are merged one by one.
                If lobjBroadRefRecordHelper.getField(0, 0) <> 1 AndAlso lobjBroadRefRecordHelper.numberOfRecords >= 5 Then
                    'Adding First cond' to check for the first open order and adding it on main thread
                    If Me.ctlInheritedList.GetItemCount <= 1 Then
                        Me.ctlInheritedList.SetMessage(lobjBroadRefRecordHelper)
                        FetchStatusData()
                        ' The column headers are captured only on the first load and are kept for
                        ' later calls.
                        If mobjNetPosColHeaders Is Nothing Then
                            mobjNetPosColHeaders = Me.ctlInheritedList.GetColumnHeaders
                        End If
                        lblnStatus = True
                    Else
                        Dim lintRowCounter As Integer = 0
                        Me.ctlInheritedList.SuspendLayout()
                        Me.ctlInheritedList.BeginUpdate()
                        Try

                            'Without this, a detached tracker highlights the wrong record in netposition
                            InitializeColumnIndexes()
                            ' The value stored here is not read again before the loop, which works
                            ' from the field-level lintItemPos, lblnFound and lintActualRecCnt
                            ' instead.
                            lintRowCounter = Me.ctlInheritedList.GetItemCount - 1

                            lintItemPos = 0
                            ' Records 5 through numberOfRecords minus pintMinusRecCntBy are
                            ' processed. For example, 9 records with the default of 2 means
                            ' records 5, 6 and 7. A larger subtraction can make the loop run zero
                            ' times.
                            lintActualRecCnt = lobjBroadRefRecordHelper.numberOfRecords - (pintMinusRecCntBy)

                            For lintCounter As Short = 5 To lintActualRecCnt
                                lblnFound = False

                                ' Each record is matched to an existing row by its value in the
                                ' unique identifier column. A position of -1 means the record is
                                ' new.
                                lintItemPos = Me.ctlInheritedList.FindTextMatchInRange(lobjBroadRefRecordHelper.getField(lintCounter, lintuniqueIndex), 0, lintuniqueIndex)
                                If lintItemPos > -1 Then 'Matching record is found
                                    lblnFound = True
                                End If

                                If lblnFound = True Then
                                    '========== Totals Calculation ============
                                    ClearALLTotalVariables()
                                    'shifted to prior to updating current records values , such
                                    'that , we can remove the selectedstocks previous qty and avgprice effect on other same stocks,
                                    'if any are present together , before updating this stocks
                                    'values to the final ones , in terms of qty and avgprice
                                    CalculateTotals(lintItemPos, True, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, False)

                                    'update old record

                                    With Me.ctlInheritedList
                                        ' The number of columns copied comes from field 3 of
                                        ' record 0. The BF columns, CMP, MTM and MTM+PL are
                                        ' skipped so that the broadcast cannot overwrite them.
                                        For lintNxtCounter As Short = 0 To lobjBroadRefRecordHelper.getField(0, 3) - 1
                                            If lintNxtCounter <> lintBFQtyColIndx AndAlso lintNxtCounter <> lintBFValColIndx AndAlso lintNxtCounter <> lintBFAPRColIndx AndAlso lintCMPColIndx <> lintNxtCounter AndAlso lintMTMIndex <> lintNxtCounter AndAlso lintMTMPLIndex <> lintNxtCounter Then   'Avoided the overwritting of bf qty,value,avpr from broad cast message.//Also MTM not to be blanked on new row//Also CMP to sync with other ltp
                                                .SetModifiedValueToRecord(lobjBroadRefRecordHelper.getField(lintCounter, lintNxtCounter), lintItemPos, lintNxtCounter, False)
                                            End If
                                        Next
                                    End With

                                    ' MTM is recalculated for the updated row after its quantities
                                    ' and prices change, and before its values are added back into
                                    ' the totals.
                                    Me.FetchLTPandCalculateMTMPL(pstrToken, pstrExch, lintItemPos, lobjBroadRefRecordHelper, lintCounter)
                                    '====== For totals AND mtm updation on enter record

                                    lblnStatus = True
                                    ' This second call, with False, re-adds the row's new values
                                    ' after the earlier call took out its old effect. That keeps
                                    ' the running totals balanced for updated rows.
                                    CalculateTotals(lintItemPos, False, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, False)
                                    ctlInheritedList.RefreshRow(lintItemPos)

                                Else

                                    ' New records are inserted rather than matched. The totals are
                                    ' then recalculated with the final flag set, and row 0 is
                                    ' scrolled into view and selected.
                                    ctlInheritedList.insertItem(lobjBroadRefRecordHelper, lintCounter, Nothing)

                                    '=============== Totals Calculation ============
                                    ClearALLTotalVariables()
                                    CalculateTotals(0, False, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, True)

                                    Me.ctlInheritedList.Items(0).EnsureVisible()
                                    If Me.ctlInheritedList.GetItemCount > 0 Then
                                        Me.ctlInheritedList.CheckSetNRemoveFocusNSelection(0, ctlInheritedList.SelectedIndices)
                                        ' The totals row index is reset to the last row after each
                                        ' insert, since the row count has grown.
                                        Me.ctlInheritedList.RowIndexOfTotals = Me.ctlInheritedList.GetItemCount - 1
                                    End If

                                    lstrMarket = lobjBroadRefRecordHelper.getField(lintCounter, lintSelranexColIndx)

                                    ' The open message uses the same caret-joined
                                    ' token^exchange^market shape as the key that RefreshMTM
                                    ' builds from broadcasts.
                                    SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & lstrMarket)
                                End If
                            Next

                        Catch ex As Exception
                            Logger.WriteLog("Error in addupdentry " & ex.Message.ToString)
                            ' An error stops processing of the remaining records, and false is
                            ' returned even if earlier records were already applied.
                            lblnStatus = False
                        Finally

                            Me.ctlInheritedList.stopFlicker = False
                        End Try
                        ' EndUpdate and ResumeLayout run after the inner try, and are reached even
                        ' after an error because that error is caught and logged.
                        Me.ctlInheritedList.EndUpdate()
                        Me.ctlInheritedList.ResumeLayout()

                    End If

                End If


            Catch ex As Exception
                Logger.WriteLog("Error in addupdentry " & ex.Message.ToString)
                lblnStatus = False
            End Try
        End SyncLock

        Return lblnStatus

    End Function

End Class
