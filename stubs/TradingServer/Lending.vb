' Part of the trading-server stand-in: the open interest of the lending and borrowing (VELROREN) contracts that VELROREN > SLB OI
' lists (ListVELRORENOpenInt), worked out from the trades: per contract the quantity lent (sold) and borrowed (bought), and what is
' still open, each user's lending or borrowing not yet recalled or repaid, summed over the users.
Imports System.Globalization

Namespace TradingServer

    Public Module Lending

        Public Function ListOpenInterest() As String
            Dim lobjRows As New List(Of Dictionary(Of String, String))
            SyncLock Store.Tables
                Dim lobjTrades As List(Of Dictionary(Of String, String)) = Store.GetTable("trade").Rows.FindAll(Function(t) t("MarketId") = Constants.General.SELRANEX_VELROREN_VALUE)
                For Each lobjContract In lobjTrades.GroupBy(Function(t) t("ExchangeId") & "^" & t("Token"))
                    Dim lobjFirst As Dictionary(Of String, String) = lobjContract.First
                    Dim lfncQty As Func(Of IEnumerable(Of Dictionary(Of String, String)), String, Long) = Function(t, s) t.Where(Function(r) r("BuySell") = s).Sum(Function(r) CLng(r("Quantity")))
                    Dim llngOpen As Long = lobjContract.GroupBy(Function(t) t("UserId")).Sum(Function(u) Math.Abs(lfncQty(u, "SELL") - lfncQty(u, "BUY")))
                    lobjRows.Add(New Dictionary(Of String, String) From {
                        {"Exch", Market.IdName("EX_", lobjFirst("ExchangeId"))}, {"Symbol", lobjFirst("Symbol")}, {"Series", lobjFirst("Series")},
                        {"Expiry Dt", Masters.DisplayExpiry(Market.Dec(lobjFirst("ExpiryDate")))},
                        {"Lent Qty", CStr(lfncQty(lobjContract, "SELL"))}, {"Borrowed Qty", CStr(lfncQty(lobjContract, "BUY"))}, {"Open Interest", CStr(llngOpen)}})
                Next
            End SyncLock
            Return Reply.List("", {"Exch", "Symbol", "Series", "Expiry Dt", "Lent Qty", "Borrowed Qty", "Open Interest"}, lobjRows)
        End Function

    End Module

End Namespace
