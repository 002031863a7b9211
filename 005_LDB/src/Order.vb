' Creates the Orders table of the user's transaction database and reads orders back from it.
' OpenTable should come first: it uses the given connection or opens the transaction database,
' then builds the table from COLUMNS and NUMERIC_COLUMNS when a probe query fails.
' GetOrderIdsToBeDisplayed returns an id list for an IN clause. SetCurrentOrderUsingOrderNumber
' loads one row into a per-instance buffer that GetFieldValue then reads, so on a given instance
' the two must be called in that order. GetPreEditOrderUsingOrderId returns a row in the server's
' reply format, reporting errors inside the reply instead of throwing, and caller-given values
' always reach SQL through AddParameter while table and column names come from constants.
Imports System.Data
Imports System.Text

''' <summary>
''' The Orders table of the user's transaction database: one row per order message, the newest
''' row (highest OEId) being an order's current state. Columns are read by ordinal: GetFieldValue(k)
''' is column k - 1 of the row loaded by SetCurrentOrderUsingOrderNumber (GetFieldValue(2) is the
''' order number, 12 the symbol, 24 the buy/sell indicator).
''' </summary>
Public Class Order
    ''' <summary>The exchange's business date, from which order validity dates are counted.</summary>
    Public Shared SERVER_DATE As Date = Date.Today

    ''' <summary>Column names in table order.</summary>
    Public Shared ReadOnly COLUMNS() As String = {
        Constants.OrderBean.f_Id, Constants.OrderBean.f_OrderNumber, Constants.OrderBean.f_Source, Constants.OrderBean.f_Market,
        Constants.OrderBean.f_Segment, Constants.OrderBean.f_NseToken, Constants.OrderBean.f_ZalvitroToken, Constants.OrderBean.f_Token,
        "OEISIN", Constants.OrderBean.f_Identifier, Constants.OrderBean.f_InstrumentType, Constants.OrderBean.f_Symbol,
        Constants.OrderBean.f_Series, Constants.OrderBean.f_ExpiryDate, Constants.OrderBean.f_StrikePrice, Constants.OrderBean.f_OptionType,
        Constants.OrderBean.f_UsId, Constants.OrderBean.f_USBackOfficeId, Constants.OrderBean.f_TransactionCode, Constants.OrderBean.f_Price,
        Constants.OrderBean.f_TriggerPrice, Constants.OrderBean.f_VolumeRemaining, Constants.OrderBean.f_DisclosedVolumeRemaining, Constants.OrderBean.f_BuySellIndicator,
        Constants.OrderBean.f_Volume, "OEVolumeFilledToday", Constants.OrderBean.f_DisclosedVolume, Constants.OrderBean.f_Value,
        Constants.OrderBean.f_DisclosedValue, Constants.OrderBean.f_GoodTillDate, Constants.OrderBean.f_ProClientIndicator, Constants.OrderBean.f_ParticipantType,
        Constants.OrderBean.f_Settlor, "OEBrokerId", "OETraderId", "OEBranchId",
        Constants.OrderBean.f_Status, Constants.OrderBean.f_Reason, Constants.OrderBean.f_Remarks, Constants.OrderBean.f_LogTime,
        Constants.OrderBean.f_Field1, "OEField2", Constants.OrderBean.f_Field3, Constants.OrderBean.f_Field4,
        Constants.OrderBean.f_RowState, "OECreatedBy", "OECreatedAt", "OELastUpdatedBy",
        "OELastUpdatedAt", Constants.OrderBean.f_BookType, Constants.OrderBean.f_AON, Constants.OrderBean.f_GoodTillTime,
        Constants.OrderBean.f_Destination, Constants.OrderBean.f_Group, Constants.OrderBean.f_AlphaChar, Constants.OrderBean.f_Name,
        Constants.OrderBean.f_AdminUsId, "OEAdminUSBackOfficeId", Constants.OrderBean.f_GiveUpFlag, Constants.OrderBean.f_CoverUnCover,
        Constants.OrderBean.f_DeptSegment, Constants.OrderBean.f_BlockDeal, Constants.OrderBean.f_CounterPartyBroker, Constants.OrderBean.f_IntuitionalClient,
        Constants.OrderBean.f_NegotiatingClients, Constants.OrderBean.f_EstConsideration, Constants.OrderBean.f_EstAccruedInterest, Constants.OrderBean.f_EstYieldToMaturity,
        Constants.OrderBean.f_SolicitorPeriod, Constants.OrderBean.f_ExpectedApproverId, Constants.OrderBean.f_ActualApproverId, Constants.OrderBean.f_ApproverRemarks,
        Constants.OrderBean.f_Exchange, "OEOrderEntryId", "OEAuctionNumber", "OEExchangeTime",
        "OELastModifiedTime", "OEMarketType", "OEFiller"}

    ''' <summary>Numeric columns; the others are text.</summary>
    Private Shared ReadOnly NUMERIC_COLUMNS() As String = {Constants.OrderBean.f_Id, Constants.OrderBean.f_OrderNumber, Constants.OrderBean.f_Source,
        Constants.OrderBean.f_Market, Constants.OrderBean.f_Token, Constants.OrderBean.f_UsId, Constants.OrderBean.f_TransactionCode,
        Constants.OrderBean.f_VolumeRemaining, Constants.OrderBean.f_Volume}

    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Holds the row loaded by SetCurrentOrderUsingOrderNumber, with one more slot than the row has
    ''' columns. Slot 0 always stays Nothing, so GetFieldValue(0) returns Nothing even when a row is
    ''' loaded; the whole array is Nothing when no row matched or the lookup failed.
    ''' </summary>
    Private marrCurrentOrder() As String

    Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetDataForStocks
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property

    ''' <summary>
    ''' Opens the transaction database when no connection is given (pblnCheckTable unset skips
    ''' that, as for the other tables) and creates the Orders table when it is missing. Returns
    ''' False when there is no open connection or the table cannot be made.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As IDbConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            ' The connection is ByRef, so a connection opened here is handed back to the caller
            ' and later calls can reuse it instead of opening the database again.
            If pobjConnection Is Nothing AndAlso pblnCheckTable Then
                Dim lobjConnection As SqlClient.SqlConnection = Nothing
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(lobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, pstrAppPath, "")
                pobjConnection = lobjConnection
            End If
            If pobjConnection Is Nothing Then Return False
            ' An open connection is used as it is and a closed one is opened here; a failure to
            ' open lands in the Catch, which logs it and returns False.
            If pobjConnection.State <> ConnectionState.Open Then pobjConnection.Open()
            ' An existing table is never altered, even when its columns differ from COLUMNS;
            ' CREATE TABLE runs only when the probe query fails.
            If TableExists(pobjConnection) Then Return True
            Dim lstrSQL As New StringBuilder("CREATE TABLE " & Constants.General.TABLE_ORDERS & " (")
            For lintIndex As Integer = 0 To COLUMNS.Length - 1
                If lintIndex > 0 Then lstrSQL.Append(", ")
                ' A column's type depends only on whether its name is in NUMERIC_COLUMNS: f_Volume
                ' becomes "bigint" and "OEISIN" becomes "varchar(254)". Only the first column,
                ' f_Id, gets NOT NULL PRIMARY KEY, so two rows can never share an Id.
                lstrSQL.Append(COLUMNS(lintIndex)).Append(If(Array.IndexOf(NUMERIC_COLUMNS, COLUMNS(lintIndex)) >= 0, " bigint", " varchar(254)"))
                If lintIndex = 0 Then lstrSQL.Append(" NOT NULL PRIMARY KEY")
            Next
            lstrSQL.Append(")")
            Using lobjCommand As IDbCommand = pobjConnection.CreateCommand
                lobjCommand.CommandText = lstrSQL.ToString
                lobjCommand.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in Order.OpenTable : " & ex.Message)
            Return False
        End Try
    End Function

    Private Shared Function TableExists(ByVal pobjConnection As IDbConnection) As Boolean
        Try
            Using lobjCommand As IDbCommand = pobjConnection.CreateCommand
                ' WHERE 1 = 0 means the query returns no rows, so it succeeds whenever the table
                ' exists. Any exception at all, not only a missing table, is read as "no table" by
                ' the Catch below.
                lobjCommand.CommandText = "SELECT COUNT(*) FROM " & Constants.General.TABLE_ORDERS & " WHERE 1 = 0"
                lobjCommand.ExecuteScalar()
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The ids of the rows to show: for each order number the newest row that is not a
    ''' modification or cancellation request or rejection, joined with commas. "0" when there is
    ''' none, so that "Id IN (0)" matches nothing.
    ''' </summary>
    Public Shared Function GetOrderIdsToBeDisplayed(ByVal pobjConnection As IDbConnection) As String
        Dim lobjIds As New List(Of String)
        Try
            Using lobjCommand As IDbCommand = pobjConnection.CreateCommand
                ' Rows with the four request and rejection codes are removed before grouping, and
                ' MAX(Id) then picks the newest remaining row for each order number. Example:
                ' order 100 has row 5 (the entry) and row 7 (a modification request), so only 5 is
                ' returned and the order shows its last accepted state.
                lobjCommand.CommandText = "SELECT MAX(" & Constants.OrderBean.f_Id & ") FROM " & Constants.General.TABLE_ORDERS &
                    " WHERE " & Constants.OrderBean.f_TransactionCode & " NOT IN (" & Constants.StockConstants.ORDER_MODIFICATION_REQUEST & ", " &
                    Constants.StockConstants.ORDER_MODIFICATION_REJECTION & ", " & Constants.StockConstants.ORDER_CANCELLATION_REQUEST & ", " &
                    Constants.StockConstants.ORDER_CANCELLATION_REJECTION & ") GROUP BY " & Constants.OrderBean.f_OrderNumber
                Using lobjReader As IDataReader = lobjCommand.ExecuteReader
                    While lobjReader.Read
                        ' A NULL maximum is skipped. Going through Int64 turns any numeric type
                        ' the provider returns into plain digits, with no decimals or grouping
                        ' marks in the id list.
                        If Not lobjReader.IsDBNull(0) Then lobjIds.Add(Convert.ToInt64(lobjReader.GetValue(0)).ToString)
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' When a read fails partway, the ids gathered so far are still joined and returned;
            ' when none were gathered, the "0" below is returned.
            Infrastructure.Logger.WriteLog("Error in GetOrderIdsToBeDisplayed : " & ex.Message)
        End Try
        If lobjIds.Count = 0 Then Return "0"
        Return String.Join(",", lobjIds)
    End Function

    ''' <summary>
    ''' Loads the newest row with this order number, exchange, market and token (and user, when
    ''' plngUserId &gt; 0) for GetFieldValue. With no match every field reads Nothing.
    ''' pblnConfirmation is not used to pick the row.
    ''' </summary>
    Public Sub SetCurrentOrderUsingOrderNumber(ByVal pobjConnection As IDbConnection, ByVal plngUserIdForConnection As Long, ByVal plngUserId As Long,
                                               ByVal plngOrderNumber As Long, ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal plngToken As Long,
                                               ByVal pintTransactionCode As Integer, ByVal pstrOEId As String, ByVal pstrRemarks As String, ByVal pblnConfirmation As Boolean)
        ' The buffer is cleared first, so a lookup that fails or finds nothing never leaves the
        ' previous order readable through GetFieldValue.
        marrCurrentOrder = Nothing
        Try
            Using lobjCommand As IDbCommand = pobjConnection.CreateCommand
                Dim lstrSQL As New StringBuilder("SELECT * FROM " & Constants.General.TABLE_ORDERS & " WHERE ")
                lstrSQL.Append(Constants.OrderBean.f_OrderNumber).Append(" = @OrderNumber AND ")
                AddParameter(lobjCommand, "@OrderNumber", plngOrderNumber)
                ' A user id of zero or less leaves the user out of the filter, so rows of any user
                ' with this order number, exchange, market and token can match.
                If plngUserId > 0 Then
                    lstrSQL.Append(Constants.OrderBean.f_UsId).Append(" = @UsId AND ")
                    AddParameter(lobjCommand, "@UsId", plngUserId)
                End If
                lstrSQL.Append(Constants.OrderBean.f_Source).Append(" = @Source AND ")
                lstrSQL.Append(Constants.OrderBean.f_Market).Append(" = @Market AND ")
                ' Sorting by Id in descending order and reading only the first row is what makes
                ' the newest message for the order the one that is loaded.
                lstrSQL.Append(Constants.OrderBean.f_Token).Append(" = @Token ORDER BY ").Append(Constants.OrderBean.f_Id).Append(" DESC")
                AddParameter(lobjCommand, "@Source", pintExchange)
                AddParameter(lobjCommand, "@Market", pintMarket)
                AddParameter(lobjCommand, "@Token", plngToken)
                lobjCommand.CommandText = lstrSQL.ToString
                Using lobjReader As IDataReader = lobjCommand.ExecuteReader
                    If lobjReader.Read Then
                        ' ReDim with FieldCount as the upper bound gives FieldCount + 1 slots. For
                        ' example, a 3-column row gives indices 0 to 3, with column 0 stored at
                        ' index 1 and column 2 at index 3.
                        ReDim marrCurrentOrder(lobjReader.FieldCount)
                        For lintColumn As Integer = 0 To lobjReader.FieldCount - 1
                            ' A NULL column is stored as "", which keeps it apart from the Nothing
                            ' returned when no row is loaded. The invariant culture makes numbers
                            ' and dates come out as the same text whatever the machine's regional
                            ' settings are.
                            marrCurrentOrder(lintColumn + 1) = If(lobjReader.IsDBNull(lintColumn), "", Convert.ToString(lobjReader.GetValue(lintColumn), Globalization.CultureInfo.InvariantCulture))
                        Next
                    End If
                End Using
            End Using
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SetCurrentOrderUsingOrderNumber : " & ex.Message)
            marrCurrentOrder = Nothing
        End Try
    End Sub

    ''' <summary>Nothing when no order is loaded or the index is past its last column.</summary>
    Public Function GetFieldValue(ByVal pintOrderField As Integer) As String
        ' Negative indexes and indexes at or past the array length read as Nothing instead of
        ' throwing. For a row with FieldCount columns, the highest valid index is FieldCount.
        If marrCurrentOrder Is Nothing OrElse pintOrderField < 0 OrElse pintOrderField >= marrCurrentOrder.Length Then Return Nothing
        Return marrCurrentOrder(pintOrderField)
    End Function

    ''' <summary>
    ''' The row with this OEId as the server's PreEditOrder reply gives it: status record, a blank
    ''' record, the column names (ROW_COLUMN_NAME) and the values (ROW_DATA_START). "1|Order not
    ''' found|0" when there is no such row.
    ''' </summary>
    Public Function GetPreEditOrderUsingOrderId(ByVal pobjConnection As IDbConnection, ByVal plngOrderId As Long) As String
        Dim lstrSeparator As String = Constants.StockConstants.COLUMNSEPARATOR
        Dim lstrRecord As String = Constants.StockConstants.RECORDSEPARATOR
        Try
            Using lobjCommand As IDbCommand = pobjConnection.CreateCommand
                lobjCommand.CommandText = "SELECT * FROM " & Constants.General.TABLE_ORDERS & " WHERE " & Constants.OrderBean.f_Id & " = @Id"
                AddParameter(lobjCommand, "@Id", plngOrderId)
                Using lobjReader As IDataReader = lobjCommand.ExecuteReader
                    ' A missing row is reported as a failure status record instead of an
                    ' exception, so callers parse "not found" the same way they parse a failed
                    ' server reply.
                    If Not lobjReader.Read Then Return "1" & lstrSeparator & "Order not found" & lstrSeparator & "0"
                    Dim larrNames(lobjReader.FieldCount - 1) As String
                    Dim larrValues(lobjReader.FieldCount - 1) As String
                    For lintColumn As Integer = 0 To lobjReader.FieldCount - 1
                        larrNames(lintColumn) = lobjReader.GetName(lintColumn)
                        larrValues(lintColumn) = If(lobjReader.IsDBNull(lintColumn), "", Convert.ToString(lobjReader.GetValue(lintColumn), Globalization.CultureInfo.InvariantCulture))
                    Next
                    ' Names and values come from the same reader row in the same column order, so
                    ' field i of the names record labels field i of the values record. The two
                    ' record separators in a row make the blank record between the status record
                    ' and the names.
                    Return Constants.General.SUCCESS_FLAG & lstrSeparator & lstrSeparator & "1" & lstrRecord & lstrRecord &
                        String.Join(lstrSeparator, larrNames) & lstrRecord & String.Join(lstrSeparator, larrValues)
                End Using
            End Using
        Catch ex As Exception
            ' Exceptions are turned into the same failure reply shape, with the exception message
            ' in the second field where "Order not found" appears above.
            Return "1" & lstrSeparator & ex.Message & lstrSeparator & "0"
        End Try
    End Function

    Private Shared Sub AddParameter(ByVal pobjCommand As IDbCommand, ByVal pstrName As String, ByVal pobjValue As Object)
        ' The parameter is created through IDbCommand rather than a provider class, so the same
        ' code works with any IDbConnection passed in. No DbType is set, so the provider takes the
        ' type from the value given, for example Long for the order number and the token.
        Dim lobjParameter As IDbDataParameter = pobjCommand.CreateParameter
        lobjParameter.ParameterName = pstrName
        lobjParameter.Value = pobjValue
        pobjCommand.Parameters.Add(lobjParameter)
    End Sub
End Class
