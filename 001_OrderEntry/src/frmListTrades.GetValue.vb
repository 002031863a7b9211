' Supplies key-map values from the trade list's selected row. A requested name is first checked
' against the base form's column map. It is then routed by a case on the upper-cased name to a raw
' cell read, an id lookup through gobjUtilityEMS, or a total read from the last row. The KEY case
' calls GetValue again for its three parts.
Imports Infrastructure

Partial Public Class frmListTrades

#Region "IBaseForm"

    ''' <summary>
    ''' The value a key map asks of the selected trade: the name is mapped to its list column
    ''' through the form's column map (a name without an entry is the column caption itself), and
    ''' exchange, market and segment come back as ids. Nothing for a blank name, no key-map
    ''' controller or a map entry without a column.
    ''' </summary>
    Public Shadows Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Dim lstrColumnName As String = ""
        Dim blnIsValidFormColumnMap As Boolean = False
        Dim lobjFormColumnMap As KeyMaps.FormColumnMap
        Dim lobjValue As Object = Nothing

        Try

            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then

                If gobjKeyMapController IsNot Nothing Then

                    ' The base lookup must return a FormColumnMap or Nothing. Any other type makes
                    ' CType throw, so the Catch returns Nothing.
                    lobjFormColumnMap = CType(MyBase.GetValue(pstrName), KeyMaps.FormColumnMap)

                    If lobjFormColumnMap IsNot Nothing Then
                        lstrColumnName = lobjFormColumnMap.ActualColumnName
                        ' An entry whose ActualColumnName is blank leaves the flag False, so the
                        ' name is rejected rather than falling back to its caption.
                        If lstrColumnName.Trim.Length > 0 Then
                            blnIsValidFormColumnMap = True
                        End If
                    Else
                        lstrColumnName = pstrName
                        blnIsValidFormColumnMap = True
                    End If

                End If

                If blnIsValidFormColumnMap Then
                    ' The first four cases compare against upper-cased constants. KEY, TOTALQTY
                    ' and TOTALVALUE are compared as the constants stand, so they match only when
                    ' those constants are already upper-case.
                    Select Case pstrName.Trim.ToUpper

                        Case KeyMaps.KeyMapConstants.EXCHANGE.ToUpper

                            Dim lstrExchange As String = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lobjValue = gobjUtilityEMS.GetExchangeId(lstrExchange)

                        Case KeyMaps.KeyMapConstants.MARKET.ToUpper

                            ' The trade book shows the segment; the market id comes from the
                            ' segment id and the "Inst Type" column.
                            Dim lstrSegment As String

                            lstrSegment = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            ' The displayed segment text is swapped for its id. A blank id skips
                            ' the market lookup and leaves Nothing.
                            lstrSegment = gobjUtilityEMS.GetSegmentId(lstrSegment)

                            If Not String.IsNullOrWhiteSpace(lstrSegment) Then
                                Dim lstrInstType As String
                                lstrInstType = ctlInheritedList.GetSelectedValue("Inst Type")
                                lobjValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegment, lstrInstType))
                            End If

                        Case KeyMaps.KeyMapConstants.SEGMENT.ToUpper

                            Dim lstrSegment As String

                            lstrSegment = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lobjValue = gobjUtilityEMS.GetSegmentId(lstrSegment)

                        Case KeyMaps.KeyMapConstants.TOKEN.ToUpper

                            lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)

                        Case KeyMaps.KeyMapConstants.KEY

                            Dim lstrExchange, lstrToken, lstrMarket As String

                            ' Each part recurses through this method, so each is checked against
                            ' the column map under its own name. The KEY name itself must also
                            ' have passed that check to reach here.
                            lstrToken = CStr(GetValue(KeyMaps.KeyMapConstants.TOKEN))
                            lstrExchange = CStr(GetValue(KeyMaps.KeyMapConstants.EXCHANGE))
                            lstrMarket = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))

                            ' token^exchange^market; Nothing if any part is blank.
                            If lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso _
                            lstrExchange IsNot Nothing AndAlso lstrExchange.Trim.Length > 0 AndAlso _
                            lstrMarket IsNot Nothing AndAlso lstrMarket.Trim.Length > 0 Then
                                ' For example, token "2885", exchange "1" and market "3" give
                                ' "2885^1^3".
                                lobjValue = lstrToken & "^" & lstrExchange & "^" & lstrMarket
                            End If

                        Case KeyMaps.KeyMapConstants.TOTALQTY

                            ' The totals are the last row's: 0 for an empty list, "" when the
                            ' column isn't shown.
                            lobjValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    ' The row index is GetItemCount - 1, so with 4 rows row 3 is
                                    ' read.
                                    lobjValue = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintTotaQtyIndex)
                                Else
                                    lobjValue = ""
                                End If
                            End If

                        Case KeyMaps.KeyMapConstants.TOTALVALUE

                            lobjValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    lobjValue = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintTotalValueIndex)
                                Else
                                    lobjValue = ""
                                End If
                            End If

                        Case Else
                            ' Any other name returns the selected row's raw cell text from the
                            ' mapped column.
                            lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)
                    End Select
                End If
            End If

        Catch objException As Exception
            ' Errors are only logged. The caller gets whatever lobjValue held when the throw
            ' occurred; for example, a failed read in the totals cases returns 0.
            Logger.WriteLog("Error in frmListTrades.GetValue : " & objException.Message)
        End Try
        Return lobjValue

    End Function

#End Region

End Class
