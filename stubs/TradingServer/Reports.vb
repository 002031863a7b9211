' Part of the trading-server stand-in: the report lists of the books, positions and funds screens, each
' answered from what the stand-in holds (orders, trades, deposits) under the column names its screen reads.
' ListOrderTradeSummary: the orders (a client's own; an administrator's or employee's all, or the Account's)
' with their executed and pending quantities and average trade price, a totals row last.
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

        ''' <summary>The rows a report lists for the session: those of the user the account names, else the session user's own (a client) or all.</summary>
        Private Function OfAccount(ByVal pobjRows As List(Of Dictionary(Of String, String)), ByVal pstrAccount As String, ByVal pobjSession As Session) As List(Of Dictionary(Of String, String))
            Dim lobjUser As Dictionary(Of String, String) = Books.FindUser(pstrAccount)
            If lobjUser IsNot Nothing Then Return pobjRows.FindAll(Function(r) r("UserId") = lobjUser("Id"))
            If Books.Field(pobjSession.User, "UserType", "USType") = "1" Then Return pobjRows.FindAll(Function(r) r("UserId") = pobjSession.UserId)
            Return pobjRows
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

    End Module

End Namespace
