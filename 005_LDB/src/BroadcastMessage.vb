' Receives a stream of broadcast message records, keeps each record's message text in an in-memory
' collection and writes each record with an id as a row of the per-user broadcast messages table.
' OpenTable and CreateTable are shared and make sure the table exists. SetBroadcastMessage opens
' the user database, drops a leading header record, splits the rest into records and, for each
' record with an id, copies its fields into CurrentBroadcastMessage. GetInsertQuery then turns
' that array into an insert statement. Column positions 1 to 20 are shared by the field enum, the
' create definitions, GetNames and the value array, so all four must change together.
Imports System.Data.SQLite
Imports Utilities
Public Class BroadcastMessage
    ''' <summary>
    ''' Message texts gathered across calls to SetBroadcastMessage. It is created on first use and
    ''' replaced by ClearMessages, so Messages returns Nothing until one of those has run.
    ''' </summary>
    Private mobjMessages As Collection
    ''' <summary>
    ''' Holds the record being saved, indexed 1 to 20 by BroadcastMessageFields, and slot 0 is never
    ''' filled. GetInsertQuery reads it, so it must be loaded before that call.
    ''' </summary>
    Private CurrentBroadcastMessage As String()
    ''' <summary>
    ''' Field positions of an incoming record. They start at 1 so they serve both as the index
    ''' passed to getField and as the index into CurrentBroadcastMessage and the column arrays.
    ''' </summary>
    Public Enum BroadcastMessageFields
        BMID = 1
        BMUSID
        BMUSBackOfficeId
        BMExchangeId
        BMMarketId
        BMSegmentId
        BMBuySell
        BMMessageType
        BMMessage
        BMCreatedBy
        BMCreatedByLoginId
        BMCreatedAt
        BMLastUpdatedBy
        BMLastUpdatedByLoginId
        BMLastUpdatedAt
        BMFIELD1
        BMFIELD2
        BMFIELD3
        BMFIELD4
        BMROWSTATE
    End Enum
    ''' <summary>
    ''' Column count. Arrays sized with it hold 21 slots because index 0 is skipped and columns run
    ''' from 1 to 20.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 20
    ''' <summary>
    ''' Returns True without touching the database unless pblnCheckTable is set. With the check on,
    ''' a missing connection is opened first, and if it is still Nothing the result is True.
    ''' Otherwise the table is created only when it does not exist, and the creation result is
    ''' returned. Any exception is logged and gives False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable = True Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "")
                End If
                If pobjConnection IsNot Nothing Then
                    If LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_BROADCAST_MESSAGES, pobjConnection) = False Then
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
        Catch e As Exception
            Infrastructure.Logger.WriteLog("Error in CreateTable : " & e.Message)
            Return False
        End Try
    End Function


    Public Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserId As Long) As Boolean
        ' Each slot holds a column name plus its SQL type and nullability, in the same order as
        ' GetNames, so a later insert lines its values up with these columns.
        Dim strCreateTableSQL(NUMBER_OF_COLUMNS) As String
        Dim strQuery As String
        strCreateTableSQL(1) = Constants.BroadcastMessageBean.f_Id & " bigint NOT NULL "
        strCreateTableSQL(2) = Constants.BroadcastMessageBean.f_USID & " int NOT NULL "
        strCreateTableSQL(3) = Constants.BroadcastMessageBean.f_USBackOfficeId & " varchar(14) NOT NULL "
        strCreateTableSQL(4) = Constants.BroadcastMessageBean.f_ExchangeId & " int "
        strCreateTableSQL(5) = Constants.BroadcastMessageBean.f_MarketId & " int "
        strCreateTableSQL(6) = Constants.BroadcastMessageBean.f_SegmentId & " int "
        strCreateTableSQL(7) = Constants.BroadcastMessageBean.f_BuySell & " int  "
        strCreateTableSQL(8) = Constants.BroadcastMessageBean.f_MessageType & " int NOT NULL "
        strCreateTableSQL(9) = Constants.BroadcastMessageBean.f_Message & " varchar(254)"
        strCreateTableSQL(10) = Constants.BroadcastMessageBean.f_CreatedBy & " int NOT NULL "
        strCreateTableSQL(11) = Constants.BroadcastMessageBean.f_CreatedByLoginId & " varchar(14) NULL "
        strCreateTableSQL(12) = Constants.BroadcastMessageBean.f_CreatedAt & " datetime NULL"
        strCreateTableSQL(13) = Constants.BroadcastMessageBean.f_LastUpdatedBy & " int NULL "
        strCreateTableSQL(14) = Constants.BroadcastMessageBean.f_LastUpdatedByLoginId & " varchar(14) NULL"
        strCreateTableSQL(15) = Constants.BroadcastMessageBean.f_LastUpdatedAt & " datetime  "
        strCreateTableSQL(16) = Constants.BroadcastMessageBean.f_Field1 & " bigint NULL "
        strCreateTableSQL(17) = Constants.BroadcastMessageBean.f_Field2 & " datetime NULL "
        strCreateTableSQL(18) = Constants.BroadcastMessageBean.f_Field3 & " varchar(30)"
        strCreateTableSQL(19) = Constants.BroadcastMessageBean.f_Field4 & " int "
        strCreateTableSQL(20) = Constants.BroadcastMessageBean.f_RowState & " int NOT NULL"
        Try
            ' An empty query means the definition could not be built, and False is returned
            ' without attempting creation. Exceptions also yield False, without logging.
            strQuery = LocalDbUtilitySQL.GetCreateQuery(Constants.General.TABLE_BROADCAST_MESSAGES, strCreateTableSQL, NUMBER_OF_COLUMNS)
            If strQuery <> "" Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserId, strQuery, Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_BROADCAST_MESSAGES)
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Converts each slot of CurrentBroadcastMessage with the helper for its kind (numeric, string
    ''' or date) and pairs the results with the names from GetNames to build one insert statement.
    ''' Any exception gives an empty string, which SetBroadcastMessage reports on the console
    ''' instead of executing.
    ''' </summary>
    Private Function GetInsertQuery() As String
        Dim strSaveTableSQL() As String
        Dim strValuesForSaving() As String
        ReDim strSaveTableSQL(NUMBER_OF_COLUMNS)
        ReDim strValuesForSaving(NUMBER_OF_COLUMNS)
        Try
            ' GetNames returns a fresh array, replacing the one sized above.
            strSaveTableSQL = GetNames()
            strValuesForSaving(1) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(1))
            strValuesForSaving(2) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(2))
            strValuesForSaving(3) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(3))
            strValuesForSaving(4) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(4))
            strValuesForSaving(5) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(5))
            strValuesForSaving(6) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(6))
            strValuesForSaving(7) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(7))
            strValuesForSaving(8) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(8))
            strValuesForSaving(9) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(9))
            strValuesForSaving(10) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(10))
            strValuesForSaving(11) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(11))
            strValuesForSaving(12) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentBroadcastMessage(12))
            strValuesForSaving(13) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(13))
            strValuesForSaving(14) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(14))
            strValuesForSaving(15) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentBroadcastMessage(15))
            strValuesForSaving(16) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(16))
            strValuesForSaving(17) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentBroadcastMessage(17))
            strValuesForSaving(18) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(18))
            strValuesForSaving(19) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(19))
            strValuesForSaving(20) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(20))
            Return LocalDbUtilitySQL.GetInsertQuery(Constants.General.TABLE_BROADCAST_MESSAGES, strSaveTableSQL, strValuesForSaving, NUMBER_OF_COLUMNS, True)
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Column names only, at the same positions 1 to 20 as the create definitions and the value
    ''' array.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim strSaveTableSQL(NUMBER_OF_COLUMNS) As String
        strSaveTableSQL(1) = Constants.BroadcastMessageBean.f_Id
        strSaveTableSQL(2) = Constants.BroadcastMessageBean.f_USID
        strSaveTableSQL(3) = Constants.BroadcastMessageBean.f_USBackOfficeId
        strSaveTableSQL(4) = Constants.BroadcastMessageBean.f_ExchangeId
        strSaveTableSQL(5) = Constants.BroadcastMessageBean.f_MarketId
        strSaveTableSQL(6) = Constants.BroadcastMessageBean.f_SegmentId
        strSaveTableSQL(7) = Constants.BroadcastMessageBean.f_BuySell
        strSaveTableSQL(8) = Constants.BroadcastMessageBean.f_MessageType
        strSaveTableSQL(9) = Constants.BroadcastMessageBean.f_Message
        strSaveTableSQL(10) = Constants.BroadcastMessageBean.f_CreatedBy
        strSaveTableSQL(11) = Constants.BroadcastMessageBean.f_CreatedByLoginId
        strSaveTableSQL(12) = Constants.BroadcastMessageBean.f_CreatedAt
        strSaveTableSQL(13) = Constants.BroadcastMessageBean.f_LastUpdatedBy
        strSaveTableSQL(14) = Constants.BroadcastMessageBean.f_LastUpdatedByLoginId
        strSaveTableSQL(15) = Constants.BroadcastMessageBean.f_LastUpdatedAt
        strSaveTableSQL(16) = Constants.BroadcastMessageBean.f_Field1
        strSaveTableSQL(17) = Constants.BroadcastMessageBean.f_Field2
        strSaveTableSQL(18) = Constants.BroadcastMessageBean.f_Field3
        strSaveTableSQL(19) = Constants.BroadcastMessageBean.f_Field4
        strSaveTableSQL(20) = Constants.BroadcastMessageBean.f_RowState
        Return strSaveTableSQL
    End Function

    ''' <summary>
    ''' Saves every record of the stream and adds its message text to Messages. An exception is
    ''' written to the console and stops the remaining records, while rows already inserted stay in
    ''' place.
    ''' </summary>
    Public Sub SetBroadcastMessage(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrBroadcastMessageStream As String)
        Try
            Dim pintFirstRecord As Integer
            ' If the user database cannot be opened, the table is created on the same connection
            ' instead.
            If LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "") = False Then
                CreateTable(pobjConnection, plngUserIdForConnection)
            End If
            ' A stream that begins with 0 followed by the column separator carries a leading
            ' record that is not a message. Everything up to and including the first record
            ' separator is dropped. For example, with column separator C and record separator R, a
            ' stream 0C…R rec1 R rec2 becomes rec1 R rec2.
            If pstrBroadcastMessageStream.StartsWith((0 & Constants.StockConstants.COLUMNSEPARATOR)) Then
                pintFirstRecord = pstrBroadcastMessageStream.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
                pstrBroadcastMessageStream = pstrBroadcastMessageStream.Substring(pintFirstRecord + 1)
            End If
            Dim objMessages As New RecordSplitter.RecordHelper(pstrBroadcastMessageStream)
            Dim strInsertSQL As String
            Dim pintCounter As Integer
            ' The collection persists between calls, so messages accumulate until ClearMessages
            ' runs.
            If mobjMessages Is Nothing Then
                mobjMessages = New Collection
            End If
            For pintCounter = 0 To (objMessages.getRecords.Length - 1)
                ' A fresh array per record keeps fields of the previous record from carrying over
                ' into this one.
                ReDim CurrentBroadcastMessage(NUMBER_OF_COLUMNS)
                ' Records without an id field are skipped entirely. They are not stored in
                ' Messages and not inserted.
                If objMessages.getField(pintCounter, BroadcastMessageFields.BMID) IsNot Nothing Then
                    CurrentBroadcastMessage(BroadcastMessageFields.BMID) = objMessages.getField(pintCounter, BroadcastMessageFields.BMID)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMUSID) = objMessages.getField(pintCounter, BroadcastMessageFields.BMUSID)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMUSBackOfficeId) = objMessages.getField(pintCounter, BroadcastMessageFields.BMUSBackOfficeId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMExchangeId) = objMessages.getField(pintCounter, BroadcastMessageFields.BMExchangeId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMMarketId) = objMessages.getField(pintCounter, BroadcastMessageFields.BMMarketId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMSegmentId) = objMessages.getField(pintCounter, BroadcastMessageFields.BMSegmentId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMBuySell) = objMessages.getField(pintCounter, BroadcastMessageFields.BMBuySell)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMMessageType) = objMessages.getField(pintCounter, BroadcastMessageFields.BMMessageType)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMMessage) = objMessages.getField(pintCounter, BroadcastMessageFields.BMMessage)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMCreatedBy) = objMessages.getField(pintCounter, BroadcastMessageFields.BMCreatedBy)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMCreatedByLoginId) = objMessages.getField(pintCounter, BroadcastMessageFields.BMCreatedByLoginId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMCreatedAt) = objMessages.getField(pintCounter, BroadcastMessageFields.BMCreatedAt)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMLastUpdatedBy) = objMessages.getField(pintCounter, BroadcastMessageFields.BMLastUpdatedBy)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMLastUpdatedByLoginId) = objMessages.getField(pintCounter, BroadcastMessageFields.BMLastUpdatedByLoginId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMLastUpdatedAt) = objMessages.getField(pintCounter, BroadcastMessageFields.BMLastUpdatedAt)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD1) = objMessages.getField(pintCounter, BroadcastMessageFields.BMFIELD1)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD2) = objMessages.getField(pintCounter, BroadcastMessageFields.BMFIELD2)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD3) = objMessages.getField(pintCounter, BroadcastMessageFields.BMFIELD3)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD4) = objMessages.getField(pintCounter, BroadcastMessageFields.BMFIELD4)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMROWSTATE) = objMessages.getField(pintCounter, BroadcastMessageFields.BMROWSTATE)
                    ' The text is added before the insert, so it appears in Messages even when the
                    ' insert query cannot be formed or the insert fails.
                    mobjMessages.Add(objMessages.getField(pintCounter, BroadcastMessageFields.BMMessage))
                    strInsertSQL = GetInsertQuery()
                    If strInsertSQL <> "" Then
                        LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strInsertSQL)
                    Else
                        System.Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
                    End If
                End If
            Next
        Catch ex As Exception
            System.Console.WriteLine(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Starts a new empty collection rather than clearing the old one. A collection already handed
    ''' out by Messages keeps its contents.
    ''' </summary>
    Public Sub ClearMessages()
        mobjMessages = New Collection
    End Sub
    Public ReadOnly Property Messages() As Collection
        Get
            Return mobjMessages
        End Get
    End Property
End Class
