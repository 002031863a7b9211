' Builds one order message for a cash order from mobjCashOrderInfo and the form's own fields, and
' sends it over the interactive TCP socket. SetValuesForOrderDtlsCash does all the work in one
' pass. It first writes fixed-width header fields through appendBlankSpaces, then writes
' pipe-terminated fields whose content turns on the order's Mode, the exchange and market ids, and
' the form's Mode property. getGTD works out good-till date and cancel values for a derivative
' order from mobjDerOrderInfo, keyed by exchange and the GoodTillCancel text.
Option Strict Off
Option Explicit On
Imports System.Windows
Imports System.Windows.Interop
Imports Constants.General


Partial Public Class frmFasmineLixtryPanel
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Handler signature that takes a reason text and a buy/sell indicator, both passed as strings.
    ''' </summary>
    Delegate Sub OrderSentEventHandler(ByVal pstrReason As String, ByVal pintBuySellIndicator As String)


    ''' <summary>
    ''' Builds the whole message in one StringBuilder. It returns True only when the socket exists,
    ''' order-over-TCP is on and the socket is connected, and the send has run. It returns False
    ''' when that check fails, or after logging when any step throws.
    ''' </summary>
    Private Function SetValuesForOrderDtlsCash() As Boolean
        Try
            Dim lstrBuilder As New System.Text.StringBuilder
            Dim lstrSourceExchangeId As String
            Dim lstrExchangeId As String
            Dim lstrMarketId As String
            Dim lstrSegmentValue As String
            Dim lstrBackOfficeId As String
            Dim lstrBranch As String

            ' The source id comes from Destination and the exchange id from Exchange. Both are
            ' trimmed so the comparisons with constants further down match exactly.
            lstrSourceExchangeId = gobjUtilityEMS.GetExchangeId(mobjCashOrderInfo.Destination).Trim()
            lstrExchangeId = gobjUtilityEMS.GetExchangeId(mobjCashOrderInfo.Exchange).Trim()
            lstrMarketId = gobjUtilityEMS.GetMarketId(mobjCashOrderInfo.Market).Trim()
            lstrSegmentValue = mobjCashOrderInfo.SegmentValue

            ' mstrSeries is a form field, so this DGCX commodities series stays set for later
            ' orders on the same form, because nothing here sets it back.
            If lstrExchangeId = Constants.General.EX_DGCX_VALUE AndAlso lstrMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                mstrSeries = "*D"

            End If

            lstrBuilder.Append(mstrMsgCode)
            lstrBuilder.Append(mstrTblName)

            ' Mode is tested as 2 here and as 1 further down. A value that is neither therefore
            ' gets the add code here but takes the non-1 branches later.
            If mobjCashOrderInfo.Mode = 2 Then
                lstrBuilder.Append(mstrEditOrdercd)
            Else
                lstrBuilder.Append(mstrAddOrdercd)
            End If

            lstrBuilder.Append(mstrDirection)
            ' Each value here goes through appendBlankSpaces with its own width: 10 for the
            ' security id and name, 20 for the symbol.
            lstrBuilder.Append(appendBlankSpaces(CStr(mobjCashOrderInfo.SecurityInfo.Id), 10))
            lstrBuilder.Append(mstrISINNo)
            lstrBuilder.Append(appendBlankSpaces(mobjCashOrderInfo.SecurityInfo.Name.Trim(), 10))

            lstrBuilder.Append(appendBlankSpaces(mobjCashOrderInfo.Symbol.Trim(), 20))
            lstrBuilder.Append(mstrSeries)

            If gblnLDBAll OrElse gblnLDBSelf Then
                lstrBackOfficeId = ""
                lstrBuilder.Append(appendBlankSpaces(lstrBackOfficeId, 10))
                lstrBranch = ""
            Else
                lstrBackOfficeId = ""
                lstrBuilder.Append(appendBlankSpaces(lstrBackOfficeId, 10))
                lstrBranch = ""
            End If

            ' The branch field is given width 20, followed by an empty field of width 10.
            lstrBuilder.Append(appendBlankSpaces(lstrBranch, 20))

            lstrBuilder.Append(appendBlankSpaces("", 10))
            lstrBuilder.Append(mstrMsgType)
            lstrBuilder.Append(lstrMarketId)
            lstrBuilder.Append(lstrSegmentValue)
            lstrBuilder.Append(mstrFiller)

            ' A Mode 1 order sends the source exchange id in this slot. Any other mode sends the
            ' order's own Source text, and the source exchange id is then written again right
            ' after.
            If mobjCashOrderInfo.Mode = 1 Then
                lstrBuilder.Append(lstrSourceExchangeId)
            Else
                lstrBuilder.Append(mobjCashOrderInfo.Source.Trim())
            End If

            lstrBuilder.Append(lstrSourceExchangeId)

            ' ZALVITRO sends -1 before the token, and every other exchange sends the token before -1.
            ' Swapping the two moves the token into the other slot.
            If lstrExchangeId = EX_ZALVITRO_VALUE Then
                lstrBuilder.Append(appendBlankSpaces("-1", 10))
                lstrBuilder.Append(appendBlankSpaces(CStr(mobjCashOrderInfo.SecurityInfo.Token), 10))
            Else
                lstrBuilder.Append(appendBlankSpaces(CStr(mobjCashOrderInfo.SecurityInfo.Token), 10))
                lstrBuilder.Append(appendBlankSpaces("-1", 10))
            End If

            lstrBuilder.Append(mstrMsgOrgTime)
            lstrBuilder.Append(mstrPurpose)

            ' Pipe-terminated fields start here. An edit carries OrderId in the first one, and any
            ' other mode leaves it empty.
            If mobjCashOrderInfo.Mode = 2 Then
                lstrBuilder.Append(mobjCashOrderInfo.OrderId & "|")
            Else
                lstrBuilder.Append("|")
            End If

            lstrBuilder.Append("0|")
            lstrBuilder.Append("0|")

            lstrBuilder.Append("|")

            ' Mode 1 sends 2000 and every other mode sends 2040.
            If mobjCashOrderInfo.Mode = 1 Then
                lstrBuilder.Append("2000|")
            Else
                lstrBuilder.Append("2040|")
            End If

            lstrBuilder.Append("0|0|0|")

            lstrBuilder.Append(mobjCashOrderInfo.UserId & "|")
            ' MCX and DGCX carry the order's ParticipantCode, and all other exchanges send the
            ' literal S.
            If lstrExchangeId = EX_MCX_VALUE OrElse lstrExchangeId = EX_DGCX_VALUE Then
                lstrBuilder.Append(mobjCashOrderInfo.ParticipantCode & "|")
            Else
                lstrBuilder.Append("S|")
            End If
            lstrBuilder.Append("1|")
            If mobjCashOrderInfo.Mode = 1 Then
                lstrBuilder.Append("0|")
            Else
                lstrBuilder.Append(mobjCashOrderInfo.OrderNumber & "|")
            End If

            lstrBuilder.Append(mobjCashOrderInfo.OrderType & "|")

            ' The comparison ignores case, and anything that does not match BUY is sent as a sell.
            ' A Nothing indicator makes ToUpper throw, so the method returns False.
            If mobjCashOrderInfo.BuySellIndicator.ToUpper() = BUY.ToUpper() Then
                lstrBuilder.Append(BUY_VALUE & "|")
            Else
                lstrBuilder.Append(SELL_VALUE & "|")
            End If

            lstrBuilder.Append(mobjCashOrderInfo.Volume & "|")
            lstrBuilder.Append(mobjCashOrderInfo.VolumeRemaining & "|")
            lstrBuilder.Append(mobjCashOrderInfo.DisclosedVolume & "|0|")
            lstrBuilder.Append("0|0|")
            lstrBuilder.Append(mobjCashOrderInfo.Price & "|") 'price
            ' An empty trigger price is sent as 0. A Nothing value throws on Length and the method
            ' returns False.
            If mobjCashOrderInfo.TriggerPrice.Length = 0 Then
                lstrBuilder.Append("0|")
            Else
                lstrBuilder.Append(mobjCashOrderInfo.TriggerPrice & "|")
            End If
            lstrBuilder.Append("0|")
            lstrBuilder.Append("0|0|0|")

            ' This tests the form's Mode property, not the order's Mode. Remarks go here for an
            ' edit and near the end otherwise, so they appear once either way.
            If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
                lstrBuilder.Append(mobjCashOrderInfo.OrderRemarks & "|")
            Else
                lstrBuilder.Append("0" & "|")
            End If

            lstrBuilder.Append("0" & "|")
            lstrBuilder.Append("0|")

            ' Pro orders send BROKER in place of the back-office id, and they are also flagged 2
            ' rather than 1 further down.
            If mobjCashOrderInfo.ProClientIndicator Then
                lstrBuilder.Append("BROKER")
            Else
                lstrBuilder.Append(mobjCashOrderInfo.BackOfficeId)
            End If

            lstrBuilder.Append("|0|")

            ' A ZALVITRO equity RL order with a blank or zero price carries a protection value scaled
            ' by 100000000. The trigger price wins, then the security's default percentage, then
            ' the global one. For example, a trigger price of 1.5 gives 150000000. A non-numeric
            ' price makes CDec throw, so the method returns False.
            If mintExchangeId = EX_ZALVITRO_VALUE AndAlso mintMarketId = SELRANEX_EQUITY_VALUE AndAlso (mobjCashOrderInfo.Price.Trim.Length = 0 OrElse CDec(mobjCashOrderInfo.Price) = 0) AndAlso mobjCashOrderInfo.OrderType = ORDER_TYPE_RL_VALUE Then
                ' A trigger price that is not numeric makes CDbl throw, so the method returns
                ' False. A blank one falls through to the percentage settings.
                If Not String.IsNullOrWhiteSpace(mobjCashOrderInfo.TriggerPrice) Then
                    lstrBuilder.Append(CDbl(mobjCashOrderInfo.TriggerPrice) * 100000000)
                ElseIf mobjCashOrderInfo.SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(mobjCashOrderInfo.SecurityInfo.defaultProtPer) AndAlso CDbl(mobjCashOrderInfo.SecurityInfo.defaultProtPer) > 0 Then
                    lstrBuilder.Append(CDbl(mobjCashOrderInfo.SecurityInfo.defaultProtPer) * 100000000)
                ElseIf glngDefaultProtectionPercentage > 0 Then
                    lstrBuilder.Append(glngDefaultProtectionPercentage * 100000000)
                Else
                    lstrBuilder.Append("")
                End If
            Else
                lstrBuilder.Append("")
            End If

            lstrBuilder.Append("|T|")
            lstrBuilder.Append("0|0|||")
            lstrBuilder.Append("|")

            ' Mode 1 sends 0 in this slot, and every other mode leaves it empty.
            If mobjCashOrderInfo.Mode = 1 Then
                lstrBuilder.Append("0|")
            Else
                'No need to append the order id time.
                lstrBuilder.Append("|")
            End If

            If mobjCashOrderInfo.ProClientIndicator Then
                lstrBuilder.Append("2|")
            Else
                lstrBuilder.Append("1|")
            End If

            lstrBuilder.Append("0|")

            ' INSTITUTION maps to 90, SPLCLI maps to 40, and any other category, including an
            ' empty one, maps to 30.
            If mobjCashOrderInfo.InstitutionalClient = INSTITUTION Then
                lstrBuilder.Append("90|")
            ElseIf mobjCashOrderInfo.InstitutionalClient = SPLCLI Then
                lstrBuilder.Append("40|")
            Else
                lstrBuilder.Append("30|")
            End If

            lstrBuilder.Append("|||0|")
            lstrBuilder.Append(mobjCashOrderInfo.AdminUsId & "|")

            If Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
                lstrBuilder.Append("|")
            Else
                ' For a non-edit order the remarks go here, followed by a ^ marker.
                lstrBuilder.Append(mobjCashOrderInfo.OrderRemarks & "^|")
            End If
            lstrBuilder.Append("0|0|||0|0|")
            ' CStr(Date.Now) formats the time with the current culture, so this text depends on
            ' the machine's regional settings.
            lstrBuilder.Append(CStr(gobjUtilityLoginDetails.UserId) & "|" & CStr(Date.Now) & "|||")
            lstrBuilder.Append(mobjCashOrderInfo.OrderType & "|")
            lstrBuilder.Append("|")

            ' The delivery flag is read from the checkbox at send time, not from the order object.
            If chkDelivery.Checked Then
                lstrBuilder.Append("Y|")
            Else
                lstrBuilder.Append("N|")
            End If
            lstrBuilder.Append("|")
            If mobjCashOrderInfo.Mode = 2 Then
                lstrBuilder.Append(mobjCashOrderInfo.RowState & "|")
            Else
                lstrBuilder.Append("0|")
            End If

            ' The default flag is 1 only when the order type, trimmed and upper-cased, equals
            ' PARAMORDERIOC, so trailing spaces or lower case still match.
            Dim lstrIOC As String = "0"
            If mobjCashOrderInfo.OrderType.Trim().ToUpper() = Constants.OrderConstants.PARAMORDERIOC Then
                lstrIOC = "1"
            End If
            ' DGCX inverts the flag, so an IOC order sends 0 and any other type sends 1. ZALVITRO
            ' outside the currency market ignores the order type and takes the ImmediateOrCancel
            ' setting instead.
            If lstrExchangeId = Constants.General.EX_DGCX_VALUE Then
                If (mobjCashOrderInfo.OrderType.Trim().ToUpper() = Constants.OrderConstants.PARAMORDERIOC) Then
                    lstrIOC = "0"
                Else
                    lstrIOC = "1"
                End If
            ElseIf lstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lstrMarketId <> Constants.General.SELRANEX_CURRENCY_VALUE Then
                If mobjCashOrderInfo.ImmediateOrCancel Then
                    lstrIOC = "1"
                Else
                    lstrIOC = "0"
                End If
            End If

            lstrBuilder.Append(lstrIOC & "|") 'fAON

            lstrBuilder.Append("|") 'alsDSCqty
            lstrBuilder.Append("N|")

            lstrBuilder.Append("0|")
            lstrBuilder.Append(mobjCashOrderInfo.LTP & "|")
            ' The login key ends the message with no trailing pipe.
            lstrBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)

            ' SetRetainClient runs before the connection check, so it still runs when the method
            ' goes on to return False.
            SetRetainClient()

            If (gobjInteractiveSocket IsNot Nothing AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer) Then

                gobjInteractiveSocket.send(lstrBuilder.ToString(), True)

                Infrastructure.Logger.WriteLog("Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                ' The builder is cleared only on the success path, after the send and the log
                ' line.
                lstrBuilder.Length = 0

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("SetValuesForOrderDtlsCash : " & ex.ToString())
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works from the derivative order, not the cash order, and calls GetExchangeId without
    ''' trimming each time it compares. For non-NSE exchanges it first takes the order's retention
    ''' status and GoodTillCancel text. For NCDEX, NMCE, MCX, DGCX, ZALVITRO and the id of EX_USE,
    ''' it then resets both values to 0 and picks them by the GoodTillCancel text, compared without
    ''' regard to case.
    ''' </summary>
    Private Function getGTD() As String
        Dim lstrGoodTillCancel As String
        Dim lstrGoodTillDate As String
        If gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) <> Constants.General.EX_NSE_VALUE Then
            lstrGoodTillDate = mobjDerOrderInfo.OrderRetentionStatus
            lstrGoodTillCancel = mobjDerOrderInfo.GoodTillCancel
        End If

        If gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = Constants.General.EX_NCDEX_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = Constants.General.EX_DGCX_VALUE _
        OrElse gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then

            lstrGoodTillDate = CStr(0)
            lstrGoodTillCancel = CStr(0)
            ' A blank value keeps both at 0. Good-till-days and good-till-date both take the
            ' trimmed GoodTillDate text, with cancel set to 0.
            If mobjDerOrderInfo.GoodTillCancel.Trim() = "" Then
                'Do nothing
            ElseIf mobjDerOrderInfo.GoodTillCancel.Trim.ToUpper() = GOOD_TILL_DAYS.ToUpper() Then
                lstrGoodTillDate = mobjDerOrderInfo.GoodTillDate.Trim
                lstrGoodTillCancel = CStr(0)
            ElseIf mobjDerOrderInfo.GoodTillCancel.Trim.ToUpper() = GOOD_TILL_DATE.ToUpper() Then
                lstrGoodTillDate = mobjDerOrderInfo.GoodTillDate.Trim
                lstrGoodTillCancel = CStr(0)
            ElseIf mobjDerOrderInfo.GoodTillCancel.Trim.ToUpper() = GOOD_TILL_CANCEL.ToUpper() Then
                ' For this exchange group a good-till-cancel order sends a date of -1 and a cancel
                ' value of 1.
                If gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = Constants.General.EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = Constants.General.EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = Constants.General.EX_DGCX_VALUE OrElse _
                gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjDerOrderInfo.Exchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
                    lstrGoodTillDate = CStr(-1)
                    lstrGoodTillCancel = "1"
                Else
                    lstrGoodTillCancel = CStr(0)
                    lstrGoodTillCancel = "1"

                End If

            ElseIf mobjDerOrderInfo.GoodTillCancel.Trim.ToUpper() = GOOD_FOR_A_DAY.ToUpper() Then
                lstrGoodTillDate = mobjDerOrderInfo.GoodTillDate.Trim()
                lstrGoodTillCancel = "0"
            ElseIf mobjDerOrderInfo.GoodTillCancel.Trim.ToUpper() = EOSESS.ToUpper() Then
                lstrGoodTillDate = "1"
                lstrGoodTillCancel = "0"
            End If

        End If
        Return ""
    End Function

    Private Function getGTDCash() As String

    End Function
End Class
