' Part of the trading-server stand-in: the ATS portfolios. The arbitrage portfolios of 024_Portfolio
' (a name and a future leg, and details of symbols or indices with weightages, in hundredths) and the
' prices of their cash and future legs for the portfolio mapping; and the user's holdings of the
' ATS > Portfolio screen (lots of a client's scrips, and those of one scrip for its Modify and Edit). Each is kept in the store and answered in the
' column order that its screen reads by position.
Imports System.Globalization

Namespace TradingServer

    Public Module Portfolios
        Private ReadOnly mstrPortfolioColumns As String() = {"APID", "APNAME", "APFUTURELEG", "APUSID", "APUSBACKOFFICEID", "APCREATEDBY", "APCREATEDAT", "APLASTUPDATEDBY", "APLASTUPDATEDAT", "APFIELD1", "APFIELD2", "APROWSTATE"}
        Private ReadOnly mstrDetailColumns As String() = {"APDID", "APDAPID", "APDINDEXSTOCKFLAG", "APDEXCHANGE", "APDMARKET", "APDSEGMENT", "APDTOKEN", "APDSYSMBOLINDEX", "APDSERIES", "APDSTRIKEPRICE",
            "APDOPTIONTYPE", "APDWEIGHTAGE", "APDCREATEDBY", "APDCREATEDAT", "APDLASTUPDATEDBY", "APDLASTUPDATEDAT", "APDFILED1", "APDFILED2", "APDFILED3", "APDFILED4", "APDROWSTATE"}
        ''' <summary>The portfolio mapping's columns: weightage 3, actual lots 8 and the index flag 11 by position, the rest by name, the cash and future keys last.</summary>
        Private ReadOnly mstrTransactionColumns As String() = {"Id", "Symbol", "Lot Size", "Weightage", "Cash Price", "Future Price", "Buy Price", "Sell Price", "Actual Lots",
            "Calculated Amount", "Calculated Quantity", "Index/Stock", "Calculated Lots", "Actual Amount", "SecurityKey"}
        Private ReadOnly mstrHoldingColumns As String() = {"Id", "Symbol", "Qty", "Buy/Sell", "Price", "Value", "Sauda Date", "Series", "Exchange"}
        Private ReadOnly mstrScriptColumns As String() = {"Id", "Symbol", "Series", "Exchange", "Qty", "Price", "Value", "Token", "Sauda Date", "Buy/Sell"}

        ''' <summary>A reply whose one row is record 3, as the portfolio screens read a saved or pre-edited row.</summary>
        Private Function RowReply(ByVal pstrMessage As String, ByVal pobjColumns As String(), ByVal pobjRow As Dictionary(Of String, String)) As String
            Return "0|" & Reply.Clean(pstrMessage) & "|1~1|~" & String.Join("|", pobjColumns) & "~" & String.Join("|", pobjColumns.Select(Function(c) Reply.Clean(Books.Field(pobjRow, c))))
        End Function

        ''' <summary>A delete's reply: the screens show the text of field 2.</summary>
        Private Function Deleted(ByVal pstrMessage As String) As String
            Return "0|" & pstrMessage & "|" & pstrMessage
        End Function

        Private Function UsersPortfolios(ByVal pobjSession As Session) As List(Of Dictionary(Of String, String))
            Return Store.GetTable("arbitrageportfolio").Rows.FindAll(Function(p) p("APUSID") = pobjSession.UserId)
        End Function

        Private Function DetailsOf(ByVal pstrPortfolioId As String) As List(Of Dictionary(Of String, String))
            Return Store.GetTable("arbitrageportfoliodetail").Rows.FindAll(Function(d) d("APDAPID") = pstrPortfolioId)
        End Function

        ''' <summary>The detail APDID names, or Nothing.</summary>
        Private Function DetailOf(ByVal pobjParams As Params) As Dictionary(Of String, String)
            Return Store.GetTable("arbitrageportfoliodetail").FindById(If(pobjParams.Find({"apdid"}), ""))
        End Function

        ''' <summary>AddArbitragePortfolio: APNAME and APFUTURELEG (1 current, 2 near, 3 far month).</summary>
        Public Function AddPortfolio(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrName As String = If(pobjParams.Find({"apname"}), "").Trim
                If lstrName.Length = 0 Then Return Reply.Fail("Please Add Name For Portfolio.")
                If UsersPortfolios(pobjSession).Exists(Function(r) String.Equals(r("APNAME"), lstrName, StringComparison.OrdinalIgnoreCase)) Then Return Reply.Fail("Portfolio " & lstrName & " already exists")
                Dim p As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                    {"APNAME", lstrName}, {"APFUTURELEG", If(pobjParams.Find({"apfutureleg"}), "1")}, {"APUSID", pobjSession.UserId}, {"APUSBACKOFFICEID", pobjSession.User("BackOfficeId")},
                    {"APCREATEDBY", pobjSession.User("LoginId")}, {"APCREATEDAT", DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)}, {"APROWSTATE", "1"}}
                Store.GetTable("arbitrageportfolio").Insert(p)
                p("APID") = p("Id")
                Return RowReply("Successfully added", mstrPortfolioColumns, p)
            End SyncLock
        End Function

        ''' <summary>ListArbitragePortfolio: the user's portfolios; with checkWeightage set, only those whose details' weightages make 100%.</summary>
        Public Function ListPortfolios(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjRows As List(Of Dictionary(Of String, String)) = UsersPortfolios(pobjSession)
                If If(pobjParams.Find({"checkweightage"}), "0") = "1" Then lobjRows = lobjRows.FindAll(Function(p) DetailsOf(p("APID")).Sum(Function(d) Market.Dec(d("APDWEIGHTAGE"))) = 10000D)
                Return Reply.List("", mstrPortfolioColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>DeleteArbitragePortfolio: the portfolio (APID) and its details.</summary>
        Public Function DeletePortfolio(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim p As Dictionary(Of String, String) = UsersPortfolios(pobjSession).Find(Function(r) r("APID") = pobjParams.Find({"apid"}))
                If p Is Nothing Then Return Reply.Fail("Portfolio not found")
                Store.GetTable("arbitrageportfolio").Rows.Remove(p)
                Store.GetTable("arbitrageportfoliodetail").Rows.RemoveAll(Function(d) d("APDAPID") = p("APID"))
                Return Deleted("Portfolio " & Reply.Clean(p("APNAME")) & " deleted")
            End SyncLock
        End Function

        ''' <summary>The NSE equity of a detail's symbol (flag 1), or Nothing (an index, flag 2, has none).</summary>
        Private Function CashOf(ByVal d As Dictionary(Of String, String)) As Contract
            Return Market.Contracts.Find(Function(c) c.ExchangeId = Constants.General.EX_NSE_VALUE AndAlso c.MarketId = Constants.General.SELRANEX_EQUITY_VALUE AndAlso c.Symbol = d("APDSYSMBOLINDEX") AndAlso c.Series = d("APDSERIES"))
        End Function

        ''' <summary>The future of a detail's symbol or index in its portfolio's leg (1 the nearest expiry, 2 the next, 3 the one after), or Nothing.</summary>
        Private Function FutureOf(ByVal d As Dictionary(Of String, String)) As Contract
            Dim lobjFutures As List(Of Contract) = Market.Contracts.FindAll(Function(c) c.Symbol = d("APDSYSMBOLINDEX") AndAlso c.Instrument.StartsWith("FUT")).OrderBy(Function(c) CLng(c.Expiry)).ToList
            Dim lintLeg As Integer = CInt(Val(d("APDFILED1")))
            Return If(lintLeg >= 1 AndAlso lintLeg <= lobjFutures.Count, lobjFutures(lintLeg - 1), Nothing)
        End Function

        ''' <summary>Takes the detail fields sent (APDAPID, APDINDEXSTOCKFLAG, APDSYSMBOLINDEX, APDSERIES, APDFILED1, APDWEIGHTAGE) and fills the contract's exchange, market and token.</summary>
        Private Function SetDetail(ByVal d As Dictionary(Of String, String), ByVal pobjParams As Params) As String
            For Each lstrColumn As String In {"APDAPID", "APDINDEXSTOCKFLAG", "APDSYSMBOLINDEX", "APDSERIES", "APDFILED1", "APDWEIGHTAGE"}
                Dim lstrValue As String = pobjParams.Pairs.Find(Function(x) String.Equals(x.Key, lstrColumn, StringComparison.OrdinalIgnoreCase)).Value
                If lstrValue IsNot Nothing Then d(lstrColumn) = lstrValue.Trim.ToUpper
            Next
            If Not Store.GetTable("arbitrageportfolio").Rows.Exists(Function(p) p("APID") = d("APDAPID")) Then Return "Portfolio not found"
            Dim lobjContract As Contract = If(CashOf(d), FutureOf(d))
            If lobjContract Is Nothing Then Return d("APDSYSMBOLINDEX") & " is neither a security nor an index with futures"
            d("APDEXCHANGE") = lobjContract.ExchangeId : d("APDMARKET") = lobjContract.MarketId : d("APDSEGMENT") = lobjContract.MarketId : d("APDTOKEN") = lobjContract.Token
            d("APDSTRIKEPRICE") = "0" : d("APDOPTIONTYPE") = ""
            Return Nothing
        End Function

        ''' <summary>AddArbitragePortfolioDetail / EditArbitragePortfolioDetail (APDID): the detail's row in the detail list's columns.</summary>
        Public Function SaveDetail(ByVal pobjParams As Params, ByVal pobjSession As Session, ByVal pblnAdd As Boolean) As String
            SyncLock Store.Tables
                Dim d As Dictionary(Of String, String) = If(pblnAdd, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase), DetailOf(pobjParams))
                If d Is Nothing Then Return Reply.Fail("Portfolio detail not found")
                Dim lstrError As String = SetDetail(d, pobjParams)
                If lstrError IsNot Nothing Then Return Reply.Fail(lstrError)
                d(If(pblnAdd, "APDCREATEDBY", "APDLASTUPDATEDBY")) = pobjSession.User("LoginId")
                d(If(pblnAdd, "APDCREATEDAT", "APDLASTUPDATEDAT")) = DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)
                d("APDROWSTATE") = CStr(CInt(Val(Books.Field(d, "APDROWSTATE"))) + 1)
                If pblnAdd Then
                    Store.GetTable("arbitrageportfoliodetail").Insert(d)
                    d("APDID") = d("Id")
                End If
                Return Reply.List("Record saved successfully", mstrDetailColumns, {d})
            End SyncLock
        End Function

        ''' <summary>ListArbitragePortfolioDetail: the details of the portfolio APDAPID, else of all the user's portfolios.</summary>
        Public Function ListDetails(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrPortfolio As String = pobjParams.Find({"apdapid"})
                Dim lobjIds As List(Of String) = UsersPortfolios(pobjSession).Select(Function(p) p("APID")).Where(Function(i) lstrPortfolio Is Nothing OrElse i = lstrPortfolio).ToList
                Return Reply.List("", mstrDetailColumns, Store.GetTable("arbitrageportfoliodetail").Rows.FindAll(Function(d) lobjIds.Contains(d("APDAPID"))))
            End SyncLock
        End Function

        ''' <summary>PreEditArbitragePortfolioDetail: the detail (APDID) in record 3.</summary>
        Public Function PreEditDetail(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim d As Dictionary(Of String, String) = DetailOf(pobjParams)
                If d Is Nothing Then Return Reply.Fail("Portfolio detail not found")
                Return RowReply("", mstrDetailColumns, d)
            End SyncLock
        End Function

        Public Function DeleteDetail(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim d As Dictionary(Of String, String) = DetailOf(pobjParams)
                If d Is Nothing Then Return Reply.Fail("Portfolio detail not found")
                Store.GetTable("arbitrageportfoliodetail").Rows.Remove(d)
                Return Deleted("Record deleted successfully")
            End SyncLock
        End Function

        ''' <summary>"exchange^token" of a contract, the key ListCashAndFuturePrice prices; "0" for none.</summary>
        Private Function KeyOf(ByVal c As Contract) As String
            Return If(c Is Nothing, "0", c.ExchangeId & "^" & c.Token)
        End Function

        ''' <summary>The index of data/indices.txt whose name starts with the symbol (NIFTY: NIFTY 50), or Nothing.</summary>
        Private Function IndexOf(ByVal pstrSymbol As String) As String()
            Return Market.Indices.Find(Function(i) i(0).StartsWith(pstrSymbol, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>The cash leg's key: the security's, else "IDX^symbol" for an index.</summary>
        Private Function CashKeyOf(ByVal d As Dictionary(Of String, String)) As String
            If CashOf(d) Is Nothing AndAlso IndexOf(d("APDSYSMBOLINDEX")) IsNot Nothing Then Return "IDX^" & d("APDSYSMBOLINDEX")
            Return KeyOf(CashOf(d))
        End Function

        ''' <summary>ListArbitrageTransaction: the details of the portfolio APDAPID as the mapping lists them, weightage in percent, prices and lots to be worked out.</summary>
        Public Function ListTransaction(ByVal pobjParams As Params) As String
            SyncLock Store.Tables
                Dim lobjRows As New List(Of Dictionary(Of String, String))
                For Each d As Dictionary(Of String, String) In DetailsOf(If(pobjParams.Find({"apdapid"}), ""))
                    Dim lobjFuture As Contract = FutureOf(d)
                    lobjRows.Add(New Dictionary(Of String, String) From {
                        {"Id", d("APDID")}, {"Symbol", d("APDSYSMBOLINDEX")}, {"Lot Size", CStr(If(lobjFuture Is Nothing, 1, lobjFuture.LotSize))}, {"Weightage", Market.Txt(Market.Dec(d("APDWEIGHTAGE")) / 100D)},
                        {"Cash Price", "0"}, {"Future Price", "0"}, {"Buy Price", "0"}, {"Sell Price", "0"}, {"Actual Lots", "0"}, {"Calculated Amount", "0"}, {"Calculated Quantity", "0"},
                        {"Index/Stock", d("APDINDEXSTOCKFLAG")}, {"Calculated Lots", "0"}, {"Actual Amount", "0"}, {"SecurityKey", CashKeyOf(d) & "," & KeyOf(lobjFuture)}})
                Next
                Return Reply.List("", mstrTransactionColumns, lobjRows)
            End SyncLock
        End Function

        ''' <summary>ListCashAndFuturePrice: for each key of Tokens, "key|last,bid,ask" (an index's cash key, IDX^symbol, takes the index's value from data/indices.txt).</summary>
        Public Function CashAndFuturePrices(ByVal pobjParams As Params) As String
            Dim lobjRecords As New List(Of String)
            For Each lstrKey As String In If(pobjParams.Find({"tokens"}), "").Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim p() As String = lstrKey.Split("^"c)
                Dim c As Contract = If(p.Length = 2, Market.FindContract(p(0), p(1)), Nothing)
                Dim lstrIndex() As String = If(p(0) = "IDX" AndAlso p.Length = 2, IndexOf(p(1)), Nothing)
                If lstrIndex IsNot Nothing Then
                    lobjRecords.Add(lstrKey & "|" & String.Join(",", {lstrIndex(1), lstrIndex(1), lstrIndex(1)}))
                Else
                    lobjRecords.Add(lstrKey & "|" & If(c Is Nothing, "0,0,0", Market.Txt(c.LTP) & "," & Market.Txt(c.Bid) & "," & Market.Txt(c.Ask)))
                End If
            Next
            Return "0||" & lobjRecords.Count & String.Concat(lobjRecords.Select(Function(r) "~" & r))
        End Function

        ''' <summary>The date of the text in the first of the formats that reads it, else Date.MinValue.</summary>
        Private Function DateOf(ByVal pstrText As String, ParamArray pstrFormats() As String) As Date
            Dim ldteDate As Date
            If Date.TryParseExact(If(pstrText, "").Trim, pstrFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, ldteDate) Then Return ldteDate
            Return Date.MinValue
        End Function

        ''' <summary>AddPortfolioScript: a lot of the client's (USERID1) holding: exchange (1 ZALVITRO, 2 NSE), symbol, series, BUYSELL (1 buy, 2 sell), quantity, price and
        ''' sauda date (month-day-year), for a symbol the exchange lists.</summary>
        Public Function AddHolding(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lstrExchange As String = If(pobjParams.Find({"exchange"}), "")
                Dim lstrSymbol As String = If(pobjParams.Find({"symbol"}), "").Trim.ToUpper
                Dim lobjContract As Contract = Market.Contracts.Find(Function(c) c.ExchangeId = lstrExchange AndAlso c.MarketId = Constants.General.SELRANEX_EQUITY_VALUE AndAlso c.Symbol = lstrSymbol)
                If lobjContract Is Nothing Then Return Reply.Fail("Symbol is not available")
                ' Month-day-year, as the screen means to send it; a day above 12 first shows that the picker's short date put the month second.
                Dim ldteSauda As Date = DateOf(pobjParams.Find({"saudadate"}), "M-d-yyyy", "d-M-yyyy")
                Store.GetTable("portfolioscript").Insert(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                    {"UserId", pobjSession.UserId}, {"Client", If(pobjParams.Find({"userid1"}), "").Trim}, {"Exchange", lstrExchange}, {"Symbol", lstrSymbol}, {"Series", If(pobjParams.Find({"series"}), lobjContract.Series)},
                    {"Token", lobjContract.Token}, {"BuySell", If(pobjParams.Find({"buysell"}) = "2", "SELL", "BUY")}, {"Qty", CStr(CLng(Market.Dec(pobjParams.Find({"quantity"}))))},
                    {"Price", Market.Txt(Market.Dec(pobjParams.Find({"price"})))}, {"SaudaDate", If(ldteSauda = Date.MinValue, "", ldteSauda.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))}})
                Return Reply.Ok("Record added successfully")
            End SyncLock
        End Function

        ''' <summary>EditPortfolioScript (Portfolio > Modify > Edit): the user's lot CPFID1 takes the quantity QUANTITY1 and the price PRICE1.</summary>
        Public Function EditHolding(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjLot As Dictionary(Of String, String) = Store.GetTable("portfolioscript").FindById(pobjParams.Value("cpfid1"))
                If lobjLot Is Nothing OrElse lobjLot("UserId") <> pobjSession.UserId Then Return Reply.Fail("Record not found")
                lobjLot("Qty") = CStr(CLng(Market.Dec(pobjParams.Find({"quantity1"}))))
                lobjLot("Price") = Market.Txt(Market.Dec(pobjParams.Find({"price1"})))
                Return Reply.Ok("Record modified successfully")
            End SyncLock
        End Function

        ''' <summary>The client's (USBackOfficeId) lots on the exchange (3: all) dated between FROMDATE1 and TODATE1 (day/month/year, or month-day-year as Modify sends them).</summary>
        Private Function LotsOf(ByVal pobjParams As Params, ByVal pobjSession As Session) As List(Of Dictionary(Of String, String))
            Dim lstrExchange As String = If(pobjParams.Find({"exchange"}), "3")
            Dim ldteFrom As Date = DateOf(pobjParams.Find({"fromdate1"}), "dd/MM/yyyy", "MM-dd-yyyy"), ldteTo As Date = DateOf(pobjParams.Find({"todate1"}), "dd/MM/yyyy", "MM-dd-yyyy")
            Return Store.GetTable("portfolioscript").Rows.FindAll(Function(r) r("UserId") = pobjSession.UserId AndAlso
                String.Equals(r("Client"), pobjParams.Value("usbackofficeid"), StringComparison.OrdinalIgnoreCase) AndAlso (lstrExchange = "3" OrElse r("Exchange") = lstrExchange) AndAlso
                (ldteFrom = Date.MinValue OrElse DateOf(r("SaudaDate"), "dd/MM/yyyy") >= ldteFrom) AndAlso (ldteTo = Date.MinValue OrElse DateOf(r("SaudaDate"), "dd/MM/yyyy") <= ldteTo))
        End Function

        ''' <summary>The holding of the lots: bought less sold.</summary>
        Private Function HoldingOf(ByVal pobjLots As IEnumerable(Of Dictionary(Of String, String))) As Long
            Return pobjLots.Sum(Function(l) If(l("BuySell") = "BUY", 1L, -1L) * CLng(l("Qty")))
        End Function

        ''' <summary>
        ''' ListPortfolio: the client's lots (LotsOf) of the symbols whose holding is current (PORTFOLIOTYPE1 1: above zero), zero (2) or
        ''' negative (3), and a Total row; for one exchange the series and then the token of each row follow, as the screen takes them off the list.
        ''' </summary>
        Public Function ListHoldings(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjLots As List(Of Dictionary(Of String, String)) = LotsOf(pobjParams, pobjSession)
                Dim lobjHolding As Func(Of Dictionary(Of String, String), Long) = Function(r) HoldingOf(lobjLots.Where(Function(l) l("Symbol") = r("Symbol") AndAlso l("Exchange") = r("Exchange")))
                Dim lstrType As String = If(pobjParams.Find({"portfoliotype1"}), "1")
                lobjLots = lobjLots.FindAll(Function(r) Math.Sign(lobjHolding(r)) = If(lstrType = "2", 0, If(lstrType = "3", -1, 1)))
                Dim lobjRows As List(Of Dictionary(Of String, String)) = lobjLots.ConvertAll(Function(r) New Dictionary(Of String, String) From {
                    {"Id", r("Id")}, {"Symbol", r("Symbol")}, {"Qty", r("Qty")}, {"Buy/Sell", r("BuySell")}, {"Price", r("Price")}, {"Value", Market.Txt(Market.Dec(r("Price")) * CLng(r("Qty")))},
                    {"Sauda Date", r("SaudaDate")}, {"Series", r("Series")}, {"Exchange", Market.IdName("EX_", r("Exchange"))}})
                If lobjRows.Count > 0 Then lobjRows.Add(New Dictionary(Of String, String) From {{"Symbol", "Total"}, {"Qty", CStr(HoldingOf(lobjLots))},
                    {"Value", Market.Txt(lobjRows.Sum(Function(r) Market.Dec(r("Value"))))}})
                Dim lstrReply As String = Reply.List("", mstrHoldingColumns, lobjRows)
                If If(pobjParams.Find({"exchange"}), "3") = "3" Then Return lstrReply
                Return lstrReply & "~" & String.Join("|", lobjLots.Select(Function(r) r("Series"))) & "~" & String.Join("|", lobjLots.Select(Function(r) r("Token")))
            End SyncLock
        End Function

        ''' <summary>
        ''' ListPortfolioScript (Portfolio > Modify): the client's lots (LotsOf) of NEWSYMBOL in the order the screen reads a lot by position (id,
        ''' symbol, series, exchange, quantity, price, value, token, sauda date, buy/sell 1 or 2), then the quantity that can be edited (their
        ''' holding), which the screen takes off the list.
        ''' </summary>
        Public Function ListScripts(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            SyncLock Store.Tables
                Dim lobjLots As List(Of Dictionary(Of String, String)) = LotsOf(pobjParams, pobjSession).FindAll(Function(r) String.Equals(r("Symbol"), pobjParams.Value("newsymbol"), StringComparison.OrdinalIgnoreCase))
                Dim lobjRows As List(Of Dictionary(Of String, String)) = lobjLots.ConvertAll(Function(r) New Dictionary(Of String, String) From {
                    {"Id", r("Id")}, {"Symbol", r("Symbol")}, {"Series", r("Series")}, {"Exchange", Market.IdName("EX_", r("Exchange"))}, {"Qty", r("Qty")}, {"Price", r("Price")},
                    {"Value", Market.Txt(Market.Dec(r("Price")) * CLng(r("Qty")))}, {"Token", r("Token")}, {"Sauda Date", r("SaudaDate")}, {"Buy/Sell", If(r("BuySell") = "BUY", "1", "2")}})
                Return Reply.List("", mstrScriptColumns, lobjRows) & "~" & CStr(HoldingOf(lobjLots))
            End SyncLock
        End Function
    End Module

End Namespace
