' Stores a user's margin position records in the MarginPositions table of the local per-user
' transaction database and reads them back. SetMarginPosition stages each record in the
' CurrentMarginPosition array, whose slots 1 to 73 follow MarginPositionColumn and GetNames. Rows
' that are already in slot order are copied as they are, while an "82" record is remapped and its
' totals are derived by CalculateValues. InsertValuesToDB then updates or inserts by MPID and
' copies the segment to CurrentMarketByPrice. PerformDeltaDownload fetches server batches, passes
' each to SetMarginPosition and restarts from the last stored sequence id. mstrAppPath must be set
' before the database is opened.
Option Explicit On

Imports Utilities
Imports System.Data.SqlClient
Imports Constants
Imports System.Text
Imports System.Threading


''' <summary>
''' An instance holds one staging row at a time in CurrentMarginPosition, so SetMarginPosition locks
''' the instance. Apart from mstrAppPath, the Shared members keep no state between calls and work
''' only on the connection they are given.
''' </summary>
Public Class MarginPosition

    ''' <summary>
    ''' Download type codes. SetMarginPosition checks whether a stream begins with one of these, or
    ''' with 0, followed by the column separator, and empties such a stream when it holds no record
    ''' separator.
    ''' </summary>
    Public Const NO_MARGIN_POSITION_DOWNLOAD As Integer = 6
    Public Const DELTA_MARGIN_POSITION_DOWNLOAD As Integer = 7
    Public Const FULL_MARGIN_POSITION_DOWNLOAD As Integer = 8

    ''' <summary>
    ''' Field positions of an "82" record as SetMarginPosition reads it: the literal indices there
    ''' match these ordinals. Field 6 is MPMarketId and field 7 is MPScId, which is why those two
    ''' are swapped into slots 7 and 6. Slot 10 comes from field 56 (MPINSERTSYMBOL) and slot 12
    ''' from field 55 (MPLONGEXPIRYDATE).
    ''' </summary>
    Public Enum MarginPositionMessage
        MessageIdentifier
        MPId
        MPSequenceId
        MPExId
        MPUsId
        MPUsBackOfficeId
        MPMarketId
        MPScId
        MPCnId
        MPBuyOutstandingTradingLimitQuantity
        MPBuyOutstandingTradingLimitAmount
        MPSellOutstandingTradingLimitQuantity
        MPSellOutstandingTradingLimitAmount
        MPBuyOutstandingDepositQuantity
        MPBuyOutstandingDepositAmount
        MPSellOutstandingDepositQuantity
        MPSellOutstandingDepositAmount
        MPBuyTradingLimitQuantity
        MPBuyTradingLimitAmount
        MPSellTradingLimitQuantity
        MPSellTradingLimitAmount
        MPBuyDepositQuantity
        MPBuyDepositAmount
        MPSellDepositQuantity
        MPSellDepositAmount
        MPOrderSpecialMarginAmount
        MPTradeSpecialMarginAmount
        MPOrderLienMarginAmount
        MPTradeLienMarginAmount
        MPOrderUsedDeposit
        MPTradeUsedDeposit
        MPOrderTradingLimitUsed
        MPTradeTradingLimitUsed
        MPProfitLoss
        MPEquitySales
        MPDerivativesSales
        MPCreatedBy
        MPCreatedByLogin
        MPCreatedAt
        MPLastUpdatedBy
        MPLastUpdatedByLogin
        MPLastUpdatedAt
        MPField1
        MPField2
        MPField3
        MPField4
        MPRowState
        Identifier
        MPINSTNAME
        MPSYMBOL
        MPSER
        MPEXPIRYDATE
        MPSTRIKEPRICE
        MPOPTTYPE
        MPBROADLOT
        MPLONGEXPIRYDATE
        MPINSERTSYMBOL
        MPClientOwner
        MPAdminUsid
        MPAdminUsLoginId
    End Enum
    ''' <summary>
    ''' Application path handed to OpenUserSpecificDatabase by OpenTable and SetMarginPosition. It
    ''' is shared by every instance and must hold the path before those calls run.
    ''' </summary>
    Public Shared mstrAppPath As String

    ''' <summary>
    ''' Taken from UtilityScript.GetInstance in the constructor. SetMarginPosition uses it only to
    ''' look up the symbol for an "82" record whose symbol field is blank.
    ''' </summary>
    Private mobjutilityScrip As Utilities.UtilitiesHelper.UtilityScript
    ''' <summary>
    ''' Staging row for the record being stored. Index 0 is unused, and slots 1 to 73 follow
    ''' MarginPositionColumn, the same order GetNames gives the columns. SetMarginPosition
    ''' re-creates it for each record. GetInsertQuery, CalculateValues, InsertValuesToDB,
    ''' MPSequenceId and PerformDeltaDownload read it afterwards, so it still holds the last record
    ''' after a call returns.
    ''' </summary>
    Private CurrentMarginPosition() As String

    ''' <summary>
    ''' Slot layout of CurrentMarginPosition and of the arrays GetMarginPositions returns. Ordinals
    ''' 1 (MPID) through 73 (MPAdminLoginId) match the indices in GetNames, GetInsertQuery and
    ''' CalculateValues, which use literal numbers rather than these names. Reordering members
    ''' without changing those indices would move data into the wrong columns.
    ''' </summary>
    Public Enum MarginPositionColumn
        MessageIdentifier
        MPID
        MPSEQUENCEID
        MPEXID
        MPUSID
        MPUsBackOfficeId
        MPSCID
        MPMarketID
        MPCNID
        MPInstrumentName
        MPSymbol
        MPSeries
        MPExpiryDate
        MPStrikePrice
        MPOptionType
        MPTradeTurnoverAmount
        MPTurnoverAmount
        MPTradeGrossAmount
        MPTradeNetAmount
        MPGrossAmount
        MPNetAmount
        MPBuyAmount
        MPSellAmount
        MPBuyOutstandingAmount
        MPSellOutstandingAmount
        MPTotalBuyAmount
        MPTotalSellAmount
        MPBuyOutstandingDepositQty
        MPBuyOutstandingTradlingLmtQty
        MPBuyOutstandingDepositAmount
        MPBuyOutstandingTradingLmtAmt
        MPSellOutstandingDepositQty
        MPSellOutstandingTradingLmtQty
        MPSellOutstandingDepositAmount
        MPSellOutstandingTradingLmtAmt
        MPBuyDepositQuantity
        MPBuyTradingLimitQuantity
        MPBuyDepositAmount
        MPBuyTradingLimitAmount
        MPSellDepositQuantity
        MPSellTradingLimitQuantity
        MPSellDepositAmount
        MPSellTradingLimitAmount
        MPNetQuantity
        MPProfitLoss
        MPNotionalLoss
        MPUsedDeposit
        MPOrderUsedDeposit
        MPTradeUsedDeposit
        MPTradingLimitUsed
        MPOrderTradingLimitUsed
        MPTradeTradingLimitUsed
        MPSpecialMarginAmount
        MPOrderSpecialMarginAmount
        MPTradeSpecialMarginAmount
        MPLienMarginAmount
        MPOrderLienMarginAmount
        MPTradeLienMarginAmount
        MPEquitySales
        MPDerivativesSales
        MPCreatedBy
        MPCreatedByLogin
        MPCreatedAt
        MPLastUpdatedBy
        MPLastUpdatedByLogin
        MPLastUpdatedAt
        MPFIELD1
        MPFIELD2
        MPFIELD3
        MPFIELD4
        MPROWSTATE
        Identifier
        MPAdminUSId
        MPAdminLoginId

    End Enum

    ''' <summary>
    ''' Highest slot index, not an element count: arrays declared with this bound hold indices 0 to
    ''' 73, and loops run from 1 to 73. GetNames, GetInsertQuery and SetMarginPosition each fill
    ''' exactly 73 slots, so adding a column means raising this value and extending all three.
    ''' </summary>
    Public Shared NUMBER_OF_COLUMNS As Integer = 73

    Public Const MARKET_EQUITY As Integer = 1
    Public Const MARKET_DERIVATIVE As Integer = 2
    Public Const MARKET_COMMODITY As Integer = 3
    Public Const MARKET_CURRENCY As Integer = 4

    ''' <summary>
    ''' Segment codes that CalculateValues compares with slot 8. Codes 1, 2, 4 and 5 take the branch
    ''' that adds trading-limit amounts to deposit amounts, while 3, 6 and any other value fall to
    ''' Case Else.
    ''' </summary>
    Public Const SEGMENT_EQUITY As Integer = 1
    Public Const SEGMENT_FUTURES As Integer = 2
    Public Const SEGMENT_OPTIONS As Integer = 3
    Public Const SEGMENT_COMMODITY_CASH As Integer = 4
    Public Const SEGMENT_COMMODITY_FUTURES As Integer = 5
    Public Const SEGMENT_COMMODITY_OPTIONS As Integer = 6

    Public Sub New()
        mobjutilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
    End Sub

    ''' <summary>
    ''' With pblnCheckTable False it returns True at once and never touches the connection.
    ''' Otherwise it opens the user's transaction database when no connection is passed. It then
    ''' creates the table when DoesTableExist reports it missing and returns CreateTable's result.
    ''' If the connection is still Nothing after the open attempt, the code falls through to True.
    ''' Any exception is logged and gives False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If Not (pobjConnection Is Nothing) Then
                    If Not LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_MARGIN_POSITIONS, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one CREATE TABLE statement and passes it to CreateUserSpecificTable for the user's
    ''' transaction database, returning that call's result. An exception gives False without
    ''' logging. Most columns, MPSymbol and MPROWSTATE included, are NOT NULL, so a value that
    ''' becomes NULL in one of them makes the later INSERT fail in InsertValuesToDB.
    ''' </summary>
    Public Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean
        Dim lstrQuery(NUMBER_OF_COLUMNS) As String
        Dim pStrSQL As New StringBuilder
        ' GetMarginPositions reads the columns by name, so their order here does not fix the
        ' slots. MPID is the clustered primary key that
        ' InsertValuesToDB relies on to choose between update and insert.
        pStrSQL.Append("CREATE TABLE MarginPositions ( MPID bigint  NOT NULL, MPSEQUENCEID bigint NOT NULL, MPEXID bigint NOT NULL, ")
        pStrSQL.Append(" MPUSID bigint NOT NULL, MPUSBackOfficeId varchar(30) NOT NULL, MPSCID bigint NOT NULL, MPMarketID bigint NOT NULL, ")
        pStrSQL.Append(" MPCNID bigint NOT NULL, MPInstrumentName varchar(50), MPSymbol varchar(14) NOT NULL, MPSeries varchar(2), MPExpiryDate bigint, ")
        pStrSQL.Append(" MPStrikePrice bigint, MPOptionType varchar(2), MPTradeTurnoverAmount bigint NOT NULL, MPTurnoverAmount bigint NOT NULL, MPTradeGrossAmount bigint NOT NULL, ")
        pStrSQL.Append(" MPTradeNetAmount bigint NOT NULL, MPGrossAmount bigint NOT NULL, MPNetAmount bigint NOT NULL, MPBuyAmount bigint NOT NULL, MPSellAmount bigint NOT NULL, ")
        pStrSQL.Append(" MPBuyOutstandingAmount bigint NOT NULL, MPSellOutstandingAmount bigint NOT NULL, MPTotalBuyAmount bigint NOT NULL, MPTotalSellAmount bigint NOT NULL, MPBuyOutstandingDepositQuantity bigint NOT NULL, ")
        pStrSQL.Append(" MPBuyOutstandingTradlingLimitQuantity bigint NOT NULL, MPBuyOutstandingDepositAmount bigint NOT NULL, MPBuyOutstandingTradingLimitAmount bigint NOT NULL, MPSellOutstandingDepositQuantity bigint NOT NULL, ")
        pStrSQL.Append(" MPSellOutstandingTradingLimitQuantity bigint NOT NULL, MPSellOutstandingDepositAmount bigint NOT NULL, MPSellOutstandingTradingLimitAmount bigint NOT NULL, MPBuyDepositQuantity bigint NOT NULL, ")
        pStrSQL.Append(" MPBuyTradingLimitQuantity bigint NOT NULL, MPBuyDepositAmount bigint NOT NULL, MPBuyTradingLimitAmount bigint NOT NULL, MPSellDepositQuantity bigint NOT NULL, MPSellTradingLimitQuantity bigint NOT NULL, ")
        pStrSQL.Append(" MPSellDepositAmount bigint NOT NULL, MPSellTradingLimitAmount bigint NOT NULL, MPNetQuantity bigint NOT NULL, MPProfitLoss bigint NOT NULL, MPNotionalLoss bigint NOT NULL, MPUsedDeposit bigint NOT NULL, ")
        pStrSQL.Append(" MPOrderUsedDeposit bigint NOT NULL, MPTradeUsedDeposit bigint NOT NULL, MPTradingLimitUsed bigint NOT NULL, MPOrderTradingLimitUsed bigint NOT NULL, MPTradeTradingLimitUsed bigint NOT NULL, ")
        pStrSQL.Append(" MPSpecialMarginAmount bigint NOT NULL, MPOrderSpecialMarginAmount bigint NOT NULL, MPTradeSpecialMarginAmount bigint NOT NULL, MPLienMarginAmount bigint NOT NULL, MPOrderLienMarginAmount bigint NOT NULL, ")
        pStrSQL.Append(" MPTradeLienMarginAmount bigint NOT NULL, MPEquitySales bigint NOT NULL, MPDerivativesSales bigint NOT NULL, MPCreatedBy bigint NOT NULL, MPCreatedByLogin varchar(30) NOT NULL, MPCreatedAt datetime NULL, MPLastUpdatedBy bigint, ")
        pStrSQL.Append(" MPLastUpdatedByLogin varchar(30), MPLastUpdatedAt datetime, MPFIELD1 bigint, MPFIELD2 datetime, MPFIELD3 varchar(30), MPFIELD4 varchar(254), MPROWSTATE bigint NOT NULL,MpAdminUsid varchar(30),MpAdminLoginId varchar(30), Identifier varchar(30),  ")
        pStrSQL.Append(" CONSTRAINT PK_MPID PRIMARY KEY CLUSTERED( MPID ASC )  ) ")
        Try
            If pStrSQL.ToString <> "" Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserId, pStrSQL.ToString, Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_MARGIN_POSITIONS)
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        Finally
            pStrSQL = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs DROP TABLE on the connection given. Every exception is swallowed, so the caller sees
    ''' the same outcome whether the table was dropped, was missing, or the connection was unusable.
    ''' </summary>
    Public Shared Sub DropTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long)
        Dim lobjCommand As New SqlCommand
        Dim pstrSQL As String
        Try
            pstrSQL = "DROP TABLE MarginPositions"
            lobjCommand = New SqlCommand

            lobjCommand.Connection = pobjConnection
            lobjCommand.CommandType = CommandType.Text
            lobjCommand.CommandText = pstrSQL
            lobjCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns the staging row into SQL literals slot by slot, choosing the converter by column type.
    ''' GetSQLStringValue handles the varchar slots 5, 9, 10, 11, 14, 61, 64, 68, 69 and 71 to 73,
    ''' GetSQLITEDateValue handles the datetime slots 62, 65 and 67, and GetSQLNumericValue handles
    ''' the rest. True builds an INSERT over all 73 names. False builds an UPDATE through
    ''' GetUpdateQuery with index 1, the MPID slot that InsertValuesToDB has just found. An
    ''' exception returns an empty string.
    ''' </summary>
    Private Function GetInsertQuery(ByVal pblnInsert As Boolean) As String
        Dim lstrQuery(NUMBER_OF_COLUMNS) As String
        Dim lstrTempQuery(NUMBER_OF_COLUMNS) As String
        Try
            ' Names and values share indices, so lstrQuery(k) is the column for the value in
            ' lstrTempQuery(k), and index 0 stays empty in both.
            lstrQuery = GetNames()
            lstrTempQuery(1) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(1))
            lstrTempQuery(2) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(2))
            lstrTempQuery(3) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(3))
            lstrTempQuery(4) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(4))
            lstrTempQuery(5) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(5))
            lstrTempQuery(6) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(6))
            lstrTempQuery(7) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(7))
            lstrTempQuery(8) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(8))
            lstrTempQuery(9) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(9))
            lstrTempQuery(10) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(10))

            ' A missing symbol is only written to the console and the query is still built.
            ' Because MPSymbol is NOT NULL, the database then rejects the statement when
            ' InsertValuesToDB runs it, and that record is not saved.
            If ((lstrTempQuery(10) Is Nothing) OrElse (lstrTempQuery(10).Trim.ToUpper = "NULL")) Then
                Console.WriteLine("MPSymbol was NULL : " & lstrTempQuery(10))
            End If

            lstrTempQuery(11) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(11))
            lstrTempQuery(12) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(12))
            lstrTempQuery(13) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(13))
            lstrTempQuery(14) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(14))
            lstrTempQuery(15) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(15))
            lstrTempQuery(16) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(16))
            lstrTempQuery(17) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(17))
            lstrTempQuery(18) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(18))
            lstrTempQuery(19) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(19))
            lstrTempQuery(20) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(20))
            lstrTempQuery(21) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(21))
            lstrTempQuery(22) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(22))
            lstrTempQuery(23) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(23))
            lstrTempQuery(24) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(24))
            lstrTempQuery(25) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(25))
            lstrTempQuery(26) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(26))
            lstrTempQuery(27) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(27))
            lstrTempQuery(28) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(28))
            lstrTempQuery(29) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(29))
            lstrTempQuery(30) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(30))
            lstrTempQuery(31) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(31))
            lstrTempQuery(32) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(32))
            lstrTempQuery(33) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(33))
            lstrTempQuery(34) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(34))
            lstrTempQuery(35) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(35))
            lstrTempQuery(36) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(36))
            lstrTempQuery(37) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(37))
            lstrTempQuery(38) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(38))
            lstrTempQuery(39) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(39))
            lstrTempQuery(40) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(40))
            lstrTempQuery(41) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(41))
            lstrTempQuery(42) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(42))
            lstrTempQuery(43) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(43))
            lstrTempQuery(44) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(44))
            lstrTempQuery(45) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(45))
            lstrTempQuery(46) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(46))
            lstrTempQuery(47) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(47))
            lstrTempQuery(48) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(48))
            lstrTempQuery(49) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(49))
            lstrTempQuery(50) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(50))
            lstrTempQuery(51) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(51))
            lstrTempQuery(52) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(52))
            lstrTempQuery(53) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(53))
            lstrTempQuery(54) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(54))
            lstrTempQuery(55) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(55))
            lstrTempQuery(56) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(56))
            lstrTempQuery(57) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(57))
            lstrTempQuery(58) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(58))
            lstrTempQuery(59) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(59))
            lstrTempQuery(60) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(60))
            lstrTempQuery(61) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(61))
            lstrTempQuery(62) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentMarginPosition(62))
            lstrTempQuery(63) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(63))
            lstrTempQuery(64) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(64))
            lstrTempQuery(65) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentMarginPosition(65))
            lstrTempQuery(66) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(66))
            lstrTempQuery(67) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentMarginPosition(67))
            lstrTempQuery(68) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(68))
            lstrTempQuery(69) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(69))
            ' Row state falls back to 1 when the converted value is blank or NULL, for example
            ' when field 69 of a bulk row or field 46 of an "82" record is empty. This keeps the
            ' NOT NULL MPROWSTATE column filled; any other value is kept as converted.
            If ((LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(70)).Trim.Length = 0) OrElse
                 (LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(70)).Trim.ToUpper = "NULL")) Then
                lstrTempQuery(70) = 1  ''Corrects to active if there is no entry
            Else
                lstrTempQuery(70) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(70))
            End If
            '70 => MPRowState
            lstrTempQuery(71) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(71))
            lstrTempQuery(72) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(72))
            lstrTempQuery(73) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(73))

            If pblnInsert Then
                Return LocalDbUtilitySQL.GetInsertQuery(Constants.General.TABLE_MARGIN_POSITIONS, lstrQuery, lstrTempQuery, NUMBER_OF_COLUMNS, True)
            Else
                Return LocalDbUtilitySQL.GetUpdateQuery(Constants.General.TABLE_MARGIN_POSITIONS, lstrQuery, lstrTempQuery, 1, NUMBER_OF_COLUMNS, True)
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Slot-to-column map used for writing in GetInsertQuery and for reading in GetMarginPositions;
    ''' index 0 is left Nothing. Every name must be a real column of the table, because the INSERT
    ''' and UPDATE are built from these names and the reader looks columns up by them.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim lstrNames(NUMBER_OF_COLUMNS) As String
        lstrNames(1) = Constants.MarginPositionBean.f_Id
        lstrNames(2) = Constants.MarginPositionBean.f_SequenceId
        lstrNames(3) = Constants.MarginPositionBean.f_ExId
        lstrNames(4) = Constants.MarginPositionBean.f_UsId
        lstrNames(5) = Constants.MarginPositionBean.f_USBackOfficeId
        lstrNames(6) = Constants.MarginPositionBean.f_ScId
        lstrNames(7) = Constants.MarginPositionBean.f_MarketId
        lstrNames(8) = Constants.MarginPositionBean.f_CnId
        lstrNames(9) = Constants.MarginPositionBean.f_InstrumentType
        lstrNames(10) = Constants.MarginPositionBean.f_Symbol
        lstrNames(11) = Constants.MarginPositionBean.f_Series
        lstrNames(12) = Constants.MarginPositionBean.f_ExpiryDate
        lstrNames(13) = Constants.MarginPositionBean.f_StrikePrice
        lstrNames(14) = Constants.MarginPositionBean.f_OptionType
        lstrNames(15) = Constants.MarginPositionBean.f_TradeTurnOverAmount
        lstrNames(16) = Constants.MarginPositionBean.f_TurnOverAmount
        lstrNames(17) = Constants.MarginPositionBean.f_TradeGrossAmount
        lstrNames(18) = Constants.MarginPositionBean.f_TradeNetAmount
        lstrNames(19) = Constants.MarginPositionBean.f_GrossAmount
        lstrNames(20) = Constants.MarginPositionBean.f_NetAmount
        lstrNames(21) = Constants.MarginPositionBean.f_BuyAmount
        lstrNames(22) = Constants.MarginPositionBean.f_SellAmount
        lstrNames(23) = Constants.MarginPositionBean.f_BuyOutstandingAmount
        lstrNames(24) = Constants.MarginPositionBean.f_SellOutstandingAmount
        lstrNames(25) = Constants.MarginPositionBean.f_TotalBuyAmount
        lstrNames(26) = Constants.MarginPositionBean.f_TotalSellAmount
        lstrNames(27) = Constants.MarginPositionBean.f_BuyOutstandingDepositQuantity
        lstrNames(28) = Constants.MarginPositionBean.f_BuyOutstandingTradingLimitQuantity
        lstrNames(29) = Constants.MarginPositionBean.f_BuyOutstandingDepositAmount
        lstrNames(30) = Constants.MarginPositionBean.f_BuyOutstandingTradingLimitAmount
        lstrNames(31) = Constants.MarginPositionBean.f_SellOutstandingDepositQuantity
        lstrNames(32) = Constants.MarginPositionBean.f_SellOutstandingTradingLimitQuantity
        lstrNames(33) = Constants.MarginPositionBean.f_SellOutstandingDepositAmount
        lstrNames(34) = Constants.MarginPositionBean.f_SellOutstandingTradingLimitAmount
        lstrNames(35) = Constants.MarginPositionBean.f_BuyDepositQuantity
        lstrNames(36) = Constants.MarginPositionBean.f_BuyTradingLimitQuantity
        lstrNames(37) = Constants.MarginPositionBean.f_BuyDepositAmount
        lstrNames(38) = Constants.MarginPositionBean.f_BuyTradingLimitAmount
        lstrNames(39) = Constants.MarginPositionBean.f_SellDepositQuantity
        lstrNames(40) = Constants.MarginPositionBean.f_SellTradingLimitQuantity
        lstrNames(41) = Constants.MarginPositionBean.f_SellDepositAmount
        lstrNames(42) = Constants.MarginPositionBean.f_SellTradingLimitAmount
        lstrNames(43) = Constants.MarginPositionBean.f_NetQuantity
        lstrNames(44) = Constants.MarginPositionBean.f_ProfitLoss
        lstrNames(45) = Constants.MarginPositionBean.f_NotionalLoss
        lstrNames(46) = Constants.MarginPositionBean.f_UsedDeposit
        lstrNames(47) = Constants.MarginPositionBean.f_OrderUsedDeposit
        lstrNames(48) = Constants.MarginPositionBean.f_TradeUsedDeposit
        lstrNames(49) = Constants.MarginPositionBean.f_TradingLimitUsed
        lstrNames(50) = Constants.MarginPositionBean.f_OrderTradingLimitUsed
        lstrNames(51) = Constants.MarginPositionBean.f_TradeTradingLimitUsed
        lstrNames(52) = Constants.MarginPositionBean.f_SpecialMarginAmount
        lstrNames(53) = Constants.MarginPositionBean.f_OrderSpecialMarginAmount
        lstrNames(54) = Constants.MarginPositionBean.f_TradeSpecialMarginAmount
        lstrNames(55) = Constants.MarginPositionBean.f_LienMarginAmount
        lstrNames(56) = Constants.MarginPositionBean.f_OrderLienMarginAmount
        lstrNames(57) = Constants.MarginPositionBean.f_TradeLienMarginAmount
        lstrNames(58) = Constants.MarginPositionBean.f_EquitySales
        lstrNames(59) = Constants.MarginPositionBean.f_DerivativesSales
        lstrNames(60) = Constants.MarginPositionBean.f_CreatedBy
        lstrNames(61) = Constants.MarginPositionBean.f_CreatedByLogin
        lstrNames(62) = Constants.MarginPositionBean.f_CreatedAt
        lstrNames(63) = Constants.MarginPositionBean.f_LastUpdatedBy
        lstrNames(64) = Constants.MarginPositionBean.f_LastUpdatedByLogin
        lstrNames(65) = Constants.MarginPositionBean.f_LastUpdatedAt
        lstrNames(66) = Constants.MarginPositionBean.f_Field1
        lstrNames(67) = Constants.MarginPositionBean.f_Field2
        lstrNames(68) = Constants.MarginPositionBean.f_Field3
        lstrNames(69) = Constants.MarginPositionBean.f_Field4
        lstrNames(70) = Constants.MarginPositionBean.f_RowState
        lstrNames(71) = Constants.MarginPositionBean.f_Identifier
        lstrNames(72) = Constants.MarginPositionBean.f_AdmintUsiD
        lstrNames(73) = Constants.MarginPositionBean.f_AdmintBackOfficeID

        Return lstrNames
    End Function
    ''' <summary>
    ''' The shorter overloads pass Nothing for the count and the command. For the ByRef Long,
    ''' Nothing binds a temporary zero, so the count is discarded when the call returns.
    ''' </summary>
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String) As Boolean
        Return SetMarginPosition(pobjConnection, plngUserIdForConnection, pstrMarginPositionStream, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Keeps the caller's count, but passes Nothing as the command, which reaches
    ''' ExecuteInsertQuery unchanged.
    ''' </summary>
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String, ByRef plngCount As Long) As Boolean
        Return SetMarginPosition(pobjConnection, plngUserIdForConnection, pstrMarginPositionStream, plngCount, Nothing)
    End Function

    ''' <summary>
    ''' Parses one response stream and stores each record in it. It returns the result of the last
    ''' InsertValuesToDB call, or False when nothing was stored or an exception occurred, and keeps
    ''' the exception text for getErrorMessage. plngCount grows by one for each record written, so
    ''' the total builds up across calls that share the same variable.
    ''' </summary>
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String, ByRef plngCount As Long, ByRef pobjCommand As SqlClient.SqlCommand) As Boolean


        Dim lintIndexOf As Integer
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim i As Integer
        Dim lobjScript As IScript
        ' The lock serialises callers on this instance because every record passes through the
        ' single CurrentMarginPosition array. PerformDeltaDownload reads slot 2 after this call
        ' returns, outside the lock.
        SyncLock Me
            mstrErrorMessage = Nothing
            Try

                ' If the user's database cannot be opened, CreateTable is tried on the same
                ' connection, and parsing continues whatever that returns.
                If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, mstrAppPath, "") Then
                    CreateTable(pobjConnection, plngUserIdForConnection)
                End If
                ' Suppose the stream starts with 6, 7, 8 or 0 followed by the column separator and
                ' contains no record separator. It is then replaced with an empty string before
                ' splitting. When a record separator is present, the stream is kept whole, its
                ' leading record included.
                If pstrMarginPositionStream.StartsWith(NO_MARGIN_POSITION_DOWNLOAD & Constants.StockConstants.COLUMNSEPARATOR) OrElse
                    pstrMarginPositionStream.StartsWith(DELTA_MARGIN_POSITION_DOWNLOAD & Constants.StockConstants.COLUMNSEPARATOR) OrElse
                    pstrMarginPositionStream.StartsWith(FULL_MARGIN_POSITION_DOWNLOAD & Constants.StockConstants.COLUMNSEPARATOR) OrElse
                    pstrMarginPositionStream.StartsWith("0" & Constants.StockConstants.COLUMNSEPARATOR) Then
                    lintIndexOf = pstrMarginPositionStream.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
                    If lintIndexOf < 0 Then
                        pstrMarginPositionStream = ""
                    Else
                        pstrMarginPositionStream = pstrMarginPositionStream
                    End If
                End If
                objRecordHelper = New RecordSplitter.RecordHelper(pstrMarginPositionStream)
                ' If the first field is anything other than "82", the stream is taken as rows
                ' already in slot order: field k of each record goes to slot k+1. CalculateValues
                ' is not called on this path, so derived columns are stored exactly as received.
                If objRecordHelper.getField(0, 0) <> "82" Then
                    For i = 0 To objRecordHelper.getRecords.Length - 1
                        ' Only the final record is checked for a trailer. A first field of "N" or
                        ' "Y" ends the call without storing that record, because Exit For also
                        ' leads to the Exit Function after the loop. Any other final record is
                        ' stored like the rest.
                        If (i = objRecordHelper.getRecords.Length - 1) Then
                            If objRecordHelper.getField(i, 0) = "N" Then
                                Exit For
                            ElseIf objRecordHelper.getField(i, 0) = "Y" Then
                                Exit Function
                            End If
                        End If
                        ' A fresh array for each record, so no value from the previous row can
                        ' remain in a slot this row leaves unset.
                        ReDim CurrentMarginPosition(NUMBER_OF_COLUMNS)
                        ' Field 1 maps to slot 2, the sequence id. A row with it blank is skipped,
                        ' and the skip does not count as a failure.
                        If (Not String.IsNullOrWhiteSpace(objRecordHelper.getField(i, 1))) Then
                            CurrentMarginPosition(1) = objRecordHelper.getField(i, 0)
                            CurrentMarginPosition(2) = objRecordHelper.getField(i, 1)
                            CurrentMarginPosition(3) = objRecordHelper.getField(i, 2)
                            CurrentMarginPosition(4) = objRecordHelper.getField(i, 3)
                            CurrentMarginPosition(5) = objRecordHelper.getField(i, 4)
                            CurrentMarginPosition(6) = objRecordHelper.getField(i, 5)
                            CurrentMarginPosition(7) = objRecordHelper.getField(i, 6)
                            CurrentMarginPosition(8) = objRecordHelper.getField(i, 7)
                            CurrentMarginPosition(9) = objRecordHelper.getField(i, 8)
                            CurrentMarginPosition(10) = objRecordHelper.getField(i, 9)
                            CurrentMarginPosition(11) = objRecordHelper.getField(i, 10)
                            CurrentMarginPosition(12) = objRecordHelper.getField(i, 11)
                            CurrentMarginPosition(13) = objRecordHelper.getField(i, 12)
                            CurrentMarginPosition(14) = objRecordHelper.getField(i, 13)
                            CurrentMarginPosition(15) = objRecordHelper.getField(i, 14)
                            CurrentMarginPosition(16) = objRecordHelper.getField(i, 15)
                            CurrentMarginPosition(17) = objRecordHelper.getField(i, 16)
                            CurrentMarginPosition(18) = objRecordHelper.getField(i, 17)
                            CurrentMarginPosition(19) = objRecordHelper.getField(i, 18)
                            CurrentMarginPosition(20) = objRecordHelper.getField(i, 19)
                            CurrentMarginPosition(21) = objRecordHelper.getField(i, 20)
                            CurrentMarginPosition(22) = objRecordHelper.getField(i, 21)
                            CurrentMarginPosition(23) = objRecordHelper.getField(i, 22)
                            CurrentMarginPosition(24) = objRecordHelper.getField(i, 23)
                            CurrentMarginPosition(25) = objRecordHelper.getField(i, 24)
                            CurrentMarginPosition(26) = objRecordHelper.getField(i, 25)
                            CurrentMarginPosition(27) = objRecordHelper.getField(i, 26)
                            CurrentMarginPosition(28) = objRecordHelper.getField(i, 27)
                            CurrentMarginPosition(29) = objRecordHelper.getField(i, 28)
                            CurrentMarginPosition(30) = objRecordHelper.getField(i, 29)
                            CurrentMarginPosition(31) = objRecordHelper.getField(i, 30)
                            CurrentMarginPosition(32) = objRecordHelper.getField(i, 31)
                            CurrentMarginPosition(33) = objRecordHelper.getField(i, 32)
                            CurrentMarginPosition(34) = objRecordHelper.getField(i, 33)
                            CurrentMarginPosition(35) = objRecordHelper.getField(i, 34)
                            CurrentMarginPosition(36) = objRecordHelper.getField(i, 35)
                            CurrentMarginPosition(37) = objRecordHelper.getField(i, 36)
                            CurrentMarginPosition(38) = objRecordHelper.getField(i, 37)
                            CurrentMarginPosition(39) = objRecordHelper.getField(i, 38)
                            CurrentMarginPosition(40) = objRecordHelper.getField(i, 39)
                            CurrentMarginPosition(41) = objRecordHelper.getField(i, 40)
                            CurrentMarginPosition(42) = objRecordHelper.getField(i, 41)
                            CurrentMarginPosition(43) = objRecordHelper.getField(i, 42)
                            CurrentMarginPosition(44) = objRecordHelper.getField(i, 43)
                            CurrentMarginPosition(45) = objRecordHelper.getField(i, 44)
                            CurrentMarginPosition(46) = objRecordHelper.getField(i, 45)
                            CurrentMarginPosition(47) = objRecordHelper.getField(i, 46)
                            CurrentMarginPosition(48) = objRecordHelper.getField(i, 47)
                            CurrentMarginPosition(49) = objRecordHelper.getField(i, 48)
                            CurrentMarginPosition(50) = objRecordHelper.getField(i, 49)
                            CurrentMarginPosition(51) = objRecordHelper.getField(i, 50)
                            CurrentMarginPosition(52) = objRecordHelper.getField(i, 51)
                            CurrentMarginPosition(53) = objRecordHelper.getField(i, 52)
                            CurrentMarginPosition(54) = objRecordHelper.getField(i, 53)
                            CurrentMarginPosition(55) = objRecordHelper.getField(i, 54)
                            CurrentMarginPosition(56) = objRecordHelper.getField(i, 55)
                            CurrentMarginPosition(57) = objRecordHelper.getField(i, 56)
                            CurrentMarginPosition(58) = objRecordHelper.getField(i, 57)
                            CurrentMarginPosition(59) = objRecordHelper.getField(i, 58)
                            CurrentMarginPosition(60) = objRecordHelper.getField(i, 59)
                            CurrentMarginPosition(61) = objRecordHelper.getField(i, 60)
                            CurrentMarginPosition(62) = objRecordHelper.getField(i, 61)
                            CurrentMarginPosition(63) = objRecordHelper.getField(i, 62)
                            CurrentMarginPosition(64) = objRecordHelper.getField(i, 63)
                            CurrentMarginPosition(65) = objRecordHelper.getField(i, 64)
                            CurrentMarginPosition(66) = objRecordHelper.getField(i, 65)
                            CurrentMarginPosition(67) = objRecordHelper.getField(i, 66)
                            CurrentMarginPosition(68) = objRecordHelper.getField(i, 67)
                            CurrentMarginPosition(69) = objRecordHelper.getField(i, 68)
                            CurrentMarginPosition(70) = objRecordHelper.getField(i, 69)
                            CurrentMarginPosition(71) = objRecordHelper.getField(i, 70)
                            ' The admin pair is copied only when field 72, the second of the pair,
                            ' is present. Otherwise both slots get the text NULL, which then
                            ' passes through GetSQLStringValue like any other value.
                            If (Not String.IsNullOrWhiteSpace(objRecordHelper.getField(i, 72))) Then
                                CurrentMarginPosition(72) = objRecordHelper.getField(i, 71)
                                CurrentMarginPosition(73) = objRecordHelper.getField(i, 72)
                            Else
                                CurrentMarginPosition(72) = "NULL"
                                CurrentMarginPosition(73) = "NULL"
                            End If
                            ' Each stored row overwrites the function result, so the call reports
                            ' only on the last row. For example, rows that return True, False,
                            ' True make the call return True.
                            SetMarginPosition = InsertValuesToDB(plngCount, pobjConnection, plngUserIdForConnection, pobjCommand)

                        End If
                    Next i
                    Exit Function
                End If

                ' An "82" stream is taken as one message: only record 0 is read, and only when its
                ' field 1, which goes to slot 1 (MPID), is non-blank. Otherwise the call returns
                ' False and nothing is stored. Slots 1 to 5 and 8 take the fields with the same
                ' index.
                If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 1)) Then
                    ReDim CurrentMarginPosition(NUMBER_OF_COLUMNS)
                    CurrentMarginPosition(1) = objRecordHelper.getField(0, 1)
                    CurrentMarginPosition(2) = objRecordHelper.getField(0, 2)
                    CurrentMarginPosition(3) = objRecordHelper.getField(0, 3)
                    CurrentMarginPosition(4) = objRecordHelper.getField(0, 4)
                    CurrentMarginPosition(5) = objRecordHelper.getField(0, 5)
                    ' Fields 6 and 7 arrive in MarginPositionMessage order, market id and then
                    ' scrip id, and are swapped into slot 7 (MPMarketID) and slot 6 (MPSCID).
                    CurrentMarginPosition(6) = objRecordHelper.getField(0, 7)
                    CurrentMarginPosition(7) = objRecordHelper.getField(0, 6)
                    CurrentMarginPosition(8) = objRecordHelper.getField(0, 8)
                    CurrentMarginPosition(9) = objRecordHelper.getField(0, 48)
                    ' The symbol comes from field 56 when that field is present. Otherwise it is
                    ' looked up through the script helper by exchange (slot 3), scrip id (slot 6)
                    ' and market (slot 7), which is why those slots are filled first. A
                    ' non-numeric value in any of the three throws, and the call returns False. If
                    ' no script is found, the slot stays Nothing and GetInsertQuery reports it.
                    If (objRecordHelper.getField(0, 56).Trim.Length > 0) Then
                        CurrentMarginPosition(10) = objRecordHelper.getField(0, 56)
                    Else
                        lobjScript = mobjutilityScrip.GetScript(CInt(CurrentMarginPosition(3)), CLng(CurrentMarginPosition(6)), CInt(CurrentMarginPosition(7)))
                        If (Not lobjScript Is Nothing) Then
                            CurrentMarginPosition(10) = lobjScript.Symbol
                        End If
                    End If

                    ' Series, expiry, strike and option type come from fields 50, 55, 52 and 53.
                    ' Expiry is read from the MPLONGEXPIRYDATE position, not from MPEXPIRYDATE
                    ' (51).
                    CurrentMarginPosition(11) = objRecordHelper.getField(0, 50)
                    CurrentMarginPosition(12) = objRecordHelper.getField(0, 55)
                    CurrentMarginPosition(13) = objRecordHelper.getField(0, 52)
                    CurrentMarginPosition(14) = objRecordHelper.getField(0, 53)
                    ' The message groups values by kind: outstanding trading limit in 9 to 12,
                    ' outstanding deposit in 13 to 16, trading limit in 17 to 20 and deposit in 21
                    ' to 24. The slots interleave deposit and trading limit, so each group is
                    ' spread over alternate slots. For example, field 13 (buy outstanding deposit
                    ' quantity) goes to slot 27 and field 9 (buy outstanding trading limit
                    ' quantity) goes to slot 28.
                    CurrentMarginPosition(27) = objRecordHelper.getField(0, 13)
                    CurrentMarginPosition(28) = objRecordHelper.getField(0, 9)
                    CurrentMarginPosition(29) = objRecordHelper.getField(0, 14)
                    CurrentMarginPosition(30) = objRecordHelper.getField(0, 10)
                    CurrentMarginPosition(31) = objRecordHelper.getField(0, 15)
                    CurrentMarginPosition(32) = objRecordHelper.getField(0, 11)
                    CurrentMarginPosition(33) = objRecordHelper.getField(0, 16)
                    CurrentMarginPosition(34) = objRecordHelper.getField(0, 12)
                    CurrentMarginPosition(35) = objRecordHelper.getField(0, 21)
                    CurrentMarginPosition(36) = objRecordHelper.getField(0, 17)
                    CurrentMarginPosition(37) = objRecordHelper.getField(0, 22)
                    CurrentMarginPosition(38) = objRecordHelper.getField(0, 18)
                    CurrentMarginPosition(39) = objRecordHelper.getField(0, 23)
                    CurrentMarginPosition(40) = objRecordHelper.getField(0, 19)
                    CurrentMarginPosition(41) = objRecordHelper.getField(0, 24)
                    CurrentMarginPosition(42) = objRecordHelper.getField(0, 20)
                    ' Profit and loss come from field 33. Slots 43 and 45 are left empty here, and
                    ' CalculateValues sets both to 0.
                    CurrentMarginPosition(44) = objRecordHelper.getField(0, 33)
                    ' Used deposit and trading-limit parts: slots 47 and 48 come from fields 29
                    ' and 30, and slots 50 and 51 from fields 31 and 32. Slot 49 is also filled
                    ' from field 32, but CalculateValues replaces it with slot 50 plus slot 51.
                    CurrentMarginPosition(47) = objRecordHelper.getField(0, 29)
                    CurrentMarginPosition(48) = objRecordHelper.getField(0, 30)
                    CurrentMarginPosition(49) = objRecordHelper.getField(0, 32)
                    CurrentMarginPosition(50) = objRecordHelper.getField(0, 31)
                    CurrentMarginPosition(51) = objRecordHelper.getField(0, 32)
                    ' Special and lien margin parts, fields 25 to 28, go to slots 53, 54, 56 and
                    ' 57. Their totals in slots 52 and 55 are computed later by CalculateValues.
                    CurrentMarginPosition(53) = objRecordHelper.getField(0, 25)
                    CurrentMarginPosition(54) = objRecordHelper.getField(0, 26)
                    CurrentMarginPosition(56) = objRecordHelper.getField(0, 27)
                    CurrentMarginPosition(57) = objRecordHelper.getField(0, 28)
                    ' Fields 34 to 47 map one-to-one onto slots 58 to 71: the sales figures, the
                    ' created and updated audit columns, the four spare fields, row state and
                    ' identifier.
                    CurrentMarginPosition(58) = objRecordHelper.getField(0, 34)
                    CurrentMarginPosition(59) = objRecordHelper.getField(0, 35)
                    CurrentMarginPosition(60) = objRecordHelper.getField(0, 36)
                    CurrentMarginPosition(61) = objRecordHelper.getField(0, 37)
                    CurrentMarginPosition(62) = objRecordHelper.getField(0, 38)
                    CurrentMarginPosition(63) = objRecordHelper.getField(0, 39)
                    CurrentMarginPosition(64) = objRecordHelper.getField(0, 40)
                    CurrentMarginPosition(65) = objRecordHelper.getField(0, 41)
                    CurrentMarginPosition(66) = objRecordHelper.getField(0, 42)
                    CurrentMarginPosition(67) = objRecordHelper.getField(0, 43)
                    CurrentMarginPosition(68) = objRecordHelper.getField(0, 44)
                    CurrentMarginPosition(69) = objRecordHelper.getField(0, 45)
                    CurrentMarginPosition(70) = objRecordHelper.getField(0, 46)
                    CurrentMarginPosition(71) = objRecordHelper.getField(0, 47)
                    ' Unlike the bulk path, this path tests the first field of the admin pair,
                    ' field 58. When field 58 is blank, both slots get the NULL text.
                    If (Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 58))) Then
                        CurrentMarginPosition(72) = objRecordHelper.getField(0, 58)
                        CurrentMarginPosition(73) = objRecordHelper.getField(0, 59)
                    Else
                        CurrentMarginPosition(72) = "Null"
                        CurrentMarginPosition(73) = "NULL"
                    End If

                    ' CalculateValues must run after slots 8, 29 to 42 and 47 to 57 are filled and
                    ' before InsertValuesToDB, which stores whatever the derived slots hold. If
                    ' any slot it parses is not numeric, it throws, the record is not stored and
                    ' the call returns False.
                    CalculateValues()
                    SetMarginPosition = InsertValuesToDB(plngCount, pobjConnection, plngUserIdForConnection, pobjCommand)

                End If

            Catch ex As Exception
                ' An exception from parsing or from the conversions ends the whole call, so the
                ' remaining records of a bulk stream are not processed.
                Console.WriteLine(ex.Message)
                mstrErrorMessage = ex.Message
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Writes the staging row and then copies its segment to CurrentMarketByPrice, returning False
    ''' if either step threw. The existence check on MPID chooses between UPDATE and INSERT, so a
    ''' record delivered twice overwrites its row instead of duplicating it. plngCount rises only
    ''' when a query was built and ExecuteInsertQuery returned without throwing.
    ''' </summary>
    Private Function InsertValuesToDB(ByRef plngCount As Long, pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pobjCommand As SqlClient.SqlCommand) As Boolean
        Dim pstrQuery As String = ""
        Dim objCommand As SqlClient.SqlCommand
        Dim objLastSequenceIdReader As SqlDataReader = Nothing
        Dim lstrSql As String
        Dim lblnReturn As Boolean
        ''correctly differentiating between insert and update
        objCommand = Nothing
        lblnReturn = True
        Try
            Try
                ' The MPID is sent as a trimmed string parameter and compared with the bigint key
                ' column.
                pstrQuery = "SELECT MPID FROM " & Constants.General.TABLE_MARGIN_POSITIONS & " WHERE MPID = @MPID"
                objCommand = pobjConnection.CreateCommand
                objCommand.CommandText = pstrQuery.ToString
                objCommand.Parameters.AddWithValue("@MPID", CurrentMarginPosition(1).Trim)
                objLastSequenceIdReader = objCommand.ExecuteReader
            Catch ex As Exception
                ' Only an error whose message contains NETWORK ERROR gets one retry, after a 10 ms
                ' pause and after reopening the connection if it had closed. Any other failure
                ' leaves the reader Nothing, so the Read below throws. The outer Catch then sets
                ' False, and the segment update still runs.
                If (UCase(ex.Message).IndexOf("NETWORK ERROR") > -1) Then
                    Infrastructure.Logger.WriteLog("NW Err for checking existing rec in netpos")
                    Thread.Sleep(10)
                    If (pobjConnection.State = ConnectionState.Closed) Then
                        pobjConnection.Open()
                    End If
                    objLastSequenceIdReader = objCommand.ExecuteReader
                    Infrastructure.Logger.WriteLog("Query Executed after nw err")
                End If
            End Try

            ' The reader is closed before the write because SqlClient refuses a new command on a
            ' connection that still has an open data reader, unless multiple active result sets
            ' are enabled.
            If (objLastSequenceIdReader.Read) Then
                objLastSequenceIdReader.Close()
                ' Update Query
                lstrSql = GetInsertQuery(False)
            Else
                objLastSequenceIdReader.Close()
                ' Insert Query
                lstrSql = GetInsertQuery(True)
            End If
            ' An empty query means GetInsertQuery failed. The record is skipped with a console
            ' note, and the count is not raised, yet the function still returns True.
            If lstrSql <> "" Then
                ' The command passed in goes through unchanged and is Nothing when a shorter
                ' SetMarginPosition overload was used.
                LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, lstrSql, pobjCommand, False)
                plngCount = plngCount + 1
            Else
                Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
            End If

        Catch ex As Exception
            lblnReturn = False
        Finally
            If objCommand IsNot Nothing Then
                objCommand.Dispose()
            End If
            If (objLastSequenceIdReader IsNot Nothing) AndAlso (Not objLastSequenceIdReader.IsClosed) Then
                objLastSequenceIdReader.Close()
            End If
        End Try
        Try
            ' Slot 8 also serves as the segment code that CalculateValues switches on. When it is
            ' present, the CurrentMarketByPrice rows matching exchange (slot 3), market (slot 7)
            ' and token (slot 6) get it as cmbpsegment. This runs even when the margin row was not
            ' written. If slot 8 is Nothing, the Trim throws, and the error is logged as a segment
            ' update failure.
            If (CurrentMarginPosition(8).Trim.Length > 0) Then
                CurrentMarketByPrice.OpenTable(pobjConnection, plngUserIdForConnection, False)
                lstrSql = "Update CurrentMarketByPrice set cmbpsegment " & " = @Segment" &
                       " where cmbpexchange = @Exchange and cmbpmarket = @Market" &
                       " and cmbptoken = @Token"
                objCommand = pobjConnection.CreateCommand
                objCommand.CommandText = lstrSql.ToString
                objCommand.Parameters.AddWithValue("@Segment", CurrentMarginPosition(8))
                objCommand.Parameters.AddWithValue("@Exchange", CurrentMarginPosition(3))
                objCommand.Parameters.AddWithValue("@Market", CurrentMarginPosition(7))
                objCommand.Parameters.AddWithValue("@Token", CurrentMarginPosition(6))
                objCommand.ExecuteNonQuery()

            End If
        Catch ex As Exception
            lblnReturn = False
            Infrastructure.Logger.WriteLog("Error while updating Segment" & ex.Message)
        End Try

        Return lblnReturn

    End Function

    ''' <summary>
    ''' Derives the turnover, gross, net, buy, sell and total slots of an "82" record from its
    ''' deposit and trading-limit figures. Segments 1, 2, 4 and 5 add trading-limit amounts to
    ''' deposit amounts; every other segment uses deposit amounts only. Net values are buys minus
    ''' sells, and gross values are their absolute values. Every value goes through Long.Parse, so a
    ''' blank or fractional slot throws, and SetMarginPosition then drops the record.
    ''' </summary>
    Private Sub CalculateValues()
        Select Case CInt(CurrentMarginPosition(8))
            Case SEGMENT_EQUITY, SEGMENT_FUTURES, SEGMENT_COMMODITY_CASH, SEGMENT_COMMODITY_FUTURES
                ' Example for segment 1 with slots 37=100, 38=50, 41=30, 42=20, 29=10, 30=5, 33=4
                ' and 34=1. This gives slot 15 = 200, 16 = 220, 18 = 100+(50-30-20) = 100, 17 =
                ' 100, 20 = 100+10+(5-4-1) = 110 and 19 = 110. It also gives 23 = 15, 24 = 5, 21 =
                ' 150 and 22 = 50, and afterwards 25 = 165 and 26 = 55.
                CurrentMarginPosition(15) = Long.Parse(CurrentMarginPosition(37)) + Long.Parse(CurrentMarginPosition(38)) + Long.Parse(CurrentMarginPosition(41)) + Long.Parse(CurrentMarginPosition(42))
                CurrentMarginPosition(16) = Long.Parse(CurrentMarginPosition(15)) + Long.Parse(CurrentMarginPosition(29)) + Long.Parse(CurrentMarginPosition(30)) + Long.Parse(CurrentMarginPosition(33)) + Long.Parse(CurrentMarginPosition(34))
                ' Order matters in both branches: 15 must come before 16, 18 before 17 and 20, and
                ' 20 before 19, because each later line parses a slot written just above it.
                CurrentMarginPosition(18) = Long.Parse(CurrentMarginPosition(37)) + Long.Parse(CStr(CDbl(CurrentMarginPosition(38)) - CDbl(CurrentMarginPosition(41)) - CDbl(CurrentMarginPosition(42))))
                CurrentMarginPosition(17) = Math.Abs(Long.Parse(CurrentMarginPosition(18)))
                CurrentMarginPosition(20) = Long.Parse(CurrentMarginPosition(18)) + Long.Parse(CurrentMarginPosition(29)) + Long.Parse(CStr(CDbl(CurrentMarginPosition(30)) - CDbl(CurrentMarginPosition(33)) - CDbl(CurrentMarginPosition(34))))
                CurrentMarginPosition(19) = Math.Abs(Long.Parse(CurrentMarginPosition(20)))
                CurrentMarginPosition(23) = Long.Parse(CurrentMarginPosition(29)) + Long.Parse(CurrentMarginPosition(30))
                CurrentMarginPosition(24) = Long.Parse(CurrentMarginPosition(33)) + Long.Parse(CurrentMarginPosition(34))
                CurrentMarginPosition(21) = Long.Parse(CurrentMarginPosition(37)) + Long.Parse(CurrentMarginPosition(38))
                CurrentMarginPosition(22) = Long.Parse(CurrentMarginPosition(41)) + Long.Parse(CurrentMarginPosition(42))
            Case Else
                ' Example for segment 3 with slots 37=100, 41=130, 29=10 and 33=4. This gives slot
                ' 15 = 230, 16 = 244, 18 = -30, 17 = 30, 20 = -30+6 = -24, 19 = 24, 21 = 100, 22 =
                ' 130, 23 = 10 and 24 = 4, then 25 = 110 and 26 = 134. Slots 38, 42, 30 and 34 are
                ' not read in this branch.
                CurrentMarginPosition(15) = Long.Parse(CurrentMarginPosition(37)) + Long.Parse(CurrentMarginPosition(41))
                CurrentMarginPosition(16) = Long.Parse(CurrentMarginPosition(15)) + Long.Parse(CurrentMarginPosition(29)) + Long.Parse(CurrentMarginPosition(33))
                CurrentMarginPosition(18) = Long.Parse(CStr(CDbl(CurrentMarginPosition(37)) - CDbl(CurrentMarginPosition(41))))
                CurrentMarginPosition(17) = Math.Abs(Long.Parse(CurrentMarginPosition(18)))
                CurrentMarginPosition(20) = Long.Parse(CurrentMarginPosition(18)) + Long.Parse(CStr(CDbl(CurrentMarginPosition(29)) - CDbl(CurrentMarginPosition(33))))
                CurrentMarginPosition(19) = Math.Abs(Long.Parse(CurrentMarginPosition(20)))
                CurrentMarginPosition(23) = Long.Parse(CurrentMarginPosition(29))
                CurrentMarginPosition(24) = Long.Parse(CurrentMarginPosition(33))
                CurrentMarginPosition(21) = Long.Parse(CurrentMarginPosition(37))
                CurrentMarginPosition(22) = Long.Parse(CurrentMarginPosition(41))
        End Select
        ' Shared by both branches: total buy is buy plus buy outstanding, and total sell is built
        ' the same way. Net quantity and notional loss are fixed at 0. Used deposit, trading limit
        ' used, special margin and lien margin are each the order part plus the trade part.
        CurrentMarginPosition(25) = Long.Parse(CurrentMarginPosition(21)) + Long.Parse(CurrentMarginPosition(23))
        CurrentMarginPosition(26) = Long.Parse(CurrentMarginPosition(22)) + Long.Parse(CurrentMarginPosition(24))
        CurrentMarginPosition(43) = "0"
        CurrentMarginPosition(45) = "0"
        CurrentMarginPosition(46) = Long.Parse(CurrentMarginPosition(47)) + Long.Parse(CurrentMarginPosition(48))
        CurrentMarginPosition(49) = Long.Parse(CurrentMarginPosition(50)) + Long.Parse(CurrentMarginPosition(51))
        CurrentMarginPosition(52) = Long.Parse(CurrentMarginPosition(53)) + Long.Parse(CurrentMarginPosition(54))
        CurrentMarginPosition(55) = Long.Parse(CurrentMarginPosition(56)) + Long.Parse(CurrentMarginPosition(57))

    End Sub

    ''' <summary>
    ''' Returns every stored sequence id as one comma-separated string: rows 5, 7 and 9 give
    ''' "5,7,9", and an empty table gives "". A row whose value cannot be converted to text, such as
    ''' a database NULL, is left out. Any other error shows a message dialog and returns "".
    ''' </summary>
    Public Shared Function getIdList(ByRef pobjConnection As SqlConnection) As String
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lDataReader As SqlClient.SqlDataReader = Nothing
        Dim strSQL As String
        Dim sb As New StringBuilder
        Dim lstrId As String
        lstrId = ""
        Try
            lobjCommand = pobjConnection.CreateCommand
            strSQL = "SELECT " & Constants.MarginPositionBean.f_SequenceId & " FROM " & Constants.General.TABLE_MARGIN_POSITIONS
            lobjCommand.CommandText = strSQL
            lDataReader = lobjCommand.ExecuteReader()
            While (lDataReader.Read)
                Try
                    sb.Append(CStr(lDataReader.GetValue(0))).Append(",")
                Catch ex As Exception
                End Try
            End While
            ' The trailing comma is removed by keeping all but the last character.
            If sb.Length > 0 Then
                lstrId = sb.ToString.Substring(0, sb.Length - 1)
            End If
            Return lstrId
        Catch ex As Exception

            CommonDialog.MyMessage.Show("Error in getIdList : " & ex.Message, "", "Error", CommonDialog.CustomDialogIcons.CustomDialogIcon_Error)
            Return lstrId
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand = Nothing
            End If
            If lDataReader IsNot Nothing Then
                If Not lDataReader.IsClosed Then
                    lDataReader.Close()
                End If
                lDataReader = Nothing
            End If
        End Try
    End Function

    ''If There is no record Max(count) returns 0
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
        ' Asks for the highest sequence id WITH (NOLOCK) and a 90-second timeout, so the read does
        ' not wait on writers and can see uncommitted rows. A query error is logged and also
        ' returns 0, so a result of 0 does not tell an empty table from a failure.
        Dim lstrMAXId As String
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lobjMaxId As Object
        Dim lstrSQL As New StringBuilder
        lobjCommand = Nothing
        Try
            lstrSQL.Append("SELECT MAX(").Append(Constants.MarginPositionBean.f_SequenceId).Append(") FROM ").Append(Constants.General.TABLE_MARGIN_POSITIONS).Append(" with (nolock)")
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandTimeout = 90
            lobjCommand.CommandText = lstrSQL.ToString
            lobjMaxId = lobjCommand.ExecuteScalar
            If (lobjMaxId Is DBNull.Value) Then
                lstrMAXId = 0
            Else
                lstrMAXId = CStr(lobjMaxId)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in MarginPosition.GetMaxId() : " & ex.Message)
            lstrMAXId = 0
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try

        Return Long.Parse(lstrMAXId)
    End Function


    ''Added to allow searching in delta db (transaction)
    Public Shared Function GetMAXIdForDelta(ByVal pstrdbname As String, ByVal plngusid As Long, ByVal pstrApppath As String) As Long
        ' Runs the same query as GetMAXId, but against the database named by pstrdbname for the
        ' given user. It uses a connection it opens itself and closes in Finally whenever one was
        ' created, so no caller connection is involved. A Nothing result is treated like DBNull
        ' and gives 0.
        Dim lstrMAXId As String
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lobjMaxId As Object
        Dim lstrSQL As New StringBuilder
        Dim lobjSqlConnection As SqlConnection = Nothing
        lobjCommand = Nothing
        Try
            LocalDbUtilitySQL.OpenUserSpecificDatabase(lobjSqlConnection, plngusid, pstrdbname, pstrApppath, "")
            lstrSQL.Append("SELECT MAX(").Append(Constants.MarginPositionBean.f_SequenceId).Append(") FROM ").Append(Constants.General.TABLE_MARGIN_POSITIONS).Append(" with (nolock)")
            lobjCommand = lobjSqlConnection.CreateCommand
            lobjCommand.CommandTimeout = 90
            lobjCommand.CommandText = lstrSQL.ToString
            If (lobjSqlConnection.State <> ConnectionState.Open) Then
                lobjSqlConnection.Open()
            End If
            lobjMaxId = lobjCommand.ExecuteScalar
            If (lobjMaxId Is DBNull.Value) OrElse (lobjMaxId Is Nothing) Then
                lstrMAXId = 0
            Else
                lstrMAXId = CStr(lobjMaxId)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in MarginPosition.GetMaxId() : " & ex.Message)
            lstrMAXId = 0
        Finally
            If lobjSqlConnection IsNot Nothing Then
                lobjSqlConnection.Close()
            End If
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try

        Return Long.Parse(lstrMAXId)
    End Function

    ''' <summary>
    ''' Sequence id of the record last placed in the staging array, read from slot 2. It is 0 when
    ''' no record has been staged or the slot is blank. An array built with ReDim(73) has 74
    ''' elements, so the length test passes for every staged row. A non-numeric slot 2 makes
    ''' Long.Parse throw to the caller.
    ''' </summary>
    Public ReadOnly Property MPSequenceId() As Long
        Get
            If Not CurrentMarginPosition Is Nothing Then
                If (CurrentMarginPosition.Length >= NUMBER_OF_COLUMNS) Then
                    If (Not CurrentMarginPosition(2) Is Nothing) Then
                        If (CurrentMarginPosition(2).Trim.Length > 0) Then
                            Return Long.Parse(CurrentMarginPosition(2))
                        End If
                    End If
                End If
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Same as the full overload, with an empty exclude list.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByRef plngCount As Long) As Boolean
        Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartMarginPositionIndex, pstrLastMarginPositionIndex, "", plngCount)
    End Function

    ''' <summary>
    ''' Pulls margin positions from the server in batches and stores each batch through
    ''' SetMarginPosition. After each full batch, the start moves to the sequence id of the last
    ''' record stored. The return value reflects the server responses, not whether every row was
    ''' stored: it is True only when the last response carried the success flag.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByVal pstrExcludeList As String, ByRef plngCount As Long) As Boolean
        Dim lstrResponse As String
        Dim lstrKeys(5), lstrInputs(5) As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim lintTry As Integer
        Dim blnCancel As Boolean = False

        Dim lblnSuccess = False
        lintTry = modGlobal.gintDeltaMaxTries

        mstrErrorMessage = Nothing
        Try

            ' Keys and inputs are paired by index. SequenceId carries the start, To plus
            ' SequenceId the end, the batch-size key gintDeltaBatchSize, and Ex plus SequenceId
            ' the exclude list. Both arrays hold six entries, so indices 4 and 5 are Nothing when
            ' GetDataFromServer receives them.
            lstrKeys(0) = Constants.MarginPositionBean.f_SequenceId
            lstrKeys(1) = "To" & Constants.MarginPositionBean.f_SequenceId
            lstrKeys(2) = Constants.StockConstants.PARAMDELTABATCHSIZE
            lstrKeys(3) = "Ex" & Constants.MarginPositionBean.f_SequenceId

            lstrInputs(0) = pstrStartMarginPositionIndex
            lstrInputs(1) = pstrLastMarginPositionIndex
            lstrInputs(2) = modGlobal.gintDeltaBatchSize
            lstrInputs(3) = pstrExcludeList

            ' The loop ends on a short batch, when the batch size is 0, on a reply without the
            ' success flag, or when the retry budget runs out.
            While Not blnCancel
                Try
                    lstrResponse = pobjGetDataForStocks.GetDataFromServer(Constants.RmsConstants.URL_DELTA_DOWNLOAD_MARGIN_POSITIONS, lstrKeys, lstrInputs, False, Nothing)
                    objRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
                    ' The retry budget is reset once a batch is stored and its row count
                    ' read, so only gintDeltaMaxTries consecutive failures end the loop. A
                    ' failed fetch retries the same batch at once, with no pause.
                    If objRecordHelper.getField(0, 0).Equals(General.SUCCESS_FLAG) Then
                        ' The whole response, its first record included, is handed to
                        ' SetMarginPosition, which chooses how to parse it from its first field.
                        ' The Boolean it returns is not used here.
                        SetMarginPosition(pobjConnection, plngUserId, lstrResponse, plngCount)
                        lblnSuccess = True
                        ' Field 2 of the first record is taken as the batch's row count. With a
                        ' batch size of 500, a reply counting 500 asks for the next batch, while
                        ' 499 ends the download.
                        If (modGlobal.gintDeltaBatchSize = 0) Or (Integer.Parse(objRecordHelper.getField(0, 2)) < modGlobal.gintDeltaBatchSize) Or lintTry = 0 Then
                            blnCancel = True
                            Continue While
                        Else
                            ' The next batch starts at slot 2 of the last record SetMarginPosition
                            ' staged. If no record has ever been staged, the array is Nothing and
                            ' this line throws, so the Catch below spends one try and the same
                            ' batch is requested again.
                            lstrInputs(0) = CurrentMarginPosition(2)
                            lintTry = modGlobal.gintDeltaMaxTries
                        End If
                    Else
                        ' A reply without the success flag stops the loop at once, with no retry,
                        ' and makes the call return False even if earlier batches were stored.
                        lblnSuccess = False
                        blnCancel = True
                    End If
                Catch ex As Exception
                    lintTry -= 1
                    If lintTry <= 0 Then
                        blnCancel = True
                    End If
                End Try
            End While

        Catch ex As Exception

            Infrastructure.Logger.WriteLog("Error in PerformDeltaDownload : " & ex.Message)
            mstrErrorMessage = ex.Message
        End Try
        Return lblnSuccess
    End Function

    ''' <summary>
    ''' Replays each cached stream string in order through the three-argument overload. Every item
    ''' is processed even after a failure, because And does not short-circuit. The caller's
    ''' collection is then replaced with a new empty one, whether or not the items were stored. An
    ''' empty collection returns True.
    ''' </summary>
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjMarginPositionCache As Collection) As Boolean
        Dim lblnReturn, lblnTemp As Boolean
        Dim lstrTemp As String
        Dim i As Integer
        lblnReturn = True
        For i = 1 To pobjMarginPositionCache.Count
            lstrTemp = pobjMarginPositionCache.Item(i)
            lblnTemp = SetMarginPosition(pobjConnection, plngUserIdForConnection, lstrTemp)
            lblnReturn = lblnReturn And lblnTemp
        Next
        pobjMarginPositionCache = New Collection
        Return lblnReturn
    End Function

    ''' <summary>
    ''' Reads rows back as String arrays in the same slot layout as the staging row, with index 0
    ''' empty. pstrWhereClause is appended after the table name exactly as given, so it must carry
    ''' its own WHERE keyword, for example "WHERE MPUSID = 12", or be empty to return all rows.
    ''' Returns an empty list when nothing matches and Nothing on any query error.
    ''' </summary>
    Public Shared Function GetMarginPositions(ByRef pobjConnection As SqlConnection, ByVal pstrWhereClause As String) As ArrayList
        Dim lobjCommand As SqlClient.SqlCommand
        Dim lobjDataReader As SqlClient.SqlDataReader = Nothing
        Dim lstrMarginPosition() As String
        Dim lintCount As Integer
        Dim lobjMarginPositions As ArrayList
        Dim lstrNames() As String = GetNames()
        lobjMarginPositions = New ArrayList
        Try
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = "SELECT * FROM " & Constants.General.TABLE_MARGIN_POSITIONS & " " & pstrWhereClause
            lobjDataReader = lobjCommand.ExecuteReader
            While lobjDataReader.Read
                ReDim lstrMarginPosition(NUMBER_OF_COLUMNS)
                ' Columns are read by the names GetNames gives each slot, so the CREATE TABLE
                ' column order does not decide which slot each value lands in.
                For lintCount = 1 To NUMBER_OF_COLUMNS
                    ' Convert.ToString turns a database NULL into an empty string before
                    ' GetStringValue is applied. If a name is missing from the result set, the
                    ' reader throws, and the whole call returns Nothing.
                    lstrMarginPosition(lintCount) = LocalDbUtilitySQL.GetStringValue(Convert.ToString(lobjDataReader(lstrNames(lintCount))))
                Next
                Try
                    lobjMarginPositions.Add(lstrMarginPosition)
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("MarginPosition : Adding to collection : " & ex.Message)
                End Try
            End While
            Return lobjMarginPositions
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in GetMarginPositions() : " & ex.Message)
            Return Nothing
        Finally
            If Not lobjDataReader Is Nothing Then
                If (Not lobjDataReader.IsClosed) Then
                    lobjDataReader.Close()
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Checks VVNETPOSITION, not the MarginPositions table, for any row with a non-zero
    ''' TotalNetQuantity, and returns True when a Token comes back. No such row, a NULL token or any
    ''' query error all give False.
    ''' </summary>
    Public Shared Function AreThereOpenPosition(ByRef pobjConnection As SqlConnection) As Boolean
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lobjToken As Object
        lobjCommand = Nothing
        Try
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = "SELECT   top 1 Token  FROM VVNETPOSITION  WHERE  TotalNetQuantity <> 0"
            lobjToken = lobjCommand.ExecuteScalar
            If (lobjToken Is DBNull.Value) OrElse (lobjToken Is Nothing) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in AreThereOpenPosition() : " & ex.Message)
            Return False
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
                lobjCommand = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Builds the lookup key user|scrip id|exchange|market from slots 4, 6, 3 and 7, for example
    ''' "12|500|1|2". The typed overload below produces the same text when pstrToken equals slot 6,
    ''' so keys built either way match.
    ''' </summary>
    Public Shared Function GetKey(ByVal pstrMPValues() As String) As String
        Return pstrMPValues(4) & "|" & pstrMPValues(6) & "|" & pstrMPValues(3) & "|" & pstrMPValues(7)
    End Function

    ''' <summary>
    ''' Same key format built from separate values. The numbers are rendered with CStr, so a stored
    ''' slot holding "012" and a Long of 12 produce different keys.
    ''' </summary>
    Public Shared Function GetKey(ByVal plngUsId As Long, ByVal pstrToken As String, ByVal pintExchangeId As Int32, ByVal pintMarketId As Int32) As String
        Try
            Return CStr(plngUsId) & "|" & pstrToken & "|" & CStr(pintExchangeId) & "|" & CStr(pintMarketId)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Text of the last exception caught by SetMarginPosition or PerformDeltaDownload; both reset
    ''' it to Nothing on entry, so it only describes the most recent call. Failures handled inside
    ''' InsertValuesToDB do not reach it.
    ''' </summary>
    Private mstrErrorMessage As String
    Public Function getErrorMessage() As String
        Return mstrErrorMessage
    End Function
End Class
