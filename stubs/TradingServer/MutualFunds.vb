' Part of the trading-server stand-in: the mutual-fund schemes of data/mfschemes.txt (ZALVITRO Star MF; the masters ship them for
' the scheme search) and their orders. A purchase (an amount) or a redemption (units), both sent scaled by 10000 as the order screen
' keeps them, is checked against its scheme's flags and minimums and taken as an open order (it waits for the NAV's allotment), which
' the order book lists and the order screen modifies; the order keeps the scheme order's own fields (transaction type, KYC, folio,
' mode, remarks, sub-broker, EUINs...) for its modification to read back.
Imports System.Globalization
Imports System.IO

Namespace TradingServer

    Public Module MutualFunds
        ''' <summary>The masters' table of the schemes, as their field-name map names it.</summary>
        Public Const TABLE_NAME As String = "StarMFSchemes"
        ''' <summary>The scheme order's fields (OrderBean's names) that its modification reads back.</summary>
        Public ReadOnly OrderFields As String() = {"OEActualApproverId", "OEExpectedApproverId", "OEApproverRemarks", "OEParticipantType", "OEReason",
                                                   "OECounterPartyBroker", "OEField4", "OECoverUnCover", "OEGiveUpFlag"}

        ''' <summary>The header (the column names) and the schemes of data/mfschemes.txt.</summary>
        Public Function Schemes() As List(Of String())
            Dim lobjLines As New List(Of String())
            For Each lstrLine As String In File.ReadAllLines(Path.Combine(DataFolder, "mfschemes.txt"))
                If lstrLine.Trim.Length > 0 AndAlso Not lstrLine.StartsWith("#") Then lobjLines.Add(lstrLine.Split("|"c).Select(Function(f) f.Trim).ToArray)
            Next
            Return lobjLines
        End Function

        ''' <summary>The scheme of the order token (its UniqueNo) or scheme code, by column name; Nothing when there is none.</summary>
        Private Function Scheme(ByVal pstrToken As String, ByVal pstrCode As String) As Dictionary(Of String, String)
            Dim lobjSchemes As List(Of String()) = Schemes()
            Dim lstrFound As String() = lobjSchemes.Skip(1).FirstOrDefault(Function(s) s(0) = If(pstrToken, "").Trim OrElse String.Equals(s(1), If(pstrCode, "").Trim, StringComparison.OrdinalIgnoreCase))
            If lstrFound Is Nothing Then Return Nothing
            Return lobjSchemes(0).Select(Function(c, i) New KeyValuePair(Of String, String)(c, lstrFound(i))).ToDictionary(Function(p) p.Key, Function(p) p.Value, StringComparer.OrdinalIgnoreCase)
        End Function

        ''' <summary>AddOrder of market MF (Star MF's Purchase and Redeem): OEToken the scheme, OEBuySellIndicator 1 a purchase of OEPrice / 10000, 2 a redemption of OEVolume / 10000 units.</summary>
        Public Function AddOrder(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lobjScheme As Dictionary(Of String, String) = Scheme(pobjParams.Find({"oetoken"}), pobjParams.Find({"oesymbol"}))
            If lobjScheme Is Nothing Then Return Reply.Fail("Scheme not found")
            Dim lstrSide As String = Market.Side(pobjParams.Find({"oebuysellindicator"}))
            If lstrSide Is Nothing Then Return Reply.Fail("Buy/Sell is missing")
            Dim ldecVolume As Decimal = Market.Dec(pobjParams.Find({"oevolume"})), ldecPrice As Decimal = Market.Dec(pobjParams.Find({"oeprice"}))
            Dim lstrName As String = lobjScheme("SchemeName")
            If lstrSide = "BUY" Then
                If lobjScheme("PurchaseAllowed") <> "Y" Then Return Reply.Fail("Purchase is not allowed in " & lstrName)
                If ldecPrice / 10000 < Market.Dec(lobjScheme("MinimumPurchaseAmount")) Then Return Reply.Fail("Purchase amount of " & lstrName & " must be at least " & lobjScheme("MinimumPurchaseAmount"))
            Else
                If lobjScheme("RedemptionAllowed") <> "Y" Then Return Reply.Fail("Redemption is not allowed in " & lstrName)
                If ldecVolume <= 0 OrElse ldecVolume / 10000 < Market.Dec(lobjScheme("MinimumRedemptionQty")) Then Return Reply.Fail("Redemption of " & lstrName & " must be at least " & lobjScheme("MinimumRedemptionQty") & " units")
            End If
            SyncLock Store.Tables
                Dim lobjRow As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                    {"OrderNo", Market.NextOrderNo()}, {"ExchangeId", Constants.General.EX_ZALVITRO_VALUE}, {"MarketId", Constants.General.SELRANEX_MF_VALUE},
                    {"Token", lobjScheme("UniqueNo")}, {"Symbol", lobjScheme("SchemeCode")}, {"Series", If(pobjParams.Find({"oeseries"}), "")}, {"InstrumentName", ""},
                    {"ExpiryDate", ""}, {"StrikePrice", ""}, {"OptionType", ""}, {"BuySell", lstrSide}, {"Quantity", CStr(CLng(ldecVolume))}, {"Price", Market.Txt(ldecPrice)},
                    {"TriggerPrice", Market.Txt(0)}, {"DisclosedQuantity", "0"}, {"FilledQuantity", "0"}, {"PendingQuantity", CStr(CLng(ldecVolume))}, {"Status", "OPEN"},
                    {"UserId", pobjSession.UserId}, {"LoginId", pobjSession.User("LoginId")}, {"BackOfficeId", pobjSession.User("BackOfficeId")},
                    {"OrderTime", DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)}}
                KeepFields(lobjRow, pobjParams)
                Store.GetTable("order").Insert(lobjRow)
                Users.Notify(pobjSession.UserId, Market.OrderMessage(lobjRow, Setting("ACT_ENTRY_CONFIRM", Constants.StockConstants.ORDER_ENTRY_CONFIRMATION)))
                Return Reply.List("Order placed successfully. Order No " & lobjRow("OrderNo"), Market.OrderColumns, {lobjRow})
            End SyncLock
        End Function

        ''' <summary>Keeps the scheme order's own fields that the request sends on the stored order.</summary>
        Friend Sub KeepFields(ByVal pobjRow As Dictionary(Of String, String), ByVal pobjParams As Params)
            For Each lstrField As String In OrderFields
                Dim lobjPair As KeyValuePair(Of String, String) = pobjParams.Pairs.Find(Function(p) String.Equals(p.Key, lstrField, StringComparison.OrdinalIgnoreCase))
                If lobjPair.Key IsNot Nothing Then pobjRow(lstrField) = If(lobjPair.Value, "")
            Next
        End Sub

    End Module

End Namespace
