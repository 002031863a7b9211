' Makes sure three SQL Server views over the margin and start-of-day position tables exist in a
' user's database, and creates any that are missing. CheckViews opens a connection for the user
' when none is passed in. It then tests each view in a fixed order with DoesViewExist and hands
' missing names to CreateView. CreateView picks the CREATE VIEW text by name and runs it on the
' same connection. Both methods report failure as False and write the exception message to the log
' instead of throwing, except where a Nothing view name reaches CreateView.
Imports Utilities
Imports System.Data.SqlClient
Imports Infrastructure
Imports Constants
Public Class NetPositions
    Public Shared mstrAppPath As String

    ''' <summary>
    ''' Creates the net-position views that are missing. Record type 0 covers all three; a view ID
    ''' covers only that view and returns its creation result at once. With checking off it returns
    ''' True without touching the database.
    ''' </summary>
    Public Shared Function CheckViews(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pintRecordType As Integer = 0, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        ' Starts as False and holds only the most recent CreateView result. It is copied to
        ' ReturnValue only when the view just handled is the one the caller asked for.
        Dim IsCreated As Boolean
        ' Read only after a jump to labelForReturnTrueCondition, so it always carries the creation
        ' result of the single requested view.
        Dim ReturnValue As Boolean
        ' Counts views examined, whether or not they existed or were created. It is compared with
        ' 3 below to tell whether all three checks ran.
        Dim intCount As Integer = 0
        ' The flag defaults to False, so a call that leaves out the last argument gets True
        ' without any database access and without a connection being opened.
        If pblnCheckTable = True Then
            Try
                ' Because pobjConnection is passed ByRef, a connection opened here goes back to
                ' the caller, who then owns it. If it stays Nothing, the check on the next line
                ' skips everything and the function returns False.
                If pobjConnection Is Nothing Then Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, General.DATABASE_TRANSACTION, pstrAppPath, "")
                If Not pobjConnection Is Nothing Then
                    ' VVNetPosition is checked first because the other two views select from it,
                    ' and SQL Server rejects a view whose source does not exist yet.
                    If Utilities.LocalDbUtilitySQL.DoesViewExist(General.VIEW_VVNETPOSITON, pobjConnection) = False Then
                        ' A missing view is created only for record type 0 or its own ID.
                        ' Otherwise it is skipped but still counted.
                        If pintRecordType = 0 OrElse pintRecordType = General.VIEW_VVNETPOSITON_ID Then
                            ' Under record type 0 a failure here does not stop the loop. It only
                            ' shows up in the final existence recheck, which then returns False.
                            IsCreated = CreateView(pobjConnection, General.VIEW_VVNETPOSITON)
                        End If
                        ' Counted even when creation was skipped or failed, so the count means
                        ' "checked", not "present".
                        intCount = intCount + 1
                        ' This point is reached only when the requested view was missing. If that
                        ' view already exists, the checks carry on and end in True.
                        If pintRecordType = General.VIEW_VVNETPOSITON_ID Then
                            ReturnValue = IsCreated
                            ' Jumping out of the Try and past the End If is allowed in VB because
                            ' it leaves the block and does not enter one. The function returns the
                            ' creation result without checking the remaining views.
                            GoTo labelForReturnTrueCondition
                        End If
                    Else
                        ' The view already exists, so nothing is created and the count moves on.
                        intCount = intCount + 1
                    End If
                    ' Only record type 0 or this view's ID can create VVNetPosition. A caller who
                    ' asks for this view alone therefore gets True only if VVNetPosition is
                    ' already present, because this view selects from it.
                    If Utilities.LocalDbUtilitySQL.DoesViewExist(General.VIEW_VVSCRIPTWISENETPOSITION, pobjConnection) = False Then
                        If pintRecordType = 0 OrElse pintRecordType = General.VIEW_VVSCRIPTWISENETPOSITION_ID Then
                            ' CreateView fails and returns False if VVNetPosition is still missing
                            ' at this point, for example because its own creation just failed
                            ' under record type 0.
                            IsCreated = CreateView(pobjConnection, General.VIEW_VVSCRIPTWISENETPOSITION)
                        End If
                        ' Incremented whether or not the view was created, as in the first block.
                        intCount = intCount + 1
                        ' Example: with the VVScriptWiseNetPosition ID requested and that view
                        ' missing, the first block only adds to the count. This block then creates
                        ' the view and returns its result, and the client-wise check never runs.
                        If pintRecordType = General.VIEW_VVSCRIPTWISENETPOSITION_ID Then
                            ReturnValue = IsCreated
                            ' Leaves the Try the same way as the first block, so the third view is
                            ' not examined.
                            GoTo labelForReturnTrueCondition
                        End If
                    Else
                        ' Already present, so the count moves on to the client-wise check.
                        intCount = intCount + 1
                    End If
                    ' Last in order and, like the script-wise view, built on VVNetPosition. It is
                    ' created only under record type 0 or its own ID.
                    If Utilities.LocalDbUtilitySQL.DoesViewExist(General.VIEW_VVCLIENTWISENETPOSITION, pobjConnection) = False Then
                        If pintRecordType = 0 OrElse pintRecordType = General.VIEW_VVCLIENTWISENETPOSITION_ID Then
                            ' Under record type 0 this runs after the attempt to create
                            ' VVNetPosition, so the source view normally exists by now.
                            IsCreated = CreateView(pobjConnection, General.VIEW_VVCLIENTWISENETPOSITION)
                        End If
                        ' After this increment every path has added exactly three, unless one of
                        ' the earlier jumps already left.
                        intCount = intCount + 1
                        ' The final chance to return a single-view result. A requested ID that
                        ' matches none of the three views falls through to the count test instead.
                        If pintRecordType = General.VIEW_VVCLIENTWISENETPOSITION_ID Then
                            ReturnValue = IsCreated
                            ' Returns False when creation failed, for instance when VVNetPosition
                            ' is missing and record type 0 was not used.
                            GoTo labelForReturnTrueCondition
                        End If
                    Else
                        ' Already present, so the third and last increment.
                        intCount = intCount + 1
                    End If
                    ' Every branch adds one, so with a connection the count is always 3. Under
                    ' record type 0, all three views must exist afterwards for the return value
                    ' to be True.
                    If intCount = 3 Then
                        ' With a nonzero record type that was not missing, or that matches no
                        ' known ID, the result is True without further queries. With type 0, each
                        ' view is queried again. Example: if creating VVNetPosition failed, the
                        ' first DoesViewExist is False, AndAlso skips the other two queries, and
                        ' the result is False.
                        Return pintRecordType <> 0 OrElse (Utilities.LocalDbUtilitySQL.DoesViewExist(General.VIEW_VVNETPOSITON, pobjConnection) AndAlso Utilities.LocalDbUtilitySQL.DoesViewExist(General.VIEW_VVSCRIPTWISENETPOSITION, pobjConnection) AndAlso Utilities.LocalDbUtilitySQL.DoesViewExist(General.VIEW_VVCLIENTWISENETPOSITION, pobjConnection))
                    End If
                End If
                ' Reached only when no connection could be opened.
                Return False
            Catch ex As Exception
                ' Catches exceptions from opening the connection or from DoesViewExist.
                ' CreateView's failures are caught inside CreateView and never reach here. The
                ' label text in the message is a fixed string and does not vary by step.
                Logger.WriteLog("Error in CreateTable : " & ex.Message)
                ' Any view created before the exception stays in the database; nothing is rolled
                ' back.
                Return False
            End Try
        Else
            ' Returned straight away when checking is off, even if pobjConnection is Nothing.
            Return True
        End If
labelForReturnTrueCondition:
        ' Reached only through a GoTo. Every other path has already returned, so this yields the
        ' single-view creation result.
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Runs the CREATE VIEW for a name matched case-insensitively after trimming. An unknown name
    ''' leaves the query empty, and SqlCommand then throws on execution, which is logged and
    ''' returned as False. It also fails if the view already exists.
    ''' </summary>
    Public Shared Function CreateView(ByVal pobjConnection As SqlConnection, ByVal pstrViewName As String) As Boolean
        ' Stays empty when the name matches no case, so the command below runs with empty text and
        ' the failure is logged.
        Dim strQuery As String = ""
        Dim objCommand As SqlCommand = Nothing
        ' Calling Trim on a Nothing name throws here, before the Try, so that exception reaches
        ' the caller instead of being logged. CheckViews catches it only when the call comes
        ' through CheckViews.
        Select Case pstrViewName.Trim.ToUpper
            ' The MTM expression is the same in every branch. Example with sell amount 1000, buy
            ' amount 1500, sell quantity 10, buy quantity 15, last trade price 98 and profit/loss
            ' 20: net quantity is -5, so MTM = (1000 - 1500) - (-5 × 98) - 20 = -500 + 490 - 20 =
            ' -30. When the net quantity is 0, MTM is 0. When currentmarketbyprice has no matching
            ' row, the price is NULL and so is MTM. In the branch for segments 2 and 5 on exchange
            ' 7, market 4, the price is divided by 100 first. The last branch has no start-of-day
            ' join and sets all start-of-day columns to 0.
            Case General.VIEW_VVNETPOSITON.ToUpper
                ' Five SELECTs joined by UNION ALL, one per segment group and column set. UNION ALL
                ' keeps rows that are identical across branches. Segment 1 rows can come from a deposit
                ' branch marked 'Y' and a trading-limit branch marked 'N'. Segment 4 rows can come
                ' from a deposit branch and a trading-limit branch, both marked 'N'.
                strQuery = "CREATE view VVNetPosition as " & _
                           " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                           " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                           " MPSERIES AS Series, " & _
                           " MPExpiryDate AS ExpiryDate, " & _
                           " MPStrikePrice AS StrikePrice, " & _
                           " MPOptionType AS OptionType, " & _
                           " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                           " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                           " MPBuyDepositQuantity AS BuyQuantity, " & _
                           " MPBuyDepositAmount AS BuyAmount, " & _
                           " MPSellDepositQuantity AS SellQuantity, " & _
                           " MPSellDepositAmount AS SellAmount, " & _
                           " MPBuyDepositQuantity - MPSellDepositQuantity AS NetQuantity, " & _
                           " MPSellDepositAmount - MPBuyDepositAmount AS NetAmount, " & _
                           " MPSellDepositAmount - MPBuyDepositAmount - MPProfitLoss AS MTMAmt, " & _
                           " MPSellDepositQuantity - MPBuyDepositQuantity AS MTMQty, " & _
                           " MPBuyDepositQuantity - MPSellDepositQuantity + ISNULL(SDNetQuantity, 0) AS TotalNetQuantity, " & _
                           " MPSellDepositAmount - MPBuyDepositAmount + ISNULL(SDNetAmount, 0) AS TotalNetAmount, " & _
                           " case when MPSellDepositQuantity - MPBuyDepositQuantity <> 0 then ((MPSellDepositAmount - MPBuyDepositAmount ) - (MPSellDepositQuantity - MPBuyDepositQuantity )*CMBPLastTradePrice) -MPProfitLoss else 0 end MTM, " & _
                           " CMBPLastTradePrice CurrentMarketPrice, " & _
                           " MPProfitLoss AS ProfitLoss," & _
                           " 'Y' as INTRADELV," & _
                           "SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0),SDField1=Isnull(SDField1,0),MpAdminUsid,MpAdminLoginId " & _
                           " FROM MarginPositions  " & _
                           " LEFT OUTER JOIN StartOfDayPositions " & _
                           " ON MPUSID = StartOfDayPositions.SDUSID  " & _
                           " AND MPEXID = StartOfDayPositions.SDEXID " & _
                           " AND MPSCID = StartOfDayPositions.SDSCID " & _
                           " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                           " LEFT OUTER JOIN currentmarketbyprice  on MPEXID = cmbpExchange  AND MPSCID = cmbptoken  AND MPCNID = cmbpSegment " & _
                           " WHERE(MPCNID = 1) " & _
                           " And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0 or sdbuyquantity > 0 or sdsellquantity > 0 )  " & _
                           " AND MPROWSTATE > 0 " & _
                           " UNION ALL " & _
                           " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                           " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                           " MPSERIES AS Series, " & _
                           " MPExpiryDate AS ExpiryDate, " & _
                           " MPStrikePrice AS StrikePrice, " & _
                           " MPOptionType AS OptionType, " & _
                           " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                           " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                           " MPBuyDepositQuantity - ISNULL(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                           " MPBuyDepositAmount - ISNULL(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount, " & _
                           " MPSellDepositQuantity -ISNULL(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity, " & _
                           " MPSellDepositAmount - ISNULL(StartOfDayPositions.SDSellAmount, 0) AS SellAmount, " & _
                           " MPBuyDepositQuantity - MPSellDepositQuantity AS NetQuantity, " & _
                           " MPSellDepositAmount - MPBuyDepositAmount AS NetAmount, " & _
                           " MPSellDepositAmount - MPBuyDepositAmount - MPProfitLoss AS MTMAmt, " & _
                           " MPSellDepositQuantity - MPBuyDepositQuantity AS MTMQty, " & _
                           " MPBuyDepositQuantity - MPSellDepositQuantity AS TotalNetQuantity, " & _
                           " MPSellDepositAmount - MPBuyDepositAmount AS TotalNetAmount, " & _
                           " case when MPSellDepositQuantity - MPBuyDepositQuantity <> 0 then ((MPSellDepositAmount - MPBuyDepositAmount ) - (MPSellDepositQuantity - MPBuyDepositQuantity )*CMBPLastTradePrice) -MPProfitLoss else 0 end MTM, " & _
                           " CMBPLastTradePrice CurrentMarketPrice, " & _
                           " MPProfitLoss AS  ProfitLoss, " & _
                           " 'Y' as INTRADELV," & _
                           " SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0),SDField1=Isnull(SDField1,0),MpAdminUsid,MpAdminLoginId " & _
                           " FROM MarginPositions " & _
                           " LEFT OUTER JOIN StartOfDayPositions " & _
                           " ON MPUSID = StartOfDayPositions.SDUSID  " & _
                           " AND MPEXID = StartOfDayPositions.SDEXID  " & _
                           " AND MPSCID = StartOfDayPositions.SDSCID " & _
                           " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                           " LEFT OUTER JOIN currentmarketbyprice  on MPEXID = cmbpExchange  AND MPSCID = cmbptoken  AND MPCNID = cmbpSegment " & _
                           " WHERE(MPCNID = 3) " & _
                           " And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0 or sdbuyquantity > 0 or sdsellquantity > 0 ) " & _
                           " AND MPROWSTATE > 0  " & _
                           " UNION ALL " & _
                           " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                           " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                           " MPSERIES AS Series,  MPExpiryDate AS ExpiryDate,  " & _
                           " MPStrikePrice AS StrikePrice, " & _
                           " MPOptionType AS OptionType, " & _
                           " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                           " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                           " MPBuyDepositQuantity - ISNULL(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                           " MPBuyDepositAmount -ISNULL(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount, " & _
                           " MPSellDepositQuantity - ISNULL(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity, " & _
                           " MPSellDepositAmount - ISNULL(StartOfDayPositions.SDSellAmount, 0)AS SellAmount, " & _
                           " MPBuyDepositQuantity - MPSellDepositQuantity + ISNULL(SDNetQuantity, 0) AS NetQuantity, " & _
                           " MPSellDepositAmount - MPBuyDepositAmount + ISNULL(SDNetAmount, 0) AS NetAmount, " & _
                           " MPSellDepositAmount - MPBuyDepositAmount - MPProfitLoss AS MTMAmt, " & _
                           " MPSellDepositQuantity - MPBuyDepositQuantity AS MTMQty, " & _
                           " MPBuyDepositQuantity - MPSellDepositQuantity AS TotalNetQuantity, " & _
                           " MPSellDepositAmount - MPBuyDepositAmount AS TotalNetAmount, " & _
                           " case when MPSellDepositQuantity - MPBuyDepositQuantity <> 0 then ((MPSellDepositAmount - MPBuyDepositAmount) - ( MPSellDepositQuantity - MPBuyDepositQuantity)*CMBPLastTradePrice - MPPROFITLOSS) else 0 end MTM, " & _
                           " CMBPLastTradePrice CurrentMarketPrice, " & _
                           " MPProfitLoss AS ProfitLoss, " & _
                           " 'N' as INTRADELV ," & _
                           " SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0) ,SDField1=Isnull(SDField1,0),MpAdminUsid,MpAdminLoginId " & _
                           " FROM MarginPositions  " & _
                           " LEFT OUTER JOIN StartOfDayPositions " & _
                           " ON MPUSID = StartOfDayPositions.SDUSID " & _
                           " AND MPEXID = StartOfDayPositions.SDEXID " & _
                           " AND MPSCID = StartOfDayPositions.SDSCID " & _
                           " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                           " LEFT OUTER JOIN currentmarketbyprice on MPEXID = cmbpExchange  AND MPSCID = cmbptoken  AND CMBPSegment = MPCNID " & _
                           " WHERE(MPCNID = 4 Or MPCNID = 6) " & _
                           " And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0) " & _
                           " AND MPROWSTATE > 0 " & _
                           " UNION ALL " & _
                           " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                           " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                           " MPSERIES AS Series, " & _
                           " MPExpiryDate AS ExpiryDate, " & _
                           " MPStrikePrice AS StrikePrice, " & _
                           " MPOptionType AS OptionType, " & _
                           " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                           " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                           " MPBuyTradingLimitQuantity - ISNULL(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                           " MPBuyTradingLimitAmount - ISNULL(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount, " & _
                           " MPSellTradingLimitQuantity - ISNULL(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity, " & _
                           " MPSellTradingLimitAmount - ISNULL(StartOfDayPositions.SDSellAmount, 0) AS SellAmount, " & _
                           " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity + ISNULL(SDNetQuantity, 0) AS NetQuantity, " & _
                           " MPSellTradingLimitAmount - MPBuyTradingLimitAmount + ISNULL(SDNetAmount, 0) AS NetAmount, " & _
                           " MPSellTradingLimitAmount - MPBuyTradingLimitAmount - MPProfitLoss AS MTMAmt, " & _
                           " MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity AS MTMQty, " & _
                           " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity AS TotalNetQuantity, " & _
                           " MPSellTradingLimitAmount - MPBuyTradingLimitAmount AS TotalNetAmount, " & _
                           " case when MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity <> 0 then ((MPSellTradingLimitAmount - MPBuyTradingLimitAmount) - ( MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity)*(case when MPEXID = 7 and MPMARKETID = 4 then CMBPLastTradePrice/100 else CMBPLastTradePrice end) - MPPROFITLOSS ) else 0 end MTM, " & _
                           " CMBPLastTradePrice CurrentMarketPrice, " & _
                           " MPProfitLoss AS  ProfitLoss, " & _
                           " 'N' as INTRADELV ," & _
                           " SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0),SDField1=Isnull(SDField1,0),MpAdminUsid,MpAdminLoginId " & _
                           " FROM MarginPositions " & _
                           " LEFT OUTER JOIN StartOfDayPositions " & _
                           " ON MPUSID = StartOfDayPositions.SDUSID " & _
                           " AND MPEXID = StartOfDayPositions.SDEXID " & _
                           " AND MPSCID = StartOfDayPositions.SDSCID " & _
                           " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                           " LEFT OUTER JOIN currentmarketbyprice  on MPEXID = cmbpExchange  AND MPSCID = cmbptoken  AND cmbpSegment = MPCNID " & _
                           " WHERE(MPCNID = 2 Or MPCNID = 5) and dbo.fn_IsUSESpreadSymbol(MPEXID,mpcnid,mpscid,mpsymbol) = 0 And (MPBuyTradingLimitQuantity > 0 or MPSellTradingLimitQuantity > 0) " & _
                           " AND MPROWSTATE > 0 " & _
                           " UNION ALL " & _
                           " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                           " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                           " MPSERIES AS Series, " & _
                           " MPExpiryDate AS ExpiryDate, " & _
                           " MPStrikePrice AS StrikePrice, " & _
                           " MPOptionType AS OptionType, " & _
                           " 0 AS StartOfDayNetQuantity, " & _
                           " 0 AS StartOfDayNetAmount, " & _
                           " MPBuyTradingLimitQuantity AS BuyQuantity, " & _
                           " MPBuyTradingLimitAmount AS BuyAmount, " & _
                           " MPSellTradingLimitQuantity AS SellQuantity, " & _
                           " MPSellTradingLimitAmount AS SellAmount, " & _
                           " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity AS NetQuantity, " & _
                           " MPSellTradingLimitAmount - MPBuyTradingLimitAmount AS NetAmount, " & _
                           " MPSellTradingLimitAmount - MPBuyTradingLimitAmount -MPProfitLoss AS MTMAmt, " & _
                           " MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity AS MTMQty, " & _
                           " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity AS TotalNetQuantity, " & _
                           " MPSellTradingLimitAmount - MPBuyTradingLimitAmount AS TotalNetAmount, " & _
                           " case when MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity <> 0 then ((MPSellTradingLimitAmount - MPBuyTradingLimitAmount) - ( MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity)*CMBPLastTradePrice - MPPROFITLOSS) else 0 end MTM, " & _
                           " CMBPLastTradePrice CurrentMarketPrice, " & _
                           " MPProfitLoss AS ProfitLoss, " & _
                           " 'N' as INTRADELV ,SDBuyQuantity = 0,SDBuyAmount = 0,SDSellAmount = 0,SDSellQuantity = 0,SDField1=0,MpAdminUsid,MpAdminLoginId " & _
                           " FROM MarginPositions " & _
                           " LEFT OUTER JOIN currentmarketbyprice  on MPEXID = cmbpExchange  AND MPSCID = cmbptoken  AND MPCNID = cmbpSegment " & _
                           " WHERE (MPCNID = 1 OR MPCNID = 4) And (MPBuyTradingLimitQuantity > 0 or MPSellTradingLimitQuantity > 0) " & _
                           " AND MPROWSTATE > 0  "

            ' Totals VVNetPosition per instrument. UserId is shown as 0, but the grouping still
            ' includes it, so each user keeps a separate row. Grouping by INTRADELV keeps intraday
            ' and delivery totals apart, and grouping by CurrentMarketPrice gives one row per
            ' price value. SUM skips NULL MTM values and yields NULL only when every value in the
            ' group is NULL.
            Case General.VIEW_VVSCRIPTWISENETPOSITION.ToUpper
                ' The only columns exposed are the ones listed here. MTMAmt, MTMQty, the SD
                ' columns and the admin columns from VVNetPosition are not passed on. Example: two
                ' VVNetPosition rows for the same user, token and INTRADELV 'N' with BuyQuantity
                ' 10 and 5 come out as one row with BuyQuantity 15 and UserId 0.
                strQuery = " CREATE view VVScriptWiseNetPosition as " & _
                " Select 0 UserId,USERBackOfficeId,Identifier,exchange,market,segment,token,InstrumentName,Symbol,Series,ExpiryDate, StrikePrice,OptionType," & _
                " sum(StartOfDayNetQuantity) StartOfDayNetQuantity,sum(StartOfDayNetAmount) StartOfDayNetAmount," & _
                " sum(BuyQuantity) BuyQuantity,sum(BuyAmount) BuyAmount, sum(SellQuantity) SellQuantity,sum(SellAmount) SellAmount,sum(NetQuantity) NetQuantity," & _
                " sum(NetAmount) NetAmount,sum(TotalNetQuantity) TotalNetQuantity, sum(TotalNetAmount) TotalNetAmount,sum(MTM) MTM,CurrentMarketPrice,sum(ProfitLoss) ProfitLoss," & _
                " INTRADELV FROM VVNetPosition " & _
                " Group by userid,USERBackOfficeId,exchange,market,segment,token,InstrumentName,Identifier,Symbol,Series,ExpiryDate, StrikePrice, OptionType, CurrentMarketPrice, INTRADELV"

            ' Totals VVNetPosition per client, exchange, market, segment, Identifier and INTRADELV
            ' across all instruments, so the instrument columns and the price come back as NULL.
            ' VVNetPosition must exist before this view is created.
            Case General.VIEW_VVCLIENTWISENETPOSITION.ToUpper
                ' Unlike the script-wise view, the real UserId is kept. Example: one user holding
                ' two tokens in the same segment under INTRADELV 'N', with MTM 40 and -15, gives a
                ' single row with MTM 25 and a NULL token.
                strQuery = " Create view VVClientWiseNetPosition as " & _
                        " Select UserId,USERBackOfficeId,Identifier,exchange,market,segment,null token,null InstrumentName,null Symbol,null Series," & _
                        "null ExpiryDate,  null StrikePrice,null OptionType,  sum(StartOfDayNetQuantity) StartOfDayNetQuantity,sum(StartOfDayNetAmount) StartOfDayNetAmount, " & _
                        " sum(BuyQuantity) BuyQuantity,sum(BuyAmount) BuyAmount,  sum(SellQuantity) SellQuantity,sum(SellAmount) SellAmount,sum(NetQuantity) NetQuantity, " & _
                        " sum(NetAmount) NetAmount,sum(TotalNetQuantity) TotalNetQuantity,  sum(TotalNetAmount) TotalNetAmount,sum(MTM) MTM,null CurrentMarketPrice,sum(ProfitLoss) ProfitLoss, " & _
                        " INTRADELV  FROM VVNetPosition " & _
                        " Group by UserId,USERBackOfficeId,exchange,market,segment,Identifier,INTRADELV"
        End Select

        ' The command runs directly on the caller's connection, with no transaction of its own. A
        ' view created here stays in place whatever the caller does afterwards.
        Try
            ' CreateCommand only builds the command object. It needs no open connection, but
            ' ExecuteNonQuery below does.
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = strQuery
            ' A closed connection, empty text, an existing view or a missing source table all
            ' throw here. The Catch below turns each case into a logged False.
            objCommand.ExecuteNonQuery()
            ' True means the statement ran without error; the view is not read back to confirm it.
            Return True
        Catch ex As Exception
            ' Only the message is logged, not the view name, so which view failed is not shown in
            ' the log.
            Logger.WriteLog("Error in CreateView : " & ex.Message)
            Return False
        Finally
            ' Only the local reference is cleared. The connection is left open and stays with the
            ' caller.
            If objCommand IsNot Nothing Then objCommand = Nothing
        End Try
    End Function

End Class
