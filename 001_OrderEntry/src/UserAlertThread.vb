''' <summary>
''' Checks one user alert's detail rows against incoming market-by-price or index messages and
''' raises AlertHit when a row's condition is met. CheckValues parses the message into the shared
''' mobjRecordHelper, picks a field or derived figure for each row's PriceType, and hands it to
''' CompareValues. CompareValues reads that same helper, so it only works after CheckValues has
''' parsed the current message. A row is checked only while its hit count is under the alert's Count
''' and its last hit is older than the Interval; each hit raises the count and the timestamp, which
''' closes that gate again. Arbitrage rows keep two prices across calls, one from messages under the
''' alert's own key and one from messages under other keys.
''' </summary>
Public Class UserAlertThread

    ''Declare Event AlertHit to be raised by Thread
    Public Event AlertHit(ByVal pstrAlertId As String, ByVal pstrPriceType As String, ByVal pstrType As String, ByVal pstrValueType As String, ByVal pstrValue As String, ByVal pstrValueHit As String, ByVal pstrTotalCount As String, ByVal pstrNoOfTimesHit As String, ByVal pstrLastHitAs As String, ByVal pstrRemarks As String, ByVal pstrKey As String, ByVal pstrSymbol As String)

    ''' <summary>
    ''' Parsed form of the message most recently given to CheckValues; CompareValues reads its
    ''' fields from here, so it must hold the message being checked when CompareValues runs.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    Dim mobjUserAlert As UserAlert
    ''' <summary>
    ''' Set per message from the identifier in field (0,0); a message with neither identifier keeps
    ''' the value from the previous call, which is False before the first call.
    ''' </summary>
    Dim mblnIS_MBP_Message As Boolean
    ''' <summary>
    ''' Prices and thresholds are compared as whole numbers scaled by this factor, the one the alert
    ''' screen stores its values with (AMOUNT_FACTOR): 123.45 becomes 12345.
    ''' </summary>
    Dim mintMultiplyingFactor As Integer = Constants.General.AMOUNT_FACTOR

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pobjUserAlert">Alerts that should be processed by this thread</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef pobjUserAlert As UserAlert)
        ' Every detail row checked later comes from this alert's UserAlertDetails, and its Count,
        ' Interval, key and Symbol gate and label each hit.
        mobjUserAlert = pobjUserAlert
    End Sub
    ''' <summary>
    ''' On MBP Or Indices Messages
    ''' </summary>
    ''' <param name="pstrKey">key</param>
    ''' <param name="pstrMBPOrIndiceMessage">Message</param>
    ''' <remarks></remarks>
    Public Sub CheckValues(ByVal pstrKey As String, ByVal pstrMBPOrIndiceMessage As String)
        ' Rebuilt on every call; CompareValues reads fields from this instance rather than from
        ' the message argument.
        mobjRecordHelper = New RecordSplitter.RecordHelper(pstrMBPOrIndiceMessage)
        If (mobjRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT) Then
            mblnIS_MBP_Message = True
        ElseIf mobjRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_Concise_Index Then
            mblnIS_MBP_Message = False
        End If
        Dim lstrValue As String
        Dim lstrIndiceCHGPER As String
        ' Each detail row has its own Try, so a blank or non-numeric field or a failed conversion
        ' for one row is logged and the loop moves on to the next row.
        For Each lobjUserAlertDetails As UserAlertDetails In mobjUserAlert.UserAlertDetails
            Try
                ' Rows that have already hit Count times are skipped from then on, since nothing
                ' here resets NoOfTimesHit.
                If (lobjUserAlertDetails.NoOfTimesHit < mobjUserAlert.Count) Then
                    'check if interval time is over
                    If lobjUserAlertDetails.LastHitAt.ToString = "01/01/0001 00:00:00" OrElse DateDiff(DateInterval.Second, lobjUserAlertDetails.LastHitAt, DateTime.Now) > mobjUserAlert.Interval Then
                        ' Reached only when LastHitAt still reads as the default date, meaning no
                        ' hit yet, or when more than Interval whole seconds have passed since it;
                        ' with an Interval of 60, a hit 60 seconds ago still waits and a hit 61
                        ' seconds ago passes.
                        If mblnIS_MBP_Message Then
                            ' Direct price types are checked only for the message keyed to this
                            ' alert; for any other key only the arbitrage types below take part.
                            If (mobjUserAlert.ToString = pstrKey) Then
                                If (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_LTP_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 8)
                                    ' Comparing the string to 0D converts it to Decimal, so a zero
                                    ' field is skipped and a non-numeric one throws into this
                                    ' row's Catch.
                                    If Not String.IsNullOrWhiteSpace(lstrValue) AndAlso lstrValue <> 0D Then
                                        CompareValues(8, lobjUserAlertDetails)
                                    End If
                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 11)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) AndAlso lstrValue <> 0D Then
                                        CompareValues(11, lobjUserAlertDetails)
                                    End If
                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 10)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) AndAlso lstrValue <> 0D Then
                                        CompareValues(10, lobjUserAlertDetails)
                                    End If
                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 16)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) AndAlso lstrValue <> 0D Then
                                        CompareValues(16, lobjUserAlertDetails)
                                    End If
                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 31)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) AndAlso lstrValue <> 0D Then
                                        CompareValues(31, lobjUserAlertDetails)
                                    End If
                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 7)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) AndAlso lstrValue <> 0D Then
                                        CompareValues(7, lobjUserAlertDetails)
                                    End If
                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 53)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) AndAlso lstrValue <> 0D Then
                                        CompareValues(53, lobjUserAlertDetails)
                                    End If
                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE) Then
                                    ' The row is rewritten on every such message: its Type becomes
                                    ' greater-or-equal and its Value becomes the scaled field 55,
                                    ' replacing any threshold it held before. Field 8 of the same
                                    ' message is then compared against it.
                                    lobjUserAlertDetails.Type = Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                                    lstrValue = mobjRecordHelper.getField(0, 55)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) Then
                                        lobjUserAlertDetails.Value = lstrValue * mintMultiplyingFactor
                                    End If
                                    ' If field 55 is blank, the previous Value stays; a Value of
                                    ' zero skips the comparison.
                                    If (lobjUserAlertDetails.Value <> 0) Then
                                        CompareValues(8, lobjUserAlertDetails)
                                    End If


                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE) Then
                                    ' Mirrors the upper case: less-or-equal against scaled field
                                    ' 56, with field 8 as the observed value.
                                    lobjUserAlertDetails.Type = Constants.UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                                    lstrValue = mobjRecordHelper.getField(0, 56)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) Then
                                        lobjUserAlertDetails.Value = lstrValue * mintMultiplyingFactor
                                    End If
                                    If (lobjUserAlertDetails.Value <> 0) Then
                                        CompareValues(8, lobjUserAlertDetails)
                                    End If
                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 8)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) Then
                                        ' The alert's own key supplies ArbitragePrice1, and CLng
                                        ' makes it whole, so 123.45 is kept as 123. The comparison
                                        ' runs only once both prices are non-zero, which means a
                                        ' message under another key must already have set
                                        ' ArbitragePrice2.
                                        lobjUserAlertDetails.ArbitragePrice1 = CLng(lstrValue)
                                        If Not String.IsNullOrWhiteSpace(lobjUserAlertDetails.ArbitragePrice1) AndAlso lobjUserAlertDetails.ArbitragePrice1 <> 0D AndAlso Not String.IsNullOrWhiteSpace(lobjUserAlertDetails.ArbitragePrice2) AndAlso lobjUserAlertDetails.ArbitragePrice2 <> 0D Then
                                            ' The difference is passed unscaled; CompareValues
                                            ' scales it the same way it scales a message field.
                                            CompareValues(8, lobjUserAlertDetails, lobjUserAlertDetails.ArbitragePrice1 - lobjUserAlertDetails.ArbitragePrice2)
                                        End If
                                    End If

                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 8)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) Then
                                        lobjUserAlertDetails.ArbitragePrice1 = CLng(lstrValue)
                                        If Not String.IsNullOrWhiteSpace(lobjUserAlertDetails.ArbitragePrice1) AndAlso lobjUserAlertDetails.ArbitragePrice1 <> 0D AndAlso Not String.IsNullOrWhiteSpace(lobjUserAlertDetails.ArbitragePrice2) AndAlso lobjUserAlertDetails.ArbitragePrice2 <> 0D Then
                                            ' The difference as a percentage of ArbitragePrice1,
                                            ' made whole by CLng: 200 and 190 give 10 / 200 * 100
                                            ' = 5.
                                            CompareValues(8, lobjUserAlertDetails, CLng(((lobjUserAlertDetails.ArbitragePrice1 - lobjUserAlertDetails.ArbitragePrice2) / lobjUserAlertDetails.ArbitragePrice1) * 100))
                                        End If
                                    End If
                                End If
                            Else
                                ' Messages under any other key feed only the arbitrage rows and
                                ' store their field 8 as ArbitragePrice2, the other side of the
                                ' same difference.
                                If (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 8)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) Then
                                        lobjUserAlertDetails.ArbitragePrice2 = CLng(lstrValue)
                                        If Not String.IsNullOrWhiteSpace(lobjUserAlertDetails.ArbitragePrice1) AndAlso lobjUserAlertDetails.ArbitragePrice1 <> 0D AndAlso Not String.IsNullOrWhiteSpace(lobjUserAlertDetails.ArbitragePrice2) AndAlso lobjUserAlertDetails.ArbitragePrice2 <> 0D Then
                                            CompareValues(8, lobjUserAlertDetails, lobjUserAlertDetails.ArbitragePrice1 - lobjUserAlertDetails.ArbitragePrice2)
                                        End If
                                    End If
                                ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE) Then
                                    lstrValue = mobjRecordHelper.getField(0, 8)
                                    If Not String.IsNullOrWhiteSpace(lstrValue) Then
                                        lobjUserAlertDetails.ArbitragePrice2 = CLng(lstrValue)
                                        If lobjUserAlertDetails.ArbitragePrice1 <> 0D AndAlso Not String.IsNullOrWhiteSpace(lobjUserAlertDetails.ArbitragePrice2) AndAlso lobjUserAlertDetails.ArbitragePrice2 <> 0D Then
                                            ' Same percentage as for the own key and still divided
                                            ' by ArbitragePrice1, so it is relative to the alert's
                                            ' own price whichever message arrived last.
                                            CompareValues(8, lobjUserAlertDetails, CLng(((lobjUserAlertDetails.ArbitragePrice1 - lobjUserAlertDetails.ArbitragePrice2) / lobjUserAlertDetails.ArbitragePrice1) * 100))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Index messages ignore the key and check only the three index price
                            ' types, using fields 2 and 3.
                            If (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEX_VALUE) Then
                                lstrValue = mobjRecordHelper.getField(0, 2)
                                If Not String.IsNullOrWhiteSpace(lstrValue) AndAlso lstrValue <> 0D Then
                                    CompareValues(2, lobjUserAlertDetails)
                                End If
                            ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE) Then
                                lstrValue = mobjRecordHelper.getField(0, 3)
                                If Not String.IsNullOrWhiteSpace(lstrValue) AndAlso lstrValue <> 0D Then
                                    CompareValues(3, lobjUserAlertDetails)
                                End If
                            ElseIf (lobjUserAlertDetails.PriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE) Then
                                If (Not String.IsNullOrWhiteSpace(mobjRecordHelper.getField(0, 2))) AndAlso mobjRecordHelper.getField(0, 2).Trim().Length > 0 AndAlso (Not String.IsNullOrWhiteSpace(mobjRecordHelper.getField(0, 3))) AndAlso mobjRecordHelper.getField(0, 3).Trim().Length > 0 Then
                                    ' Field 3 divided by the sum of fields 3 and 2, times 100: 50
                                    ' and 1000 give 50 / 1050 * 100, about 4.7619. A zero sum
                                    ' divides by zero and ends in this row's Catch.
                                    lstrIndiceCHGPER = CDec(mobjRecordHelper.getField(0, 3) / (CDec(mobjRecordHelper.getField(0, 3)) + CDec(mobjRecordHelper.getField(0, 2)))) * 100
                                    ' The percentage is cut to 2 decimals here, and
                                    ' CompareValues scales the calculated value.
                                    CompareValues(3, lobjUserAlertDetails, Utilities.UtilityValidateChar.GetExactPrecisionWithoutRounding(lstrIndiceCHGPER, 2))
                                End If

                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' The symbol and PriceType identify which row failed; the loop then continues with
                ' the next row.
                Infrastructure.Logger.WriteLog("Error in Check Values for Symbol " & mobjUserAlert.Symbol & "  Price Type = " & lobjUserAlertDetails.PriceType & "  " & ex.Message)
                Infrastructure.Logger.WriteLog("STACK TRACE FOR Symbol " & mobjUserAlert.Symbol & "  Price Type = " & lobjUserAlertDetails.PriceType & "  " & ex.StackTrace)
            End Try
        Next lobjUserAlertDetails

    End Sub
    ''' <summary>
    ''' Compare values
    ''' </summary>
    ''' <param name="pobjUserAlertDetails">User alert details to check</param>
    ''' <remarks></remarks>
    Private Sub CompareValues(ByVal pintPositionInMessage As Integer, ByVal pobjUserAlertDetails As UserAlertDetails, Optional ByVal pdecCalculatedValue As Decimal = Long.MinValue)
        Dim llngValueCount As Long
        Try
            ' Long.MinValue marks that no calculated value was given, so the field at
            ' pintPositionInMessage is read from the current message instead.
            If pdecCalculatedValue = Long.MinValue Then
                ' Assigning the scaled product to a Long rounds it: with the factor that turns
                ' 123.45 into 12345, the value 123.456 becomes 12346 rather than 12345.6.
                llngValueCount = mobjRecordHelper.getField(0, pintPositionInMessage) * mintMultiplyingFactor
            Else
                llngValueCount = pdecCalculatedValue * mintMultiplyingFactor
            End If
            ' Value already holds the threshold in scaled form, so both sides are whole numbers
            ' and an equal alert fires only on an exact match after scaling. A Type that matches
            ' none of the three branches never fires.
            If pobjUserAlertDetails.Type = Constants.UserAlertDetailBean.TYPE_EQUAL_VALUE Then
                If llngValueCount = pobjUserAlertDetails.Value Then
                    ' Counting the hit and stamping the time here is what the gate in CheckValues
                    ' reads to stop or delay later checks of this row.
                    pobjUserAlertDetails.NoOfTimesHit += 1
                    pobjUserAlertDetails.LastHitAt = Date.Now
                    ' The threshold is passed back unscaled, for example 12345 as 123.45, while
                    ' the observed value is passed still scaled. All arguments reach the event as
                    ' strings.
                    RaiseEvent AlertHit(pobjUserAlertDetails.AlertID, pobjUserAlertDetails.PriceType, pobjUserAlertDetails.Type, pobjUserAlertDetails.ValueType, CDbl(pobjUserAlertDetails.Value / mintMultiplyingFactor), llngValueCount, mobjUserAlert.Count, pobjUserAlertDetails.NoOfTimesHit, pobjUserAlertDetails.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)
                    Exit Sub
                End If
            ElseIf pobjUserAlertDetails.Type = Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE Then
                ' Greater-or-equal also covers the upper circuit rows, whose Type CheckValues
                ' forces to this value before calling.
                If llngValueCount >= pobjUserAlertDetails.Value Then
                    pobjUserAlertDetails.NoOfTimesHit += 1
                    pobjUserAlertDetails.LastHitAt = Date.Now
                    RaiseEvent AlertHit(pobjUserAlertDetails.AlertID, pobjUserAlertDetails.PriceType, pobjUserAlertDetails.Type, pobjUserAlertDetails.ValueType, CDbl(pobjUserAlertDetails.Value / mintMultiplyingFactor), llngValueCount, mobjUserAlert.Count, pobjUserAlertDetails.NoOfTimesHit, pobjUserAlertDetails.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)
                    Exit Sub
                End If
            ElseIf pobjUserAlertDetails.Type = Constants.UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE Then
                ' Less-or-equal also covers the lower circuit rows, whose Type CheckValues forces
                ' to this value before calling.
                If llngValueCount <= pobjUserAlertDetails.Value Then
                    pobjUserAlertDetails.NoOfTimesHit += 1
                    pobjUserAlertDetails.LastHitAt = Date.Now
                    RaiseEvent AlertHit(pobjUserAlertDetails.AlertID, pobjUserAlertDetails.PriceType, pobjUserAlertDetails.Type, pobjUserAlertDetails.ValueType, CDbl(pobjUserAlertDetails.Value / mintMultiplyingFactor), llngValueCount, mobjUserAlert.Count, pobjUserAlertDetails.NoOfTimesHit, pobjUserAlertDetails.LastHitAt, mobjUserAlert.Remarks, mobjUserAlert.ToString, mobjUserAlert.Symbol)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' A conversion failure while scaling lands here and is logged without the symbol; no
            ' hit is counted and the row's timestamp is left unchanged.
            Infrastructure.Logger.WriteLog("Error in Compare Values " & ex.Message)
        End Try
    End Sub
End Class
