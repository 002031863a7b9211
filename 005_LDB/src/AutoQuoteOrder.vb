' Stores auto-quote strategies in a per-user SQL Server database, using two tables. QuoteMaster
' holds one definition row per strategy, and QuoteTransaction holds run rows that point back to it
' through Strategy_Id. OpenTable and CheckView create the tables and a view on demand, and the
' save, update, status, kill and drop methods then write rows. The insert and update text is built
' from parallel column-name and value arrays produced by the GetQ_ builders, and each new id is
' the column's current maximum plus one. The view, the day listing, the duplicate check and the
' drop only count rows whose Rowstate is above zero.
Imports Utilities
Imports Utilities.LocalDbUtilitySql
Imports System.Data.SqlClient
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports System.Text

''' <summary>
''' Every method is Shared, and each takes the connection ByRef, so a connection opened inside a
''' call by OpenUserSpecificDatabase is handed back to the caller for reuse.
''' </summary>
Public Class AutoQuoteOrder

    ''' <summary>
    ''' Names the positions of the round and quantity counters that QuoteTransaction stores per
    ''' side, with Size as the last value, used as the upper bound of StrategyValue.
    ''' </summary>
    Private Enum Strategy As Integer
        ExecutedBuyRounds = 0
        ExecutedSellRounds = 1
        PendingBuyRounds = 2
        PendingSellRounds = 3
        ExecutedBuyQty = 4
        ExecutedSellQty = 5
        PendingBuyQty = 5
        PendingSellQty = 6
        Size = 7
    End Enum

    ''' <summary>
    ''' Declared with upper bound Strategy.Size, which is 7, so the array has eight slots, indexes 0
    ''' through 7.
    ''' </summary>
    Private Shared StrategyValue(Strategy.Size) As String

    ''' <summary>
    ''' Application path that CheckView uses when it has to open the database itself, so it must be
    ''' assigned before CheckView is called with no connection.
    ''' </summary>
    Public Shared mstrAppPath As String
    Private mstrErrorMessage As String

#Region "Methods used to create table"

    ''' <summary>
    ''' When pblnCheckTable is False this returns True without touching the database. Otherwise it
    ''' opens the per-user transactions database if no connection was passed, then creates
    ''' QuoteMaster and, only if that worked, QuoteTransaction, skipping any table that already
    ''' exists. It returns False when no connection could be obtained, when a create fails, or after
    ''' logging an exception.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                           ByVal plngUserIdForConnection As Long, _
                                           ByVal pstrAppPath As String, _
                                           Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then ' Check whether database or Table exist

                Dim mblnSuccess As Boolean = True

                If pobjConnection Is Nothing Then

                    ' The ByRef connection receives whatever OpenUserSpecificDatabase opens, which
                    ' is why it is tested again right after this call.
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, "")

                End If

                If pobjConnection IsNot Nothing Then
                    ' A table that already exists is left untouched, so calling this again on
                    ' every start is harmless to existing rows.
                    If Not LocalDbUtilitySQL.DoesTableExist(TABLE_QUOTE_MASTER, pobjConnection) Then
                        mblnSuccess = CreateTable_QUOTE_MASTER(pobjConnection, plngUserIdForConnection)

                    End If
                    ' QuoteTransaction rows carry a QuoteMaster Strategy_Id, so the second table
                    ' is only attempted once the first exists.
                    If mblnSuccess Then
                        If Not LocalDbUtilitySQL.DoesTableExist(TABLE_QUOTE_TRANSACTION, pobjConnection) Then
                            mblnSuccess = CreateTable_QUOTE_TRANSACTION(pobjConnection, plngUserIdForConnection)
                        End If
                    End If

                    Return mblnSuccess

                End If

                Return False

            End If

            Return True


        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Hands the QuoteMaster DDL to CreateUserSpecificTable against the transactions database and
    ''' returns its result, or False after logging an exception.
    ''' </summary>
    Private Shared Function CreateTable_QUOTE_MASTER(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim mobjCommand As SqlCommand = Nothing
        Dim mstrCreateQuery As New StringBuilder

        ' Prices are bigint because GetQ_M_Values stores them multiplied by
        ' StrategyDetails.MultiplyingFactor. Rowstate marks live rows: inserts write 1 and the
        ' read queries keep only Rowstate > 0. IsAutoUpdate holds 'Y' or 'N'.
        mstrCreateQuery.Append("Create Table QuoteMaster(" & _
                               "Strategy_Id int not null, " & _
                               "Strategy_Name  varchar(100) not null, " & _
                               " User_For_Strategy  varchar(20) not null, " & _
                               "UserId int  not null, " & _
                               " Pro_Cli  int not null," & _
                               "ExchangeString varchar(10) not null, " & _
                               "ExchangeId  int not null, " & _
                               "MarketString varchar(10) not null, " & _
                               " MarketId  int not null, " & _
                               "Token bigint not null, " & _
                               "Symbol  varchar(20) not null, " & _
                               "Series  varchar(3), " & _
                               " Instrument  varchar(10), " & _
                               " Expiry_Dt  bigint, " & _
                               " Strike_prc  bigint, " & _
                               " Option_type  varchar(3), " & _
                               "Qty  bigint not null, " & _
                               " Buy_Price_lmt  bigint not null, " & _
                               " Price_diff  bigint, " & _
                               "Sell_Price_lmt  bigint  , " & _
                               " Frequency  int not null, " & _
                               "  No_of_Rounds  int, " & _
                               " Duration_In_Min  int, " & _
                                "IsAutoUpdate varchar(1), " & _
                               " CreatedBy  bigint not null, " & _
                               " CreatedAt  datetime not null, " & _
                               " UpdatedBy  bigint, " & _
                               " Updatedat  datetime, " & _
                               " Rowstate  int)")

        Try
            If mstrCreateQuery.ToString <> "" Then
                If CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, mstrCreateQuery.ToString, General.DATABASE_TRANSACTION, General.TABLE_QUOTE_MASTER) Then
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        Finally
            If mobjCommand IsNot Nothing Then
                mobjCommand = Nothing
            End If
            mstrCreateQuery = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the QuoteMaster creator, producing the QuoteTransaction table in the
    ''' transactions database.
    ''' </summary>
    Private Shared Function CreateTable_QUOTE_TRANSACTION(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim mobjCommand As SqlCommand = Nothing
        Dim mstrCreateQuery As New StringBuilder

        ' Each row is one run of a strategy. Qt_id identifies the row and Strategy_id ties it to
        ' QuoteMaster. The eight counters track executed and pending rounds and quantities per
        ' side, and Status holds a one-letter code such as 'P', 'R' or 'I'.
        mstrCreateQuery.Append("Create Table QuoteTransaction(" & _
                               "Qt_id  bigint not null, " & _
                                " Strategy_id  int not null, " & _
                                " Start_time  datetime not null, " & _
                                " End_time  datetime, " & _
                                " Executed_Buy_Rounds  int not null," & _
                                "Executed_Sell_Rounds  int not null, " & _
                                " Pending_Buy_Rounds  int not null, " & _
                                "Pending_Sell_Rounds  int not null, " & _
                                "Executed_Buy_Qty  bigint not null, " & _
                                "Executed_Sell_Qty  bigint not null, " & _
                                "Pending_Buy_Qty  bigint not null, " & _
                                "Pending_Sell_Qty  bigint not null, " & _
                                "Status  char(1) not null, " & _
                                " CreatedBy  bigint not null, " & _
                                " CreatedAt  datetime not null, " & _
                                " UpdatedBy  bigint, " & _
                                " Updatedat  datetime, " & _
                                " Rowstate  int)")

        Try

            If mstrCreateQuery.ToString <> "" Then
                If CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, mstrCreateQuery.ToString, General.DATABASE_TRANSACTION, General.TABLE_QUOTE_TRANSACTION) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        Finally
            If mobjCommand IsNot Nothing Then
                mobjCommand = Nothing
            End If
            mstrCreateQuery = Nothing

        End Try
    End Function

#End Region

#Region "Method used to create view"

    'The view retrieves the last transaction corresponding to each strategy of the user.

    Public Shared Function CheckView(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                           ByVal plngUserIdForConnection As Long, _
                                           Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        ' Works the same way as OpenTable. Without pblnCheckTable it returns True at once;
        ' otherwise it opens the database through the shared mstrAppPath when needed and creates
        ' the view only when DoesViewExist reports it missing.
        Try
            If pblnCheckTable Then ' Check whether database or Table exist


                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If

                If pobjConnection IsNot Nothing Then
                    ' The view selects from both quote tables, so OpenTable has to have created
                    ' them before this runs, or CreateView fails and returns False.
                    If Not LocalDbUtilitySql.DoesViewExist(VIEW_VVSTRATEGYDETAILS, pobjConnection) Then
                        Return CreateView(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If

            Return True


        Catch ex As Exception
            Logger.WriteLog("Error in AutoQuoteEntry CreateView : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the CREATE VIEW text directly on the given connection, which must already be open. Any
    ''' SQL error, including the view already existing, is logged and returns False.
    ''' </summary>
    Private Shared Function CreateView(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim mobjCommand As New SqlCommand

        Try
            ' For each UserId, ExchangeId, MarketId and Token group, the subquery picks the
            ' largest QT_ID among live rows, and the outer join returns that one transaction with
            ' its master row. Example: if a token has transactions 3, 7 and 9 and row 9 has
            ' Rowstate 0, row 7 is the one shown.
            Dim mstrQueryString As String = " Create View " & VIEW_VVSTRATEGYDETAILS & "  as " & _
            " Select QM.Strategy_Id,QT.Status,QM.Strategy_Name,QM.User_For_Strategy,QM.UserId, " & _
            " QM.Pro_Cli,QM.ExchangeString,QM.ExchangeId,QM.MarketString,QM.MarketId, " & _
            " QM.Token,QM.Symbol,QM.Series,QM.Instrument,QM.Expiry_Dt,QM.Strike_prc,QM.Option_type, " & _
            " QM.Qty,QM.Buy_Price_lmt,QM.Price_diff,QM.Sell_Price_lmt,QM.Frequency,QM.No_of_Rounds,QM.Duration_In_Min " & _
            ",QT.Executed_Buy_Rounds,QT.Executed_Sell_Rounds,QT.Pending_Buy_Rounds,QT.Pending_Sell_Rounds,QT.Executed_Buy_Qty,QT.Executed_Sell_Qty,QT.Pending_Buy_Qty,QT.Pending_Sell_Qty,QT.QT_ID,QM.IsAutoUpdate " & _
            " from QuoteTransaction QT ,QuoteMaster QM " & _
            " where QT.Strategy_Id =QM.Strategy_Id  " & _
            " and QT.QT_ID IN ( SELECT MAX(QT_ID) FROM QuoteTransaction QT1 ,QuoteMaster QM1" & _
            " where QT1.Strategy_Id =QM1.Strategy_Id" & _
            " and QT1.Rowstate > 0 and QM1.RowState > 0 " & _
            " GROUP BY QM1.USERID,QM1.EXCHANGEID,QM1.MARKETID,QM1.TOKEN) " & _
            " and QT.Rowstate > 0 and QM.RowState > 0 "

            ' The command uses the caller's connection as is; nothing here opens it.
            mobjCommand.Connection = pobjConnection
            mobjCommand.CommandType = CommandType.Text
            mobjCommand.CommandText = mstrQueryString
            mobjCommand.ExecuteNonQuery()

            Return True


        Catch ex As Exception
            Logger.WriteLog("Error in AutoQuoteEntry CreateView : " & ex.Message)
            Return False
        Finally
            If mobjCommand IsNot Nothing Then
                mobjCommand = Nothing
            End If
        End Try
    End Function

#End Region

#Region "Methods used to Kill all Strategies"

    'While LogOff, KillAll Strategy status is updated to Inactive and Rowstate remains same as the selection in grid depends upon this.

    Public Shared Sub KillAllStrategies(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal plngUserIdForConnection As Long)

        ' Marks every run as inactive when the user logs off. The connection is opened with an
        ' empty application path, and errors, including a failed update, are only logged because
        ' the Sub returns nothing.
        Dim mobjCommand As SqlCommand = Nothing
        Try
            If OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then

                Dim mstrQuery As String

                ' There is no WHERE clause, so every QuoteTransaction row in this user's database
                ' gets Status 'I', which GetDaysStrategy reports as Inactive.
                mstrQuery = "Update QuoteTransaction set Status = 'I'"

                mobjCommand = pobjConnection.CreateCommand
                mobjCommand.CommandType = CommandType.Text
                mobjCommand.CommandText = mstrQuery
                mobjCommand.ExecuteNonQuery()

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SaveStrategyToDatabase." & ex.Message)
            Logger.WriteLog("Error in SaveStrategyToDatabase.StackTrace : - " & ex.StackTrace)
        Finally
            If mobjCommand IsNot Nothing Then
                mobjCommand = Nothing
            End If
        End Try
    End Sub

#End Region

#Region "Method to Get Strategy List for Current day"

    ''' <summary>
    ''' To get the list of strategies for current day 
    ''' </summary>
    Public Shared Function GetDaysStrategy(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal plngUserIdForConnection As Long) As String

        ' Returns today's strategies as one delimited string. Rows are separated by '~' and fields
        ' by '|', and no rows or a failed open give an empty string.
        Dim mobjCommand As SqlCommand = Nothing
        Dim mobjDataReader As SqlDataReader = Nothing
        Dim mstrData As New StringBuilder
        Try
            If OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then

                Dim mstrQuery As String


                ' Uses the same latest-per-token selection as the view, but the subquery also
                ' requires the run to have started today and ended on its start day. Status is
                ' turned into text: 'P' becomes Paused, 'R' becomes Running and anything else
                ' Inactive.
                mstrQuery = " Select QM.Strategy_Id,Strategy_Name," & _
                            " case Status when 'P' then 'Paused'" & _
                            " when 'R' then 'Running' else 'Inactive' end ," & _
                            "Start_Time,End_Time ,ExchangeId,MarketId,Symbol," & _
                            "Series,Instrument,Expiry_Dt,Strike_prc,Option_Type," & _
                            "User_For_Strategy" & _
                            " from quoteTransaction as QT,quotemaster as QM" & _
                            " where QM.Strategy_Id = QT.Strategy_Id " & _
                            " and  QT.QT_ID IN ( SELECT MAX(QT_ID) FROM QuoteTransaction QT1 ,QuoteMaster QM1" & _
                            " where QT1.Strategy_Id =QM1.Strategy_Id  " & _
                            " and datediff(day,Start_Time,End_Time) = 0 and datediff(day,getdate(),Start_Time) =0 " & _
                            " and QT1.Rowstate > 0 and QM1.RowState > 0 " & _
                            " GROUP BY QM1.USERID,QM1.EXCHANGEID,QM1.MARKETID,QM1.TOKEN) " & _
                            " and QT.Rowstate > 0 and QM.RowState > 0 "

                ' The date filter lives only in the subquery; the outer query then fetches the
                ' chosen QT_IDs regardless of date.
                mobjCommand = pobjConnection.CreateCommand
                mobjCommand.CommandType = CommandType.Text
                mobjCommand.CommandText = mstrQuery
                mobjDataReader = mobjCommand.ExecuteReader


                ' Each row becomes its 14 columns joined by '|' in select order: Strategy_Id,
                ' name, status text, start, end, ExchangeId, MarketId, Symbol, Series, Instrument,
                ' Expiry_Dt, Strike_prc, Option_Type, User_For_Strategy. A '~' follows as the row
                ' separator, and a NULL column appends as an empty string.
                While mobjDataReader.Read
                    mstrData.Append(mobjDataReader.Item(0))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(1))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(2))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(3))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(4))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(5))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(6))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(7))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(8))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(9))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(10))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(11))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(12))
                    mstrData.Append("|")
                    mstrData.Append(mobjDataReader.Item(13))
                    mstrData.Append("~")
                End While

                'THIS CODE IS TO REMOVE EXTRA TILDA AT LAST

                If (mstrData.Length > 0) Then

                    ' Drops the final '~', so two rows read "row1~row2" with no trailing
                    ' separator.
                    mstrData.Remove(mstrData.Length - 1, 1)

                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SaveStrategyToDatabase." & ex.Message)
            Logger.WriteLog("Error in SaveStrategyToDatabase.StackTrace : - " & ex.StackTrace)
        Finally
            ' The reader is closed even when the loop throws, so the connection is free for the
            ' next command run on it.
            If mobjDataReader IsNot Nothing Then

                mobjDataReader.Close()
                mobjDataReader = Nothing

            End If

            If mobjCommand IsNot Nothing Then
                mobjCommand = Nothing
            End If
        End Try

        Return mstrData.ToString


    End Function

#End Region

#Region "Methods used to Save or update Strategy in Table"

    ''' <summary>
    ''' Updates Quote Transaction with the Values in pobjStrategyDetails.
    ''' </summary>
    Public Shared Sub UpdateStategyValues(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal plngUserIdForConnection As Long, _
                                          ByVal pobjStrategyDetails As StrategyDetails, _
                                          ByRef pstrErrorMessage As String)

        ' Rewrites End_time, the eight counters and Status of one QuoteTransaction row.
        ' GetQ_T_Values places pobjStrategyDetails.Id in the Qt_id position, and
        ' InsertStrategyImage is what fills in that Id. A null object or an exception sets
        ' pstrErrorMessage, while a Strategy_Id of zero or below is skipped silently.
        Dim mobjCommand As SqlCommand = Nothing
        Dim mstrQuery As String

        Try
            If pobjStrategyDetails IsNot Nothing Then
                If OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then

                    ' Only saved strategies have a transaction row to update, so an unsaved object
                    ' with Strategy_Id 0 leaves the table unchanged.
                    If Not (pobjStrategyDetails.Strategy_Id <= 0) Then
                        mstrQuery = GetUpdateQuery("QuoteTransaction", _
                                                   GetQ_T_Names(False), _
                                                   GetQ_T_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, False), 0, GetQ_T_Names(False).Length - 1, False)

                        ExecuteUpdateQuery(pobjConnection, mstrQuery, mobjCommand)
                    End If

                End If
            Else

                pstrErrorMessage = "Strategy Detail object is null."

            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Logger.WriteLog("Error in SaveStrategyToDatabase." & ex.Message)
            Logger.WriteLog("Error in SaveStrategyToDatabase.StackTrace : - " & ex.StackTrace)
        Finally
            If mobjCommand IsNot Nothing Then
                mobjCommand = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Updates Quote Master and Transaction
    ''' </summary>
    Public Shared Sub SaveStrategyToDatabase(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal plngUserIdForConnection As Long, _
                                            ByRef pobjStrategyDetails As StrategyDetails, _
                                            ByRef pstrErrorMessage As String, _
                                            ByRef plngStrategyId As Long)
        ' A positive Strategy_Id means an existing strategy: QuoteMaster is updated and, only if
        ' that succeeds, its QuoteTransaction row. Otherwise a new strategy is inserted: a
        ' duplicate check, then a QuoteMaster row, then its first QuoteTransaction row. Failures
        ' are reported through pstrErrorMessage, and a failed insert resets
        ' pobjStrategyDetails.Strategy_Id to 0.
        Dim mobjCommand As SqlCommand = Nothing
        Dim mstrQuery As String
        Dim mblnOpenCallOK As Boolean
        Dim mstrColumnName() As String
        Dim mstrValues() As String
        Try
            If pobjStrategyDetails IsNot Nothing Then
                If OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then

                    If pobjStrategyDetails.Strategy_Id > 0 Then
                        'We are Updating Master and Transaction
                        mstrColumnName = GetQ_M_Names(False)
                        ' On this path GetQ_M_Values copies the existing Strategy_Id into
                        ' plngStrategyId, so the caller gets the id back for updates as well as
                        ' inserts.
                        mstrValues = GetQ_M_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, False, plngStrategyId)
                        mstrQuery = GetUpdateQuery("QuoteMaster", mstrColumnName, mstrValues, 0, mstrColumnName.Length - 1, False)
                        mblnOpenCallOK = ExecuteUpdateQuery(pobjConnection, mstrQuery, mobjCommand)

                        If mblnOpenCallOK Then
                            mstrColumnName = Nothing
                            mstrValues = Nothing
                            mstrColumnName = GetQ_T_Names(False)
                            mstrValues = GetQ_T_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, False)
                            mstrQuery = GetUpdateQuery("QuoteTransaction", mstrColumnName, mstrValues, 0, mstrColumnName.Length - 1, False)
                            mblnOpenCallOK = ExecuteUpdateQuery(pobjConnection, mstrQuery, mobjCommand)
                            If Not mblnOpenCallOK Then
                                pstrErrorMessage = "Failed to update QuoteTransaction."
                            End If
                        Else
                            pstrErrorMessage = "Failed to update QuoteMaster."
                        End If
                    Else
                        'We are Inserting New Strategy for ther User
                        If ValidateStrategyForUser(pobjConnection, plngUserIdForConnection, pobjStrategyDetails) Then
                            mstrColumnName = GetQ_M_Names(True)
                            ' This must run before the transaction values are built. It assigns
                            ' the new Strategy_Id to both plngStrategyId and pobjStrategyDetails,
                            ' and the GetQ_T_Values call below writes plngStrategyId into the run
                            ' row's Strategy_id.
                            mstrValues = GetQ_M_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, True, plngStrategyId)
                            mstrQuery = GetInsertQuery("QuoteMaster", mstrColumnName, mstrValues, mstrColumnName.Length - 1, False)
                            mblnOpenCallOK = ExecuteInsertQuery(pobjConnection, mstrQuery, mobjCommand, False)

                            If mblnOpenCallOK Then
                                mstrColumnName = Nothing
                                mstrValues = Nothing
                                mstrQuery = ""
                                mstrColumnName = GetQ_T_Names(True)
                                mstrValues = GetQ_T_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, True, plngStrategyId)
                                mstrQuery = GetInsertQuery("QuoteTransaction", mstrColumnName, mstrValues, mstrColumnName.Length - 1, False)
                                mblnOpenCallOK = ExecuteInsertQuery(pobjConnection, mstrQuery, mobjCommand, False)
                                If Not mblnOpenCallOK Then
                                    pstrErrorMessage = "Failed to update QuoteTransaction."
                                    mstrQuery = ""
                                    ' The two inserts are separate commands, so when the run row
                                    ' fails, the master row just written is deleted by id. This
                                    ' keeps QuoteMaster free of a strategy that has no run row.
                                    mstrQuery = " Delete from QuoteMaster where Strategy_Id = " & plngStrategyId
                                    mblnOpenCallOK = ExecuteUpdateQuery(pobjConnection, mstrQuery, mobjCommand)
                                    If Not mblnOpenCallOK Then
                                        Logger.WriteLog("Error while RollBacking the QuoteMaster Entry")
                                    End If
                                    ' Resetting to 0 makes a later save take the insert path again
                                    ' and allocate a fresh id.
                                    pobjStrategyDetails.Strategy_Id = 0
                                End If
                            Else
                                pstrErrorMessage = "Failed to update QuoteTransaction."
                                pobjStrategyDetails.Strategy_Id = 0
                            End If
                        Else
                            pstrErrorMessage = "Strategy for the user already exists."
                        End If
                    End If
                End If
            Else
                pstrErrorMessage = "Strategy Detail object is null."
            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Logger.WriteLog("Error in SaveStrategyToDatabase." & ex.Message)
            Logger.WriteLog("Error in SaveStrategyToDatabase.StackTrace : - " & ex.StackTrace)
        Finally
            If mobjCommand IsNot Nothing Then
                mobjCommand = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Appends a new QuoteTransaction row for an existing strategy, starting a fresh run whose
    ''' executed counters are zero and whose pending counters come from No_of_Rounds and Qty. Unlike
    ''' the other writers it doesn't call OpenUserSpecificDatabase, so the connection must already
    ''' be open. Failures are only logged.
    ''' </summary>
    Public Shared Sub InsertStrategyImage(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal plngUserIdForConnection As Long, _
                                          ByVal pobjStrategyDetails As StrategyDetails)

        Dim mobjCommand As SqlCommand = Nothing
        Dim mstrQuery As String
        Dim mblnOpenCallOK As Boolean
        Dim mstrColumnName() As String
        Dim mstrValues() As String

        Try
            'We have to insert every time in QuoteTransaction
            mstrColumnName = GetQ_T_Names(True)
            ' The strategy's own Strategy_Id is passed explicitly because GetQ_T_Values defaults
            ' that argument to 0.
            mstrValues = GetQ_T_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, True, pobjStrategyDetails.Strategy_Id)
            mstrQuery = GetInsertQuery("QuoteTransaction", mstrColumnName, mstrValues, mstrColumnName.Length - 1, False)
            mblnOpenCallOK = ExecuteInsertQuery(pobjConnection, mstrQuery, mobjCommand, False)
            If mblnOpenCallOK Then
                ' mstrValues(0) is the Qt_id that GetQ_T_Values computed, so the new row's id is
                ' known without reading it back. UpdateStategyValues later uses this Id to address
                ' the row.
                pobjStrategyDetails.Id = CLng(mstrValues(0))
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in InsertStategyImage. " & ex.Message)
            Logger.WriteLog("Error in InsertStategyImage. Stack Trace :- " & ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "Methods used for Validations for database table"

    ''' <summary>
    ''' Returns True only when the database opens and no live QuoteMaster row matches this user,
    ''' exchange, market and token.
    ''' </summary>
    Private Shared Function ValidateStrategyForUser(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                                    ByVal plngUserIdForConnection As Long, _
                                                    ByVal pobjStrategyDetails As StrategyDetails) As Boolean

        Dim mblnOPenDBConectionOK As Boolean
        Dim mstrQuery As String
        Dim mobjCommand As SqlCommand = Nothing

        mblnOPenDBConectionOK = OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "")
        If mblnOPenDBConectionOK Then

            mstrQuery = "Select Strategy_Id from QuoteMaster where UserId = " & plngUserIdForConnection & _
            " and ExchangeId =" & pobjStrategyDetails.ExchangeId & _
            " and MarketId = @MarketId" & _
            " and Token =" & pobjStrategyDetails.Token & _
            " and RowState > 0 "


            If mobjCommand Is Nothing Then
                mobjCommand = pobjConnection.CreateCommand
            End If
            mobjCommand.CommandText = mstrQuery
            ' MarketId goes in as a command parameter, while user, exchange and token are
            ' concatenated into the text as numbers.
            mobjCommand.Parameters.AddWithValue("@MarketId", pobjStrategyDetails.MarketId)

            ' ExecuteScalar gives the first matching Strategy_Id, so any positive id found means a
            ' duplicate and fails the check.
            If mobjCommand.ExecuteScalar > 0 Then
                Return False
            End If

            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' Drops Strategy from both tables
    ''' </summary>
    Public Shared Function DropStrategyForUser(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                                ByVal plngUserIdForConnection As Long, _
                                                   ByVal plngStrategyId As Long) As Boolean

        ' Deletes the strategy's live rows from QuoteMaster and then from QuoteTransaction. True
        ' means both deletes ran without an exception, even if no rows matched.
        Dim mblnOPenDBConectionOK As Boolean
        Dim mstrQuery As String
        Dim mobjCommand As SqlCommand = Nothing

        'Drop Strategy from both the tables.

        mblnOPenDBConectionOK = OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "")
        If mblnOPenDBConectionOK Then

            Try

                If mobjCommand Is Nothing Then
                    mobjCommand = pobjConnection.CreateCommand
                End If

                ' The two deletes are separate commands on one command object, so if the second
                ' throws, the QuoteMaster delete has already been applied.
                mstrQuery = "Delete from QuoteMaster where Strategy_Id = " & plngStrategyId & " and RowState > 0 "

                mobjCommand.CommandText = mstrQuery

                mobjCommand.ExecuteScalar()

                mstrQuery = "Delete from QuoteTransaction where Strategy_Id = " & plngStrategyId & " and RowState > 0"

                mobjCommand.CommandText = mstrQuery

                mobjCommand.ExecuteScalar()

                Return True

            Catch ex As Exception
                Logger.WriteLog("Error while Deleting Strategy. " & ex.Message)
                Return False
            End Try

        End If

        Return False

    End Function

    ''' <summary>
    ''' This function is used to Change the Status of Strategy and update it in database table
    ''' </summary>
    Public Shared Sub ChangeStrategyStatus(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                           ByVal plngUserIdForConnection As Long, _
                                           ByVal plngQuoteTransactionId As Long, _
                                           ByVal pstrStrategyStatus As String)

        ' Sets Status on the single live QuoteTransaction row with the given Qt_id. Status is
        ' char(1), so callers pass a one-letter code such as 'P' or 'R'. Errors are only logged.
        Dim mobjCommand As SqlCommand = Nothing
        Dim mstrQuery As String
        If OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then


            Try
                mstrQuery = "Update QuoteTransaction set Status = @Status" & _
                                        " where Qt_id  = " & plngQuoteTransactionId & " and RowState > 0"

                If mobjCommand Is Nothing Then
                    mobjCommand = pobjConnection.CreateCommand
                End If

                mobjCommand.CommandText = mstrQuery
                ' A null status is sent as an empty string, because AddWithValue cannot infer a
                ' SQL type from Nothing.
                mobjCommand.Parameters.AddWithValue("@Status", If(pstrStrategyStatus, String.Empty))
                mobjCommand.ExecuteNonQuery()

            Catch ex As Exception
                Logger.WriteLog("Error while Changing Strategy Status. " & ex.Message)
            End Try

        End If


    End Sub

#End Region

#Region "Methods used to build column names and values"

    ''' <summary>
    ''' Lists QuoteMaster columns in exactly the order GetQ_M_Values emits values, so the two must
    ''' change together. Insert adds the instrument identity columns plus CreatedBy and CreatedAt,
    ''' giving 28 names. Update keeps Strategy_Id first, skips the identity columns and uses
    ''' UpdatedBy and Updatedat, giving 13.
    ''' </summary>
    Private Shared Function GetQ_M_Names(ByVal pblnIS_Insert As Boolean) As String()

        Dim mobjNames As New ArrayList

        mobjNames.Add("Strategy_Id")
        If pblnIS_Insert Then
            mobjNames.Add("Strategy_Name")
            mobjNames.Add("User_For_Strategy")
            mobjNames.Add("UserId")
            mobjNames.Add("Pro_Cli")
            mobjNames.Add("ExchangeString")
            mobjNames.Add("ExchangeId")
            mobjNames.Add("MarketString")
            mobjNames.Add("MarketId")
            mobjNames.Add("Token")
            mobjNames.Add("Symbol")
            mobjNames.Add("Series")
            mobjNames.Add("Instrument")
            mobjNames.Add("Expiry_Dt")
            mobjNames.Add("Strike_prc")
            mobjNames.Add("Option_type")
        End If
        mobjNames.Add("Qty")
        mobjNames.Add("Buy_Price_lmt")
        mobjNames.Add("Price_diff")
        mobjNames.Add("Sell_Price_lmt")
        mobjNames.Add("Frequency")
        mobjNames.Add("No_of_Rounds")
        mobjNames.Add("Duration_In_Min")
        mobjNames.Add("IsAutoUpdate")
        If pblnIS_Insert Then
            mobjNames.Add("CreatedBy")
            mobjNames.Add("CreatedAt")
        Else
            mobjNames.Add("UpdatedBy")
            mobjNames.Add("Updatedat")
        End If
        mobjNames.Add("Rowstate")
        ' This empty name pairs with the empty last value from GetQ_M_Values, so both arrays have
        ' the same length and callers pass Length - 1 as the last index.
        mobjNames.Add("")

        Return CType(mobjNames.ToArray(GetType(String)), String())

    End Function

    ''' <summary>
    ''' Builds QuoteMaster values as SQL text, position for position with GetQ_M_Names. On insert it
    ''' also allocates the new Strategy_Id and writes it back through both ByRef arguments.
    ''' Exceptions are rethrown to the save method, which records them in pstrErrorMessage.
    ''' </summary>
    Private Shared Function GetQ_M_Values(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal plngUserIdForConnection As Long, _
                                          ByRef pobjStrategyDetails As StrategyDetails, _
                                          ByVal pblnIS_Insert As Boolean, _
                                          ByRef plngStrategyId As Long) As String()

        Dim mstrValues() As String
        Dim mobjValues As New ArrayList
        Dim mlngMaxId As Long

        Try
            If Not pblnIS_Insert Then
                mobjValues.Add(CStr(pobjStrategyDetails.Strategy_Id))
                plngStrategyId = pobjStrategyDetails.Strategy_Id
            Else
                ' The new id is the current maximum plus one: if GetMaxId returns 41, the strategy
                ' gets 42.
                mlngMaxId = GetMaxId(pobjConnection, "QuoteMaster", "Strategy_Id")
                mlngMaxId = mlngMaxId + 1
                plngStrategyId = mlngMaxId
                pobjStrategyDetails.Strategy_Id = plngStrategyId
                mobjValues.Add(CStr(mlngMaxId))
            End If

            If pblnIS_Insert Then
                mobjValues.Add(GetSQLStringValue(pobjStrategyDetails.Strategy_Name))
                mobjValues.Add(GetSQLStringValue(pobjStrategyDetails.User_For_Strategy))
                mobjValues.Add(CStr(pobjStrategyDetails.UserId))
                mobjValues.Add(CStr(pobjStrategyDetails.Pro_Cli))
                mobjValues.Add(GetSQLStringValue(pobjStrategyDetails.ExchangeString))
                mobjValues.Add(CStr(pobjStrategyDetails.ExchangeId))
                mobjValues.Add(GetSQLStringValue(pobjStrategyDetails.MarketString))
                mobjValues.Add(GetSQLStringValue(pobjStrategyDetails.MarketId))
                mobjValues.Add(CStr(pobjStrategyDetails.Token))
                mobjValues.Add(GetSQLStringValue(pobjStrategyDetails.Symbol))
                mobjValues.Add(GetSQLStringValue(pobjStrategyDetails.Series))
                mobjValues.Add(GetSQLStringValue(pobjStrategyDetails.Instrument))
                mobjValues.Add(GetSQLValue(pobjStrategyDetails.Expiry_Dt))
                mobjValues.Add(GetSQLValue(pobjStrategyDetails.Strike_prc))
                mobjValues.Add(GetSQLStringValue(pobjStrategyDetails.Option_type))
            End If

            mobjValues.Add(CStr(pobjStrategyDetails.Qty))
            ' Prices and duration are scaled by StrategyDetails.MultiplyingFactor to fit the
            ' integer columns. For instance, with a factor of 100, a buy limit of 12.5 is stored
            ' as 1250.
            mobjValues.Add(CStr(pobjStrategyDetails.Buy_Price_lmt * StrategyDetails.MultiplyingFactor))
            mobjValues.Add(CStr(pobjStrategyDetails.Price_diff * StrategyDetails.MultiplyingFactor))
            mobjValues.Add(CStr(pobjStrategyDetails.Sell_Price_lmt * StrategyDetails.MultiplyingFactor))
            mobjValues.Add(CStr(pobjStrategyDetails.Frequency))
            mobjValues.Add(CStr(pobjStrategyDetails.No_of_Rounds))
            mobjValues.Add(CStr(pobjStrategyDetails.Duration_In_Min * StrategyDetails.MultiplyingFactor))
            ' IsAutoUpdate is written as a quoted literal, 'Y' or 'N', matching its varchar(1)
            ' column.
            If pobjStrategyDetails.IsAutoUpdateQuote Then
                mobjValues.Add("'Y'")
            Else
                mobjValues.Add("'N'")
            End If
            ' The connecting user fills CreatedBy on insert or UpdatedBy on update, and the
            ' current time fills the matching timestamp. The Rowstate value is 1 in both cases.
            mobjValues.Add(CStr(plngUserIdForConnection))
            mobjValues.Add(GetSQLStringValue(DateTime.Now.ToString()))
            mobjValues.Add("1")
            mobjValues.Add("")

            mstrValues = CType(mobjValues.ToArray(GetType(String)), String())

        Catch ex As Exception
            Throw ex
        End Try

        Return mstrValues

    End Function

    ''' <summary>
    ''' Lists QuoteTransaction columns in GetQ_T_Values order. Insert has Qt_id, Strategy_id,
    ''' Start_time, End_time, eight counters, Status, CreatedBy, CreatedAt, Rowstate and the empty
    ''' entry, 17 in all. Update keeps only Qt_id before End_time and ends with UpdatedBy, Updatedat
    ''' and the empty entry, 14 in all, so Strategy_id, Start_time and Rowstate are absent.
    ''' </summary>
    Private Shared Function GetQ_T_Names(ByVal pblnIS_Insert As Boolean) As String()

        Dim mobjNames As New ArrayList

        If pblnIS_Insert Then
            mobjNames.Add("Qt_id")
            mobjNames.Add("Strategy_id")
            mobjNames.Add("Start_time")
        Else
            mobjNames.Add("Qt_id")
        End If
        mobjNames.Add("End_time")
        mobjNames.Add("Executed_Buy_Rounds")
        mobjNames.Add("Executed_Sell_Rounds")
        mobjNames.Add("Pending_Buy_Rounds")
        mobjNames.Add("Pending_Sell_Rounds")
        mobjNames.Add("Executed_Buy_Qty")
        mobjNames.Add("Executed_Sell_Qty")
        mobjNames.Add("Pending_Buy_Qty")
        mobjNames.Add("Pending_Sell_Qty")
        mobjNames.Add("Status")
        If pblnIS_Insert Then
            mobjNames.Add("CreatedBy")
            mobjNames.Add("CreatedAt")
            mobjNames.Add("Rowstate")
        Else
            mobjNames.Add("UpdatedBy")
            mobjNames.Add("Updatedat")
        End If
        mobjNames.Add("")

        Return CType(mobjNames.ToArray(GetType(String)), String())

    End Function

    ''' <summary>
    ''' Insert allocates a new Qt_id and starts a fresh run. Update copies the live counters from
    ''' the object's Lv_ fields and addresses the row through pobjStrategyDetails.Id. Both paths
    ''' stamp End_time with the current time.
    ''' </summary>
    Private Shared Function GetQ_T_Values(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal plngUserIdForConnection As Long, _
                                          ByVal pobjStrategyDetails As StrategyDetails, _
                                          ByVal pblnIS_Insert As Boolean, _
                                          Optional ByVal plngStrategyId As Long = 0) As String()

        Dim mstrValues() As String
        Dim mobjValues As New ArrayList
        Dim mlngMaxId As Long

        Try
            If pblnIS_Insert Then
                ' The run id is the current maximum plus one. plngStrategyId defaults to 0, so
                ' insert callers must pass the strategy id, and both insert callers here do.
                mlngMaxId = GetMaxId(pobjConnection, "quoteTransaction", "Qt_id")
                mlngMaxId = mlngMaxId + 1
                mobjValues.Add(CStr(mlngMaxId))
                mobjValues.Add(CStr(plngStrategyId))
                mobjValues.Add(GetSQLStringValue(DateTime.Now.ToString()))
            Else
                mobjValues.Add(CStr(pobjStrategyDetails.Id))
            End If

            mobjValues.Add(GetSQLStringValue(DateTime.Now.ToString()))

            ' A new run starts with nothing executed and everything pending on both sides. With
            ' No_of_Rounds 5 and Qty 100 the counters read 0, 0, 5, 5, 0, 0, 100, 100 in column
            ' order.
            If pblnIS_Insert Then
                mobjValues.Add("0")
                mobjValues.Add("0")
                mobjValues.Add(CStr(pobjStrategyDetails.No_of_Rounds))
                mobjValues.Add(CStr(pobjStrategyDetails.No_of_Rounds))
                mobjValues.Add("0")
                mobjValues.Add("0")
                mobjValues.Add(CStr(pobjStrategyDetails.Qty))
                mobjValues.Add(CStr(pobjStrategyDetails.Qty))
            Else
                mobjValues.Add(CStr(pobjStrategyDetails.Lv_Executed_Buy_Rounds))
                mobjValues.Add(CStr(pobjStrategyDetails.Lv_Executed_Sell_Rounds))
                mobjValues.Add(CStr(pobjStrategyDetails.Lv_Pending_Buy_Rounds))
                mobjValues.Add(CStr(pobjStrategyDetails.Lv_Pending_Sell_Rounds))
                mobjValues.Add(CStr(pobjStrategyDetails.Lv_Executed_Buy_Qty))
                mobjValues.Add(CStr(pobjStrategyDetails.Lv_Executed_Sell_Qty))
                mobjValues.Add(CStr(pobjStrategyDetails.Lv_Pending_Buy_Qty))
                mobjValues.Add(CStr(pobjStrategyDetails.Lv_Pending_Sell_Qty))
            End If

            ' Status is stored as whatever StrategyDetails.GetStatusID returns for the object's
            ' status, in the char(1) column.
            mobjValues.Add(GetSQLStringValue(StrategyDetails.GetStatusID(pobjStrategyDetails.Status)))

            If pblnIS_Insert Then
                mobjValues.Add(CStr(plngUserIdForConnection))
                mobjValues.Add(GetSQLStringValue(DateTime.Now.ToString()))
                ' Rowstate 1 makes the new run visible to the view and to GetDaysStrategy, which
                ' keep only rows with Rowstate above zero.
                mobjValues.Add("1")
            Else
                mobjValues.Add(CStr(plngUserIdForConnection))
                mobjValues.Add(GetSQLStringValue(DateTime.Now.ToString()))
            End If
            ' This empty last value matches the empty last name from GetQ_T_Names, keeping the two
            ' arrays the same length.
            mobjValues.Add("")

            mstrValues = CType(mobjValues.ToArray(GetType(String)), String())

        Catch ex As Exception
            Throw ex
        End Try

        Return mstrValues

    End Function

#End Region

End Class
