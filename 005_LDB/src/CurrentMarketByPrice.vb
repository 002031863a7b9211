' Tracks the last traded price of each instrument from market broadcasts, both in a shared
' in-memory dictionary keyed by token, exchange and market and in a per-user table.
' SaveLTP_FromBroadCast maps positions of a broadcast array (CurrentMarketByPriceMessage) into the
' stored layout (CurrentMarketByPriceFields), derives the segment and scales prices to integers.
' It then refreshes the dictionary under a lock and writes the row with an update, followed by an
' insert when no row changed. GetLTP answers from the dictionary first and reads the table only in
' LDB mode. OpenTable and CreateTable ensure the table exists before rows are written.
Imports System.Data.SQLite
Imports Utilities
Public Class CurrentMarketByPrice
    Public Const CURRENT_MARKET_BY_PRICE As String = "CurrentMarketByPrice"

    ''' <summary>
    ''' Counts table columns 1 to 6. The close price at position 7 is kept only in the dictionary
    ''' and is never written to the table.
    ''' </summary>
    Public Const NUMBER_OF_COLUMNS As Integer = 6 'number of columns in the table.

    ''' <summary>
    ''' Shared by all instances and guarded by SyncLock on itself in both GetLTP and
    ''' SaveLTP_FromBroadCast. Keys read token-exchange-market; for example, token 22, exchange 1
    ''' and market 2 give 22-1-2.
    ''' </summary>
    Public Shared mobjLTPDataHash As New Dictionary(Of String, structLTPValues)

    ''' <summary>
    ''' Current row as strings indexed by CurrentMarketByPriceFields. SaveLTP_FromBroadCast sizes it
    ''' to 8 slots (0 to 7), and slot 0 stays empty.
    ''' </summary>
    Private MarketByPriceValues As String()
    Public Structure structLTPValues
        Dim LTP As Decimal
        Dim ClosePrice As Decimal
    End Structure
    Public Property Values As String()
        Get
            Return MarketByPriceValues
        End Get
        Set(ByVal value As String())
            MarketByPriceValues = value
        End Set
    End Property
    ''' <summary>
    ''' Builds the dictionary key only when the array has exactly 8 slots, the size
    ''' SaveLTP_FromBroadCast gives it; any other size or Nothing gives an empty key. The order
    ''' token, exchange, market must match the key GetLTP builds. The setter ignores its value.
    ''' </summary>
    Public Property GetKey As String
        Get
            If MarketByPriceValues IsNot Nothing Then
                If MarketByPriceValues.Length = 8 Then
                    Return MarketByPriceValues(CurrentMarketByPriceFields.CMBPToken) & "-" & MarketByPriceValues(CurrentMarketByPriceFields.CMBPExchange) & "-" & MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket)
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)

        End Set
    End Property
    ''' <summary>
    ''' Positions in the stored row. They also supply the column names, since CreateTable and
    ''' GetNames use each member's name as text.
    ''' </summary>
    Public Enum CurrentMarketByPriceFields
        CMBPToken = 1
        CMBPExchange
        CMBPMarket
        CMBPSegment
        CMBPLastTradePrice
        CMBPLastTradeTime
        CMBPClosePrice
    End Enum

    ''' <summary>
    ''' Positions of the same values inside the incoming broadcast array, which differ from the
    ''' stored positions. SaveLTP_FromBroadCast copies from these into CurrentMarketByPriceFields.
    ''' </summary>
    Public Enum CurrentMarketByPriceMessage
        CMBPToken = 4
        CMBPExchange = 2
        CMBPMarket = 3
        CMBPLastTradePrice = 8
        CMBPLastTradeTime = 13
        CMBPClosePrice = 21

    End Enum

    Private Enum Open_NetPosition_LTPMessage
        SOURCE = 1
        MARKET
        TOKEN
        LASTTRADEPRICE
        SEGMENT
    End Enum

#Region " Property Variables "

#End Region

#Region " Public Methods "

    Public Shared mstrAppPath As String

    ''' <summary>
    ''' Returns True without touching the database unless pblnCheckTable is set. With the check on,
    ''' a missing connection is opened with mstrAppPath passed along, and a connection still Nothing
    ''' yields True. Otherwise the table is created only when absent. Exceptions are logged and give
    ''' False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable = True Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If pobjConnection IsNot Nothing Then
                    If LocalDbUtilitySQL.DoesTableExist(CURRENT_MARKET_BY_PRICE, pobjConnection) = False Then
                        Return (CreateTable(pobjConnection, plngUserIdForConnection))
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch e As Exception
            Infrastructure.Logger.WriteLog("Error in CreateTable : " & e.Message)
            Return False
        End Try
    End Function

    'Create table with the required fields
    Public Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        ' Eight slots with 1 to 6 filled. GetCreateQuery is given NUMBER_OF_COLUMNS, so the close
        ' price gets no column.
        Dim strCreateTableSQL(7) As String
        'Name of the fields to be created
        strCreateTableSQL(1) = CurrentMarketByPriceFields.CMBPToken.ToString & " bigint NOT NULL"
        strCreateTableSQL(2) = CurrentMarketByPriceFields.CMBPExchange.ToString & " int NOT NULL"
        strCreateTableSQL(3) = CurrentMarketByPriceFields.CMBPMarket.ToString & " int NOT NULL"
        strCreateTableSQL(4) = CurrentMarketByPriceFields.CMBPSegment.ToString & " int NOT NULL"
        strCreateTableSQL(5) = CurrentMarketByPriceFields.CMBPLastTradePrice.ToString & " bigint NOT NULL"
        strCreateTableSQL(6) = CurrentMarketByPriceFields.CMBPLastTradeTime.ToString & " datetime "
        Try
            'Get the Create table query to create table with the fields specified above 
            Dim strQuery As String
            strQuery = LocalDbUtilitySQL.GetCreateQuery(CURRENT_MARKET_BY_PRICE, strCreateTableSQL, NUMBER_OF_COLUMNS)
            'If the query was not formed properly then return false else create the table.
            If strQuery <> "" Then
                Return (LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strQuery, Constants.General.DATABASE_TRANSACTION, CURRENT_MARKET_BY_PRICE))
            Else
                Return False
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    'Make the name to write into the table
    Private Shared Function GetNames() As String()
        ' Names sit at the same positions as the values filled in GetSaveStatement, so each value
        ' pairs with its column.
        Dim strSaveTableSQL(NUMBER_OF_COLUMNS) As String
        strSaveTableSQL(1) = CurrentMarketByPriceFields.CMBPToken.ToString
        strSaveTableSQL(2) = CurrentMarketByPriceFields.CMBPExchange.ToString
        strSaveTableSQL(3) = CurrentMarketByPriceFields.CMBPMarket.ToString
        strSaveTableSQL(4) = CurrentMarketByPriceFields.CMBPSegment.ToString
        strSaveTableSQL(5) = CurrentMarketByPriceFields.CMBPLastTradePrice.ToString
        strSaveTableSQL(6) = CurrentMarketByPriceFields.CMBPLastTradeTime.ToString
        Return strSaveTableSQL
    End Function

    ''' <summary>
    ''' Returns the cached LTP and close price when the token-exchange-market key is present. On a
    ''' miss outside LDB mode, both values are zero. In LDB mode the price is read from the table
    ''' and the close price is set to 0, because the table holds no close price. A read that throws
    ''' is logged, and the function then ends without a Return, so the caller receives the default
    ''' structure with both values zero. Values read from the table are not added to the cache.
    ''' </summary>
    Public Shared Function GetLTP(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pintToken As Integer, Optional ByVal ISLDBMode As Boolean = False) As structLTPValues
        Dim objLTPValues As structLTPValues

        SyncLock mobjLTPDataHash
            Dim strUserKey As New Text.StringBuilder
            ' Same order as GetKey: token, then exchange, then market, so a price saved by
            ' SaveLTP_FromBroadCast is found here.
            strUserKey.Append(pintToken).Append("-").Append(pintExchangeId).Append("-").Append(pintMarketId)

            If mobjLTPDataHash.ContainsKey(strUserKey.ToString) Then
                objLTPValues = mobjLTPDataHash(strUserKey.ToString)
                Return objLTPValues
            End If
        End SyncLock

        If ISLDBMode = True Then
            Dim LTPValue As Long = -1
            Dim cmdCurrentMarketByPrice As SqlClient.SqlCommand
            Dim strCurrentMarketByPrice As String
            Try
                ' The integer arguments go directly into the query text. The row is matched on
                ' exchange, market and token only, not on segment.
                strCurrentMarketByPrice = "Select CMBPLastTradePrice from " & CURRENT_MARKET_BY_PRICE & " Where CMBPExchange= " & pintExchangeId & " and CMBPMarket =" & pintMarketId & " and CMBPToken =" & pintToken
                cmdCurrentMarketByPrice = pobjConnection.CreateCommand
                cmdCurrentMarketByPrice.CommandType = CommandType.Text
                cmdCurrentMarketByPrice.CommandText = strCurrentMarketByPrice
                LTPValue = cmdCurrentMarketByPrice.ExecuteScalar
                objLTPValues.LTP = LTPValue
                objLTPValues.ClosePrice = 0
                Return objLTPValues
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error while fetching LTP for Token" & pintToken & " for exchange " & pintExchangeId & " " & ex.Message)
            End Try
        Else
            objLTPValues.LTP = 0
            objLTPValues.ClosePrice = 0
            Return objLTPValues
        End If
    End Function
    ' Return insert statement based on pblnInsert value
    Private Function GetSaveStatement(ByVal pblnInsert As Boolean) As String
        ' Converts the six stored fields with numeric or date helpers and builds either an insert
        ' or an update. The update's criteria are the positions of token, exchange, market and
        ' segment, so it changes only a row with those same four values. Exceptions are logged and
        ' rethrown to SaveLTP_FromBroadCast.
        Dim strUpdateStatement As String = Nothing
        Dim strValuesForSaving(NUMBER_OF_COLUMNS) As String
        Dim strSaveTableSQL() As String = GetNames()

        Try

            strValuesForSaving(CurrentMarketByPriceFields.CMBPToken) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPToken))
            strValuesForSaving(CurrentMarketByPriceFields.CMBPExchange) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPExchange))
            strValuesForSaving(CurrentMarketByPriceFields.CMBPMarket) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket))
            strValuesForSaving(CurrentMarketByPriceFields.CMBPSegment) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment))
            strValuesForSaving(CurrentMarketByPriceFields.CMBPLastTradePrice) = LocalDbUtilitySQL.GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice))
            strValuesForSaving(CurrentMarketByPriceFields.CMBPLastTradeTime) = LocalDbUtilitySQL.GetSQLDateValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradeTime))
            If pblnInsert = True Then
                Return LocalDbUtilitySQL.GetInsertQuery(CURRENT_MARKET_BY_PRICE, strSaveTableSQL, strValuesForSaving, NUMBER_OF_COLUMNS, True)
            Else
                ' Holds column positions 1 to 4 from CurrentMarketByPriceFields, not values.
                Dim strCriteria(3) As Integer
                strCriteria(0) = CurrentMarketByPriceFields.CMBPToken
                strCriteria(1) = CurrentMarketByPriceFields.CMBPExchange
                strCriteria(2) = CurrentMarketByPriceFields.CMBPMarket
                strCriteria(3) = CurrentMarketByPriceFields.CMBPSegment
                strUpdateStatement = LocalDbUtilitySQL.GetUpdateQuery(CURRENT_MARKET_BY_PRICE, strSaveTableSQL, strValuesForSaving, strCriteria, NUMBER_OF_COLUMNS, True)
                Return strUpdateStatement
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in GetSaveStatement : " & ex.Message)
            Throw
        End Try
Exit_Point:
        Return strUpdateStatement

    End Function


#End Region

#Region " Methods "

    ''' <summary>
    ''' Does nothing when the connection is Nothing, including the cache update. Any exception, such
    ''' as a price text that is not numeric, is logged with its stack trace and inner message, and
    ''' the save is abandoned.
    ''' </summary>
    Public Sub SaveLTP_FromBroadCast(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrBroadcastMessage() As String)
        Dim intReturnedRowCount As Integer
        Dim cmdSaveLTP As SqlClient.SqlCommand = Nothing
        Dim objSync As Object = Nothing
        Try

            ' A blank trade time is replaced with the current local time. Arrays are reference
            ' types, so the caller's array also sees the filled value.
            If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradeTime).Trim.Length = 0 Then
                pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradeTime) = Format(Now, "dd-MM-yyyy HH:mm:ss")
            End If

            If (pobjConnection IsNot Nothing) Then
                ' Eight slots so that GetKey, which checks for length 8, produces a key for the
                ' dictionary.
                ReDim MarketByPriceValues(7)
                'Dispite of the name CurrentMarketByPrice i have kept column names as exchange, market segment etc which resembles join which in case there in no join required.
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPToken) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPToken)
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPExchange) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPExchange)
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPMarket)

                ' For equity and currency markets the segment comes from the market itself, and
                ' currency maps to the futures segment. Any other market is classified by the text
                ' at position 39.
                If (MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = Constants.General.SELRANEX_EQUITY_VALUE) Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_EQUITY_VALUE
                ElseIf (MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = Constants.General.SELRANEX_CURRENCY_VALUE) Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_FUTURES_VALUE
                Else
                    If pstrBroadcastMessage(39).Trim.ToUpper.StartsWith("COM") Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_CASH_VALUE
                    ElseIf pstrBroadcastMessage(39).Trim.ToUpper = "FUTCOM" Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_FUTURES_VALUE
                    ElseIf pstrBroadcastMessage(39).Trim.ToUpper = "OPTCOM" Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_OPTIONS_VALUE
                    ElseIf pstrBroadcastMessage(39).Trim.ToUpper.StartsWith("FUT") Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_FUTURES_VALUE
                    ElseIf pstrBroadcastMessage(39).Trim.ToUpper.StartsWith("OPT") Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_OPTIONS_VALUE
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_CASH_VALUE
                    End If
                End If

                ' Prices become integers: currency prices are multiplied by 1000000 and all others
                ' by 10000. For example, 74.25 in the currency market becomes 74250000, and 1234.5
                ' elsewhere becomes 12345000. When the last trade price is blank, positions 16 and
                ' then 19 are tried before falling back to 0, and a blank close price becomes 0.
                If MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                    If (pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice).Trim.Length > 0) Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CType(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice), Double) * 1000000
                    ElseIf (pstrBroadcastMessage(16).Trim.Length > 0) Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CType(pstrBroadcastMessage(16), Double) * 1000000
                    ElseIf (pstrBroadcastMessage(19).Trim.Length > 0) Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CType(pstrBroadcastMessage(19), Double) * 1000000
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = 0
                    End If
                    If (pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice).Trim.Length > 0) Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = CType(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice), Double) * 1000000
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = 0
                    End If
                Else
                    If (pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice).Trim.Length > 0) Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CType(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice), Double) * 10000
                    ElseIf (pstrBroadcastMessage(16).Trim.Length > 0) Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CType(pstrBroadcastMessage(16), Double) * 10000
                    ElseIf (pstrBroadcastMessage(19).Trim.Length > 0) Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = CType(pstrBroadcastMessage(19), Double) * 10000
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = 0
                    End If
                    If (pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice).Trim.Length > 0) Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = CType(pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice), Double) * 10000
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = 0
                    End If
                End If

                MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradeTime) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradeTime)
                ' The cache is refreshed before the table write, so GetLTP sees the new price even
                ' if the database write then fails.
                SyncLock mobjLTPDataHash
                    Dim objLTPValues As structLTPValues
                    objLTPValues.LTP = CDec(MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice))
                    objLTPValues.ClosePrice = CDec(MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice))
                    If mobjLTPDataHash.ContainsKey(GetKey) = False Then
                        mobjLTPDataHash.Add(GetKey, objLTPValues)
                    Else
                        mobjLTPDataHash.Item(GetKey) = objLTPValues
                    End If
                End SyncLock
                Dim strSQL As String
                ' The update is tried first. A count of zero or less means no matching row
                ' existed, so the insert follows.
                strSQL = GetSaveStatement(False)
                cmdSaveLTP = pobjConnection.CreateCommand
                cmdSaveLTP.CommandText = strSQL
                intReturnedRowCount = cmdSaveLTP.ExecuteNonQuery
                If (intReturnedRowCount <= 0) Then
                    'The row was not updated so the row may not be present,try inserting
                    strSQL = GetSaveStatement(True)
                    cmdSaveLTP = pobjConnection.CreateCommand
                    cmdSaveLTP.CommandText = strSQL
                    intReturnedRowCount = cmdSaveLTP.ExecuteNonQuery
                End If

            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SaveLTP : " & ex.Message)
            Infrastructure.Logger.WriteLog("Error in SaveLTP : " & ex.StackTrace)
            Infrastructure.Logger.WriteLog("-----INNERT EXCEPTION----------")
            If ex.InnerException IsNot Nothing Then
                Infrastructure.Logger.WriteLog("Error in SaveLTP : " & ex.InnerException.Message)
            End If
            If (cmdSaveLTP IsNot Nothing) Then
                cmdSaveLTP = Nothing
            End If
        End Try
    End Sub

#End Region

End Class
