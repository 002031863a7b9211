' Part of the trading-server stand-in: the details of a security or a derivatives contract found by View > Security /
' Contract Details, from the contracts it holds and their masters' ids. GetSecurityDetail answers the security screen
' in its layout (status, then field names and values for the security, its NSE and its ZALVITRO listing, rows 2 to 7);
' ListNseContract gives the contract of an NCNId the same way (its field names and values in rows 2 and 3).
Imports System.Globalization

Namespace TradingServer

    Public Module Details

        ''' <summary>The price step in paise, as the masters carry it (TICK_SIZE of server.txt).</summary>
        Private Function TickSize() As String
            Return CStr(CInt(Market.Dec(Setting("TICK_SIZE", "0.05")) * 100))
        End Function

        Private Function Record(ByVal ParamArray pstrFields() As String) As String
            Return String.Join("|", Array.ConvertAll(pstrFields, AddressOf Reply.Clean))
        End Function

        ''' <summary>GetSecurityDetail: the security of the SCId given and, where it is listed there, its NSE and ZALVITRO details.</summary>
        Public Function SecurityDetail(ByVal pobjParams As Params) As String
            Dim lstrId As String = If(pobjParams.Find({"scid"}), "").Trim
            Dim lobjListings As List(Of Contract) = Masters.MasterIds().Where(Function(p) p.Key.MarketId = Constants.General.SELRANEX_EQUITY_VALUE AndAlso CStr(p.Value) = lstrId).Select(Function(p) p.Key).ToList
            If lobjListings.Count = 0 Then Return Reply.Fail("Security not found")
            Dim lobjNse As Contract = lobjListings.Find(Function(c) c.ExchangeId = Constants.General.EX_NSE_VALUE)
            Dim lobjOther As Contract = lobjListings.Find(Function(c) c.ExchangeId <> Constants.General.EX_NSE_VALUE)
            Dim lstrSymbol As String = lobjListings(0).Symbol
            Dim lobjText As New List(Of String) From {"0||1", "",
                Record("SCID", "SCSymbol", "SCSeries", "SCCompanyName", Constants.SecurityBean.f_Permissions),
                Record(lstrId, lstrSymbol, If(lobjNse IsNot Nothing, lobjNse.Series, "EQ"), lstrSymbol, "0")}
            If lobjNse IsNot Nothing Then
                lobjText.Add(Record("NSCSCID", "NSCSymbol", "NSCSeries", "NSCName", "NSCToken", "NSCBoardLotQuantity", "NSCTickSize"))
                lobjText.Add(Record(lstrId, lobjNse.Symbol, lobjNse.Series, lobjNse.Symbol, lobjNse.Token, CStr(lobjNse.LotSize), TickSize()))
            Else
                lobjText.AddRange({"", ""})
            End If
            If lobjOther IsNot Nothing Then
                lobjText.Add(Record("BSCScripCode", "BSCScriptId", "BSCScriptName", "BSCGroupName", "BSCBoardLot"))
                lobjText.Add(Record(lobjOther.Token, lobjOther.Symbol, lobjOther.Symbol.ToUpper, lobjOther.Series, CStr(lobjOther.LotSize)))
            End If
            Return String.Join("~", lobjText)
        End Function

        ''' <summary>ListNseContract: the NSE derivatives contract of the NCNId given, its field names and values in rows 2 and 3.</summary>
        Public Function NseContract(ByVal pobjParams As Params) As String
            Dim lstrId As String = If(pobjParams.Find({"ncnid"}), "").Trim
            For Each lobjPair As KeyValuePair(Of Contract, Integer) In Masters.MasterIds()
                Dim c As Contract = lobjPair.Key
                If c.MarketId <> Constants.General.SELRANEX_DERIVATIVE_VALUE OrElse CStr(lobjPair.Value) <> lstrId Then Continue For
                Return String.Join("~", {"0||1", "",
                    Record("NCNID", "NCNToken", "NCNInstrumentName", "NCNSymbol", "NCNExpiryDate", "NCNStrikePrice", "NCNOptionType", "NCNBoardLotQuantity", "NCNTickSize", "NCNName", "NCNAssetName"),
                    Record(lstrId, c.Token, c.Instrument, c.Symbol, Masters.DisplayExpiry(CLng(c.Expiry)), If(c.OptionType = "", "", c.Strike),
                           If(c.OptionType = "", "XX", c.OptionType), CStr(c.LotSize), TickSize(), c.Symbol, c.Symbol)})
            Next
            Return Reply.Fail("Contract not found")
        End Function
    End Module

End Namespace
