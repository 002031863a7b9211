' Copies one user's screen-field rows, read through ODBC, into a freshly recreated local table,
' and reports progress through two events. OnUploadUserScreenFields drives the sequence: it opens
' the user-specific database on the shared SqlConnection, drops and recreates the table, then
' calls UploadUserScreenFields. That method gets the rows as one delimited string, splits it with
' RecordSplitter.RecordHelper, and executes one INSERT per record built by
' GetUserScreenFieldsInsertCommand. The UserScreenFields enum ties these steps together, because
' its member order gives each value's index in a split record. Failures of single rows are logged
' and counted rather than stopping the run.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports Utilities
Imports Infrastructure
Imports Constants.General

Namespace LocalDb
''' <remarks>
''' ************************************************************************************************************************************ 
''' ************************************************************************************************************************************
''' SCREEN FIELDS UPLOAD FROM SERVER TO CLIENT
''' ************************************************************************************************************************************ 
''' ************************************************************************************************************************************
''' 1) Fetches UserScreenFields based on user
''' </remarks>
Public Class UploadUserScreenFieldsSQL
    ''' <summary>
    ''' User whose rows are selected and whose user-specific local database is opened.
    ''' </summary>
    Private mlngUserId As Long
    ''' <summary>
    ''' Connection shared by every step; the table step returns False unless it is open.
    ''' </summary>
    Private mobjUserScreenFieldsConn As SqlConnection
    Private mblnCreateNewFile As Boolean

    ''' <summary>
    ''' Raised for messages meant for the user: open failures, the upload summary and exceptions
    ''' from the upload.
    ''' </summary>
    Public Event DisplayMessage(ByVal pstrMessage As String)
    ''' <summary>
    ''' Raised for progress text: empty at the start, then at each multiple of ten successful
    ''' inserts, then once with the final counts.
    ''' </summary>
    Public Event ProcessUserScreenFieldsMessage(ByVal pstrMessage As String)

#Region " Constructor "
    Public Sub New(ByVal plngUserId As Long, ByRef pobjUserScreenFieldsConn As SqlConnection, Optional ByVal pblnCreateNewScreensFile As Boolean = False)
        mlngUserId = plngUserId
        mobjUserScreenFieldsConn = pobjUserScreenFieldsConn
    End Sub
#End Region

#Region " Enums "
    ''' <summary>
    ''' Members run from 0 (USFID) to 14 (USFROWSTATE) and index the values of a split record, so
    ''' their order must follow the SELECT, CREATE TABLE and INSERT column lists.
    ''' </summary>
    Private Enum UserScreenFields
        USFID
        USFUSID
        USFModeId
        USFSCRID
        USFSFID
        USFPosition
        USFCreatedBy
        USFCreatedAt
        USFLastUpdatedBy
        USFLastUpdatedAt
        USFFIELD1
        USFFIELD2
        USFFIELD3
        USFFIELD4
        USFROWSTATE
    End Enum
#End Region

#Region " Property CreateNewFile, LoadUserScreenFields/On, UnLoadUserScreenFields/On, Split, FileBackup, Add "
    Public WriteOnly Property CreateNewFile() As Boolean
        Set(ByVal Value As Boolean)
            mblnCreateNewFile = Value
        End Set
    End Property

    Public Sub OnLoadUserScreenFields()
    End Sub

    Public Sub OnUnloadUserScreenFields()
    End Sub

    ''' <summary>
    ''' Returns True when the local table was created and the upload ran, even if rows failed to
    ''' insert. Row failures only show up in the summary message.
    ''' </summary>
    Public Function OnUploadUserScreenFields() As Boolean
        'CREATE LOCALDB
        Dim intNoError As Integer = 0
        Dim lstrError As String

        ' Sends an empty progress message before any database work starts.
        RaiseEvent ProcessUserScreenFieldsMessage("")
        Try
            'GETTING THE OPEN CONNECTION
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, DATABASE_USER_SCREEN_FIELDS, Application.StartupPath, "")

        Catch objException As Exception
            ' An open failure is only reported and the run goes on; if the connection is left
            ' closed, the table step below returns False.
            RaiseEvent DisplayMessage(objException.Message)
        End Try

        'CALLING DATABASE AND TABLES CREATER
        If CreateUserScreenFieldsTable() = True Then
            ' UploadUserScreenFields returns its summary text when its loop completes and "" after
            ' an exception, so a non-empty value here means the inserts were attempted.
            lstrError = UploadUserScreenFields(mlngUserId)
            If lstrError <> "" Then
                intNoError = intNoError + 1
                ' The summary, e.g. "25 Records Processed ( PROBLEM IN 2 Records ) ", is also
                ' shown through DisplayMessage.
                RaiseEvent DisplayMessage(lstrError)
            End If
            Return lstrError <> ""

        Else
            Return False

        End If

    End Function
#End Region
    '-----------------------------------------------------------------------------------------------TABLE CREATION
#Region " Table Creation "
    ''' <summary>
    ''' Returns True only when the connection is open and both the drop (if needed) and the create
    ''' succeed; any SQL error gives False.
    ''' </summary>
    Private Function CreateUserScreenFieldsTable() As Boolean
        Dim lobjCmd As SqlCommand = Nothing

        Try
            'OPEN COMMAND
            If mobjUserScreenFieldsConn.State = ConnectionState.Open Then
                lobjCmd = mobjUserScreenFieldsConn.CreateCommand()

                'TABLE DROPPED FIRST
                If Utilities.LocalDbUtilitySQL.DoesTableExist(TABLE_USER_SCREEN_FIELDS, mobjUserScreenFieldsConn) = True Then
                    ' Dropping first means each upload replaces the user's local rows instead of
                    ' adding to them.
                    lobjCmd.CommandText = "DROP TABLE " & TABLE_USER_SCREEN_FIELDS
                    lobjCmd.ExecuteNonQuery()
                End If

                'TABLE CREATION
                Dim strSQL As String = "CREATE TABLE " & TABLE_USER_SCREEN_FIELDS & "  ( " _
                                     & "USFID int NOT NULL , " _
                                     & "USFUSID int NOT NULL , " _
                                     & "USFModeId int NOT NULL , " _
                                     & "USFSCRID int NOT NULL , " _
                                     & "USFSFID int NOT NULL , " _
                                     & "USFPosition int NOT NULL , " _
                                     & "USFCreatedBy int NOT NULL , " _
                                     & "USFCreatedAt datetime NOT NULL , " _
                                     & "USFLastUpdatedBy int NULL , " _
                                     & "USFLastUpdatedAt datetime NULL , " _
                                     & "USFFIELD1 bigint NULL , " _
                                     & "USFFIELD2 datetime NULL , " _
                                     & "USFFIELD3 varchar (30) NULL , " _
                                     & "USFFIELD4 varchar (254) NULL , " _
                                     & "USFROWSTATE int NOT NULL " _
                                     & ") "

                ' Column order matches the UserScreenFields enum and the INSERT list; USFFIELD3
                ' and USFFIELD4 hold at most 30 and 254 characters.
                lobjCmd.CommandText = strSQL
                lobjCmd.ExecuteNonQuery()

                lobjCmd = Nothing
                Return True

            End If

        Catch objException As Exception
            'CLEAN UP
            If lobjCmd IsNot Nothing Then
                lobjCmd = Nothing
            End If

            Return False
        End Try

        ' Reached when the connection is not open.
        Return False

    End Function
#End Region

#Region " Upload Functions "

    ''' <summary>
    ''' Fetches the user's rows, inserts each record and returns the summary text; any exception
    ''' outside a single insert is shown and yields "".
    ''' </summary>
    Private Function UploadUserScreenFields(ByVal plngUsId As Long) As String
        'DECLARE
        Dim intNoError, intError As Integer
        Dim lobjCmd As SqlCommand = Nothing
        Dim lstrData As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lintRecordTotal As Integer
        Dim lintCounter As Integer
        Dim lstrMessage As String

        Try
            intNoError = 0
            Logger.WriteLog("UserScreenFields")
            Logger.WriteLog("----------------------------------------------")
            Logger.WriteLog("START SQL QUERY " & Now)

            ' The string holds the header "0||" and the row count, then each row after a "~" with
            ' its values separated by "|".
            lstrData = GetUserScreenFieldsByCallingServlet(plngUsId)

            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            lintRecordTotal = lobjRecordHelper.numberOfRecords()
            'l_intRecordTotal will give the total number of records in the data


            'CREATING COMMAND TO INSERT RECORDS
            lobjCmd = mobjUserScreenFieldsConn.CreateCommand()
            ' Starts at index 1 and stops at numberOfRecords() - 1, so index 0 of the helper is
            ' never inserted.
            For lintCounter = 1 To lintRecordTotal - 1
                lobjCmd.CommandText = (Me.GetUserScreenFieldsInsertCommand(lobjRecordHelper.getRecord(lintCounter)))

                Try
                    ' Each insert has its own Try, so one bad row is logged with its SQL and
                    ' counted in intError while the others continue.
                    lobjCmd.ExecuteNonQuery()
                    intNoError = intNoError + 1

                Catch objException As Exception
                    intError += 1
                    Logger.WriteLog(lobjCmd.CommandText)

                End Try

                ' Fires whenever the success count is a multiple of ten, which also happens after
                ' a failed row; if the first row fails, the count is still 0 and "0 Records
                ' Processed ( PROBLEM IN 1 Records ) " is sent.
                If intNoError Mod 10 = 0 Then
                    Try
                    Catch objException As Exception
                        Logger.WriteLog(lobjCmd.CommandText)
                    End Try
                    lstrMessage = intNoError & " Records Processed ( PROBLEM IN " & intError & " Records ) "
                    RaiseEvent ProcessUserScreenFieldsMessage(lstrMessage)
                End If
            Next

            Try
            Catch objException As Exception
                Logger.WriteLog(lobjCmd.CommandText)
            End Try


            Logger.WriteLog("END SQLITE INSERT " & Now)
            ' With 42 good and 3 failed rows the summary reads "42 Records Processed ( PROBLEM IN
            ' 3 Records ) "; it is sent as progress and also returned.
            lstrMessage = intNoError & " Records Processed ( PROBLEM IN " & intError & " Records ) "
            RaiseEvent ProcessUserScreenFieldsMessage(lstrMessage)

            Return lstrMessage

        Catch objException As Exception
            'CLEAN UP
            If lobjCmd IsNot Nothing Then
                lobjCmd = Nothing
            End If
            ' On any failure the error is shown and an empty string is returned, so the caller
            ' returns False.
            RaiseEvent DisplayMessage(objException.Message)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Builds one INSERT from a split record by reading each value at its enum index; if building
    ''' throws, for example when the record has fewer than 15 values, "" is returned, and executing
    ''' that empty command fails in the upload loop's inner catch, so the row is counted as a
    ''' problem.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByRef pstrArray() As String) As String
        Dim lstrCommand As New System.Text.StringBuilder

        Try
            'Generating SQL statement
            lstrCommand.Append("INSERT INTO UserScreenFields" & _
                                "( " & _
                                "USFID , " & _
                                "USFUSID , " & _
                                "USFModeId , " & _
                                "USFSCRID , " & _
                                "USFSFID , " & _
                                "USFPosition , " & _
                                "USFCreatedBy , " & _
                                "USFCreatedAt , " & _
                                "USFLastUpdatedBy , " & _
                                "USFLastUpdatedAt , " & _
                                "USFFIELD1 , " & _
                                "USFFIELD2 , " & _
                                "USFFIELD3 , " & _
                                "USFFIELD4 , " & _
                                "USFROWSTATE " & _
                                ")" & _
                                " VALUES ( "
                                )

            ' Values follow the column list above, one helper call per column; the table name
            ' there is written literally, so it must name the same table as
            ' TABLE_USER_SCREEN_FIELDS used at creation.
            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFID)))
            lstrCommand.Append(" , ")

            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFUSID)))
            lstrCommand.Append(" , ")

            'USFMODEID'
            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFModeId)))
            lstrCommand.Append(" , ")

            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFSCRID)))
            lstrCommand.Append(" , ")

            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFSFID)))
            lstrCommand.Append(" , ")

            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFPosition)))
            lstrCommand.Append(" , ")

            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFCreatedBy)))
            lstrCommand.Append(" , ")

            ' CreatedAt, LastUpdatedAt and FIELD2 are datetime columns and go through the date
            ' helper, while FIELD3 and FIELD4 go through the string helper.
            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLDateValue(pstrArray(UserScreenFields.USFCreatedAt)))
            lstrCommand.Append(" , ")

            'LAST UPDATED BY
            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFLastUpdatedBy)))
            lstrCommand.Append(" , ")

            'LAST UPDATED AT
            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLDateValue(pstrArray(UserScreenFields.USFLastUpdatedAt)))
            lstrCommand.Append(" , ")

            'ADDITIONAL FIELDS
            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFFIELD1)))
            lstrCommand.Append(" , ")

            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLDateValue(pstrArray(UserScreenFields.USFFIELD2)))
            lstrCommand.Append(" , ")

            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrArray(UserScreenFields.USFFIELD3)))
            lstrCommand.Append(" , ")

            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrArray(UserScreenFields.USFFIELD4)))
            lstrCommand.Append(" , ")

            'ROWSTATE
            lstrCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrArray(UserScreenFields.USFROWSTATE)))
            ' Closes the VALUES list after 15 values, one for each of the 15 columns.
            lstrCommand.Append(" ) ")

            Return lstrCommand.ToString

        Catch objException As Exception
            ' Any exception while building gives an empty command instead of propagating.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Produces the string that UploadUserScreenFields splits: each row read gets a leading "~" and
    ''' its columns joined by "|", and the number of rows read is placed after the "0||" header.
    ''' </summary>
    Private Function GetUserScreenFieldsByCallingServlet(ByVal plngUsId As Long) As String
        Dim lintRecordTotal As Integer
        Dim lobjDataReader As OdbcDataReader = Nothing
        Dim lobjStrBldr As New Text.StringBuilder
        Dim lstrQuery As String
        Dim intCounter As Integer

        Try
            'Creating the query to get data
            lstrQuery = " SELECT " & _
                        "USFID , " & _
                        "USFUSID , " & _
                        "USFModeId , " & _
                        "USFSCRID , " & _
                        "USFSFID , " & _
                        "USFPosition , " & _
                        "USFCreatedBy , " & _
                        "USFCreatedAt , " & _
                        "USFLastUpdatedBy , " & _
                        "USFLastUpdatedAt , " & _
                        "USFFIELD1 , " & _
                        "USFFIELD2 , " & _
                        "USFFIELD3 , " & _
                        "USFFIELD4 , " & _
                        "USFROWSTATE " & _
                        "FROM UserScreenFields " & _
                        "WHERE USFUSID = " & plngUsId

            While lobjDataReader.Read()
                lobjStrBldr.Append("~")

                'appending in stringbuilder where fieldcount -2 is because GUID is an internal field and should not be brought to db
                'and field value and their position does not mean anything externally
                For intCounter = 0 To lobjDataReader.FieldCount - 2
                    'appending in stringbuilder
                    lobjStrBldr.Append(lobjDataReader(intCounter))
                    lobjStrBldr.Append("|")
                Next
                ' The last column is appended after the loop, so the row ends without a trailing
                ' "|"; with the loop, every column is written, so values 7, 3 and 1 give "~7|3|1".
                lobjStrBldr.Append(lobjDataReader(lobjDataReader.FieldCount - 1))
                ' Counts rows for the count written after the header.
                lintRecordTotal = lintRecordTotal + 1
            End While

            'close the datareader
            lobjDataReader.Close()
            lobjDataReader = Nothing

            ' The header "0||" and the row count come before the records, so two rows give
            ' "0||2~...~...". A failed query throws to the caller instead.
            Return "0||" & lintRecordTotal & lobjStrBldr.ToString

        Catch objException As Exception

            If lobjDataReader IsNot Nothing Then
                lobjDataReader.Close()
                lobjDataReader = Nothing
            End If

            ' After the reader is closed, the exception reaches UploadUserScreenFields, whose
            ' outer catch shows it and returns "".
            Throw
        End Try

    End Function
#End Region

End Class
End Namespace
