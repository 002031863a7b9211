' Keeps one user's trade records in a Trades table of that user's transaction database and turns
' incoming trade messages into rows of it. The setup methods (OpenTable, CheckView, CheckFunction,
' CheckProcedures) create the table, an average-price view, a spread-symbol function and two
' trade-file procedures, each one only when it is missing. SetTrade splits a message into records
' and fills the instance array CurrentTrade for each record, often completing it from the matching
' order. GetInsertQuery then reads that same array to build the insert. PerformDeltaDownload pulls
' trade batches from a server, feeds them to SetTrade and resumes from the TRID that SetTrade left
' in CurrentTrade, so that array is state shared between calls; SetTrade holds SyncLock Me while
' it works.
Imports Utilities
Imports Utilities.LocalDbUtilitySQL
Imports Constants
Imports Constants.General
Imports Constants.StockConstants
Imports Infrastructure
Imports CommonDialog

''' <summary>
''' Instance members work on this instance's CurrentTrade buffer and message collection. The Shared
''' members set up schema objects or run single queries, so they can't touch CurrentTrade.
''' </summary>
Public Class Trade
    Public Event TradeMessage(ByVal pstrTradeInteractiveMessage As String)
    ''' <summary>
    ''' SetTrade treats a message that begins with one of these three values, or with 0, followed by
    ''' COLUMNSEPARATOR as carrying a header record, and drops that record before parsing.
    ''' </summary>
    Public Const NO_TRADE_DOWNLOAD As Integer = 3
    Public Const DELTA_TRADE_DOWNLOAD As Integer = 4
    Public Const FULL_TRADE_DOWNLOAD As Integer = 5
    ''' <summary>
    ''' Holds the messages built by SaveTradeMessage. SetTrade creates it on first use and
    ''' ClearMessages replaces it, so Messages returns Nothing until one of those has run.
    ''' </summary>
    Private mobjMessages As Collection
    ''' <summary>
    ''' Text of the last exception caught by SetTrade or PerformDeltaDownload. Both reset it to
    ''' Nothing when they start, so it reflects only the latest call.
    ''' </summary>
    Private mstrErrorMessage As String
    ''' <summary>
    ''' Handed to every Order that SetTrade creates to look up a parent order. Only the
    ''' GetDataForStocks property sets it; PerformDeltaDownload's argument does not.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Application path passed to OpenUserSpecificDatabase whenever this class opens a connection
    ''' itself. It is Shared by all instances, so it must be set before OpenTable, the Check methods
    ''' or SetTrade open anything.
    ''' </summary>
    Public Shared mstrAppPath As String

#Region "Enumerations"
    ''' <summary>
    ''' Slot layout of CurrentTrade. Slot 0 holds the incoming message identifier and has no table
    ''' column. Slots 1 to 54 follow the Trades column order exactly, because
    ''' GetPreEditTradeUsingTradeId and both GetTrade overloads copy reader column I-1 into slot I.
    ''' Adding or moving a column therefore means changing the CREATE TABLE text, this enum,
    ''' GetNames and GetInsertQuery together.
    ''' </summary>
    Public Enum TRADES
        MessageIdentifier
        TRID
        TRExchange
        TRMarket
        TRSegment
        TRNSEToken
        TRBSEToken
        TRToken
        TRISIN
        Identifier
        TRInstrumentType
        TRSymbol
        TRSeries
        TRExpiryDate
        TRStrikePrice
        TROptionType
        TRType
        TRLogTime
        TRAlphaChar
        TRTransactionCode
        TRErrorCode
        TRUSID
        TRUSBackOfficeId
        TRNumber
        TRBuySellIndicator
        TRVolume
        TRPrice
        TROrderNumber
        TRBrokerId
        TRTraderId
        TROrginalVolume
        TROriginalDisclosedVolume
        TRRemainingVolume
        TRDisclosedVolumeRemaining
        TRVolumeFilledToday
        TRTradeTime
        TRCounterOrderNumber
        TRCounterBroker
        TRAdminUsId
        TRAdminUSBackOfficeId
        TRCreatedBy
        TRCreatedByLoginId
        TRCreatedAt
        TRLastUpdatedBy
        TRLastUpdatedByLoginId
        TRLastUpdatedAt
        TRFIELD1
        TRFIELD2
        TRFIELD3
        TRFIELD4
        TRROWSTATE
        TRErrorMessage
        TROldUsBackOfficeId
        TROldParticipantCode
        TRParticipantCode
        ''' <summary>
        ''' Equals TRParticipantCode, the last slot. Loops To TRADES.SIZE therefore cover every
        ''' column, and ReDim CurrentTrade(54) gives 55 elements, slot 0 included.
        ''' </summary>
        SIZE = 54
    End Enum
    ''' <summary>
    ''' Field positions of a confirmation record inside a message: field 0 is the message identifier
    ''' and these values index fields 1 to 34. The literal indexes SetTrade passes to getField for
    ''' confirmation, stop and modification records match these values, for example 2 for TRID, 11
    ''' for the order number and 32 for the new back-office id.
    ''' </summary>
    Public Enum TradesConfirmation
        TRTransactionCode = 1
        TRID
        TRExchange
        TRMarket
        TRToken
        TRLogTime
        TRErrorCode
        TRNumber
        TRVolume
        TRPrice
        TROrderNumber
        TRRemainingVolume
        TRDisclosedVolumeRemaining
        TRVolumeFilledToday
        TRTradeTime
        TRAdminUSId
        TRAdminUSBackOfficeId
        TRCreatedBy
        TRCreatedByLoginId
        TRCreatedAt
        TRLastUpdatedBy
        TRLastUpdatedByLoginId
        TRLastUpdatedAt
        TRFIELD1
        TRFIELD2
        TRFIELD3
        TRFIELD4
        TRROWSTATE
        TRErrorMessage
        TROEID
        TRNewUsId
        TRNewBackOfficeId
        TROldParticipantCode
        TRNewParticipantCode
        ''' <summary>
        ''' Equals TRNewParticipantCode, the highest field index in this layout.
        ''' </summary>
        Size = 34
    End Enum
    ''' <summary>
    ''' Same positions as TradesConfirmation, without a Size member. SetTrade's stop-notification
    ''' branch reads indexes from this layout: 3, 4, 5, 11, 15, 18 to 28, 31 and 32.
    ''' </summary>
    Public Enum OnStopNotification
        TRTransactionCode = 1
        TRID
        TRExchange
        TRMarket
        TRToken
        TRLogTime
        TRErrorCode
        TRNumber
        TRVolume
        TRPrice
        TROrderNumber
        TRRemainingVolume
        TRDisclosedVolumeRemaining
        TRVolumeFilledToday
        TRTradeTime
        TRAdminUSId
        TRAdminUSBackOfficeId
        TRCreatedBy
        TRCreatedByLoginId
        TRCreatedAt
        TRLastUpdatedBy
        TRLastUpdatedByLoginId
        TRLastUpdatedAt
        TRFIELD1
        TRFIELD2
        TRFIELD3
        TRFIELD4
        TRROWSTATE
        TRErrorMessage
        TROEID
        TRNewUsId
        TRNewBackOfficeId
        TROldParticipantCode
        TRNewParticipantCode
    End Enum
    ''' <summary>
    ''' A shorter layout numbered from 1, in which the order number sits at 7, the trade time at 8
    ''' and TROEID at 22. Its positions differ from TradesConfirmation after TRLogTime, so its
    ''' values can't stand in for the indexes the other two layouts use.
    ''' </summary>
    Public Enum OnStopNotification1
        TRTransactionCode = 1
        TRId
        TRExchange
        TRMarket
        TRToken
        TRLogTime
        TROrderNumber
        TRTradeTime
        TRAdminUsId
        TRAdminUSBackOfficeId
        TRCreatedBy
        TRCreatedByLogin
        TRCreatedAt
        TRLastUpdatedBy
        TRLastUpdatedByLogin
        TRLastUpdatedAt
        TRField1
        TRField2
        TRField3
        TRField4
        TRRowState
        TROEID
    End Enum
#End Region

    ''' <summary>
    ''' Working copy of one trade, indexed by TRADES. SetTrade, both GetTrade overloads and
    ''' GetPreEditTradeUsingTradeId replace it with ReDim; GetInsertQuery, SetFieldValue,
    ''' GetFieldValue and TRId read it. After SetTrade it holds the last record handled, and
    ''' PerformDeltaDownload uses that record as its resume point.
    ''' </summary>
    Private CurrentTrade() As String

    ''' <summary>
    ''' Writes one slot with no bounds or null check. CurrentTrade must already be sized, by a load
    ''' or by SetTrade, and an index above 54 throws IndexOutOfRangeException.
    ''' </summary>
    Public Sub SetFieldValue(ByVal pintTradeField As Integer, ByVal pstrValue As String)
        CurrentTrade(pintTradeField) = pstrValue
    End Sub

    ''' <summary>
    ''' Returns Nothing for a missing buffer, for an index past its end and for a slot that was
    ''' never filled, so callers can't tell these cases apart.
    ''' </summary>
    Public Function GetFieldValue(ByVal pintTradeField As Integer) As String
        If Not CurrentTrade Is Nothing Then
            If CurrentTrade.Length > pintTradeField Then
                Return CurrentTrade(pintTradeField)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds the Trades DDL and hands it to CreateUserSpecificTable together with the user id,
    ''' DATABASE_TRANSACTION and TABLE_TRADES. Only when that call reports success does it add an
    ''' index on TROrderNumber, the column that GetTrade's order-keyed lookup filters on. Any
    ''' exception, including one from the index step, is logged and returns False.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim saColumns(54) As String
        Dim sbQuery As New System.Text.StringBuilder
        ' Column order must match the TRADES enum from TRID to TRParticipantCode, because readers
        ' copy columns by position; the enum's TRExchange slot is stored in the TRSource column.
        ' TRID is the clustered primary key, so a second row with the same TRID can't be inserted,
        ' and SetTrade checks DoesTradeExist before each insert.
        sbQuery.Append("CREATE TABLE Trades ( TRID bigint  PRIMARY KEY CLUSTERED, TRSource int NOT NULL, TRMarket int NOT NULL, ")
        sbQuery.Append(" TRSegment int NOT NULL, TRNSEToken bigint NOT NULL, TRBSEToken bigint NOT NULL, TRToken bigint NOT NULL, TRISIN varchar(30), ")
        sbQuery.Append(" Identifier varchar(30), TRInstrumentType varchar(14), TRSymbol varchar(14) NOT NULL, TRSeries varchar(2), TRExpiryDate bigint, TRStrikePrice bigint, ")
        ' TRAlphaChar is NOT NULL and two characters wide. SetTrade fills it with the first two
        ' characters of the order's symbol.
        sbQuery.Append(" TROptionType varchar(2) NULL, TRType int , TRLogTime bigint NOT NULL, TRAlphaChar varchar(2) NOT NULL, TRTransactionCode int NOT NULL, TRErrorCode int NOT NULL, ")
        sbQuery.Append(" TRUSID bigint NOT NULL, TRUSBackOfficeId varchar(30) NOT NULL, TRNumber bigint NOT NULL, TRBuySellIndicator int NOT NULL, TRVolume bigint NOT NULL, TRPrice bigint NOT NULL, ")
        sbQuery.Append(" TROrderNumber bigint NOT NULL, TRBrokerId varchar(14) NOT NULL, TRTraderId varchar(50), TROrginalVolume bigint NOT NULL, TROriginalDisclosedVolume bigint NOT NULL, TRRemainingVolume bigint NOT NULL, ")
        sbQuery.Append(" TRDisclosedVolumeRemaining bigint NOT NULL, TRVolumeFilledToday bigint NOT NULL, TRTradeTime bigint NOT NULL, TRCounterOrderNumber bigint NOT NULL, TRCounterBroker varchar(14), TRAdminUsId bigint, ")
        sbQuery.Append(" TRAdminUSBackOfficeId varchar(30), TRCreatedBy bigint NOT NULL, TRCreatedByLoginId varchar(30) NOT NULL, TRCreatedAt datetime NULL, TRLastUpdatedBy bigint, TRLastUpdatedByLoginId varchar(30), TRLastUpdatedAt datetime, ")
        sbQuery.Append(" TRFIELD1 bigint, TRFIELD2 datetime, TRFIELD3 varchar(30), TRFIELD4 varchar(254), TRROWSTATE bigint NOT NULL, TRErrorMessage varchar(254), TROldUsBackOfficeId varchar(50), TROldParticipantCode varchar(50), TRParticipantCode varchar(50) );")
        Try
            If sbQuery.ToString <> "" Then
                ' CreateUserSpecificTable decides success. A False result skips the index and
                ' returns False, so OpenTable reports a failure.
                If LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, sbQuery.ToString, DATABASE_TRANSACTION, TABLE_TRADES) Then
                    Dim objCommand As SqlClient.SqlCommand = pobjConnection.CreateCommand
                    ' Runs on the same connection that created the table. If it throws, the table
                    ' stays in place without the index and the Catch returns False.
                    objCommand.CommandText = "CREATE INDEX IDX_TROrdernumber ON TRADES(TROrdernumber)"
                    objCommand.ExecuteNonQuery()
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        Finally
            sbQuery = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates MyAvgTrades, with one row per token, source, market and order number over live rows
    ''' (TRROWSTATE &gt; 0) that have transaction code 2222. Each row gives the volume-weighted
    ''' average price and the summed volume. The view selects from Trades, so OpenTable must have
    ''' created the table before CheckView runs.
    ''' </summary>
    Private Shared Function CreateView(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim cmdView As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        Try
            ' The average is SUM(price*volume) / SUM(volume); a zero total volume is divided by 1
            ' instead. The result is then divided by 100 for market 4 only. Example: fills of
            ' 10000 x 5 and 10200 x 5 give 101000 / 10 = 10100, reported as 101.00 in market 4 and
            ' as 10100 elsewhere. TBTradedQty is the plain volume sum, 10 here.
            Dim qryView As String = " Create View MyAvgTrades  as  Select trToken as Vtoken ,trsource as Vsource,trmarket as Vmarket,trordernumber as Vordernumber, sum(trprice*trvolume) / (case sum(trvolume) when 0 then 1 else sum(trvolume) end ) / (case when trmarket = 4 then 100.0000 else  1.0000 end) as TRAvgTradePrice ,TBTradedQty=sum(trvolume) from TRADES  where(trrowstate > 0 And trtransactioncode = 2222)  group by trToken,trsource,trmarket,trordernumber"
            With cmdView
                .Connection = pobjConnection
                .CommandType = CommandType.Text
                .CommandText = qryView
                .ExecuteNonQuery()
            End With
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateView : " & ex.Message)
            Return False
        Finally
            If cmdView IsNot Nothing Then cmdView = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Creates a procedure that returns trades for a trade file incrementally and keeps its
    ''' high-water mark in TRADEFILELOG. It takes only live rows with transaction code 2222 for
    ''' which fn_IsUSESpreadSymbol returns 0, and its result sets keep only rows whose
    ''' TRUSBACKOFFICEID is OWN in any letter case. CheckFunction must have created that function
    ''' before the procedure is run.
    ''' </summary>
    Private Shared Function CreateProTradeFileProcedure(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim sb As New System.Text.StringBuilder
        Dim cmdStd As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        Try
            sb.Append(" Create PROCEDURE PRC_PRO_CREATE_TRADE_FILE_AXIS ")
            ' When @pa_updateselectflag is 1, the procedure only sets TFL_ROWSTATE to 1 on the log
            ' row for @pa_lasttradeid and returns no rows. Any other value takes the select path.
            sb.Append(" @pa_updateselectflag int,    ")
            sb.Append(" @pa_lasttradeid bigint       ")
            sb.Append(" AS       ")
            sb.Append(" DECLARE @@GBLPREVTRID INTEGER        ")
            sb.Append(" DECLARE @@GBLCURTRID INTEGER        ")
            sb.Append(" BEGIN ")
            sb.Append(" if @pa_updateselectflag = 1        ")
            sb.Append(" Begin ")
            sb.Append(" UPDATE TRADEFILELOG  ")
            sb.Append(" SET TFL_ROWSTATE = 1  ")
            sb.Append(" WHERE TFL_TRID=@pa_lasttradeid   ")
            sb.Append(" End  ")
            sb.Append(" Else  ")
            sb.Append(" BEGIN  ")
            sb.Append(" SET @@GBLPREVTRID=0  SET @@GBLCURTRID=0       ")
            ' The select path creates TRADEFILELOG on first use, so the log table needs no
            ' separate setup. TFL_ID is an identity column, and the row with the highest TFL_ID
            ' holds the last mark handed out.
            sb.Append(" IF NOT EXISTS( SELECT * FROM SYSOBJECTS WHERE XTYPE='U' AND NAME LIKE 'TRADEFILELOG')       ")
            sb.Append(" BEGIN  ")
            sb.Append(" CREATE TABLE TRADEFILELOG  (       ")
            sb.Append(" TFL_ID INTEGER IDENTITY,  TFL_TRID INTEGER,      ")
            sb.Append(" TFL_DATETIME DATETIME DEFAULT GETDATE(),     ")
            sb.Append(" TFL_ROWSTATE INTEGER DEFAULT 0  )   ")
            sb.Append(" End  ")
            ' @@GBLPREVTRID is still 0 at this point, so this finds the highest qualifying TRID
            ' overall, before the previous mark is read.
            sb.Append(" SELECT @@GBLCURTRID=MAX(TRID) FROM TRADES     ")
            sb.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222 AND TRID > @@GBLPREVTRID  and upper(TRUSBACKOFFICEID)='OWN' and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 ")
            sb.Append(" SELECT @@GBLPREVTRID=TFL_TRID FROM TRADEFILELOG      ")
            sb.Append(" WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )    ")
            ' First-run case: trades exist and the log holds no prior mark. The procedure logs the
            ' current maximum, returns it as a one-value result set, and then returns every
            ' qualifying trade with no TRID floor.
            sb.Append(" IF (ISNULL(@@GBLCURTRID,0)>0 and isnull(@@GBLPREVTRID,0)=0)  ")
            sb.Append(" BEGIN  ")
            sb.Append(" INSERT INTO TRADEFILELOG (TFL_TRID) VALUES (ISNULL(@@GBLCURTRID,0))     ")
            sb.Append(" SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,     ")
            sb.Append(" DEALERID=TRADMINUSBACKOFFICEID,       ")
            ' The expiry is stored as seconds since 1970-01-01. SYMBOL appends it rendered with
            ' style 109 and cut to 11 characters, and EXPIRYDATE renders the same value with style
            ' 106.
            sb.Append(" SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),     ")
            ' BUYSELL is 'B' only for indicator '1'; every other value, NULL included, becomes
            ' 'S'.
            sb.Append(" BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1' THEN 'B' ELSE 'S' END,       ")
            ' PRICE divides the stored integer price by 10000. TRADEVALUE multiplies volume by
            ' that price and by the contract's BCCMarketLot, or by 1000 when the left join finds
            ' no contract. Example: volume 2 at stored price 745000 gives 2 * 74.5 * 1000 =
            ' 149000.
            sb.Append(" ORDERNO=TRORDERNUMBER,  TRADENO=TRNumber,  QTY=TRVolume,PRICE=TRPRICE/10000.0,       ")
            ' TRADETIME adds 19800 seconds (5 h 30 min) to the stored epoch seconds before
            ' formatting with style 113; EXPIRYDATE gets no such offset.
            sb.Append(" TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR,DATEADD(s,TRTRADETIME+19800,'01-01-1970') ,113),      ")
            sb.Append(" EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,106)       ")
            sb.Append(" FROM TRADES ")
            ' NOLOCK reads without shared locks, so rows from transactions that have not committed
            ' yet can appear in the result.
            sb.Append(" With (NOLOCK)  ")
            sb.Append(" left outer join Masters_Express.dbo.bsecurrencycontracts ON TRToken = BCCToken   ")
            sb.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222 AND        ")
            sb.Append(" upper(TRUSBACKOFFICEID)='OWN'  and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0  ")
            sb.Append(" End  ")
            ' Later runs. The procedure reads the last logged mark, finds the highest live 2222
            ' TRID above it that passes the spread check, and logs that id if there is one. It
            ' then returns that maximum (0 when nothing is new) followed by the OWN rows above the
            ' previous mark. Example: with a last mark of 500 and new trades 501 to 520, it logs
            ' 520 and returns 520 and those rows, and the next call starts above 520.
            sb.Append(" Else  ")
            sb.Append(" Begin  ")
            sb.Append(" SELECT @@GBLPREVTRID=TFL_TRID      ")
            sb.Append(" FROM TRADEFILELOG WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )       ")
            sb.Append(" SELECT @@GBLCURTRID =MAX(TRID) FROM TRADES WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222 and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 AND TRID > @@GBLPREVTRID   ")
            ' When nothing is new, no log row is added, so the mark stays where it was and the
            ' same floor is used on the next call.
            sb.Append(" IF ISNULL(@@GBLCURTRID,0)>0   ")
            sb.Append(" BEGIN  ")
            sb.Append(" INSERT INTO TRADEFILELOG (TFL_TRID) VALUES ( ISNULL(@@GBLCURTRID,0))   ")
            sb.Append(" End ")
            sb.Append(" SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,       ")
            sb.Append(" DEALERID=TRADMINUSBACKOFFICEID,  SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),   BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR', ")
            sb.Append(" BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1' THEN 'B'ELSE 'S' END,   ")
            sb.Append(" ORDERNO=TRORDERNUMBER,TRADENO=TRNumber,QTY=TRVolume,PRICE=			 ")
            sb.Append(" TRPRICE/10000.0,TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR,DATEADD(s,TRTRADETIME+19800,'01-01-1970') ,113),EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,106)  FROM TRADES  ")
            sb.Append(" WITH (NOLOCK)  left outer join Masters_Express.dbo.bsecurrencycontracts on (TRToken = BCCToken)   ")
            sb.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222 AND upper(TRUSBACKOFFICEID)='OWN' and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 AND TRID > @@GBLPREVTRID  ")
            sb.Append(" End ")
            sb.Append(" End ")
            sb.Append(" End ")
            ' ExecuteNonQuery on this text only defines the procedure; nothing inside it runs
            ' here. If a procedure with that name already exists, the CREATE throws and the method
            ' logs and returns False, which is why CheckProTradeFileProcedure tests for it first.
            With cmdStd
                .Connection = pobjConnection
                .CommandType = CommandType.Text
                .CommandText = sb.ToString
                .ExecuteNonQuery()
            End With
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateProcedure : " & ex.Message)
            Return False
        Finally
            If cmdStd IsNot Nothing Then cmdStd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The same incremental trade-file procedure as the PRO version, without the OWN back-office
    ''' filter. Both procedures read and write the same TRADEFILELOG table, so a mark logged by
    ''' either one sets the floor for the next call of both.
    ''' </summary>
    Private Shared Function CreateALLTradeFileProcedure(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim sb As New System.Text.StringBuilder
        Dim cmdStd As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        Try
            sb.Append(" Create PROCEDURE PRC_ALL_CREATE_TRADE_FILE_AXIS  ")
            sb.Append(" @pa_updateselectflag int,    ")
            sb.Append(" @pa_lasttradeid bigint    ")
            sb.Append(" AS    ")
            sb.Append(" DECLARE @@GBLPREVTRID INTEGER     ")
            sb.Append(" DECLARE @@GBLCURTRID INTEGER     ")
            sb.Append(" BEGIN     ")
            sb.Append(" if @pa_updateselectflag = 1     ")
            sb.Append(" Begin     ")
            sb.Append(" UPDATE TRADEFILELOG   ")
            sb.Append(" SET TFL_ROWSTATE=1   ")
            sb.Append(" WHERE TFL_TRID=@pa_lasttradeid     ")
            sb.Append(" End     ")
            sb.Append(" else    ")
            sb.Append(" BEGIN     ")
            sb.Append(" SET @@GBLPREVTRID=0  SET @@GBLCURTRID=0    ")
            sb.Append(" IF NOT EXISTS( SELECT * FROM SYSOBJECTS WHERE XTYPE='U' AND NAME LIKE 'TRADEFILELOG')    ")
            sb.Append(" BEGIN    ")
            sb.Append(" CREATE TABLE TRADEFILELOG  (     ")
            sb.Append(" TFL_ID INTEGER IDENTITY,  TFL_TRID INTEGER,   ")
            sb.Append(" TFL_DATETIME DATETIME DEFAULT GETDATE(),   ")
            sb.Append(" TFL_ROWSTATE INTEGER DEFAULT 0  )  END    ")
            ' @@GBLPREVTRID is still 0, so this is the overall highest qualifying TRID.
            sb.Append(" SELECT @@GBLCURTRID=MAX(TRID) FROM TRADES   ")
            sb.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222   ")
            sb.Append(" AND TRID > @@GBLPREVTRID  and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0   ")
            sb.Append(" SELECT @@GBLPREVTRID=TFL_TRID FROM TRADEFILELOG   ")
            sb.Append(" WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )    ")
            ' First run: the procedure logs the maximum, returns it, then returns every qualifying
            ' trade.
            sb.Append(" IF (ISNULL(@@GBLCURTRID,0)>0 and isnull(@@GBLPREVTRID,0)=0) ")
            sb.Append(" BEGIN  INSERT INTO TRADEFILELOG (TFL_TRID) VALUES (ISNULL(@@GBLCURTRID,0))   ")
            sb.Append(" SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,    ")
            sb.Append(" DEALERID=TRADMINUSBACKOFFICEID,    ")
            sb.Append(" SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),  ")
            sb.Append(" BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1' THEN 'B' ELSE 'S' END,    ")
            sb.Append(" ORDERNO=TRORDERNUMBER,  TRADENO=TRNumber,  QTY=TRVolume,PRICE=TRPRICE/10000.0,    ")
            sb.Append(" TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR,DATEADD(s,TRTRADETIME+19800,'01-01-1970') ,113),   ")
            sb.Append(" EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,106)    ")
            sb.Append(" FROM TRADES WITH (NOLOCK)  left outer join Masters_Express.dbo.bsecurrencycontracts on TRToken = BCCToken ")
            sb.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222  and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 ")
            sb.Append(" End  ")
            sb.Append(" Else ")
            sb.Append(" Begin ")
            ' Later runs: the maximum above the last mark is logged only when it is above 0. The
            ' rows returned are all qualifying rows above the previous mark, with no upper bound.
            sb.Append("  SELECT @@GBLPREVTRID=TFL_TRID   ")
            sb.Append(" FROM TRADEFILELOG WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )  ")
            sb.Append(" SELECT @@GBLCURTRID =MAX(TRID) FROM TRADES WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222   ")
            sb.Append(" AND TRID > @@GBLPREVTRID and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 ")
            sb.Append(" IF ISNULL(@@GBLCURTRID,0)>0 ")
            sb.Append("  BEGIN  INSERT INTO TRADEFILELOG (TFL_TRID) ")
            sb.Append(" VALUES ( ISNULL(@@GBLCURTRID,0))  END  SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,   ")
            sb.Append(" DEALERID=TRADMINUSBACKOFFICEID,  SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),  ")
            sb.Append(" BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1'			  ")
            sb.Append(" THEN 'B' ELSE 'S' END,  ORDERNO=TRORDERNUMBER,TRADENO=TRNumber,QTY=TRVolume,PRICE=				")
            sb.Append(" TRPRICE/10000.0,TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR,		")
            sb.Append(" DATEADD(s,TRTRADETIME+19800,'01-01-1970') ,113),EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s,		")
            sb.Append(" TREXPIRYDATE,'01-01-1970') ,106)  FROM TRADES WITH (NOLOCK)  left outer join Masters_Express.dbo.bsecurrencycontracts on (TRToken = BCCToken)  WHERE TRROWSTATE > 0 AND  ")
            sb.Append(" TRTRANSACTIONCODE = 2222  AND TRID > @@GBLPREVTRID and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 end  END  end  ")
            With cmdStd
                .Connection = pobjConnection
                .CommandType = CommandType.Text
                .CommandText = sb.ToString
                .ExecuteNonQuery()
            End With
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateProcedure : " & ex.Message)
            Return False
        Finally
            If cmdStd IsNot Nothing Then cmdStd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Defines fn_IsUSESpreadSymbol, which both trade-file procedures call per row to drop rows for
    ''' which it returns 1.
    ''' </summary>
    Private Shared Function CreateFunction(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim cmdFunc As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        Try
            ' Returns 1 only when the exchange is 7, the segment is 2 and the trimmed symbol is
            ' longer than 6 characters; otherwise it returns 0. Example: exchange 7, segment 2 and
            ' symbol ' ABCDEFG ' trim to 7 characters and give 1, while the same symbol on segment
            ' 1 gives 0. A NULL symbol makes the length test unknown, so it falls to the Else and
            ' returns 0.
            Dim qryFunc As String = "CREATE Function fn_IsUSESpreadSymbol(@pa_Exchange int,@pa_Segment int,@pa_Token bigint,@pa_Symbol varchar(20)) returns int  as  Begin  declare @@retval int  if @pa_Exchange = 7 and @pa_Segment = 2 and len(ltrim(rtrim(@pa_Symbol))) > 6  set @@retval = 1  Else  set @@retval = 0  return @@retval  end"
            With cmdFunc
                .Connection = pobjConnection
                .CommandType = CommandType.Text
                .CommandText = qryFunc
                .ExecuteNonQuery()
            End With
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateFunction : " & ex.Message)
            Return False
        Finally
            If cmdFunc IsNot Nothing Then cmdFunc = Nothing

        End Try
    End Function

#Region "Creation Methods"
    ''' <summary>
    ''' With pblnCheckTable False this does nothing and reports True. Otherwise it opens the user's
    ''' transaction database when no connection was passed; the ByRef argument then carries the new
    ''' connection back to the caller. It creates the table only if DoesTableExist reports it
    ''' missing, and it still returns True when no connection could be opened.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If pobjConnection IsNot Nothing Then
                    If Not LocalDbUtilitySQL.DoesTableExist(TABLE_TRADES, pobjConnection) Then
                        ' The result of CreateTable, including its index step, becomes the result
                        ' of this method.
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Ensures both trade-file procedures exist. AndAlso stops after a failed PRO check, so the ALL
    ''' procedure is not checked in that case. A connection opened ByRef by the first check is
    ''' reused by the second.
    ''' </summary>
    Public Shared Function CheckProcedures(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        If CheckProTradeFileProcedure(pobjConnection, plngUserIdForConnection, pblnCheckTable) AndAlso CheckALLTradeFileProcedure(pobjConnection, plngUserIdForConnection, pblnCheckTable) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Follows the same pattern as OpenTable, creating PROCEDURE_CREATE_TRADE_FILE_PRO when it is
    ''' missing. With pblnCheckTable False, or with no connection, it returns True without checking.
    ''' </summary>
    Private Shared Function CheckProTradeFileProcedure(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If pobjConnection IsNot Nothing Then
                    If Not LocalDbUtilitySQL.DoesProcedureExist(PROCEDURE_CREATE_TRADE_FILE_PRO, pobjConnection) Then
                        Return CreateProTradeFileProcedure(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CheckProTradeFileProcedure : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same rules as CheckProTradeFileProcedure, applied to PROCEDURE_CREATE_TRADE_FILE_ALL.
    ''' </summary>
    Private Shared Function CheckALLTradeFileProcedure(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If pobjConnection IsNot Nothing Then
                    If Not LocalDbUtilitySQL.DoesProcedureExist(PROCEDURE_CREATE_TRADE_FILE_ALL, pobjConnection) Then
                        Return CreateALLTradeFileProcedure(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CheckALLTradeFileProcedure : " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Creates the MyAvgTrades view when DoesViewExist reports TABLE_MyAvgTrades missing, with the
    ''' same True-when-skipped rules as OpenTable. Call it after OpenTable, because the view selects
    ''' from Trades.
    ''' </summary>
    Public Shared Function CheckView(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If pobjConnection IsNot Nothing Then
                    If Not LocalDbUtilitySQL.DoesViewExist(TABLE_MyAvgTrades, pobjConnection) Then
                        Return CreateView(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateView : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates fn_IsUSESpreadSymbol when it is missing, under the same rules. Both trade-file
    ''' procedures call this function when they run, so it should exist before either procedure is
    ''' executed.
    ''' </summary>
    Public Shared Function CheckFunction(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If pobjConnection IsNot Nothing Then
                    If Not LocalDbUtilitySQL.DoesFunctionExist(FUNCTION_IS_USE_SPREAD_SYMBOL, pobjConnection) Then
                        Return CreateFunction(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CheckFunction : " & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "Set And Get Methods"
    ''' <summary>
    ''' Loads one trade by TRID into CurrentTrade and returns it as text with four parts: a status
    ''' record, a record holding 1, a header record of column names and a record of values, joined
    ''' with COLUMNSEPARATOR and RECORDSEPARATOR. It returns the not-found text when DoesTradeExist
    ''' is False and an empty string on any exception.
    ''' </summary>
    Public Function GetPreEditTradeUsingTradeId(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngTradeId As Long) As String
        Dim lstrTradeStringArray() As String
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lobjReader As SqlClient.SqlDataReader = Nothing
        Dim lobjsbData As New System.Text.StringBuilder
        Dim lstrColumns() As String
        Try
            ' DoesTradeExist also returns False when its own query fails, so a database error
            ' reaches the caller as the not-found text.
            If Not DoesTradeExist(pobjConnection, plngTradeId) Then
                Return "1|Trade Does Not Exists in LDB|"
            End If
            Dim lstrQuery As String = "SELECT * FROM " & TABLE_TRADES & " WHERE " & Constants.TradeBean.f_Id & " = " & plngTradeId
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = lstrQuery
            lobjReader = lobjCommand.ExecuteReader()
            ' If Read finds no row, for example because the row was removed after the existence
            ' check, CurrentTrade keeps its previous contents and those are what get formatted
            ' below.
            If lobjReader.Read Then
                Console.WriteLine("Found Trade " & plngTradeId & " in LDB")
                ' ReDim discards the previous trade. Slot 0 stays Nothing because the table has no
                ' message-identifier column.
                ReDim CurrentTrade(TRADES.SIZE)
                For I As Integer = 1 To TRADES.SIZE
                    CurrentTrade(I) = GetStringValue(lobjReader.Item(I - 1))
                Next
            End If
            If lobjReader.IsClosed = False Then
                lobjReader.Close()
            End If
            lobjReader = Nothing
            lstrColumns = Me.GetNames()
            ' The status record is '0' followed by two empty fields. The header and value records
            ' after the second record cover TRID through TRAdminUSBackOfficeId, then TRFIELD1 to
            ' TRFIELD4 and TRROWSTATE. They leave out the created and updated columns and
            ' everything after TRROWSTATE.
            lobjsbData.Append("0")
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(RECORDSEPARATOR)
            lobjsbData.Append("1")
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(RECORDSEPARATOR)
            ' Header names come from GetNames, so they are the real column names, in the same
            ' order as the values written below. The two lists must change together.
            lobjsbData.Append(lstrColumns(TRADES.TRID))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRExchange))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRMarket))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRSegment))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRNSEToken))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRBSEToken))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRToken))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRISIN))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.Identifier))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRInstrumentType))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRSymbol))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRSeries))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRExpiryDate))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRStrikePrice))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TROptionType))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRType))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRLogTime))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRAlphaChar))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRTransactionCode))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRErrorCode))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRUSID))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRUSBackOfficeId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRNumber))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRBuySellIndicator))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRVolume))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRPrice))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TROrderNumber))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRBrokerId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRTraderId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TROrginalVolume))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TROriginalDisclosedVolume))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRRemainingVolume))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRDisclosedVolumeRemaining))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRVolumeFilledToday))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRTradeTime))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRCounterOrderNumber))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRCounterBroker))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRAdminUsId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRAdminUSBackOfficeId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRFIELD1))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRFIELD2))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRFIELD3))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRFIELD4))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(lstrColumns(TRADES.TRROWSTATE))

            lobjsbData.Append(RECORDSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRID))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRExchange))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRMarket))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRSegment))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRNSEToken))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRBSEToken))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRToken))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRISIN))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.Identifier))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRInstrumentType))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRSymbol))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRSeries))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRExpiryDate))
            lobjsbData.Append(COLUMNSEPARATOR)
            ' Strike price is stored scaled by 100, while -1 and empty values pass through
            ' unchanged; for example, 250000 becomes 2500. The division writes the scaled value
            ' back into CurrentTrade, so GetFieldValue returns it too afterwards. A non-numeric
            ' value throws and turns the whole result into an empty string.
            If CurrentTrade(TRADES.TRStrikePrice) <> "" AndAlso CurrentTrade(TRADES.TRStrikePrice) <> "-1" Then
                CurrentTrade(TRADES.TRStrikePrice) = CurrentTrade(TRADES.TRStrikePrice) / 100
            End If
            lobjsbData.Append(CurrentTrade(TRADES.TRStrikePrice))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TROptionType))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRType))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRLogTime))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRAlphaChar))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRTransactionCode))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRErrorCode))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRUSID))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRUSBackOfficeId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRNumber))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRBuySellIndicator))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRVolume))
            lobjsbData.Append(COLUMNSEPARATOR)
            ' Price is stored scaled by 10000 when the market equals SELRANEX_CURRENCY_VALUE and
            ' by 100 otherwise, so 745000 becomes 74.5 in that market and 7450 elsewhere. As with
            ' strike price, the scaled value replaces the stored one in CurrentTrade.
            If CurrentTrade(TRADES.TRPrice) <> "" Then
                If CurrentTrade(TRADES.TRMarket) = SELRANEX_CURRENCY_VALUE Then
                    CurrentTrade(TRADES.TRPrice) = CurrentTrade(TRADES.TRPrice) / 10000
                Else
                    CurrentTrade(TRADES.TRPrice) = CurrentTrade(TRADES.TRPrice) / 100
                End If
            End If
            lobjsbData.Append(CurrentTrade(TRADES.TRPrice))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TROrderNumber))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRBrokerId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRTraderId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TROrginalVolume))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TROriginalDisclosedVolume))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRRemainingVolume))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRDisclosedVolumeRemaining))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRVolumeFilledToday))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRTradeTime))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRCounterOrderNumber))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRCounterBroker))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRAdminUsId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRAdminUSBackOfficeId))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRFIELD1))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRFIELD2))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRFIELD3))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRFIELD4))
            lobjsbData.Append(COLUMNSEPARATOR)
            lobjsbData.Append(CurrentTrade(TRADES.TRROWSTATE))
            Return lobjsbData.ToString
        Catch ex As Exception
            ' On failure the caller gets an empty string rather than the not-found text, so an
            ' empty result signals an error.
            Logger.WriteLog("Error in  GetPreEditTradeUsingTradeId : " & ex.Message)
            Logger.WriteLog(ex.StackTrace)
            Return ""
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand = Nothing
            End If
            If lobjReader IsNot Nothing Then
                If lobjReader.IsClosed = False Then
                    lobjReader.Close()
                End If
                lobjReader = Nothing
            End If
        End Try

    End Function
    ''' <summary>
    ''' Turns CurrentTrade into an INSERT for Trades. Each slot is formatted with the numeric,
    ''' string or date helper that fits its column, and the names, values and TRADES.SIZE go to
    ''' LocalDbUtilitySQL.GetInsertQuery. Slot 0 gets neither a name nor a value. Returns an empty
    ''' string when formatting throws; SetTrade's modification branches skip the insert on that
    ''' result.
    ''' </summary>
    Private Function GetInsertQuery() As String
        Dim lstrColumns(54), lstrValues(54) As String
        lstrColumns = Me.GetNames()
        Try
            ' Every slot from TRID to TRParticipantCode is formatted, so a slot SetTrade never
            ' filled reaches its helper as Nothing.
            lstrValues(TRADES.TRID) = GetSQLNumericValue(CurrentTrade(TRADES.TRID))
            lstrValues(TRADES.TRExchange) = GetSQLNumericValue(CurrentTrade(TRADES.TRExchange))
            lstrValues(TRADES.TRMarket) = GetSQLNumericValue(CurrentTrade(TRADES.TRMarket))
            lstrValues(TRADES.TRSegment) = GetSQLNumericValue(CurrentTrade(TRADES.TRSegment))
            lstrValues(TRADES.TRNSEToken) = GetSQLNumericValue(CurrentTrade(TRADES.TRNSEToken))
            lstrValues(TRADES.TRBSEToken) = GetSQLNumericValue(CurrentTrade(TRADES.TRBSEToken))
            lstrValues(TRADES.TRToken) = GetSQLNumericValue(CurrentTrade(TRADES.TRToken))
            lstrValues(TRADES.TRISIN) = GetSQLStringValue(CurrentTrade(TRADES.TRISIN))
            lstrValues(TRADES.Identifier) = GetSQLStringValue(CurrentTrade(TRADES.Identifier))
            lstrValues(TRADES.TRInstrumentType) = GetSQLStringValue(CurrentTrade(TRADES.TRInstrumentType))
            lstrValues(TRADES.TRSymbol) = GetSQLStringValue(CurrentTrade(TRADES.TRSymbol))
            lstrValues(TRADES.TRSeries) = GetSQLStringValue(CurrentTrade(TRADES.TRSeries))
            lstrValues(TRADES.TRExpiryDate) = GetSQLNumericValue(CurrentTrade(TRADES.TRExpiryDate))
            lstrValues(TRADES.TRStrikePrice) = GetSQLNumericValue(CurrentTrade(TRADES.TRStrikePrice))
            lstrValues(TRADES.TROptionType) = GetSQLStringValue(CurrentTrade(TRADES.TROptionType))
            lstrValues(TRADES.TRType) = GetSQLNumericValue(CurrentTrade(TRADES.TRType))
            lstrValues(TRADES.TRLogTime) = GetSQLNumericValue(CurrentTrade(TRADES.TRLogTime))
            lstrValues(TRADES.TRAlphaChar) = GetSQLStringValue(CurrentTrade(TRADES.TRAlphaChar))
            lstrValues(TRADES.TRTransactionCode) = GetSQLNumericValue(CurrentTrade(TRADES.TRTransactionCode))
            lstrValues(TRADES.TRErrorCode) = GetSQLNumericValue(CurrentTrade(TRADES.TRErrorCode))
            lstrValues(TRADES.TRUSID) = GetSQLNumericValue(CurrentTrade(TRADES.TRUSID))
            lstrValues(TRADES.TRUSBackOfficeId) = GetSQLStringValue(CurrentTrade(TRADES.TRUSBackOfficeId))
            lstrValues(TRADES.TRNumber) = GetSQLNumericValue(CurrentTrade(TRADES.TRNumber))
            lstrValues(TRADES.TRBuySellIndicator) = GetSQLNumericValue(CurrentTrade(TRADES.TRBuySellIndicator))
            lstrValues(TRADES.TRVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TRVolume))
            lstrValues(TRADES.TRPrice) = GetSQLNumericValue(CurrentTrade(TRADES.TRPrice))
            lstrValues(TRADES.TROrderNumber) = GetSQLNumericValue(CurrentTrade(TRADES.TROrderNumber))
            lstrValues(TRADES.TRBrokerId) = GetSQLStringValue(CurrentTrade(TRADES.TRBrokerId))
            lstrValues(TRADES.TRTraderId) = GetSQLStringValue(CurrentTrade(TRADES.TRTraderId))
            lstrValues(TRADES.TROrginalVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TROrginalVolume))
            lstrValues(TRADES.TROriginalDisclosedVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TROriginalDisclosedVolume))
            lstrValues(TRADES.TRRemainingVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TRRemainingVolume))
            lstrValues(TRADES.TRDisclosedVolumeRemaining) = GetSQLNumericValue(CurrentTrade(TRADES.TRDisclosedVolumeRemaining))
            lstrValues(TRADES.TRVolumeFilledToday) = GetSQLNumericValue(CurrentTrade(TRADES.TRVolumeFilledToday))
            lstrValues(TRADES.TRTradeTime) = GetSQLStringValue(CurrentTrade(TRADES.TRTradeTime))
            lstrValues(TRADES.TRCounterOrderNumber) = GetSQLNumericValue(CurrentTrade(TRADES.TRCounterOrderNumber))
            lstrValues(TRADES.TRCounterBroker) = GetSQLStringValue(CurrentTrade(TRADES.TRCounterBroker))
            lstrValues(TRADES.TRAdminUsId) = GetSQLNumericValue(CurrentTrade(TRADES.TRAdminUsId))
            lstrValues(TRADES.TRAdminUSBackOfficeId) = GetSQLStringValue(CurrentTrade(TRADES.TRAdminUSBackOfficeId))
            lstrValues(TRADES.TRCreatedBy) = GetSQLNumericValue(CurrentTrade(TRADES.TRCreatedBy))
            lstrValues(TRADES.TRCreatedByLoginId) = GetSQLStringValue(CurrentTrade(TRADES.TRCreatedByLoginId))
            ' The three datetime columns (TRCreatedAt, TRLastUpdatedAt and TRFIELD2) go through
            ' GetSQLITEDateValue.
            lstrValues(TRADES.TRCreatedAt) = GetSQLITEDateValue(CurrentTrade(TRADES.TRCreatedAt))
            lstrValues(TRADES.TRLastUpdatedBy) = GetSQLNumericValue(CurrentTrade(TRADES.TRLastUpdatedBy))
            lstrValues(TRADES.TRLastUpdatedByLoginId) = GetSQLStringValue(CurrentTrade(TRADES.TRLastUpdatedByLoginId))
            lstrValues(TRADES.TRLastUpdatedAt) = GetSQLITEDateValue(CurrentTrade(TRADES.TRLastUpdatedAt))
            lstrValues(TRADES.TRFIELD1) = GetSQLNumericValue(CurrentTrade(TRADES.TRFIELD1))
            lstrValues(TRADES.TRFIELD2) = GetSQLITEDateValue(CurrentTrade(TRADES.TRFIELD2))
            lstrValues(TRADES.TRFIELD3) = GetSQLStringValue(CurrentTrade(TRADES.TRFIELD3))
            lstrValues(TRADES.TRFIELD4) = GetSQLStringValue(CurrentTrade(TRADES.TRFIELD4))
            lstrValues(TRADES.TRROWSTATE) = GetSQLNumericValue(CurrentTrade(TRADES.TRROWSTATE))
            lstrValues(TRADES.TRErrorMessage) = GetSQLStringValue(CurrentTrade(TRADES.TRErrorMessage))
            lstrValues(TRADES.TROldUsBackOfficeId) = GetSQLStringValue(CurrentTrade(TRADES.TROldUsBackOfficeId))
            lstrValues(TRADES.TROldParticipantCode) = GetSQLStringValue(CurrentTrade(TRADES.TROldParticipantCode))
            lstrValues(TRADES.TRParticipantCode) = GetSQLStringValue(CurrentTrade(TRADES.TRParticipantCode))
            ' TRADES.SIZE, 54, is the highest slot index and matches the 55-element name and value
            ' arrays.
            Return LocalDbUtilitySQL.GetInsertQuery(TABLE_TRADES, lstrColumns, lstrValues, TRADES.SIZE, True)
        Catch ex As Exception
            Logger.WriteLog("Error in GetInsertQuery : " & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Maps each TRADES slot to its TradeBean column-name constant and returns a new array on every
    ''' call, so callers may change it freely. Slot 0 is left Nothing. Slot and column names differ
    ''' in places: TRExchange maps to f_Source and TRBSEToken to f_ZalvitroToken.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim lstrColumns(54) As String
        lstrColumns(TRADES.TRID) = TradeBean.f_Id
        lstrColumns(TRADES.TRExchange) = TradeBean.f_Source
        lstrColumns(TRADES.TRMarket) = TradeBean.f_Market
        lstrColumns(TRADES.TRSegment) = TradeBean.f_Segment
        lstrColumns(TRADES.TRNSEToken) = TradeBean.f_NseToken
        lstrColumns(TRADES.TRBSEToken) = TradeBean.f_ZalvitroToken
        lstrColumns(TRADES.TRToken) = TradeBean.f_Token
        lstrColumns(TRADES.TRISIN) = TradeBean.f_Isin
        lstrColumns(TRADES.Identifier) = TradeBean.f_Identifier
        lstrColumns(TRADES.TRInstrumentType) = TradeBean.f_InstrumentType
        lstrColumns(TRADES.TRSymbol) = TradeBean.f_Symbol
        lstrColumns(TRADES.TRSeries) = TradeBean.f_Series
        lstrColumns(TRADES.TRExpiryDate) = TradeBean.f_ExpiryDate
        lstrColumns(TRADES.TRStrikePrice) = TradeBean.f_StrikePrice
        lstrColumns(TRADES.TROptionType) = TradeBean.f_OptionType
        lstrColumns(TRADES.TRType) = TradeBean.f_Type
        lstrColumns(TRADES.TRLogTime) = TradeBean.f_LogTime
        lstrColumns(TRADES.TRAlphaChar) = TradeBean.f_AlphaChar
        lstrColumns(TRADES.TRTransactionCode) = TradeBean.f_TransactionCode
        lstrColumns(TRADES.TRErrorCode) = TradeBean.f_ErrorCode
        lstrColumns(TRADES.TRUSID) = TradeBean.f_UsId
        lstrColumns(TRADES.TRUSBackOfficeId) = TradeBean.f_USBackOfficeId
        lstrColumns(TRADES.TRNumber) = TradeBean.f_Number
        lstrColumns(TRADES.TRBuySellIndicator) = TradeBean.f_BuySellindicator
        lstrColumns(TRADES.TRVolume) = TradeBean.f_Volume
        lstrColumns(TRADES.TRPrice) = TradeBean.f_Price
        lstrColumns(TRADES.TROrderNumber) = TradeBean.f_OrderNumber
        lstrColumns(TRADES.TRBrokerId) = TradeBean.f_BrokerId
        lstrColumns(TRADES.TRTraderId) = TradeBean.f_TraderId
        lstrColumns(TRADES.TROrginalVolume) = TradeBean.f_OrginalVolume
        lstrColumns(TRADES.TROriginalDisclosedVolume) = TradeBean.f_OriginalDisclosedVolume
        lstrColumns(TRADES.TRRemainingVolume) = TradeBean.f_RemainingVolume
        lstrColumns(TRADES.TRDisclosedVolumeRemaining) = TradeBean.f_DisclosedVolumeRemaining
        lstrColumns(TRADES.TRVolumeFilledToday) = TradeBean.f_VolumeFilledToday
        lstrColumns(TRADES.TRTradeTime) = TradeBean.f_TradeTime
        lstrColumns(TRADES.TRCounterOrderNumber) = TradeBean.f_CounterOrderNumber
        lstrColumns(TRADES.TRCounterBroker) = TradeBean.f_CounterBroker
        lstrColumns(TRADES.TRAdminUsId) = TradeBean.f_AdminUsId
        lstrColumns(TRADES.TRAdminUSBackOfficeId) = TradeBean.f_AdminUSBackOfficeId
        lstrColumns(TRADES.TRCreatedBy) = TradeBean.f_CreatedBy
        lstrColumns(TRADES.TRCreatedByLoginId) = TradeBean.f_CreatedByLoginId
        lstrColumns(TRADES.TRCreatedAt) = TradeBean.f_CreatedAt
        lstrColumns(TRADES.TRLastUpdatedBy) = TradeBean.f_LastUpdatedBy
        lstrColumns(TRADES.TRLastUpdatedByLoginId) = TradeBean.f_LastUpdatedByLoginId
        lstrColumns(TRADES.TRLastUpdatedAt) = TradeBean.f_LastUpdatedAt
        lstrColumns(TRADES.TRFIELD1) = TradeBean.f_Field1
        lstrColumns(TRADES.TRFIELD2) = TradeBean.f_Field2
        lstrColumns(TRADES.TRFIELD3) = TradeBean.f_Field3
        lstrColumns(TRADES.TRFIELD4) = TradeBean.f_Field4
        lstrColumns(TRADES.TRROWSTATE) = TradeBean.f_RowState
        lstrColumns(TRADES.TRErrorMessage) = TradeBean.f_ErrorMessage
        lstrColumns(TRADES.TROldUsBackOfficeId) = TradeBean.f_OldBackOfficeId
        lstrColumns(TRADES.TROldParticipantCode) = TradeBean.f_OldParticipantCode
        lstrColumns(TRADES.TRParticipantCode) = TradeBean.f_ParticipantCode
        Return lstrColumns
    End Function

    ''' <summary>
    ''' Parses and stores one message without reporting a count: the count parameter receives a
    ''' throwaway 0 and no shared command is passed.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrTradeMessage As String) As Boolean
        Return SetTrade(pobjConnection, plngUserIdForConnection, pstrTradeMessage, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' Same as above, but adds to the caller's plngCount. The count is never reset here, so it
    ''' keeps accumulating across calls.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrTradeMessage As String, ByRef plngCount As Long) As Boolean
        Return SetTrade(pobjConnection, plngUserIdForConnection, pstrTradeMessage, plngCount, Nothing)
    End Function
    ''' <summary>
    ''' Parses a trade message into records and stores each record in Trades. Records with
    ''' identifier 51 are full trade rows; the others are dispatched on their transaction code, and
    ''' most are completed from the parent order. Returns True when the loop finishes without an
    ''' exception. A throw on any record stops the remaining records, is logged and stored in
    ''' mstrErrorMessage, and the method returns False.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrTradeMessage As String, ByRef plngCount As Long, ByRef pobjCommand As SqlClient.SqlCommand) As Boolean
        Dim lintExchangeId, lintTransactionCode, lintMarketId As Integer
        Dim llngTRNumber, llngTROrderNumber, lrngToken, llngTradeId As Long
        Dim lstrOrderEntryID As String = ""
        Dim lstrTemp As String
        Dim lblnReturn As Boolean = False
        ' Serializes SetTrade calls on one instance, because every record reuses the shared
        ' CurrentTrade and mobjMessages. Other members that touch CurrentTrade do not take this
        ' lock.
        SyncLock Me
            ' Created here on first use so that SaveTradeMessage can add to it.
            If mobjMessages Is Nothing Then
                mobjMessages = New Collection
            End If
            mstrErrorMessage = Nothing
            Try
                ' OpenUserSpecificDatabase may replace the ByRef connection. On a False result,
                ' CreateTable is tried with whatever connection is now held; its result is ignored
                ' and processing continues.
                If LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "") = False Then
                    CreateTable(pobjConnection, plngUserIdForConnection)
                End If
                Dim lintIndex As Integer
                ' A message whose first field is 3, 4, 5 or 0 carries a header record, and
                ' everything up to and including the first RECORDSEPARATOR is dropped. Example:
                ' '4', COLUMNSEPARATOR, header fields, RECORDSEPARATOR, then trade records leaves
                ' only the trade records. When there is no RECORDSEPARATOR at all, the message
                ' becomes empty and nothing is stored.
                If pstrTradeMessage.StartsWith(NO_TRADE_DOWNLOAD & COLUMNSEPARATOR) Or pstrTradeMessage.StartsWith(FULL_TRADE_DOWNLOAD & COLUMNSEPARATOR) Or pstrTradeMessage.StartsWith(DELTA_TRADE_DOWNLOAD & COLUMNSEPARATOR) Or pstrTradeMessage.StartsWith("0" & COLUMNSEPARATOR) Then
                    lintIndex = pstrTradeMessage.IndexOf(RECORDSEPARATOR)
                    If lintIndex < 0 Then
                        pstrTradeMessage = ""
                    Else
                        pstrTradeMessage = pstrTradeMessage.Substring(lintIndex + 1)
                    End If
                End If
                ' RecordHelper splits the remaining text into records and fields; getRecords is
                ' read again on every pass of the loop.
                Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrTradeMessage)
                For lintCount As Integer = 0 To lobjRecordHelper.getRecords.Length - 1
                    ' Only the final record is checked for a Y or N trailer, which ends the loop
                    ' without being stored. A Y or N in field 0 of any earlier record falls
                    ' through to normal handling.
                    If lintCount = lobjRecordHelper.getRecords.Length - 1 Then
                        If lobjRecordHelper.getField(lintCount, 0) = "N" Then
                            Exit For
                        End If
                        If lobjRecordHelper.getField(lintCount, 0) = "Y" Then
                            Exit For
                        End If
                    End If
                    ' Records with one field or none are skipped.
                    If lobjRecordHelper.getRecord(lintCount).Length > 1 Then
                        ' Identifier 51 marks a complete trade row whose fields already follow the
                        ' TRADES slot order: field 0 goes to slot 0, and so on.
                        If lobjRecordHelper.getField(lintCount, 0) = "51" Then
                            ' A fresh 55-slot buffer is used for each row, so fields from the
                            ' previous record can't leak into this one.
                            ReDim CurrentTrade(54)
                            For lintCount2 As Integer = 0 To lobjRecordHelper.getRecord(lintCount).Length - 1
                                ' Fields past TRParticipantCode (index 54) are ignored, so a
                                ' longer row can't overflow the buffer; a shorter row leaves its
                                ' trailing slots Nothing.
                                If lintCount2 <= TRADES.TRParticipantCode Then
                                    CurrentTrade(lintCount2) = lobjRecordHelper.getField(lintCount, lintCount2)
                                End If
                            Next
                            ' TRID must parse as a Long or the whole call fails. A TRID that
                            ' already exists is not inserted again, so overlapping delta batches
                            ' can be replayed safely.
                            If DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(TRADES.TRID))) = False Then
                                lstrTemp = GetInsertQuery()
                                ' Only a successful insert queues a message through
                                ' SaveTradeMessage. plngCount grows in all three outcomes
                                ' (inserted, insert failed, already present), so it counts the 51
                                ' records handled rather than rows added.
                                If ExecuteInsertQuery(pobjConnection, lstrTemp, pobjCommand, False) = True Then
                                    SaveTradeMessage(pobjConnection, plngUserIdForConnection, CurrentTrade, pobjCommand)
                                    plngCount = plngCount + 1
                                Else
                                    plngCount = plngCount + 1
                                End If
                            Else
                                plngCount = plngCount + 1
                            End If
                        Else
                            ' Other records carry only part of a trade. The Order object fetches
                            ' the parent order so that instrument, side, broker and volume fields
                            ' can be copied from it.
                            Dim lobjOrder As New Order
                            lobjOrder.GetDataForStocks = mobjGetDataForStocks
                            ' llngTradeId stays 0 and is passed as such to
                            ' SetCurrentOrderUsingOrderNumber for both order lookups below.
                            llngTradeId = 0
                            ' Trade confirmations and ORDER_MIRAGE records take the same path,
                            ' except that only TRADE_CONFIRMATION queues a message below.
                            If lobjRecordHelper.getField(lintCount, 1) = TRADE_CONFIRMATION OrElse lobjRecordHelper.getField(lintCount, 1) = ORDER_MIRAGE Then 'Trade Confirmation
                                lintExchangeId = Integer.Parse(lobjRecordHelper.getField(lintCount, 3))
                                lintMarketId = Integer.Parse(lobjRecordHelper.getField(lintCount, 4))
                                lrngToken = Long.Parse(lobjRecordHelper.getField(lintCount, 5))
                                llngTROrderNumber = Long.Parse(lobjRecordHelper.getField(lintCount, 11))
                                lstrOrderEntryID = lobjRecordHelper.getField(lintCount, 24)
                                lintTransactionCode = Long.Parse(lobjRecordHelper.getField(lintCount, 1))
                                ' Looks up the parent order by order number, exchange, market,
                                ' token, transaction code and the entry id from field 24.
                                ' Afterwards, a non-Nothing order field 2 is taken to mean an
                                ' order was found.
                                lobjOrder.SetCurrentOrderUsingOrderNumber(pobjConnection, plngUserIdForConnection, llngTradeId, llngTROrderNumber, lintExchangeId, lintMarketId, lrngToken, lintTransactionCode, lstrOrderEntryID, "", True)
                                If lobjOrder.GetFieldValue(2) IsNot Nothing Then
                                    ReDim CurrentTrade(54)
                                    ' Fields 1 to 29, 31, 32 and 34 follow TradesConfirmation:
                                    ' field 31 is the new user id, 32 the new back-office id and
                                    ' 34 the new participant code.
                                    CurrentTrade(TRADES.MessageIdentifier) = lobjRecordHelper.getField(lintCount, 0)
                                    CurrentTrade(TRADES.TRID) = lobjRecordHelper.getField(lintCount, 2)
                                    CurrentTrade(TRADES.TRExchange) = lobjRecordHelper.getField(lintCount, 3)
                                    CurrentTrade(TRADES.TRMarket) = lobjRecordHelper.getField(lintCount, 4)
                                    CurrentTrade(TRADES.TRToken) = lobjRecordHelper.getField(lintCount, 5)
                                    CurrentTrade(TRADES.TRLogTime) = lobjRecordHelper.getField(lintCount, 6)
                                    CurrentTrade(TRADES.TRTransactionCode) = lobjRecordHelper.getField(lintCount, 1)
                                    CurrentTrade(TRADES.TRErrorCode) = lobjRecordHelper.getField(lintCount, 7)
                                    CurrentTrade(TRADES.TRNumber) = lobjRecordHelper.getField(lintCount, 8)
                                    CurrentTrade(TRADES.TRVolume) = lobjRecordHelper.getField(lintCount, 9)
                                    CurrentTrade(TRADES.TRPrice) = lobjRecordHelper.getField(lintCount, 10)
                                    CurrentTrade(TRADES.TROrderNumber) = lobjRecordHelper.getField(lintCount, 11)
                                    CurrentTrade(TRADES.TRRemainingVolume) = lobjRecordHelper.getField(lintCount, 12)
                                    CurrentTrade(TRADES.TRDisclosedVolumeRemaining) = lobjRecordHelper.getField(lintCount, 13)
                                    CurrentTrade(TRADES.TRVolumeFilledToday) = lobjRecordHelper.getField(lintCount, 14)
                                    CurrentTrade(TRADES.TRTradeTime) = lobjRecordHelper.getField(lintCount, 15)
                                    CurrentTrade(TRADES.TRCreatedBy) = lobjRecordHelper.getField(lintCount, 18)
                                    CurrentTrade(TRADES.TRCreatedByLoginId) = lobjRecordHelper.getField(lintCount, 19)
                                    CurrentTrade(TRADES.TRCreatedAt) = lobjRecordHelper.getField(lintCount, 20)
                                    CurrentTrade(TRADES.TRLastUpdatedBy) = lobjRecordHelper.getField(lintCount, 21)
                                    CurrentTrade(TRADES.TRLastUpdatedByLoginId) = lobjRecordHelper.getField(lintCount, 22)
                                    CurrentTrade(TRADES.TRLastUpdatedAt) = lobjRecordHelper.getField(lintCount, 23)
                                    CurrentTrade(TRADES.TRFIELD1) = lobjRecordHelper.getField(lintCount, 24)
                                    CurrentTrade(TRADES.TRFIELD2) = lobjRecordHelper.getField(lintCount, 25)
                                    CurrentTrade(TRADES.TRFIELD3) = lobjRecordHelper.getField(lintCount, 26)
                                    CurrentTrade(TRADES.TRFIELD4) = lobjRecordHelper.getField(lintCount, 27)
                                    CurrentTrade(TRADES.TRROWSTATE) = lobjRecordHelper.getField(lintCount, 28)
                                    CurrentTrade(TRADES.TRErrorMessage) = lobjRecordHelper.getField(lintCount, 29)
                                    CurrentTrade(TRADES.TRParticipantCode) = lobjRecordHelper.getField(lintCount, 34)
                                    CurrentTrade(TRADES.TRUSBackOfficeId) = lobjRecordHelper.getField(lintCount, 32)
                                    CurrentTrade(TRADES.TRUSID) = lobjRecordHelper.getField(lintCount, 31)

                                    ' The order supplies, by its own field positions, what the
                                    ' confirmation lacks: tokens, ISIN, instrument, symbol,
                                    ' series, expiry, strike, option type, segment, side, broker,
                                    ' trader, original volumes and admin ids.
                                    CurrentTrade(TRADES.TRNSEToken) = lobjOrder.GetFieldValue(6)
                                    CurrentTrade(TRADES.TRBSEToken) = lobjOrder.GetFieldValue(7)
                                    CurrentTrade(TRADES.TRISIN) = lobjOrder.GetFieldValue(9)
                                    CurrentTrade(TRADES.Identifier) = lobjOrder.GetFieldValue(10)
                                    CurrentTrade(TRADES.TRInstrumentType) = lobjOrder.GetFieldValue(11)
                                    CurrentTrade(TRADES.TRSymbol) = lobjOrder.GetFieldValue(12)
                                    CurrentTrade(TRADES.TRSeries) = lobjOrder.GetFieldValue(13)
                                    CurrentTrade(TRADES.TRExpiryDate) = lobjOrder.GetFieldValue(14)
                                    CurrentTrade(TRADES.TRStrikePrice) = lobjOrder.GetFieldValue(15)
                                    CurrentTrade(TRADES.TROptionType) = lobjOrder.GetFieldValue(16)
                                    ' Neither the message nor the order supplies TRType or the
                                    ' counter-party fields here, so they get fixed values: an
                                    ' empty type, counter order 0 and an empty counter broker.
                                    CurrentTrade(TRADES.TRType) = ""
                                    CurrentTrade(TRADES.TRSegment) = lobjOrder.GetFieldValue(5)
                                    CurrentTrade(TRADES.TRBuySellIndicator) = lobjOrder.GetFieldValue(24)
                                    ' Throws when the order's symbol is missing or shorter than
                                    ' two characters. That exception ends the whole call through
                                    ' the outer Catch and skips the remaining records.
                                    CurrentTrade(TRADES.TRAlphaChar) = lobjOrder.GetFieldValue(12).Substring(0, 2)
                                    CurrentTrade(TRADES.TRBrokerId) = lobjOrder.GetFieldValue(34)
                                    CurrentTrade(TRADES.TRTraderId) = lobjOrder.GetFieldValue(35)
                                    CurrentTrade(TRADES.TROrginalVolume) = lobjOrder.GetFieldValue(25)
                                    CurrentTrade(TRADES.TROriginalDisclosedVolume) = lobjOrder.GetFieldValue(27)
                                    CurrentTrade(TRADES.TRCounterOrderNumber) = 0
                                    CurrentTrade(TRADES.TRCounterBroker) = ""
                                    CurrentTrade(TRADES.TRAdminUsId) = lobjOrder.GetFieldValue(57)
                                    CurrentTrade(TRADES.TRAdminUSBackOfficeId) = lobjOrder.GetFieldValue(58)

                                    'Trade Does not Exist
                                    If DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(TRADES.TRID))) = False Then
                                        ' The insert result is not checked here, and plngCount
                                        ' grows only when the TRID was new, unlike the 51 branch.
                                        ' A TRID that already exists is skipped without a log
                                        ' entry.
                                        lstrTemp = GetInsertQuery()
                                        ExecuteInsertQuery(pobjConnection, lstrTemp, pobjCommand, True)
                                        ' ORDER_MIRAGE rows are stored but produce no message.
                                        If lobjRecordHelper.getField(lintCount, 1) = TRADE_CONFIRMATION Then
                                            SaveTradeMessage(pobjConnection, plngUserIdForConnection, CurrentTrade, pobjCommand)
                                        End If
                                        plngCount = plngCount + 1
                                    End If

                                Else
                                    ' When the parent order isn't found, the record is neither
                                    ' stored nor counted; only this console line records it.
                                    Console.WriteLine("No Old Order Found for Ord No = " & llngTROrderNumber & " Exchange = " & lintExchangeId & " Market = " & lintMarketId & " Token " & lrngToken & " Txn Code " & lintTransactionCode & " OEId " & lstrOrderEntryID)
                                End If
                            ElseIf Integer.Parse(lobjRecordHelper.getField(lintCount, 1)) = ON_STOP_NOTIFICATION Then
                                lintExchangeId = Integer.Parse(lobjRecordHelper.getField(lintCount, 3))
                                lintMarketId = Integer.Parse(lobjRecordHelper.getField(lintCount, 4))
                                lrngToken = Long.Parse(lobjRecordHelper.getField(lintCount, 5))
                                llngTROrderNumber = Long.Parse(lobjRecordHelper.getField(lintCount, 11))
                                lintTransactionCode = Long.Parse(lobjRecordHelper.getField(lintCount, 1))
                                lstrOrderEntryID = lobjRecordHelper.getField(lintCount, 24)
                                ' The same order lookup as for confirmations, but with False as
                                ' the final argument.
                                lobjOrder.SetCurrentOrderUsingOrderNumber(pobjConnection, plngUserIdForConnection, llngTradeId, llngTROrderNumber, lintExchangeId, lintMarketId, lrngToken, lintTransactionCode, lstrOrderEntryID, "", False)
                                If lobjOrder.GetFieldValue(2) IsNot Nothing Then
                                    ReDim CurrentTrade(54)
                                    CurrentTrade(TRADES.MessageIdentifier) = lobjRecordHelper.getField(lintCount, 0)
                                    CurrentTrade(TRADES.TRID) = lobjRecordHelper.getField(lintCount, 2)
                                    CurrentTrade(TRADES.TRExchange) = lobjRecordHelper.getField(lintCount, 3)
                                    CurrentTrade(TRADES.TRMarket) = lobjRecordHelper.getField(lintCount, 4)
                                    CurrentTrade(TRADES.TRToken) = lobjRecordHelper.getField(lintCount, 5)
                                    CurrentTrade(TRADES.TRLogTime) = lobjRecordHelper.getField(lintCount, 6)
                                    CurrentTrade(TRADES.TRTransactionCode) = lobjRecordHelper.getField(lintCount, 1)
                                    ' A stop notification carries no fill, so error code, trade
                                    ' number, volumes and price are written as 0 and the error
                                    ' message as empty. TRParticipantCode is not set and reaches
                                    ' the insert as Nothing.
                                    CurrentTrade(TRADES.TRErrorCode) = "0"
                                    CurrentTrade(TRADES.TRNumber) = "0"
                                    CurrentTrade(TRADES.TRVolume) = "0"
                                    CurrentTrade(TRADES.TRPrice) = "0"
                                    CurrentTrade(TRADES.TROrderNumber) = lobjRecordHelper.getField(lintCount, 11)
                                    CurrentTrade(TRADES.TRRemainingVolume) = "0"
                                    CurrentTrade(TRADES.TRDisclosedVolumeRemaining) = "0"
                                    CurrentTrade(TRADES.TRVolumeFilledToday) = "0"
                                    CurrentTrade(TRADES.TRTradeTime) = lobjRecordHelper.getField(lintCount, 15)
                                    CurrentTrade(TRADES.TRCreatedBy) = lobjRecordHelper.getField(lintCount, 18)
                                    CurrentTrade(TRADES.TRCreatedByLoginId) = lobjRecordHelper.getField(lintCount, 19)
                                    CurrentTrade(TRADES.TRCreatedAt) = lobjRecordHelper.getField(lintCount, 20)
                                    CurrentTrade(TRADES.TRLastUpdatedBy) = lobjRecordHelper.getField(lintCount, 21)
                                    CurrentTrade(TRADES.TRLastUpdatedByLoginId) = lobjRecordHelper.getField(lintCount, 22)
                                    CurrentTrade(TRADES.TRLastUpdatedAt) = lobjRecordHelper.getField(lintCount, 23)
                                    CurrentTrade(TRADES.TRFIELD1) = lobjRecordHelper.getField(lintCount, 24)
                                    CurrentTrade(TRADES.TRFIELD2) = lobjRecordHelper.getField(lintCount, 25)
                                    CurrentTrade(TRADES.TRFIELD3) = lobjRecordHelper.getField(lintCount, 26)
                                    CurrentTrade(TRADES.TRFIELD4) = lobjRecordHelper.getField(lintCount, 27)
                                    CurrentTrade(TRADES.TRROWSTATE) = lobjRecordHelper.getField(lintCount, 28)
                                    CurrentTrade(TRADES.TRErrorMessage) = ""
                                    CurrentTrade(TRADES.TRUSBackOfficeId) = lobjRecordHelper.getField(lintCount, 32)
                                    CurrentTrade(TRADES.TRUSID) = lobjRecordHelper.getField(lintCount, 31)

                                    CurrentTrade(TRADES.TRNSEToken) = lobjOrder.GetFieldValue(6)
                                    CurrentTrade(TRADES.TRBSEToken) = lobjOrder.GetFieldValue(7)
                                    CurrentTrade(TRADES.TRISIN) = lobjOrder.GetFieldValue(9)
                                    CurrentTrade(TRADES.Identifier) = lobjOrder.GetFieldValue(10)
                                    CurrentTrade(TRADES.TRInstrumentType) = lobjOrder.GetFieldValue(11)
                                    CurrentTrade(TRADES.TRSymbol) = lobjOrder.GetFieldValue(12)
                                    CurrentTrade(TRADES.TRSeries) = lobjOrder.GetFieldValue(13)
                                    CurrentTrade(TRADES.TRExpiryDate) = lobjOrder.GetFieldValue(14)
                                    CurrentTrade(TRADES.TRStrikePrice) = lobjOrder.GetFieldValue(15)
                                    CurrentTrade(TRADES.TROptionType) = lobjOrder.GetFieldValue(16)
                                    CurrentTrade(TRADES.TRType) = ""
                                    CurrentTrade(TRADES.TRSegment) = lobjOrder.GetFieldValue(5)
                                    CurrentTrade(TRADES.TRBuySellIndicator) = lobjOrder.GetFieldValue(24)
                                    CurrentTrade(TRADES.TRAlphaChar) = lobjOrder.GetFieldValue(12).Substring(0, 2)
                                    CurrentTrade(TRADES.TRBrokerId) = lobjOrder.GetFieldValue(34)
                                    CurrentTrade(TRADES.TRTraderId) = lobjOrder.GetFieldValue(35)
                                    CurrentTrade(TRADES.TROrginalVolume) = lobjOrder.GetFieldValue(25)
                                    CurrentTrade(TRADES.TROriginalDisclosedVolume) = lobjOrder.GetFieldValue(27)
                                    CurrentTrade(TRADES.TRCounterOrderNumber) = 0
                                    CurrentTrade(TRADES.TRCounterBroker) = ""
                                    CurrentTrade(TRADES.TRAdminUsId) = lobjOrder.GetFieldValue(57)
                                    CurrentTrade(TRADES.TRAdminUSBackOfficeId) = lobjOrder.GetFieldValue(58)

                                    'Trade Does not Exist
                                    If DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(TRADES.TRID))) = False Then
                                        ' Unlike the confirmation branch, the message is queued
                                        ' even when the insert fails; plngCount grows only for a
                                        ' new TRID.
                                        lstrTemp = GetInsertQuery()
                                        ExecuteInsertQuery(pobjConnection, lstrTemp, pobjCommand, False)
                                        SaveTradeMessage(pobjConnection, plngUserIdForConnection, CurrentTrade, pobjCommand)
                                        plngCount = plngCount + 1
                                    End If
                                End If
                            ElseIf lobjRecordHelper.getField(lintCount, 1) = TRADE_MODIFICATION_REQUEST Then
                                ' Loads into CurrentTrade the newest live row with transaction
                                ' code 2222 for the order number, exchange, market and token in
                                ' fields 11, 3, 4 and 5. GetTrade returns an empty string only on
                                ' success, so any text back means no such trade, and the record is
                                ' skipped.
                                Dim lstrOldTrade As String = GetTrade(pobjConnection, plngUserIdForConnection, CLng(lobjRecordHelper.getField(lintCount, 8)), CLng(lobjRecordHelper.getField(lintCount, 11)), CInt(lobjRecordHelper.getField(lintCount, 3)), CInt(lobjRecordHelper.getField(lintCount, 4)), CInt(lobjRecordHelper.getField(lintCount, 5)), "2222")
                                If lstrOldTrade.Trim.Length > 0 Then
                                    Logger.WriteLog("For TransactionCode 5445, TRId = " & lobjRecordHelper.getField(lintCount, 2) & "  Not found ")
                                    Continue For
                                End If
                                ' The old participant code and back-office id are copied into the
                                ' Old slots before the message's new values overwrite them, so the
                                ' new row keeps both.
                                CurrentTrade(TRADES.TROldParticipantCode) = CurrentTrade(TRADES.TRParticipantCode)
                                CurrentTrade(TRADES.TROldUsBackOfficeId) = CurrentTrade(TRADES.TRUSBackOfficeId)
                                ' The message's TRID and transaction code replace the loaded ones,
                                ' so the insert adds a second row beside the original rather than
                                ' updating it. All other columns not set here are copied from the
                                ' original trade.
                                CurrentTrade(TRADES.TRID) = lobjRecordHelper.getField(lintCount, 2)
                                CurrentTrade(TRADES.TRTransactionCode) = lobjRecordHelper.getField(lintCount, 1)
                                CurrentTrade(TRADES.TRUSID) = lobjRecordHelper.getField(lintCount, 31)
                                CurrentTrade(TRADES.TRParticipantCode) = lobjRecordHelper.getField(lintCount, 34)
                                CurrentTrade(TRADES.TRUSBackOfficeId) = lobjRecordHelper.getField(lintCount, 32)
                                ' For this code the admin ids come from message fields 16 and 17,
                                ' whereas the confirmation branches take them from the order.
                                CurrentTrade(TRADES.TRAdminUsId) = lobjRecordHelper.getField(lintCount, 16)
                                CurrentTrade(TRADES.TRAdminUSBackOfficeId) = lobjRecordHelper.getField(lintCount, 17)
                                CurrentTrade(TRADES.TRCreatedAt) = lobjRecordHelper.getField(lintCount, 20)
                                CurrentTrade(TRADES.TRCreatedBy) = lobjRecordHelper.getField(lintCount, 18)
                                CurrentTrade(TRADES.TRCreatedByLoginId) = lobjRecordHelper.getField(lintCount, 19)
                                CurrentTrade(TRADES.TRFIELD1) = lobjRecordHelper.getField(lintCount, 24)
                                lstrTemp = GetInsertQuery()
                                If lstrTemp <> "" Then
                                    ' A failed insert is only logged; plngCount is not touched for
                                    ' modification records.
                                    If ExecuteInsertQuery(pobjConnection, lstrTemp, pobjCommand, False) = False Then
                                        Logger.WriteLog("For TransactionCode 5445, TRId = " & lobjRecordHelper.getField(lintCount, 2) & "  INSERT Failed ")
                                    End If
                                End If
                            ElseIf lobjRecordHelper.getField(lintCount, 1) = TRADE_MODIFICATION_CONFIRMATION Then
                                ' GetTrade returns an empty string only when it loaded the old
                                ' trade; otherwise it returns the not-found or error text.
                                lstrTemp = GetTrade(pobjConnection, plngUserIdForConnection, CLng(lobjRecordHelper.getField(lintCount, 8)), CLng(lobjRecordHelper.getField(lintCount, 11)), CInt(lobjRecordHelper.getField(lintCount, 3)), CInt(lobjRecordHelper.getField(lintCount, 4)), CInt(lobjRecordHelper.getField(lintCount, 5)), "2222")
                                If lstrTemp Is Nothing OrElse lstrTemp.Trim.Length = 0 Then
                                    ' The old row's TRID, now in CurrentTrade, is checked again
                                    ' before anything is changed.
                                    If DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(TRADES.TRID))) Then
                                        ' The update names TRID first and the transaction code
                                        ' second. The old row keeps all its data but moves from
                                        ' code 2222 to 1996, which takes it out of the 2222-only
                                        ' view, the trade-file procedures and later GetTrade
                                        ' lookups.
                                        Dim lstrColumns(1) As String
                                        Dim lstrValues(1) As String
                                        lstrColumns(0) = TradeBean.f_Id
                                        lstrValues(0) = CurrentTrade(TRADES.TRID)
                                        lstrColumns(1) = TradeBean.f_TransactionCode
                                        lstrValues(1) = "1996"
                                        lstrTemp = GetUpdateQuery(TABLE_TRADES, lstrColumns, lstrValues, 0, lstrColumns.Length, False)
                                        ' A failed update is only logged; the replacement row is
                                        ' still built and inserted below.
                                        If ExecuteUpdateQuery(pobjConnection, lstrTemp, Nothing) = False Then
                                            Logger.WriteLog("For MsgId 76, TransactionCode 2287, TRId = " & lobjRecordHelper.getField(lintCount, 2) & "  Update from Tranaction Code 2222 to 1996 FAILED.")
                                        End If
                                        ' The loaded old row becomes the template for the
                                        ' replacement. It is recast as a TRADE_CONFIRMATION with
                                        ' the message's TRID, times, user and audit fields, while
                                        ' instrument, price, volume and order-derived columns stay
                                        ' as loaded.
                                        CurrentTrade(TRADES.TRTransactionCode) = TRADE_CONFIRMATION
                                        CurrentTrade(TRADES.TRID) = lobjRecordHelper.getField(lintCount, 2)
                                        CurrentTrade(TRADES.TRUSID) = lobjRecordHelper.getField(lintCount, 31)
                                        CurrentTrade(TRADES.TRLogTime) = lobjRecordHelper.getField(lintCount, 6)
                                        CurrentTrade(TRADES.TRErrorCode) = lobjRecordHelper.getField(lintCount, 7)
                                        CurrentTrade(TRADES.TRNumber) = lobjRecordHelper.getField(lintCount, 8)
                                        CurrentTrade(TRADES.TROrderNumber) = lobjRecordHelper.getField(lintCount, 11)
                                        ' The current back-office id is kept as
                                        ' TROldUsBackOfficeId before field 32 replaces it.
                                        ' TROldParticipantCode and TRParticipantCode keep their
                                        ' loaded values.
                                        CurrentTrade(TRADES.TROldUsBackOfficeId) = CurrentTrade(TRADES.TRUSBackOfficeId)
                                        CurrentTrade(TRADES.TRUSBackOfficeId) = lobjRecordHelper.getField(lintCount, 32)
                                        CurrentTrade(TRADES.TRTradeTime) = lobjRecordHelper.getField(lintCount, 15)
                                        CurrentTrade(TRADES.TRAdminUsId) = lobjRecordHelper.getField(lintCount, 16)
                                        CurrentTrade(TRADES.TRAdminUSBackOfficeId) = lobjRecordHelper.getField(lintCount, 17)
                                        CurrentTrade(TRADES.TRCreatedBy) = lobjRecordHelper.getField(lintCount, 18)
                                        CurrentTrade(TRADES.TRCreatedByLoginId) = lobjRecordHelper.getField(lintCount, 19)
                                        CurrentTrade(TRADES.TRCreatedAt) = lobjRecordHelper.getField(lintCount, 20)
                                        CurrentTrade(TRADES.TRLastUpdatedBy) = lobjRecordHelper.getField(lintCount, 21)
                                        CurrentTrade(TRADES.TRLastUpdatedByLoginId) = lobjRecordHelper.getField(lintCount, 22)
                                        CurrentTrade(TRADES.TRLastUpdatedAt) = lobjRecordHelper.getField(lintCount, 23)
                                        CurrentTrade(TRADES.TRFIELD1) = lobjRecordHelper.getField(lintCount, 24)
                                        CurrentTrade(TRADES.TRFIELD2) = lobjRecordHelper.getField(lintCount, 25)
                                        CurrentTrade(TRADES.TRFIELD3) = lobjRecordHelper.getField(lintCount, 26)
                                        CurrentTrade(TRADES.TRFIELD4) = lobjRecordHelper.getField(lintCount, 27)
                                        CurrentTrade(TRADES.TRROWSTATE) = lobjRecordHelper.getField(lintCount, 28)
                                        CurrentTrade(TRADES.TRErrorMessage) = lobjRecordHelper.getField(lintCount, 29)
                                        lstrTemp = GetInsertQuery()
                                        If lstrTemp <> "" Then
                                            If ExecuteInsertQuery(pobjConnection, lstrTemp, pobjCommand, False) = False Then
                                                Logger.WriteLog("For TransactionCode 2287, TRId = " & lobjRecordHelper.getField(lintCount, 2) & "  INSERT Failed ")
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Reached when GetTrade found no live 2222 row for the order
                                    ' or its query failed; nothing is updated or inserted.
                                    Logger.WriteLog("For TransactionCode 2287, TRId = " & lobjRecordHelper.getField(lintCount, 2) & "  Not found ")
                                End If

                            ElseIf lobjRecordHelper.getField(lintCount, 1) = TRADE_INTRADAY_TO_DELIVERY Then 'IntraDay to Delivery
                                ' This branch is keyed on the message's TRID in field 2 rather
                                ' than on the order.
                                If DoesTradeExist(pobjConnection, Long.Parse(lobjRecordHelper.getField(lintCount, 2))) Then
                                    ' GetTrade by TRID also loads the row into CurrentTrade,
                                    ' although the update below uses only the message's TRID and
                                    ' its field 27.
                                    lstrTemp = GetTrade(pobjConnection, plngUserIdForConnection, CLng(lobjRecordHelper.getField(lintCount, 2)))
                                    If lstrTemp.Trim.Length = 0 Then
                                        ' A two-column update: TRID first, then TRFIELD4 set from
                                        ' field 27, both passed through the SQL value formatters.
                                        ' No row is inserted and plngCount is unchanged.
                                        Dim lstrColumns(), lstrValues() As String
                                        ReDim lstrColumns(1), lstrValues(1)
                                        Dim lstrFullTradeColumns() As String = GetNames()
                                        lstrColumns(0) = lstrFullTradeColumns(TRADES.TRID)
                                        lstrValues(0) = GetSQLNumericValue(lobjRecordHelper.getField(lintCount, 2))
                                        lstrColumns(1) = lstrFullTradeColumns(TRADES.TRFIELD4)
                                        lstrValues(1) = GetSQLStringValue(lobjRecordHelper.getField(lintCount, 27))
                                        lstrTemp = GetUpdateQuery(TABLE_TRADES, lstrColumns, lstrValues, 0, lstrColumns.Length, False)
                                        If ExecuteUpdateQuery(pobjConnection, lstrTemp, Nothing) = False Then
                                            Logger.WriteLog("For MsgId 76, TransactionCode 104, TRId = " & lobjRecordHelper.getField(lintCount, 2) & "  Update from IntraDay to Delivery FAILED.")
                                        End If
                                    End If
                                Else
                                    Logger.WriteLog("For TransactionCode 104, TRId = " & lobjRecordHelper.getField(lintCount, 2) & "  Not found ")
                                End If
                            Else
                                ' Any other transaction code lands here and the record is dropped.
                                ' The values logged are whatever an earlier confirmation or stop
                                ' record in this call left in these locals, or their initial
                                ' values if none came before.
                                Console.WriteLine("No Old Order Found for Ord No = " & llngTROrderNumber & " Exchange = " & lintExchangeId & " Market = " & lintMarketId & " Token " & lrngToken & " Txn Code " & lintTransactionCode & " OEId " & lstrOrderEntryID)
                            End If
                        End If
                    End If
                Next
                ' Reached when every record was processed without an exception, even if some
                ' inserts or updates failed.
                lblnReturn = True
            Catch ex As Exception
                Logger.WriteLog("Error in Set Trade : " & ex.Message)
                mstrErrorMessage = ex.Message
                lblnReturn = False
            End Try
        End SyncLock
        ' Assigned after the lock is released. The result reflects only whether the loop
        ' completed.
        SetTrade = lblnReturn
    End Function

    ''' <summary>
    ''' Builds the outgoing message for a stored trade with TradeMessageProcessor, adds it to
    ''' mobjMessages and writes it through OrderTradeMessage. Errors in either step are logged and
    ''' swallowed, and the method returns True in every case, so callers can't tell whether a
    ''' message was queued.
    ''' </summary>
    Private Function SaveTradeMessage(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCurrentTrade() As String, ByRef pobjCommand As SqlClient.SqlCommand) As Boolean
        Dim lstrMsg As String = ""
        Try
            Dim lobjProcessor As New TradeMessageProcessor
            lobjProcessor.SetTradeMessage(pstrCurrentTrade)
            lstrMsg = lobjProcessor.GetMessage()
        Catch ex As Exception
            Logger.WriteLog("Error in SaveTradeMessage : Error in TradeProcessor : " & ex.Message)
        End Try
        ' An empty message, including one left empty by a processor error, is neither queued nor
        ' written. mobjMessages must exist at this point, which SetTrade ensures before it calls
        ' this method.
        If lstrMsg <> "" Then
            mobjMessages.Add(lstrMsg)
            'SAVE IN LDB for Further Polling by RMS
            Try
                Dim lobjOrderTradeMessage As New OrderTradeMessage
                ' Runs for each message before the insert, on the same connection and with the
                ' command that SetTrade received from its caller.
                OrderTradeMessage.OpenTable(pobjConnection, plngUserIdForConnection, "", False)
                lobjOrderTradeMessage.InsertOrderTradeMessage(pobjConnection, plngUserIdForConnection, pstrCurrentTrade, lstrMsg, pobjCommand)
            Catch ex As Exception
                Logger.WriteLog("Error in SaveTradeMessage : Error in TradeTradeMessage Dumping to LDB : " & ex.Message)
            End Try
        End If
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Returns every TRID in Trades as one comma-separated string in the reader's order; ids 101
    ''' and 102 give '101,102'. An empty table gives an empty string. Errors are shown in a dialog
    ''' rather than logged, and the empty initial value is returned, so ids read before a failure
    ''' are lost.
    ''' </summary>
    Public Shared Function getIdList(ByRef pobjConnection As SqlClient.SqlConnection) As String
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lobjReader As SqlClient.SqlDataReader = Nothing
        Dim lobjsbData As New System.Text.StringBuilder
        Dim lstrQuery As String = ""
        Dim lstrData As String = ""
        Try
            lobjCommand = pobjConnection.CreateCommand
            lstrQuery = "SELECT " & Constants.TradeBean.f_Id & " FROM " & Constants.General.TABLE_TRADES
            lobjCommand.CommandText = lstrQuery
            lobjReader = lobjCommand.ExecuteReader()
            While lobjReader.Read()
                lobjsbData.Append(CStr(lobjReader.GetValue(0))).Append(",")
            End While
            If lobjsbData.Length > 0 Then
                ' Drops the comma appended after the last id.
                lstrData = lobjsbData.ToString.Substring(0, lobjsbData.Length - 1)
            End If
            Return lstrData
        Catch ex As Exception
            MyMessage.Show("Error in getIdList : " & ex.Message, "", "Error", CustomDialogIcons.Error)
            Return lstrData
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand = Nothing
            End If
            If lobjReader IsNot Nothing Then
                If lobjReader.IsClosed = False Then
                    lobjReader.Close()
                End If
                lobjReader = Nothing
            End If
        End Try
        Return lstrData
    End Function

    ''' <summary>
    ''' Returns the highest TRID on the given connection. MAX over an empty table gives DBNull,
    ''' which becomes 0, and any error also gives 0, so a 0 result doesn't tell the two apart.
    ''' NOLOCK reads without shared locks, and the command timeout is raised to 90 seconds.
    ''' </summary>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlClient.SqlConnection) As Long
        Dim lstrQuery As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lstrTempId As Object
        Dim lstrId As String
        Try
            lstrQuery.Append("SELECT MAX(").Append(Constants.TradeBean.f_Id).Append(") FROM ").Append(Constants.General.TABLE_TRADES).Append(" with (nolock)")
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandTimeout = 90
            lobjCommand.CommandText = lstrQuery.ToString
            lstrTempId = lobjCommand.ExecuteScalar()
            If lstrTempId Is DBNull.Value Then
                lstrId = 0
            Else
                ' The scalar becomes a String by assignment and is parsed back into a Long on
                ' return.
                lstrId = lstrTempId
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Trades.GetMaxId() : " & ex.Message)
            lstrId = 0
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
        Return Long.Parse(lstrId)
    End Function


    ''' <summary>
    ''' Finds the same maximum as GetMAXId, but opens its own connection to the database named by
    ''' pstrdbname for the given user and path, and closes it in Finally, so it needs no caller
    ''' connection. A Nothing result counts as 0, as does DBNull.
    ''' </summary>
    Public Shared Function GetMAXIdForDelta(ByVal pstrdbname As String, ByVal plngusid As Long, ByVal pstrApppath As String) As Long
        Dim lstrQuery As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lstrTempId As Object
        Dim lstrId As String
        Dim pobjConnection As SqlClient.SqlConnection = Nothing
        Try
            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngusid, pstrdbname, pstrApppath, "")
            lstrQuery.Append("SELECT MAX(").Append(Constants.TradeBean.f_Id).Append(") FROM ").Append(Constants.General.TABLE_TRADES).Append(" with (nolock)")
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandTimeout = 90
            lobjCommand.CommandText = lstrQuery.ToString
            ' Opens the connection explicitly in case OpenUserSpecificDatabase left it closed.
            If pobjConnection.State <> Data.ConnectionState.Open Then
                pobjConnection.Open()
            End If
            lstrTempId = lobjCommand.ExecuteScalar()

            If lstrTempId Is DBNull.Value OrElse lstrTempId Is Nothing Then
                lstrId = 0
            Else
                lstrId = lstrTempId
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in MarginPosition.GetMaxId() : " & ex.Message)
            lstrId = 0
        Finally
            If pobjConnection IsNot Nothing Then
                pobjConnection.Close()
            End If
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing

        End Try
        Return Long.Parse(lstrId)
    End Function

    ''' <summary>
    ''' Counts rows with the given TRID; a count of 1 or more gives True. A query error is printed
    ''' to the console and reported as False, so callers treat a failure as a missing trade, and in
    ''' SetTrade that leads to an insert attempt.
    ''' </summary>
    Private Shared Function DoesTradeExist(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngTRId As Long) As Boolean
        Dim lstrQuery As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lintTempCount As Integer
        Dim lblnReturn As Boolean = False
        Try
            lstrQuery.Append("SELECT COUNT(1) FROM ").Append(Constants.General.TABLE_TRADES).Append(" WHERE ").Append(Constants.TradeBean.f_Id).Append(" = ").Append(plngTRId)
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = lstrQuery.ToString
            lintTempCount = lobjCommand.ExecuteScalar()
            If lintTempCount >= 1 Then
                lblnReturn = True
            End If
        Catch ex As Exception
            Console.WriteLine(ex.StackTrace)
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try
        Return lblnReturn
    End Function

    ''' <summary>
    ''' Parses the TRADES.TRID slot of CurrentTrade. Returns 0 when nothing is loaded, when the
    ''' buffer has fewer than 54 slots or when the slot is blank; a non-numeric value throws
    ''' FormatException.
    ''' </summary>
    Public ReadOnly Property TRId() As Long
        Get
            If CurrentTrade IsNot Nothing AndAlso CurrentTrade.Length >= 54 Then
                If CurrentTrade(TRADES.TRID) IsNot Nothing AndAlso CurrentTrade(TRADES.TRID).Trim.Length > 0 Then
                    Return Long.Parse(CurrentTrade(TRADES.TRID))
                End If
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Assigns a new collection rather than clearing the old one, so a collection already obtained
    ''' from Messages keeps its items.
    ''' </summary>
    Public Sub ClearMessages()
        mobjMessages = New Collection
    End Sub

    ''' <summary>
    ''' Returns the live collection, not a snapshot. It is Nothing until SetTrade or ClearMessages
    ''' has run.
    ''' </summary>
    Public ReadOnly Property Messages() As Collection
        Get
            Return mobjMessages
        End Get
    End Property
    ''' <summary>
    ''' Delta download with an empty exclusion list.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlClient.SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartTradeIndex As String, ByVal pstrLastTradeIndex As String, ByRef plngCount As Long) As Boolean
        Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartTradeIndex, pstrLastTradeIndex, "", plngCount)
    End Function
    ''' <summary>
    ''' Requests trades from URL_DELTA_DOWNLOAD_TRADES between pstrStartTradeIndex and
    ''' pstrLastTradeIndex, in batches of gintDeltaBatchSize and excluding pstrExcludeList, and
    ''' stores each batch through SetTrade. Returns True when at least one response carried the
    ''' success flag and no later response lacked it, and False otherwise.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlClient.SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartTradeIndex As String, ByVal pstrLastTradeIndex As String, ByVal pstrExcludeList As String, ByRef plngCount As Long) As Boolean
        Dim lstrParameters(5), lstrData As String
        Dim lstrValues(5) As String
        Dim lblnResult, lblncompleted As Boolean
        Dim lintTries As Integer
        lblnResult = False
        lblncompleted = False
        ' Retry budget: every failure decrements it and every successfully stored batch resets it.
        lintTries = gintDeltaMaxTries
        mstrErrorMessage = Nothing
        Try
            ' Parameter names are built from the TradeBean id column name: the plain name for the
            ' start, 'To' and 'Ex' prefixes for the end and the exclusion list, and
            ' PARAMDELTABATCHSIZE for the batch size. Value i is paired with name i.
            lstrParameters(0) = TradeBean.f_Id
            lstrParameters(1) = "To" & TradeBean.f_Id
            lstrParameters(2) = StockConstants.PARAMDELTABATCHSIZE
            lstrParameters(3) = "Ex" & TradeBean.f_Id
            lstrValues(0) = pstrStartTradeIndex
            lstrValues(1) = pstrLastTradeIndex
            lstrValues(2) = gintDeltaBatchSize
            lstrValues(3) = pstrExcludeList
            While Not lblncompleted
                Try
                    ' A throw from the request or from parsing costs one try and leaves
                    ' lstrValues(0) unchanged, so the same batch is requested again.
                    lstrData = pobjGetDataForStocks.GetDataFromServer(OrderConstants.URL_DELTA_DOWNLOAD_TRADES, lstrParameters, lstrValues, False, Nothing)
                    Dim lobjRecordHelper As New RecordSplitter.RecordHelper(lstrData)
                    ' The first record is the status record. Its field 0 must equal SUCCESS_FLAG
                    ' before the batch is stored.
                    If lobjRecordHelper.getField(0, 0).Equals(General.SUCCESS_FLAG) Then
                        ' The whole response, status record included, goes to SetTrade, which
                        ' strips that record only when it begins with one of the download status
                        ' prefixes. Orders looked up there use mobjGetDataForStocks, set through
                        ' the GetDataForStocks property, not the pobjGetDataForStocks argument.
                        If SetTrade(pobjConnection, plngUserId, lstrData, plngCount) Then
                            lintTries = gintDeltaMaxTries
                        Else
                            lintTries -= 1
                        End If
                        ' Set even when SetTrade failed, so a True result doesn't prove that every
                        ' batch was stored.
                        lblnResult = True
                        ' Field 2 of the status record is this batch's row count. Fewer rows than
                        ' the batch size (e.g. 120 of 500) ends the loop, and a batch size of 0
                        ' means a single request. lintTries is 0 here when failed stores spent
                        ' the budget, or when gintDeltaMaxTries is 0.
                        If gintDeltaBatchSize = 0 Or Integer.Parse(lobjRecordHelper.getField(0, 2)) < gintDeltaBatchSize Or lintTries = 0 Then
                            lblncompleted = True
                        Else
                            ' A full batch continues from the last TRID that SetTrade left in
                            ' CurrentTrade. A failed store costs one try.
                            lstrValues(0) = CurrentTrade(TRADES.TRID)
                        End If
                    Else
                        ' A response without the success flag ends the loop and makes the result
                        ' False, even when earlier batches were already stored.
                        lblnResult = False
                        lblncompleted = True
                    End If
                Catch ex As Exception
                    ' With gintDeltaMaxTries at 3, three exceptions in a row end the loop. The
                    ' result keeps whatever the last response set, which is False if none
                    ' succeeded.
                    lintTries -= 1
                    If lintTries <= 0 Then
                        lblncompleted = True
                    End If
                End Try
            End While
        Catch ex As Exception
            ' Only errors outside the request loop reach this Catch. They are logged and kept for
            ' getErrorMessage, and the result stays as last set.
            Logger.WriteLog("Error in PerformDeltaDownload : " & ex.Message)
            mstrErrorMessage = ex.Message
        End Try
        Return lblnResult
    End Function


    ''' <summary>
    ''' Replays cached messages in order through the single-message SetTrade; Collection indexes
    ''' start at 1. The non-short-circuit And keeps going after a failure, so every item is tried,
    ''' and the result is True only if all succeed (True for an empty cache). The caller's
    ''' collection is then replaced by an empty one, which drops failed messages as well.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjTradeCache As Collection) As Boolean
        Dim lblnReturn As Boolean = True
        For lintCount As Integer = 1 To pobjTradeCache.Count
            lblnReturn = lblnReturn And Me.SetTrade(pobjConnection, plngUserIdForConnection, pobjTradeCache.Item(lintCount))
        Next
        pobjTradeCache = New Collection
        Return lblnReturn
    End Function

    ''' <summary>
    ''' Text of the last exception caught by SetTrade or PerformDeltaDownload, or Nothing when the
    ''' latest call caught none.
    ''' </summary>
    Public Function getErrorMessage() As String
        Return mstrErrorMessage
    End Function

    ''' <summary>
    ''' The only way to set the order-lookup object that SetTrade passes to each Order. It must be
    ''' set before any record other than a 51 row is processed.
    ''' </summary>
    Public WriteOnly Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = value
        End Set
    End Property
    ''' <summary>
    ''' Loads the highest TRID among live rows (TRROWSTATE &gt; 0) for the order, exchange, market
    ''' and token, also filtering on transaction code when it is above 0. Returns an empty string
    ''' when a row was loaded and the not-found text otherwise. An exception is logged and yields
    ''' an error text.
    ''' </summary>
    Private Function GetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal plngTRNumber As Long, ByVal plngTROrderNumber As Long, ByVal pintExchangeId As Integer, _
                             ByVal pintMarketId As Integer, ByVal plngToken As Integer, Optional ByVal plngTransactionCode As Long = 0) As String
        Dim lobjCommand As SqlClient.SqlCommand
        Dim lobjReader As SqlClient.SqlDataReader = Nothing
        Dim lobjsbData As New System.Text.StringBuilder
        Dim lstrQuery As String
        Dim lstrAddTRAns As String = ""
        Try
            ' A transaction code of 0, the default, leaves the code unfiltered. SetTrade passes
            ' the string '2222', which is converted to the Long 2222.
            If plngTransactionCode > 0 Then
                lstrAddTRAns = " AND " & Constants.TradeBean.f_TransactionCode & " = " & plngTransactionCode
            End If

            ' The subquery picks the highest TRID among matching live rows, and the outer query
            ' fetches that row. Example: with live rows 10 and 14 for the same order, row 14 is
            ' loaded.
            lstrQuery = "SELECT * FROM " & TABLE_TRADES & " WHERE TRID =  ( SELECT MAX(TRId) FROM " & TABLE_TRADES & " WHERE " & TradeBean.f_RowState & " > 0  AND " & TradeBean.f_OrderNumber & " = " & plngTROrderNumber & " AND " & TradeBean.f_Source & " = " & pintExchangeId & " AND " & TradeBean.f_Market & " = " & pintMarketId & " AND " & TradeBean.f_Token & " = " & plngToken & lstrAddTRAns & " ) "
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = lstrQuery
            lobjReader = lobjCommand.ExecuteReader()
            If lobjReader.Read Then
                ReDim CurrentTrade(54)
                For I As Integer = 1 To TRADES.SIZE
                    CurrentTrade(I) = GetStringValue((lobjReader.Item(I - 1)))
                Next
            Else
                Return "1|Trade Does Not Exists in LDB|"
            End If
            Return ""
        Catch ex As Exception
            Logger.WriteLog("Error in GetTrade : " & ex.Message)
            Return "1|" & ex.Message & "|"
        Finally
            If lobjReader IsNot Nothing AndAlso lobjReader.IsClosed = False Then
                lobjReader.Close()
            End If
            lobjReader = Nothing
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Same return rules as the order-based overload, keyed on TRID alone, except that an
    ''' exception yields an empty string.
    ''' </summary>
    Private Function GetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal plngTRID As Long) As String
        Dim lobjCommand As SqlClient.SqlCommand
        Dim lobjReader As SqlClient.SqlDataReader = Nothing
        Dim lobjsbData As New System.Text.StringBuilder
        Dim lstrQuery As String
        Dim lstrAddTRAns As String = ""
        Try
            ' Matches on TRID alone, with no row-state or transaction-code filter, so a row
            ' already moved to another code is still found.
            lstrQuery = "SELECT * FROM " & TABLE_TRADES & " WHERE TRID = " & plngTRID
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = lstrQuery
            lobjReader = lobjCommand.ExecuteReader()
            If lobjReader.Read Then
                ' Loaded the same way as in the order-keyed overload; CurrentTrade is replaced
                ' only when a row is found.
                ReDim CurrentTrade(54)
                For I As Integer = 1 To TRADES.SIZE
                    CurrentTrade(I) = Utilities.LocalDbUtilitySQL.GetStringValue(lobjReader.Item(I - 1))
                Next
            Else
                Return "1|Trade Does Not Exists in LDB|"
            End If
            Return ""
        Catch ex As Exception
        Finally
            If lobjReader IsNot Nothing AndAlso lobjReader.IsClosed = False Then
                lobjReader.Close()
            End If
            lobjReader = Nothing
        End Try
        Return ""
    End Function
End Class
