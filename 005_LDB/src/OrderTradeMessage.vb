' Stores readable order and trade messages as rows of a per-user ORDER_TRADE_MESSAGES table over a
' SQL Server connection. When asked to check, OpenTable opens the user database if needed and
' calls CreateTable if the table is missing. InsertOrderTradeMessage chooses FillFromOrder or
' FillFromTrade by message identifier, and the chosen method rebuilds CurrentOrderTradeMessage
' from the incoming array. It then adds the next id and the message text, converts each slot to
' SQL text and runs one insert. Ids come from a shared counter that is seeded from the highest
' stored id on first use and again after a failed insert.
Option Explicit On
Option Strict On
Imports Utilities
Imports Infrastructure

Public Class OrderTradeMessage
    ''' <summary>
    ''' Positions run from 1 to 20, so every array sized with NUMBER_OF_COLUMNS (21 slots, 0 to 20)
    ''' leaves slot 0 unused. CreateTable, GetNames, both Fill methods and the insert all index by
    ''' these names, so a new column has to be added here, counted in NUMBER_OF_COLUMNS and filled
    ''' in each of them.
    ''' </summary>
    Private Enum ORDERTRADEMESSAGE
        OTMID = 1
        OTMUSID
        OTMUSBackOfficeId
        OTMExchangeId
        OTMMarketId
        OTMSegmentId
        OTMBuySell
        OTMMessageType
        OTMMessage
        OTMCreatedBy
        OTMCreatedByLoginId
        OTMLastUpdatedBy
        OTMLastUpdatedByLoginId
        OTMField1
        OTMField2
        OTMField3
        OTMField4
        OTMRowState
        OTMCreatedAt
        OTMLastUpdatedAt
    End Enum

    ''' <summary>
    ''' Shared by every instance. A value of 0 means not yet seeded, so the next insert reads
    ''' MAX(OTMId) first. Each insert adds 1 before using it, so if the stored maximum is 41 the
    ''' next row gets 42.
    ''' </summary>
    Private Shared MaxMessageId As Integer
    ''' <summary>
    ''' Used both as the upper bound of every row array and as the count passed to the query
    ''' builders.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 20
    ''' <summary>
    ''' Rebuilt by each Fill call and then given the id and message text. It holds the last row
    ''' built until the next insert.
    ''' </summary>
    Public CurrentOrderTradeMessage() As String

    ''' <summary>
    ''' Places each column definition at the same position that GetNames uses. An exception or an
    ''' empty query from GetCreateQuery gives False, and nothing is logged.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim strColNames(NUMBER_OF_COLUMNS) As String

        strColNames(ORDERTRADEMESSAGE.OTMID) = Constants.OrderTradeMessages.f_OTMID + " bigint NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMUSID) = Constants.OrderTradeMessages.f_OTMUSID + " int NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = Constants.OrderTradeMessages.f_OTMUSBackOfficeId + " varchar(14) NULL"
        strColNames(ORDERTRADEMESSAGE.OTMExchangeId) = Constants.OrderTradeMessages.f_OTMExchangeId + " int NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMMarketId) = Constants.OrderTradeMessages.f_OTMMarketId + " int NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMSegmentId) = Constants.OrderTradeMessages.f_OTMSegmentId + " int NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMBuySell) = Constants.OrderTradeMessages.f_OTMBuySell + " int NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMMessageType) = Constants.OrderTradeMessages.f_OTMMessageType + " int NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMMessage) = Constants.OrderTradeMessages.f_OTMMessage + " varchar(1020)  NULL"
        strColNames(ORDERTRADEMESSAGE.OTMCreatedBy) = Constants.OrderTradeMessages.f_OTMCreatedBy + " int NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = Constants.OrderTradeMessages.f_OTMCreatedByLoginId + " varchar(14) NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = Constants.OrderTradeMessages.f_OTMLastUpdatedBy + " int NULL"
        strColNames(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = Constants.OrderTradeMessages.f_OTMLastUpdatedByLoginId + " varchar(14) NULL"
        strColNames(ORDERTRADEMESSAGE.OTMField1) = Constants.OrderTradeMessages.f_OTMField1 + " int NULL"
        strColNames(ORDERTRADEMESSAGE.OTMField2) = Constants.OrderTradeMessages.f_OTMField2 + " datetime NULL"
        strColNames(ORDERTRADEMESSAGE.OTMField3) = Constants.OrderTradeMessages.f_OTMField3 + " varchar (30) NULL"
        strColNames(ORDERTRADEMESSAGE.OTMField4) = Constants.OrderTradeMessages.f_OTMField4 + " varchar (254) NULL"
        strColNames(ORDERTRADEMESSAGE.OTMRowState) = Constants.OrderTradeMessages.f_OTMRowState + " int NOT NULL"
        strColNames(ORDERTRADEMESSAGE.OTMCreatedAt) = Constants.OrderTradeMessages.f_OTMCreatedAt + " DateTime  NOT NULL"
        ' This column has no NULL or NOT NULL clause, so the server's default nullability applies
        ' to it.
        strColNames(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = Constants.OrderTradeMessages.f_OTMLastUpdatedAt + " DATETIME "

        Try
            Dim strSQL As String = LocalDbUtilitySQL.GetCreateQuery(Constants.General.TABLE_ORDER_TRADE_MESSAGES, strColNames, NUMBER_OF_COLUMNS)

            If strSQL <> "" Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strSQL, Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_ORDER_TRADE_MESSAGES)
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Does nothing and returns True unless pblnCheckTable is True. With checking on, a Nothing
    ''' connection is opened through OpenUserSpecificDatabase and is handed back through the ByRef
    ''' parameter. If it is still Nothing after that, control falls through to the final Return
    ''' True. Only a missing table leads to CreateTable, whose result is returned.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable = True Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, pstrAppPath)
                End If

                If Not pobjConnection Is Nothing Then
                    If Not LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_ORDER_TRADE_MESSAGES, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If

            Return True
        Catch lobjGenEx As Exception
            Logger.WriteLog("Error in CreateTable : " + lobjGenEx.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the bare column names at the same positions as the definitions in CreateTable and
    ''' the values in InsertOrderTradeMessage. A name at the wrong position would pair a value with
    ''' the wrong column in the insert.
    ''' </summary>
    Private Shared Function GetNames() As String()

        Dim strColNames(NUMBER_OF_COLUMNS) As String

        strColNames(ORDERTRADEMESSAGE.OTMID) = Constants.OrderTradeMessages.f_OTMID
        strColNames(ORDERTRADEMESSAGE.OTMUSID) = Constants.OrderTradeMessages.f_OTMUSID
        strColNames(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = Constants.OrderTradeMessages.f_OTMUSBackOfficeId
        strColNames(ORDERTRADEMESSAGE.OTMExchangeId) = Constants.OrderTradeMessages.f_OTMExchangeId

        strColNames(ORDERTRADEMESSAGE.OTMMarketId) = Constants.OrderTradeMessages.f_OTMMarketId
        strColNames(ORDERTRADEMESSAGE.OTMSegmentId) = Constants.OrderTradeMessages.f_OTMSegmentId
        strColNames(ORDERTRADEMESSAGE.OTMBuySell) = Constants.OrderTradeMessages.f_OTMBuySell
        strColNames(ORDERTRADEMESSAGE.OTMMessageType) = Constants.OrderTradeMessages.f_OTMMessageType
        strColNames(ORDERTRADEMESSAGE.OTMMessage) = Constants.OrderTradeMessages.f_OTMMessage
        strColNames(ORDERTRADEMESSAGE.OTMCreatedBy) = Constants.OrderTradeMessages.f_OTMCreatedBy
        strColNames(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = Constants.OrderTradeMessages.f_OTMCreatedByLoginId
        strColNames(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = Constants.OrderTradeMessages.f_OTMLastUpdatedBy
        strColNames(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = Constants.OrderTradeMessages.f_OTMLastUpdatedByLoginId
        strColNames(ORDERTRADEMESSAGE.OTMField1) = Constants.OrderTradeMessages.f_OTMField1
        strColNames(ORDERTRADEMESSAGE.OTMField2) = Constants.OrderTradeMessages.f_OTMField2
        strColNames(ORDERTRADEMESSAGE.OTMField3) = Constants.OrderTradeMessages.f_OTMField3
        strColNames(ORDERTRADEMESSAGE.OTMField4) = Constants.OrderTradeMessages.f_OTMField4
        strColNames(ORDERTRADEMESSAGE.OTMRowState) = Constants.OrderTradeMessages.f_OTMRowState
        strColNames(ORDERTRADEMESSAGE.OTMCreatedAt) = Constants.OrderTradeMessages.f_OTMCreatedAt
        strColNames(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = Constants.OrderTradeMessages.f_OTMLastUpdatedAt

        Return strColNames

    End Function

    ''' <summary>
    ''' Reads the incoming array without changing it and builds the row in CurrentOrderTradeMessage.
    ''' Returns False for an unknown message identifier, an empty query, a failed insert or any
    ''' exception, and the exception is not passed on.
    ''' </summary>
    Public Function InsertOrderTradeMessage(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCurrentOrderTrade As String(), ByVal pstrHumanReadbleMessage As String, ByRef pobjCommand As SqlClient.SqlCommand) As Boolean

        Dim dblMessageId As Long
        Dim strValueArr(NUMBER_OF_COLUMNS) As String
        Dim strSQL As String
        Dim strMsgIdentifierForActualMsg As String
        Dim strColNames() As String

        Try
            ' Seeding happens once, and again only after a failed insert resets the counter. CInt
            ' narrows the Long maximum, so a stored id above the Integer range throws
            ' OverflowException, which ends in False.
            If MaxMessageId = 0 Then
                MaxMessageId = CInt(GetMaxOTMId(pobjConnection))
            End If

            ' The counter advances before the identifier is checked, so a call that later returns
            ' False for an unknown identifier or an exception still uses up that number. Only a
            ' failed ExecuteInsertQuery sets the counter back to 0.
            MaxMessageId = MaxMessageId + 1

            dblMessageId = MaxMessageId
            strMsgIdentifierForActualMsg = pstrCurrentOrderTrade(TradeConstants.COMMON_FOR_BOTH.MESSAGE_IDENTIFIER)

            ' MESSAGE_ORDER_STREAM reads order positions, and MESSAGE_TRADE_STREAM or the literal
            ' "51" read trade positions. Any other identifier stops before any SQL is built.
            If strMsgIdentifierForActualMsg = Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM Then
                FillFromOrder(pstrCurrentOrderTrade)
            ElseIf strMsgIdentifierForActualMsg = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM OrElse strMsgIdentifierForActualMsg = "51" Then
                FillFromTrade(pstrCurrentOrderTrade)
            Else
                Return False
            End If

            ' These two slots are written after the Fill call because both Fill methods ReDim the
            ' array, which would erase anything written before.
            Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMID) = CStr(dblMessageId)
            Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessage) = pstrHumanReadbleMessage

            strColNames = GetNames()

            strValueArr(ORDERTRADEMESSAGE.OTMID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMID))
            strValueArr(ORDERTRADEMESSAGE.OTMUSID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSID))
            strValueArr(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = LocalDbUtilitySQL.GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSBackOfficeId))
            strValueArr(ORDERTRADEMESSAGE.OTMExchangeId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMExchangeId))
            strValueArr(ORDERTRADEMESSAGE.OTMMarketId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMarketId))

            strValueArr(ORDERTRADEMESSAGE.OTMSegmentId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMSegmentId))
            strValueArr(ORDERTRADEMESSAGE.OTMBuySell) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMBuySell))
            strValueArr(ORDERTRADEMESSAGE.OTMMessageType) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessageType))
            strValueArr(ORDERTRADEMESSAGE.OTMMessage) = LocalDbUtilitySQL.GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessage))
            strValueArr(ORDERTRADEMESSAGE.OTMCreatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedBy))
            ' An empty creator login falls back to the back-office id, which keeps a value in the
            ' NOT NULL creator login column. A Nothing element throws on Length, and the Catch
            ' turns that into False.
            If Not CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedByLoginId).Length() > 0 Then
                strValueArr(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = LocalDbUtilitySQL.GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSBackOfficeId))
            Else
                strValueArr(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = LocalDbUtilitySQL.GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedByLoginId))
            End If

            strValueArr(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedBy))
            strValueArr(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = LocalDbUtilitySQL.GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId))

            strValueArr(ORDERTRADEMESSAGE.OTMField1) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField1))
            strValueArr(ORDERTRADEMESSAGE.OTMField2) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField2))
            strValueArr(ORDERTRADEMESSAGE.OTMField3) = LocalDbUtilitySQL.GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField3))
            strValueArr(ORDERTRADEMESSAGE.OTMField4) = LocalDbUtilitySQL.GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField4))

            strValueArr(ORDERTRADEMESSAGE.OTMRowState) = LocalDbUtilitySQL.GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMRowState))
            strValueArr(ORDERTRADEMESSAGE.OTMCreatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedAt))
            strValueArr(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedAt))

            strSQL = LocalDbUtilitySQL.GetInsertQuery(Constants.General.TABLE_ORDER_TRADE_MESSAGES, strColNames, strValueArr, NUMBER_OF_COLUMNS, True)

            ' An empty query string returns False and leaves the counter unchanged.
            If strSQL <> "" Then
                ' On failure the counter goes back to 0, so the next insert reseeds from
                ' MAX(OTMId) rather than continuing from a number the table never received.
                If LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strSQL, pobjCommand, False) = False Then
                    MaxMessageId = 0
                    Return False
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns the largest stored id, or 0 for an empty table (MAX gives DBNull), so numbering
    ''' starts at 1. Errors are passed to the caller. The column name is written out here and must name the same column as
    ''' f_OTMID.
    ''' </summary>
    Private Shared Function GetMaxOTMId(ByRef pobjConnection As SqlClient.SqlConnection) As Long
        Dim llngOTMId As Object
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Try

            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = "SELECT Max(OTMId) FROM " + Constants.General.TABLE_ORDER_TRADE_MESSAGES
            llngOTMId = lobjCommand.ExecuteScalar

            ' ExecuteScalar gives Nothing when no row comes back. A DBNull result leaves the If
            ' without returning and reaches the Return 0 after the Try.
            If llngOTMId Is Nothing Then
                Return 0
            ElseIf llngOTMId IsNot DBNull.Value Then
                Return CLng(llngOTMId)
            End If
        Catch lGenExp As Exception
            ' Rethrown unchanged, and the Finally still disposes the command.
            Throw
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Maps order positions to row positions, copying each string as received. Conversion to SQL
    ''' text happens later in InsertOrderTradeMessage. OTMMessageType is fixed at 1 for orders.
    ''' </summary>
    Private Sub FillFromOrder(ByVal pstrMessageArr() As String)
        ' ReDim replaces the array with 21 empty slots, so nothing carries over from the previous
        ' row. Slots not set here stay Nothing until InsertOrderTradeMessage fills OTMID and
        ' OTMMessage.
        ReDim CurrentOrderTradeMessage(NUMBER_OF_COLUMNS)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSID) = pstrMessageArr(GetDataForStocks.ORDERS.USER_CODE)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = pstrMessageArr(GetDataForStocks.ORDERS.USER_ID)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMExchangeId) = pstrMessageArr(GetDataForStocks.ORDERS.EXCHANGE_ID)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMarketId) = pstrMessageArr(GetDataForStocks.ORDERS.MARKET_ID)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMSegmentId) = pstrMessageArr(GetDataForStocks.ORDERS.SEGMENT_ID)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMBuySell) = pstrMessageArr(GetDataForStocks.ORDERS.BUY_SELL)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessageType) = CStr(1)
        ' The audit fields come from the EXTERNAL_FIELD slots in a non-sequential order: 2 and 3
        ' give the creator and 4 the creation time. 5 and 6 give the last updater and 7 the update
        ' time, and 8 to 12 give the spare fields and the row state.
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedBy) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD2)

        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD3)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD5)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD6)

        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField1) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD8)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField2) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD9)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField3) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD10)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField4) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD11)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMRowState) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD12)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedAt) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD4)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = pstrMessageArr(GetDataForStocks.ORDERS.EXTERNAL_FIELD7)

    End Sub

    ''' <summary>
    ''' Uses the same row layout as FillFromOrder. The user ids, exchange, market and segment are
    ''' read at Constants.LogMessage positions, and the remaining fields at TradeConstants.TRADE
    ''' positions of the same array. OTMMessageType is fixed at 1 here as well.
    ''' </summary>
    Private Sub FillFromTrade(ByVal pstrMessageArr() As String)
        ReDim CurrentOrderTradeMessage(NUMBER_OF_COLUMNS)

        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSID) = pstrMessageArr(Constants.LogMessage.LOGUSERID)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = pstrMessageArr(Constants.LogMessage.LOGBACKOFCID)

        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMExchangeId) = pstrMessageArr(Constants.LogMessage.LOGEXCHANGEID)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMarketId) = pstrMessageArr(Constants.LogMessage.LOGMARKETID)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMSegmentId) = pstrMessageArr(Constants.LogMessage.LOGSEGMENTID)

        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMBuySell) = pstrMessageArr(TradeConstants.TRADE.BUY_SELL)

        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessageType) = CStr(1)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedBy) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD2)

        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD3)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD5)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD6)

        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField1) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD8)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField2) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD9)

        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField3) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD10)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField4) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD11)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMRowState) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD12)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedAt) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD4)
        Me.CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = pstrMessageArr(TradeConstants.TRADE.EXTERNAL_FIELD7)

    End Sub

End Class
