' Part of the trading-server stand-in: the report lists of the books, positions and funds screens, each
' answered from what the stand-in holds (orders, trades, deposits) under the column names its screen reads.
' ListOrderTradeSummary: the orders (a client's own; an administrator's or employee's all, or the Account's)
' with their executed and pending quantities and average trade price, a totals row last.
' ListTradeNetPosition: the positions (Books.NetPositionRows) under the trade-wise net position's names and keys, a totals row last.
Imports System.Globalization

Namespace TradingServer

    Public Module Reports

        Public ReadOnly SummaryColumns As String() = {"OEID", "Ord. No", "Exch", "Market", "Segment", "Inst Type", "Symbol", "Series", "Expiry Dt", "Strike Price", "Option Type",
            "Buy/Sell", "Qty", "Price", "Executed Qty", "Pending Qty", "Avg. Trade Price", "Status", "ClientId", "User/Admin", "Time"}

        ''' <summary>A list reply whose last row holds the sums of the columns named (quantities whole), its index in the header's totals field.</summary>
        Friend Function WithTotalsRow(ByVal pobjColumns As String(), ByVal pobjRows As List(Of Dictionary(Of String, String)), ParamArray pstrSummed() As String) As String
            Dim lobjTotals As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each lstrColumn As String In pstrSummed
                Dim ldecSum As Decimal = pobjRows.Sum(Function(r) Market.Dec(Books.Field(r, lstrColumn)))
                lobjTotals(lstrColumn) = If(lstrColumn.Contains("Qty"), CStr(CLng(ldecSum)), Market.Txt(ldecSum))
            Next
            Dim lintTotals As Integer = pobjRows.Count
            Dim lstrReply As String = Reply.List("", pobjColumns, pobjRows.Concat({lobjTotals}))
            Return lstrReply.Insert(lstrReply.IndexOf("~"c), "|" & lintTotals)
        End Function

        ''' <summary>The users a report lists for the session: the one the account names, else the session user (a client) or all.</summary>
        Private Function UsersFor(ByVal pstrAccount As String, ByVal pobjSession As Session) As List(Of Dictionary(Of String, String))
            Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(pstrAccount)
            If lobjUser IsNot Nothing Then Return New List(Of Dictionary(Of String, String)) From {lobjUser}
            If Books.Field(pobjSession.User, "UserType", "USType") = "1" Then Return New List(Of Dictionary(Of String, String)) From {pobjSession.User}
            Return Store.GetTable("user").Rows
        End Function

        ''' <summary>The rows (orders, trades) of the users a report lists.</summary>
        Private Function OfAccount(ByVal pobjRows As List(Of Dictionary(Of String, String)), ByVal pstrAccount As String, ByVal pobjSession As Session) As List(Of Dictionary(Of String, String))
            Dim lobjIds As List(Of String) = UsersFor(pstrAccount, pobjSession).ConvertAll(Function(u) u("Id"))
            Return pobjRows.FindAll(Function(r) lobjIds.Contains(r("UserId")))
        End Function

        ''' <summary>ListOrderTradeSummary: the orders the search asks for, each with the quantity its trades executed and their average price.</summary>
        Public Function OrderTradeSummary(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each o As Dictionary(Of String, String) In OfAccount(Store.GetTable("order").Rows.FindAll(Function(r) Market.InSearch(r, pobjParams)), pobjParams.Find({"account"}), pobjSession)
                    Dim lobjTrades As List(Of Dictionary(Of String, String)) = Store.GetTable("trade").Rows.FindAll(Function(t) t("OrderNo") = o("OrderNo"))
                    Dim llngTraded As Long = lobjTrades.Sum(Function(t) CLng(t("Quantity")))
                    Dim r As Dictionary(Of String, String) = Market.BookRow(o)
                    r("Executed Qty") = o("FilledQuantity")
                    r("Avg. Trade Price") = Market.Txt(If(llngTraded = 0, 0D, lobjTrades.Sum(Function(t) Market.Dec(t("Value"))) / llngTraded))
                    lobjRows.Add(r)
                Next
                Return WithTotalsRow(SummaryColumns, lobjRows, "Qty", "Executed Qty", "Pending Qty")
            End SyncLock
        End Function

        Public ReadOnly TradeNetPositionColumns As String() = {"UserId", "Client", "Exchange", "Segment", "Symbol", "Token", "Selranex", "Intra/CNC", "B/F Qty", "B/F Av Pr", "B/F Val",
            "B. Qty", "Av B. Pr", "Buy Value", "S. Qty.", "Av S. Pr", "Sell Value", "Day Net Qty", "Day Net Av Pr", "Day Net Value", "C/F Qty", "C/F Av Pr", "C/F Val",
            "CMP", "Day M2M", "M2M", "Dealer Id", "CMP Identifier", "Unique Identifier"}

        ''' <summary>
        ''' ListTradeNetPosition: the positions of the users the request names (BackOfficeId), filtered by exchange, market,
        ''' token and symbol; as nothing is brought forward the day's net is the carried-forward position. Segment shows the
        ''' market and the identifiers are keyed as the screen keys a streamed trade (token^exchange^market, then segment,
        ''' user, delivery flag and dealer).
        ''' </summary>
        Public Function TradeNetPosition(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim a As Func(Of String, String) = Function(n) If(pobjParams.Pairs.Find(Function(p) Params.Normal(p.Key) = n).Value, "").Trim
                Dim all As Func(Of String, Boolean) = Function(n) a(n) = "" OrElse a(n) = "0" OrElse a(n) = "-1"
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each lobjUser As Dictionary(Of String, String) In UsersFor(pobjParams.Find({"usbackofficeid"}), pobjSession)
                    For Each p As Dictionary(Of String, String) In Books.NetPositionRows(lobjUser, lobjUser("Id"))
                        If (Not all("exchange") AndAlso p("Exch") <> a("exchange")) OrElse (Not all("market") AndAlso p("Selranex") <> a("market")) OrElse
                            (Not all("token") AndAlso p("Select") <> a("token")) OrElse Not p("Symbol").StartsWith(a("symbol"), StringComparison.OrdinalIgnoreCase) Then Continue For
                        Dim r As New Dictionary(Of String, String)(p, StringComparer.OrdinalIgnoreCase)
                        r("Segment") = Market.IdName("SELRANEX_", p("Selranex")) : r("Token") = p("Select")
                        r("Intra/CNC") = If(p("Intra/CNC Flag") = "Y", "CNC", "Intra")
                        r("Buy Value") = p("B. Val") : r("Sell Value") = p("S. Val") : r("Day Net Qty") = p("C/F Qty") : r("Day Net Av Pr") = Market.Txt(Math.Abs(Market.Dec(p("C/F Av Pr"))))
                        r("Day Net Value") = p("C/F Val") : r("Day M2M") = p("M2M")
                        r("CMP Identifier") = p("Select") & "^" & p("Exch") & "^" & p("Selranex")
                        r("Unique Identifier") = r("CMP Identifier") & "^" & p("Seg") & "^" & p("UserId") & "^" & p("Intra/CNC Flag") & "^" & p("Dealer Id")
                        lobjRows.Add(r)
                    Next
                Next
                Return WithTotalsRow(TradeNetPositionColumns, lobjRows, "B. Qty", "Buy Value", "S. Qty.", "Sell Value", "Day Net Qty", "Day Net Value", "C/F Qty", "C/F Val", "Day M2M", "M2M")
            End SyncLock
        End Function

    End Module

End Namespace
