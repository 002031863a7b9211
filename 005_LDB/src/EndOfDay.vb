' Runs an end-of-day routine against a user-specific local SQL database and records each completed
' step in an EndOfDay table, so a step already done for a given day is skipped on later runs.
' RunEndOfDay drives the sequence: for each action code it asks ActionDone whether a row exists
' for that action and day. If not, it runs TruncateTables or one of three paged download
' functions, and each of these writes its own EndOfDay row only after it succeeds. The downloads
' pull batches from the server through the GetDataForStocks object, which must be assigned before
' RunEndOfDay, and pass each batch to a record class along with UserId. Errors are collected in
' ErrorMessage instead of being thrown, and CheckForEod is a separate cleanup that deletes rows
' created before a given day.
Imports System.Text
Imports System.Data.SqlClient
Imports Constants
Imports RecordSplitter
Imports Infrastructure

Public Class EndOfDay
    ''' <summary>
    ''' Table name used both when creating the table and when checking whether it exists.
    ''' </summary>
    Public Const END_OF_DAY As String = "EndOfDay"

    ''' <summary>
    ''' Column count passed to GetCreateQuery together with the column array built in CreateTable.
    ''' </summary>
    Public Const NUMBER_OF_COLUMNS As Integer = 2
    ''' <summary>
    ''' Action codes stored in the Action column of EndOfDay; a row with a code and a RunDay marks
    ''' that step as completed for that day.
    ''' </summary>
    Public Const ACTION_TRUNCATE_TABLES As Integer = 1
    Public Const ACTION_DOWNLOAD_START_OF_DAY As Integer = 2
    Public Const ACTION_DOWNLOAD_USER_DEPOSIT As Integer = 3
    Public Const ACTION_DOWNLOAD_MARGIN_POSITION As Integer = 4
    Public Const ACTION_DOWNLOAD_USERS As Integer = 5

    ''' <summary>
    ''' Server access object used by all three download functions. It is only read here, so it must
    ''' be set through the GetDataForStocks property first; otherwise each fetch throws and counts
    ''' as a failed try.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' User id passed to the record classes when downloaded batches are inserted.
    ''' </summary>
    Private mlngUserId As Long
    ''' <summary>
    ''' Collects error text. Exception handlers append to it after a line break, while the
    ''' failed-step branches in RunEndOfDay replace the whole value.
    ''' </summary>
    Private mstrErrorMessage As String

#Region "Properties"
    Public Property ErrorMessage() As String
        Get
            Return mstrErrorMessage
        End Get

        Set(ByVal Value As String)
            mstrErrorMessage = Value
        End Set
    End Property

    Public Property UserId() As Long
        Get
            Return mlngUserId
        End Get

        Set(ByVal Value As Long)
            mlngUserId = Value
        End Set
    End Property

    Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetDataForStocks
        End Get
        Set(ByVal value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' This function checks whether the EndOfDay table is there and creates it if necessary.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) _
                    As Boolean
        ' When pblnCheckTable is False the function returns True without opening a connection or
        ' checking the table.
        Try
            If pblnCheckTable Then
                ' The connection is passed ByRef, so a connection opened here is handed back to
                ' the caller.
                If pobjConnection Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, pstrAppPath, "")
                End If
                ' If the connection is still Nothing after the open attempt, control falls through
                ' to the final Return True.
                If (Not pobjConnection Is Nothing) Then
                    If Not (Utilities.LocalDbUtilitySQL.DoesTableExist(END_OF_DAY, pobjConnection)) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in EOD Open Table : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This function creates the EndOfDay table.
    ''' </summary>
    Public Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        ' The array has indexes 0 to 2, but only 1 and 2 are filled, which matches
        ' NUMBER_OF_COLUMNS of 2; index 0 is left unset.
        Dim strColumns(2) As String
        strColumns(1) = "Action int NOT NULL"
        ' RunDay holds the caller's day string unchanged, so ActionDone only matches rows that
        ' were written with the same text format.
        strColumns(2) = "RunDay varchar(10) NOT NULL"

        Try
            Dim strCreateTableQuery As String = Utilities.LocalDbUtilitySQL.GetCreateQuery(END_OF_DAY, strColumns, NUMBER_OF_COLUMNS)
            ' An empty query string from the helper is treated as failure, and no creation is
            ' attempted.
            If (strCreateTableQuery <> String.Empty) Then
                Return Utilities.LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection,
                                                                    strCreateTableQuery, General.DATABASE_TRANSACTION, END_OF_DAY)
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This function runs the complete EOD.
    ''' </summary>
    Public Function RunEndOfDay(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrForDate As String, ByVal pstrAppPath As String) As Boolean
        Dim blnOperationComplete As Boolean = True
        Dim objCommand As SqlClient.SqlCommand
        Try
            ' If opening the user database fails, the table is created on whatever connection is
            ' present. The result only sets the message, and the run goes on to create a command
            ' on pobjConnection.
            If Not (Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, General.DATABASE_TRANSACTION, pstrAppPath, "")) Then
                If Not (CreateTable(pobjConnection, plngUserIdForConnection)) Then
                    mstrErrorMessage = "Unable to create EOD table"
                End If
            End If

            ' All steps share one command object, so each step overwrites CommandText before it
            ' executes.
            objCommand = pobjConnection.CreateCommand

            ' Steps run in a fixed order: truncate, start-of-day positions, user deposits, then
            ' margin positions. A failed step does not stop the later ones; it sets the message
            ' and makes the overall result False. Because no EndOfDay row is written for a failed
            ' step, the next run for the same day tries it again.
            If (Not ActionDone(objCommand, pstrForDate, ACTION_TRUNCATE_TABLES)) Then
                If (Not TruncateTables(objCommand, pstrForDate)) Then
                    mstrErrorMessage = "Unable to truncate tables."
                    blnOperationComplete = False
                End If
            End If

            If (Not ActionDone(objCommand, pstrForDate, ACTION_DOWNLOAD_START_OF_DAY)) Then
                If (Not DownloadStartOfDayPositions(pobjConnection, objCommand, pstrForDate)) Then
                    mstrErrorMessage = "Unable to Download Start of Day Positions"
                    blnOperationComplete = False
                End If
            End If

            If (Not ActionDone(objCommand, pstrForDate, ACTION_DOWNLOAD_USER_DEPOSIT)) Then
                If (Not DownloadUserDeposits(pobjConnection, objCommand, pstrForDate)) Then
                    mstrErrorMessage = "Unable to Download User Deposits"
                    blnOperationComplete = False
                End If
            End If

            If Not ActionDone(objCommand, pstrForDate, ACTION_DOWNLOAD_MARGIN_POSITION) Then
                If Not DownloadMarginPositions(pobjConnection, objCommand, pstrForDate) Then
                    mstrErrorMessage = "Unable to Download Margin Positions"
                    blnOperationComplete = False
                End If
            End If

        Catch ex As Exception
            ' Only exceptions that escape the steps reach this point, such as CreateCommand on a
            ' Nothing connection; any steps not yet run are then skipped.
            mstrErrorMessage = mstrErrorMessage + vbNewLine + "RUN EOD: " + ex.Message
            blnOperationComplete = False
        End Try

        Return blnOperationComplete
    End Function

    ''' <summary>
    ''' Updates completed action to EndOfDay table.
    ''' </summary>
    Public Function UpdateAction(ByRef pobjCommand As SqlClient.SqlCommand, ByVal pstrForDate As String, ByVal pintAction As Integer) As Boolean
        Try
            ' The action code is concatenated as a number and the day is formatted by
            ' GetSQLStringValue. The truncate and download functions build the same insert inline
            ' rather than calling this.
            pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & pintAction & ", " & Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrForDate) & ")"
            pobjCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage + vbNewLine + "INSERT END_OF_DAY : " + ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks in EndOfDay table the entry with pintAction and pstrForDate.
    ''' Checks whether the action was already completed for the day or not by running a SQL query.
    ''' </summary>
    Public Function ActionDone(ByRef pobjCommand As SqlClient.SqlCommand, ByVal pstrForDate As String, ByVal pintAction As Integer) As Boolean
        ' ExecuteScalar returns the COUNT as an Object, which is implicitly converted to Integer
        ' here.
        Dim lngRecordCount As Integer
        Dim strQuery As New StringBuilder
        Try
            strQuery.Append("SELECT COUNT(Action) as cnt ")
            strQuery.Append("FROM EndOfDay WHERE Action = " & pintAction & " AND RunDay =" & Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrForDate))
            pobjCommand.CommandText = strQuery.ToString
            lngRecordCount = pobjCommand.ExecuteScalar
            ' Example: with one matching row the count is 1, ActionDone stays False, and the
            ' function returns True, so RunEndOfDay skips the step. With no matching rows it
            ' returns False and the step runs.
            ActionDone = False
            If lngRecordCount = 0 Then
                ActionDone = True
            End If

        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage + vbNewLine + "ACTION DONE: " + ex.Message
            ActionDone = True
        Finally
            strQuery = Nothing
        End Try
        ' The result is inverted: True means a row already exists for this action and day. If the
        ' query throws, ActionDone is set to True, so the result is False and the caller
        ' attempts the step.
        Return Not (ActionDone)
    End Function

    ''' <summary>
    ''' This function truncates the necessary tables.
    ''' </summary>
    Public Function TruncateTables(ByRef pobjCommand As SqlClient.SqlCommand, ByVal pstrToday As String) As Boolean
        ' Starts as False so that any exception leaves the result False.
        Dim blnTruncated As Boolean = False
        Try
            ' Seven tables are cleared through the shared command. An exception at any point skips
            ' the remaining deletes and the EndOfDay insert, so the whole step runs again on the
            ' next run, even if some tables were already emptied.
            pobjCommand.CommandText = "DELETE FROM " & General.TABLE_ORDERS
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = "DELETE FROM " & General.TABLE_TRADES
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = "DELETE FROM " & General.TABLE_ORDER_TRADE_MESSAGES
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = "DELETE FROM " & General.TABLE_BROADCAST_MESSAGES
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = "DELETE FROM " & General.TABLE_MARGIN_POSITIONS
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = "DELETE FROM " & General.TABLE_USER_DEPOSITS
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = "DELETE FROM " & General.TABLE_START_OF_DAY_POSITIONS
            pobjCommand.ExecuteNonQuery()

            'Insertion of EOD is done after execution of all the queries
            pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & ACTION_TRUNCATE_TABLES & ", " & Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrToday) & ")"

            ' This row is written only after every delete succeeded, which is what lets ActionDone
            ' skip truncation later that day.
            pobjCommand.ExecuteNonQuery()
            blnTruncated = True
        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage + vbNewLine + "TRUNCATE TABLES: " + ex.Message

        End Try

        Return blnTruncated
    End Function

    ''' <summary>
    ''' Deletes rows created before the given day from six tables, without using the EndOfDay table
    ''' or RunEndOfDay. It returns nothing and reports no errors.
    ''' </summary>
    Public Sub CheckForEod(ByRef pobjCommand As SqlClient.SqlCommand, ByVal pstrToday As String)
        Try
            ' Converts a dd-MM-yyyy day into yyyy-MM-dd HH:mm:ss at midnight so it can be compared
            ' with the created-at columns. If parsing fails, the input string is used unchanged.
            Dim dtToday As DateTime = DateTime.ParseExact(pstrToday, "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            pstrToday = Format(dtToday, "yyyy-MM-dd HH:mm:ss")
        Catch ex As Exception
        End Try
        Try
            ' Clearing first removes any parameters left on the shared command before @Today is
            ' added.
            pobjCommand.Parameters.Clear()
            ' A Nothing day becomes an empty string, so AddWithValue always receives a value.
            pobjCommand.Parameters.AddWithValue("@Today", If(pstrToday, String.Empty))
        Catch ex As Exception
        End Try
        ' Each delete has its own Try with an empty handler, so a failure on one table does not
        ' stop the others and is not reported.
        Try
            pobjCommand.CommandText = "delete FROM BroadcastMessages where BMCreatedAT < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            pobjCommand.CommandText = "delete from MarginPositions where MPCreatedAt < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            pobjCommand.CommandText = "delete from OrderTradeMessages where OTMCreatedAt < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' Orders with OEStatus 4 are kept no matter how old they are.
            pobjCommand.CommandText = "delete from Orders where OECreatedAT < @Today and OEStatus <> 4"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            pobjCommand.CommandText = "delete from StartOfDayPositions where SDCreatedAt < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            pobjCommand.CommandText = "delete from Trades where TRCreatedAt < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Removes @Today so that later use of the same command does not carry the parameter.
            pobjCommand.Parameters.Clear()
        Catch ex As Exception
        End Try
    End Sub

#Region "COMMENT: Delta download deprecated"
    'Subroutine to download start of day positions from the server.
    Private Function DownloadStartOfDayPositions(ByRef pobjConnection As SqlConnection, ByRef pobjCommand As SqlClient.SqlCommand, ByVal pstrToday As String) As Boolean
        'call the advicegiver,buysell for all required data
        Dim blnDataThere As Boolean = False
        Dim completedone As Boolean
        Dim strServerData As String
        Dim trys As Integer
        Dim lngStartTicks As Long
        Dim objStartOfDayPositions As StartOfDayPositions
        Dim arrParamNames(3) As String
        Dim arrParamValues(3) As String

        blnDataThere = False
        completedone = False
        ' trys counts consecutive failed fetches. It is reset to gintDeltaMaxTries after each
        ' successful fetch, so the loop ends only after that many failures in a row.
        trys = gintDeltaMaxTries

        Try
            ' Parameter 0 is the paging cursor and starts at "0"; parameter 1 is the batch size,
            ' converted to a string. Indexes 2 and 3 stay unset.
            arrParamNames(0) = Constants.StartOfDayPositionBean.f_Id
            arrParamValues(0) = "0"
            arrParamNames(1) = Constants.StockConstants.PARAMDELTABATCHSIZE
            arrParamValues(1) = gintDeltaBatchSize
            lngStartTicks = DateTime.Now.Ticks
            objStartOfDayPositions = New StartOfDayPositions


            'running the loop in cases for delta refreshes
            While Not completedone
                'get data from the given advice from the server
                Try
                    ' Each call sends the current cursor. After a full batch, the cursor moves to
                    ' the last id held by the record object.
                    strServerData = mobjGetDataForStocks.GetDataFromServer(Constants.RmsConstants.URL_DOWNLOAD_START_OF_DAY_POSITIONS, arrParamNames, arrParamValues, False, Nothing)
                    trys = gintDeltaMaxTries

                    Console.WriteLine("Time taken to Download Start of Day Positions " & DateTime.Now.Ticks - lngStartTicks)
                    lngStartTicks = DateTime.Now.Ticks
                    '======================================================================================
                    'get splitted data in the form of collections
                    Dim objRecordHelper As New RecordHelper(strServerData)
                    ' Field (0,0) of the response is compared with the success flag. Any other
                    ' value ends the loop at once, and batches stored earlier are kept.
                    If (objRecordHelper.getField(0, 0).Equals(General.SUCCESS_FLAG)) Then
                        objStartOfDayPositions.SetStartOfDayPositions(pobjConnection, mlngUserId, strServerData)
                        Console.WriteLine("Time taken to Insert Margin Positions " & DateTime.Now.Ticks - lngStartTicks)
                        ' Field (0,2) is read as the batch's record count. Example: with a batch
                        ' size of 500, a count of 500 moves the cursor and fetches again, while a
                        ' count of 120 ends the loop. A batch size of 0 stops after the first
                        ' batch. Because trys was just reset, its zero test ends the loop only
                        ' when gintDeltaMaxTries is 0.
                        blnDataThere = True
                        'check if more records are left on the server to be received
                        If (gintDeltaBatchSize = 0 Or Integer.Parse(objRecordHelper.getField(0, 2)) < gintDeltaBatchSize Or trys = 0) Then
                            'no more data is pending, we are done here
                            completedone = True
                        Else
                            ' The cursor for the next request is the SDId that
                            ' SetStartOfDayPositions left on the object.
                            arrParamValues(0) = objStartOfDayPositions.SDId
                            'so there is still more information to be gotten from server, call the advice again
                        End If
                    Else
                        completedone = True
                    End If
                    '======================================================================================
                Catch ex As Exception
                    ' Failures after a batch was stored also land here, for example Integer.Parse
                    ' on field (0,2). The same cursor is then requested again.
                    trys -= 1
                    If trys <= 0 Then
                        completedone = True
                    End If
                End Try
            End While

            ' The EndOfDay row is written if at least one batch was stored, even if later fetches
            ' failed, and the return value follows the same rule.
            If blnDataThere Then
                pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & ACTION_DOWNLOAD_START_OF_DAY & ", " & Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrToday) & ")"
                pobjCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ' All three download functions use this same prefix, so the text does not show which
            ' download failed.
            mstrErrorMessage = mstrErrorMessage + vbNewLine + "DOWNLOAD MP: " + ex.Message
        End Try

        Return blnDataThere


    End Function

    ''' <summary>
    ''' Uses the same paging loop as the start-of-day download, but against the user deposit URL. It
    ''' uses UDSequenceId as the cursor and records ACTION_DOWNLOAD_USER_DEPOSIT after at least one
    ''' stored batch.
    ''' </summary>
    Private Function DownloadUserDeposits(ByRef pobjConnection As SqlConnection, ByRef pobjCommand As SqlClient.SqlCommand, ByVal pstrToday As String) As Boolean
        'call the advicegiver,buysell for all required data
        Dim blnDataThere As Boolean = False
        Dim completedone As Boolean
        Dim strServerData As String
        Dim trys As Integer
        Dim lngStartTicks As Long
        Dim objUserDeposit As UserDeposit
        Dim arrParamNames(3) As String
        Dim arrParamValues(3) As String

        blnDataThere = False
        completedone = False
        ' Retry budget for consecutive failures, reset after every successful fetch.
        trys = gintDeltaMaxTries

        Try
            arrParamNames(0) = Constants.UserDepositBean.f_SequenceId
            arrParamValues(0) = "0"
            arrParamNames(1) = Constants.StockConstants.PARAMDELTABATCHSIZE
            arrParamValues(1) = gintDeltaBatchSize
            lngStartTicks = DateTime.Now.Ticks
            objUserDeposit = New UserDeposit

            While Not completedone
                Try
                    strServerData = mobjGetDataForStocks.GetDataFromServer(Constants.UserConstants.URL_DELTA_DOWNLOAD_USER_DEPOSITS, arrParamNames, arrParamValues, False, Nothing)
                    trys = gintDeltaMaxTries

                    ' The timing lines reuse message text from the other downloads and are written
                    ' only to the console.
                    Console.WriteLine("Time taken to Download Start of Day Positions " & DateTime.Now.Ticks - lngStartTicks)
                    lngStartTicks = DateTime.Now.Ticks

                    Dim objRecordHelper As New RecordHelper(strServerData)
                    ' Any response other than the success flag ends the loop with whatever was
                    ' stored before.
                    If (objRecordHelper.getField(0, 0).Equals(General.SUCCESS_FLAG)) Then
                        objUserDeposit.SetUserDeposit(pobjConnection, mlngUserId, strServerData, "")
                        Console.WriteLine("Time taken to Insert Margin Positions " & DateTime.Now.Ticks - lngStartTicks)
                        blnDataThere = True
                        'check if more records are left on the server to be received
                        If (gintDeltaBatchSize = 0 Or Integer.Parse(objRecordHelper.getField(0, 2)) < gintDeltaBatchSize Or trys = 0) Then
                            'no more data is pending, we are done here
                            completedone = True
                        Else
                            ' The cursor advances to the last sequence id seen, and the loop
                            ' requests the next page.
                            arrParamValues(0) = objUserDeposit.UDSequenceId
                            'so there is still more information to be gotten from server, call the advice again
                        End If
                    Else
                        completedone = True
                    End If
                Catch ex As Exception
                    ' A failed fetch or parse keeps the cursor unchanged, so the same page is
                    ' requested again until the tries run out.
                    trys -= 1
                    If trys <= 0 Then
                        completedone = True
                    End If
                End Try

            End While

            ' A day with no stored batches writes no row here, so the step runs again on the next
            ' run for that day.
            If blnDataThere Then
                pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & ACTION_DOWNLOAD_USER_DEPOSIT & ", " & Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrToday) & ")"
                pobjCommand.ExecuteNonQuery()
            End If

        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage + vbNewLine + "DOWNLOAD MP: " + ex.Message
        End Try

        Return blnDataThere

    End Function

    'Subroutine to download margin positions from the server.
    Private Function DownloadMarginPositions(ByRef pobjConnection As SqlConnection, ByRef pobjCommand As SqlClient.SqlCommand, ByVal pstrToday As String) As Boolean
        'call the advicegiver,buysell for all required data
        Dim blnDataThere As Boolean = False
        ' Uses the same paging loop as the other downloads, but against the margin positions URL.
        ' It uses MPSequenceId as the cursor and records ACTION_DOWNLOAD_MARGIN_POSITION.
        Dim completedone As Boolean
        Dim strServerData As String
        Dim trys As Integer
        Dim lngStartTicks As Long
        Dim objMarginPosition As MarginPosition
        Dim arrParamNames(3) As String
        Dim arrParamValues(3) As String

        blnDataThere = False
        completedone = False
        trys = gintDeltaMaxTries

        Try
            ' The cursor parameter is named by MarginPositionBean.f_SequenceId and starts at "0"
            ' for the first page.
            arrParamNames(0) = Constants.MarginPositionBean.f_SequenceId
            arrParamValues(0) = "0"
            arrParamNames(1) = Constants.StockConstants.PARAMDELTABATCHSIZE
            arrParamValues(1) = gintDeltaBatchSize
            lngStartTicks = DateTime.Now.Ticks
            objMarginPosition = New MarginPosition


            'running the loop in cases for delta refreshes
            While Not completedone
                'get data from the given advice from the server
                Try
                    strServerData = mobjGetDataForStocks.GetDataFromServer(Constants.RmsConstants.URL_DELTA_DOWNLOAD_MARGIN_POSITIONS, arrParamNames, arrParamValues, False, Nothing)
                    trys = gintDeltaMaxTries

                    Console.WriteLine("Time taken to Download Margin Positions " & DateTime.Now.Ticks - lngStartTicks)
                    lngStartTicks = DateTime.Now.Ticks
                    '======================================================================================
                    'get splitted data in the form of collections
                    Dim objRecordHelper As New RecordHelper(strServerData)
                    If (objRecordHelper.getField(0, 0).Equals(General.SUCCESS_FLAG)) Then
                        ' The whole server response is passed along with the user id and an empty
                        ' string, so splitting into records happens inside SetMarginPosition.
                        objMarginPosition.SetMarginPosition(pobjConnection, mlngUserId, strServerData, "")
                        Console.WriteLine("Time taken to Insert Margin Positions " & DateTime.Now.Ticks - lngStartTicks)
                        blnDataThere = True
                        'check if more records are left on the server to be received
                        If (gintDeltaBatchSize = 0 Or Integer.Parse(objRecordHelper.getField(0, 2)) < gintDeltaBatchSize Or trys = 0) Then
                            'no more data is pending, we are done here
                            completedone = True
                        Else
                            ' The next request starts after the last sequence id that
                            ' SetMarginPosition left on the object.
                            arrParamValues(0) = objMarginPosition.MPSequenceId
                            'so there is still more information to be gotten from server, call the advice again
                        End If
                    Else
                        completedone = True
                    End If
                    '======================================================================================
                Catch ex As Exception
                    ' Consecutive failures count down from gintDeltaMaxTries and end the loop at
                    ' zero.
                    trys -= 1
                    If trys <= 0 Then
                        completedone = True
                    End If
                End Try
            End While

            ' The row is recorded only when at least one batch succeeded, which matches the
            ' returned value.
            If blnDataThere Then
                pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & ACTION_DOWNLOAD_MARGIN_POSITION & ", " & Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrToday) & ")"
                pobjCommand.ExecuteNonQuery()
            End If


        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage + vbNewLine + "DOWNLOAD MP: " + ex.Message
        End Try

        Return blnDataThere
    End Function
#End Region

End Class
