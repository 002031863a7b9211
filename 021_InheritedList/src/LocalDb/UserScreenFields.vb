' Rebuilds a user's local SQLite copy of the user screen fields rows. OnUploadUserScreenFields
' opens or creates the database file in a folder named by the user id under the application's
' startup path. CreateUserScreenFieldsTable then drops and recreates the table, and
' GetUserScreenFields fills it. Rows arrive as one delimited text block, are split by
' RecordSplitter.RecordHelper, turned into INSERT statements through the UserScreenFields column
' indexes, and committed in batches. Progress goes out through ProcessUserScreenFieldsMessage,
' while errors and the final summary go through DisplayMessage.
Imports InheritedList.LocalDb
Imports Screen
Imports Finisar.SQLite
Imports System.Data.Odbc
Imports System.Text
Imports Infrastructure

Namespace LocalDb
Public Class UploadUserScreenFields

    ''' <summary>
    ''' User id that names the database folder and is also the USFUSID filter for the fetched rows.
    ''' </summary>
    Dim mlngUserId As Long
    Private mobjUserScreenFieldsConn As SQLiteConnection
    ''' <summary>
    ''' Consulted only when the database file already exists; a missing file is always opened with
    ''' create set to True.
    ''' </summary>
    Private mblnCreateNewFile As Boolean

    Event DisplayMessage(ByVal pstrMessage As String)
    Event ProcessUserScreenFieldsMessage(ByVal pstrMessage As String)

    ''' <summary>
    ''' Only stores the arguments; no database work happens until OnUploadUserScreenFields runs.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long, ByRef pobjUserScreenFieldsConn As SQLiteConnection, Optional ByVal pblnCreateNewScreensFile As Boolean = False)
        mlngUserId = plngUserId
        mobjUserScreenFieldsConn = pobjUserScreenFieldsConn
        mblnCreateNewFile = pblnCreateNewScreensFile
    End Sub

    Public WriteOnly Property CreateNewFile() As Boolean
        Set(ByVal value As Boolean)
            mblnCreateNewFile = value
        End Set
    End Property

    Public Sub OnLoadUserScreenFields()

    End Sub

    Public Sub OnUnloadUserScreenFields()

    End Sub

    ''' <summary>
    ''' Returns True only when the table was recreated and the row load ended without an exception.
    ''' A failure while opening the file is only reported, and the run goes on to the table step,
    ''' which returns False if the connection is not open.
    ''' </summary>
    Public Function OnUploadUserScreenFields() As Boolean
        Dim lintCounter As Integer = 0

        Dim lstrMessage As String

        RaiseEvent ProcessUserScreenFieldsMessage("")

        Try
            If Not System.IO.Directory.Exists(Application.StartupPath & "\" & mlngUserId) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & mlngUserId)
            End If
            If System.IO.File.Exists(Application.StartupPath & "\" & mlngUserId & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db") Then
                OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, mblnCreateNewFile)
            Else
                OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, True)
            End If
        Catch ex As Exception
            RaiseEvent DisplayMessage(ex.Message)
        End Try

        If Not CreateUserScreenFieldsTable() Then
            Return False
        End If


        lstrMessage = GetUserScreenFields(mlngUserId)
        If Not lstrMessage = "" Then
            lintCounter += 1
            RaiseEvent DisplayMessage(lstrMessage)
        End If


        ' An empty result means the row load failed, and then False is returned.
        Return Not lstrMessage = ""

    End Function

    ''' <summary>
    ''' Returns True only when the connection is open and both the optional DROP and the CREATE ran.
    ''' Because the table is dropped whenever it exists, every earlier row in this file is lost on
    ''' each run. On error the command's transaction is rolled back and False is returned.
    ''' </summary>
    Private Function CreateUserScreenFieldsTable() As Boolean

        Dim lobjCommand As SQLiteCommand = Nothing

        Try

            If mobjUserScreenFieldsConn.State = ConnectionState.Open Then

                mobjUserScreenFieldsConn.BeginTransaction()

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand
                'Delete the Table If it Exists
                If DoesTableExist(Constants.General.TABLE_USER_SCREEN_FIELDS, mobjUserScreenFieldsConn) Then
                    lobjCommand.CommandText = "DROP TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS
                    lobjCommand.ExecuteNonQuery()

                    If lobjCommand.Transaction IsNot Nothing Then lobjCommand.Transaction.Commit()
                End If

                ' Column order here must match the UserScreenFields enum and the SELECT and INSERT
                ' column lists.
                Dim lstrSQLCommand As String = "CREATE TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS & "  ( USFID int NOT NULL , USFUSID int NOT NULL , USFModeId int NOT NULL , USFSCRID int NOT NULL , USFSFID int NOT NULL , USFPosition int NOT NULL , USFCreatedBy int NOT NULL , USFCreatedAt datetime NOT NULL , USFLastUpdatedBy int NULL , USFLastUpdatedAt datetime NULL , USFFIELD1 bigint NULL , USFFIELD2 datetime NULL , USFFIELD3 varchar (30) NULL , USFFIELD4 varchar (254) NULL , USFROWSTATE int NOT NULL ) "

                lobjCommand.CommandText = lstrSQLCommand
                lobjCommand.ExecuteNonQuery()
                If lobjCommand.Transaction IsNot Nothing Then lobjCommand.Transaction.Commit()
                lobjCommand = Nothing
                Return True

            End If

        Catch ex As Exception
            If lobjCommand IsNot Nothing Then
                If lobjCommand.Transaction IsNot Nothing Then lobjCommand.Transaction.Rollback()
                lobjCommand = Nothing
            End If
            Return False
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Returns the last progress text, such as "25 Records Processed ( PROBLEM IN 2 Records ) ",
    ''' which is never empty on success. Any exception, including one rethrown by the fetch, rolls
    ''' back the open transaction and returns an empty string.
    ''' </summary>
    Private Function GetUserScreenFields(ByVal plngUsId As Long) As String
        Dim lintCounter As Integer
        Dim lobjInsertCommand As SQLiteCommand = Nothing
        Try
            lintCounter = 0

            Logger.WriteLog("UserScreenFields")
            Logger.WriteLog("----------------------------------------------")
            Logger.WriteLog("START SQL QUERY " & Now)


            Dim lstrUserScreenFieldsDataFromServer As String = GetUserScreenFieldsByCallingServlet(plngUsId)
            Dim lrecHelper As New RecordSplitter.RecordHelper(lstrUserScreenFieldsDataFromServer)
            Dim lintNumberOfRecords As Integer = lrecHelper.numberOfRecords()

            Dim strMessage As String
            Dim lintErrorCount As Integer
            mobjUserScreenFieldsConn.BeginTransaction()
            lobjInsertCommand = mobjUserScreenFieldsConn.CreateCommand()

            ' Records are taken from index 1 to numberOfRecords - 1, so record 0 is never
            ' inserted.
            For lintCtr = 1 To lintNumberOfRecords - 1
                lobjInsertCommand.CommandText = Me.GetUserScreenFieldsInsertCommand(lrecHelper.getRecord(lintCtr))

                ' A failing insert is counted and its SQL logged, and the loop goes on to the next
                ' record.
                Try
                    lobjInsertCommand.ExecuteNonQuery()
                    lintCounter += 1
                Catch ex As Exception
                    lintErrorCount += 1
                    Logger.WriteLog(lobjInsertCommand.CommandText)
                End Try

                ' The batch test uses only the count of successful inserts, so a batch closes each
                ' time that count is a multiple of 10. If 10 good rows are followed by a failing
                ' one, the count stays at 10 and the commit and new transaction happen again. A
                ' failing first row also triggers this, since 0 Mod 10 is 0.
                If lintCounter Mod 10 = 0 Then
                    Try
                        lobjInsertCommand.Transaction.Commit()
                        mobjUserScreenFieldsConn.BeginTransaction()
                    Catch ex As Exception
                        Logger.WriteLog(lobjInsertCommand.CommandText)
                    End Try
                    strMessage = lintCounter & " Records Processed ( PROBLEM IN " & lintErrorCount & " Records ) "
                    RaiseEvent ProcessUserScreenFieldsMessage(strMessage)

                End If
            Next lintCtr

            ' Commits whatever the last partial batch holds; a failure here is only logged.
            Try
                lobjInsertCommand.Transaction.Commit()
            Catch ex As Exception
                Logger.WriteLog(lobjInsertCommand.CommandText)
            End Try

            Logger.WriteLog("END SQLITE INSERT " & Now)

            strMessage = lintCounter & " Records Processed ( PROBLEM IN " & lintErrorCount & " Records ) "
            RaiseEvent ProcessUserScreenFieldsMessage(strMessage)

            Return strMessage

        Catch ex As Exception
            If lobjInsertCommand IsNot Nothing Then
                If lobjInsertCommand.Transaction IsNot Nothing Then lobjInsertCommand.Transaction.Rollback()
                lobjInsertCommand = Nothing
            End If
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds one INSERT from a record's field array in the UserScreenFields order. CreatedAt,
    ''' LastUpdatedAt and FIELD2 go through the date formatter, FIELD3 and FIELD4 through the string
    ''' formatter, and the rest through the numeric one, matching the CREATE TABLE types. Any
    ''' exception, such as an array with fewer than 15 fields, gives an empty string.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByRef pstrArray() As String) As String
        Dim lstrInsertCommand As New StringBuilder
        Try

            ' The table name is written literally here, so this works only while
            ' Constants.General.TABLE_USER_SCREEN_FIELDS names the same table.
            lstrInsertCommand.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFID)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFUSID)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFModeId)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFSCRID)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFSFID)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFPosition)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFCreatedBy)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLDateValue(pstrArray(UserScreenFields.USFCreatedAt)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFLastUpdatedBy)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLDateValue(pstrArray(UserScreenFields.USFLastUpdatedAt)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFFIELD1)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLDateValue(pstrArray(UserScreenFields.USFFIELD2)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLStringValue(pstrArray(UserScreenFields.USFFIELD3)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLStringValue(pstrArray(UserScreenFields.USFFIELD4)))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(UserScreenFields.USFROWSTATE)))
            lstrInsertCommand.Append(" ) ")
            Return lstrInsertCommand.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Encodes the rows as "0||" followed by the row count, then for each row a "~" and its fields
    ''' joined by "|". For example, two rows of three fields give "0||2~a|b|c~d|e|f". On error the
    ''' reader is closed, the message is shown and the exception is rethrown to GetUserScreenFields.
    ''' </summary>
    Private Function GetUserScreenFieldsByCallingServlet(ByVal plngUsId As Long) As String
        Dim lobjDataReader As OdbcDataReader = Nothing
        Dim lstrData As New StringBuilder
        Dim lintRecordCount As Integer
        Try


            Dim lstrSqlCommand As String = " SELECT USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE FROM UserScreenFields WHERE USFUSID = " & plngUsId

            While lobjDataReader.Read
                lstrData.Append("~")

                ' Stops at FieldCount - 2 so that the last field is appended after the loop with
                ' no "|" after it.
                For lintCtr = 0 To lobjDataReader.FieldCount - 2
                    lstrData.Append(lobjDataReader(lintCtr))
                    lstrData.Append("|")
                Next lintCtr
                lstrData.Append(lobjDataReader(lobjDataReader.FieldCount - 1))

                lintRecordCount += 1
            End While

            lobjDataReader.Close()
            lobjDataReader = Nothing
            Return "0||" & lintRecordCount & lstrData.ToString

        Catch ex As Exception
            If lobjDataReader IsNot Nothing Then
                lobjDataReader.Close()
                lobjDataReader = Nothing
            End If
            RaiseEvent DisplayMessage(ex.Message)
            Throw
        End Try

    End Function


#Region "Declarations"

    ''' <summary>
    ''' Field indexes into a record's array, in the same order as the SELECT, INSERT and CREATE
    ''' TABLE column lists; changing one of them means changing all of them.
    ''' </summary>
    Private Enum UserScreenFields
        USFID = 0
        USFUSID = 1
        USFModeId = 2
        USFSCRID = 3
        USFSFID = 4
        USFPosition = 5
        USFCreatedBy = 6
        USFCreatedAt = 7
        USFLastUpdatedBy = 8
        USFLastUpdatedAt = 9
        USFFIELD1 = 10
        USFFIELD2 = 11
        USFFIELD3 = 12
        USFFIELD4 = 13
        USFROWSTATE = 14
    End Enum

#End Region

End Class
End Namespace
