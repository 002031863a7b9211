' Keeps user deposit records in a per-user SQL Server table and fills it from delimited text
' streams sent by a server. SetUserDeposit splits a stream into records and loads each record into
' the CurrentUserDeposit array at its UDFields position. It then updates or inserts that record
' inside one transaction. GetInsertQuery builds the SQL for the record from that same array, so it
' is only meaningful after SetUserDeposit has filled it. PerformDeltaDownload requests batches
' from the server, hands each batch to SetUserDeposit, and starts the next request from the
' sequence id of the last record stored. OpenTable, GetMAXId and getIdList work on the table
' directly and hold no instance state.
Imports System.Data.SqlClient
Imports Utilities.LocalDbUtilitySQL
Imports Constants
Imports RecordSplitter.RecordHelper
Imports DataForStocks
Imports CommonDialog.MyMessage
Imports System.Text
Imports Infrastructure

Public Class UserDeposit

    ''' <summary>
    ''' Stream type codes. A stream that starts with one of these codes followed by the column
    ''' separator carries a header line, which SetUserDeposit drops.
    ''' </summary>
    Public Const NO_USER_DEPOSIT_DOWNLOAD As Integer = 9
    Public Const DELTA_USER_DEPOSIT_DOWNLOAD As Integer = 10
    Public Const FULL_USER_DEPOSIT_DOWNLOAD As Integer = 11

    ''' <summary>
    ''' One-based column positions from 1 to 30, shared by the table definition, the column names,
    ''' the SQL values and the fields read from the stream. Index 0 of every array sized by
    ''' NUMBER_OF_COLUMNS stays unused.
    ''' </summary>
    Enum UDFields As Integer
        UDID = 1
        UDSEQUENCEID
        UDUSID
        UDUSBackOfficeID
        UDPFID
        UDExchange
        UDMARKET
        UDSEGMENT
        UDOrderType
        UDDeposit
        UDDepositLevel
        UDBankTransferAmount
        UDLedgerAmount
        UDNonCashComponent
        UDAmount1
        UDAmount2
        UDAmount3
        UDMarkToMarketFactor
        UDValidTill
        UDCreatedBy
        UDCreatedByLogin
        UDCreatedAt
        UDLastUpdatedBy
        UDLastUpdatedByLogin
        UDLastUpdatedAt
        UDFIELD1
        UDFIELD2
        UDFIELD3
        UDFIELD4
        UDROWSTATE
    End Enum

    ''' <summary>
    ''' The record most recently loaded by SetUserDeposit, indexed by UDFields. GetInsertQuery,
    ''' UDSequenceId and PerformDeltaDownload all read it.
    ''' </summary>
    Private CurrentUserDeposit() As String
    ''' <summary>
    ''' Holds the message of the last exception caught. SetUserDeposit and PerformDeltaDownload
    ''' reset it to Nothing when they start.
    ''' </summary>
    Private mstrErrorMessage As String
    ''' <summary>
    ''' Equals UDROWSTATE, the highest position. An array declared with this bound therefore has 31
    ''' slots, numbered 0 to 30.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 30

    ''' <summary>
    ''' Builds the per-user deposit table from column definitions indexed by UDFields. Returns False when
    ''' no create statement could be built or creation throws.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean
        ' Slots 0 to 30. Slot 0 is never assigned.
        Dim strFields(NUMBER_OF_COLUMNS) As String
        Dim strQuery As String

        strFields(UDFields.UDID) = UserDepositBean.f_Id + " bigint NOT NULL"
        strFields(UDFields.UDSEQUENCEID) = UserDepositBean.f_SequenceId + " int NOT NULL"
        strFields(UDFields.UDUSID) = UserDepositBean.f_UsId + " int NOT NULL"
        strFields(UDFields.UDUSBackOfficeID) = UserDepositBean.f_UsBackOfficeId + " varchar(30) NOT NULL"
        strFields(UDFields.UDPFID) = UserDepositBean.f_ProfileId + " int NULL "
        strFields(UDFields.UDExchange) = UserDepositBean.f_Exchange + " int NULL "
        strFields(UDFields.UDMARKET) = UserDepositBean.f_Market + " int NULL "
        strFields(UDFields.UDSEGMENT) = UserDepositBean.f_Segment + " int NULL "
        strFields(UDFields.UDOrderType) = UserDepositBean.f_OrderType + " char(10) NULL "
        ' The statement order has no effect, because each definition lands at its enum index:
        ' Deposit at 10 and DepositLevel at 11.
        strFields(UDFields.UDDepositLevel) = UserDepositBean.f_DepositLevel + " int NOT NULL "
        strFields(UDFields.UDDeposit) = UserDepositBean.f_Deposit + " bigint NOT NULL"
        strFields(UDFields.UDBankTransferAmount) = UserDepositBean.f_BankTransferAmount + " bigint NULL "
        strFields(UDFields.UDLedgerAmount) = UserDepositBean.f_LedgerAmount + " bigint NULL "
        strFields(UDFields.UDNonCashComponent) = UserDepositBean.f_NonCashComponent + " bigint NULL "
        strFields(UDFields.UDAmount1) = UserDepositBean.f_Amount1 + " bigint NULL "
        strFields(UDFields.UDAmount2) = UserDepositBean.f_Amount2 + " bigint NULL "
        strFields(UDFields.UDAmount3) = UserDepositBean.f_Amount3 + " bigint NULL "
        strFields(UDFields.UDMarkToMarketFactor) = UserDepositBean.f_MarkToMarketFactor + " bigint NULL "
        strFields(UDFields.UDValidTill) = UserDepositBean.f_ValidTill + " datetime NULL "
        strFields(UDFields.UDCreatedBy) = UserDepositBean.f_CreatedBy + " int NOT NULL"
        strFields(UDFields.UDCreatedByLogin) = UserDepositBean.f_CreatedByLogin + " varchar(30) NOT NULL"
        strFields(UDFields.UDCreatedAt) = UserDepositBean.f_CreatedAt + " datetime NULL"
        strFields(UDFields.UDLastUpdatedBy) = UserDepositBean.f_LastUpdatedBy + " int NULL "
        strFields(UDFields.UDLastUpdatedByLogin) = UserDepositBean.f_LastUpdatedByLogin + " Varchar(30) NULL "
        strFields(UDFields.UDLastUpdatedAt) = UserDepositBean.f_LastUpdatedAt + " datetime NULL "
        strFields(UDFields.UDFIELD1) = UserDepositBean.f_Field1 + " bigint NULL "
        strFields(UDFields.UDFIELD2) = UserDepositBean.f_Field2 + " datetime NULL "
        strFields(UDFields.UDFIELD3) = UserDepositBean.f_Field3 + " varchar(30) NULL "
        strFields(UDFields.UDFIELD4) = UserDepositBean.f_Field4 + " varchar(254) NULL "
        strFields(UDFields.UDROWSTATE) = UserDepositBean.f_RowState + " int NOT NULL"


        Try
            ' An empty string from GetCreateQuery means no statement was built. In that case no
            ' table is created and the method returns False.
            strQuery = GetCreateQuery(General.TABLE_USER_DEPOSITS, strFields, NUMBER_OF_COLUMNS)
            If strQuery <> "" Then
                Return CreateUserSpecificTable(pobjConnection, plngUserId, strQuery, General.DATABASE_TRANSACTION, General.TABLE_USER_DEPOSITS)
            Else
                Return False
            End If
        Catch ex As Exception
            ' Exceptions are not logged here. The caller only sees False.
            Return False
        End Try

    End Function
    ''' <summary>
    ''' With pblnCheckTable False, returns True without using the connection. With pblnCheckTable
    ''' True, it opens the per-user transaction database when no connection is passed in, then
    ''' creates the deposit table if it is missing and returns that result. It also returns True
    ''' when the connection is still Nothing after the open attempt. Errors are logged and give
    ''' False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try

            If pblnCheckTable Then

                ' The result of the open is ignored here. The Nothing check below decides whether
                ' the table is checked.
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, General.DATABASE_TRANSACTION, pstrAppPath, "")
                End If

                If pobjConnection IsNot Nothing Then
                    If Not DoesTableExist(General.TABLE_USER_DEPOSITS, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If

            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Turns each string in CurrentUserDeposit into an SQL literal that suits its column type:
    ''' numeric, string, or date for the four datetime columns. It then builds an INSERT, or an
    ''' UPDATE keyed on the UDID column. Any exception gives an empty string, which SetUserDeposit
    ''' reports as "query not formed".
    ''' </summary>
    Private Function GetInsertQuery(ByVal pblnInsert As Boolean) As String
        Dim astrFields(NUMBER_OF_COLUMNS) As String
        Dim astrValues(NUMBER_OF_COLUMNS) As String

        Try
            ' Names come from GetNames, so each name and its value share the same UDFields index.
            astrFields = GetNames()
            astrValues(UDFields.UDID) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDID))
            astrValues(UDFields.UDSEQUENCEID) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDSEQUENCEID))
            astrValues(UDFields.UDUSID) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDUSID))
            astrValues(UDFields.UDUSBackOfficeID) = GetSQLStringValue(CurrentUserDeposit(UDFields.UDUSBackOfficeID))
            astrValues(UDFields.UDPFID) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDPFID))
            astrValues(UDFields.UDExchange) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDExchange))
            astrValues(UDFields.UDMARKET) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDMARKET))
            astrValues(UDFields.UDSEGMENT) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDSEGMENT))
            astrValues(UDFields.UDOrderType) = GetSQLStringValue(CurrentUserDeposit(UDFields.UDOrderType))
            astrValues(UDFields.UDDeposit) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDDeposit))
            astrValues(UDFields.UDDepositLevel) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDDepositLevel))
            astrValues(UDFields.UDBankTransferAmount) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDBankTransferAmount))
            astrValues(UDFields.UDLedgerAmount) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDLedgerAmount))
            astrValues(UDFields.UDNonCashComponent) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDNonCashComponent))
            astrValues(UDFields.UDAmount1) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDAmount1))
            astrValues(UDFields.UDAmount2) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDAmount2))
            astrValues(UDFields.UDAmount3) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDAmount3))
            astrValues(UDFields.UDMarkToMarketFactor) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDMarkToMarketFactor))
            ' ValidTill, CreatedAt, LastUpdatedAt and FIELD2 are the datetime columns in
            ' CreateTable, so they go through the date formatter.
            astrValues(UDFields.UDValidTill) = GetSQLITEDateValue(CurrentUserDeposit(UDFields.UDValidTill))
            astrValues(UDFields.UDCreatedBy) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDCreatedBy))
            astrValues(UDFields.UDCreatedByLogin) = GetSQLStringValue(CurrentUserDeposit(UDFields.UDCreatedByLogin))
            astrValues(UDFields.UDCreatedAt) = GetSQLITEDateValue(CurrentUserDeposit(UDFields.UDCreatedAt))
            astrValues(UDFields.UDLastUpdatedBy) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDLastUpdatedBy))
            astrValues(UDFields.UDLastUpdatedByLogin) = GetSQLStringValue(CurrentUserDeposit(UDFields.UDLastUpdatedByLogin))
            astrValues(UDFields.UDLastUpdatedAt) = GetSQLITEDateValue(CurrentUserDeposit(UDFields.UDLastUpdatedAt))
            astrValues(UDFields.UDFIELD1) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDFIELD1))
            astrValues(UDFields.UDFIELD2) = GetSQLITEDateValue(CurrentUserDeposit(UDFields.UDFIELD2))
            astrValues(UDFields.UDFIELD3) = GetSQLStringValue(CurrentUserDeposit(UDFields.UDFIELD3))
            astrValues(UDFields.UDFIELD4) = GetSQLStringValue(CurrentUserDeposit(UDFields.UDFIELD4))
            astrValues(UDFields.UDROWSTATE) = GetSQLNumericValue(CurrentUserDeposit(UDFields.UDROWSTATE))


            If pblnInsert Then
                Return Utilities.LocalDbUtilitySQL.GetInsertQuery(General.TABLE_USER_DEPOSITS, astrFields, astrValues, NUMBER_OF_COLUMNS, True)
            Else
                ' UDFields.UDID tells the update which position holds the key column and its
                ' value.
                Return GetUpdateQuery(General.TABLE_USER_DEPOSITS, astrFields, astrValues, UDFields.UDID, NUMBER_OF_COLUMNS, True)
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Column names in UDFields order. They must stay aligned with the definitions in CreateTable.
    ''' </summary>
    Private Shared Function GetNames() As String()
        ' Bound 30, so index 0 is left as Nothing, as in the other arrays.
        Dim strNamesArray(NUMBER_OF_COLUMNS) As String

        strNamesArray(UDFields.UDID) = UserDepositBean.f_Id
        strNamesArray(UDFields.UDSEQUENCEID) = UserDepositBean.f_SequenceId
        strNamesArray(UDFields.UDUSID) = UserDepositBean.f_UsId
        strNamesArray(UDFields.UDUSBackOfficeID) = UserDepositBean.f_UsBackOfficeId
        strNamesArray(UDFields.UDPFID) = UserDepositBean.f_ProfileId
        strNamesArray(UDFields.UDExchange) = UserDepositBean.f_Exchange
        strNamesArray(UDFields.UDMARKET) = UserDepositBean.f_Market
        strNamesArray(UDFields.UDSEGMENT) = UserDepositBean.f_Segment
        strNamesArray(UDFields.UDOrderType) = UserDepositBean.f_OrderType
        strNamesArray(UDFields.UDDeposit) = UserDepositBean.f_Deposit
        strNamesArray(UDFields.UDDepositLevel) = UserDepositBean.f_DepositLevel
        strNamesArray(UDFields.UDBankTransferAmount) = UserDepositBean.f_BankTransferAmount
        strNamesArray(UDFields.UDLedgerAmount) = UserDepositBean.f_LedgerAmount
        strNamesArray(UDFields.UDNonCashComponent) = UserDepositBean.f_NonCashComponent
        strNamesArray(UDFields.UDAmount1) = UserDepositBean.f_Amount1
        strNamesArray(UDFields.UDAmount2) = UserDepositBean.f_Amount2
        strNamesArray(UDFields.UDAmount3) = UserDepositBean.f_Amount3
        strNamesArray(UDFields.UDMarkToMarketFactor) = UserDepositBean.f_MarkToMarketFactor
        strNamesArray(UDFields.UDValidTill) = UserDepositBean.f_ValidTill
        strNamesArray(UDFields.UDCreatedBy) = UserDepositBean.f_CreatedBy
        strNamesArray(UDFields.UDCreatedByLogin) = UserDepositBean.f_CreatedByLogin
        strNamesArray(UDFields.UDCreatedAt) = UserDepositBean.f_CreatedAt
        strNamesArray(UDFields.UDLastUpdatedBy) = UserDepositBean.f_LastUpdatedBy
        strNamesArray(UDFields.UDLastUpdatedByLogin) = UserDepositBean.f_LastUpdatedByLogin
        strNamesArray(UDFields.UDLastUpdatedAt) = UserDepositBean.f_LastUpdatedAt
        strNamesArray(UDFields.UDFIELD1) = UserDepositBean.f_Field1
        strNamesArray(UDFields.UDFIELD2) = UserDepositBean.f_Field2
        strNamesArray(UDFields.UDFIELD3) = UserDepositBean.f_Field3
        strNamesArray(UDFields.UDFIELD4) = UserDepositBean.f_Field4
        strNamesArray(UDFields.UDROWSTATE) = UserDepositBean.f_RowState

        Return strNamesArray

    End Function
    ''' <summary>
    ''' Convenience overload. The row counter is a local that starts at 0 and is then thrown away.
    ''' </summary>
    Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrUserDepositStream As String, ByVal pstrAppPath As String) As Boolean
        Dim lngCount As Long
        Return SetUserDeposit(pobjConnection, plngUserIdForConnection, pstrUserDepositStream, lngCount, pstrAppPath)
    End Function
    ''' <summary>
    ''' Writes every record in the stream to the deposit table: existing Ids are updated and new Ids
    ''' are inserted. All writes happen in one transaction and are committed together, or rolled
    ''' back together on any exception. plngCount is increased by one for each row written and is
    ''' never reset, so it keeps accumulating across calls that share it. Returns True only when the
    ''' loop finished and the commit was reached.
    ''' </summary>
    Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrUserDepositStream As String, ByRef plngCount As Long, ByVal pstrAppPath As String) As Boolean
        Dim objTransaction As SqlTransaction = Nothing
        Dim lngFirstLineIndex As Integer
        Dim strQuery As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strCheckQuery As String
        Dim lngCount As Integer
        Dim objCmd As SqlCommand
        Dim objReader As SqlDataReader
        Dim blnReturn As Boolean = False

        mstrErrorMessage = Nothing

        Try

            ' If the database open reports failure, the method tries to create the table on the
            ' connection before going on.
            If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, General.DATABASE_TRANSACTION, pstrAppPath, "") Then
                CreateTable(pobjConnection, plngUserIdForConnection)
            End If

            ' Example: a stream such as "11", separator, header fields, record separator, then
            ' rows keeps only the text after the first record separator. If there is no record
            ' separator, the stream becomes empty, no rows are processed, and an empty transaction
            ' is still committed.
            If pstrUserDepositStream.StartsWith(9 & StockConstants.COLUMNSEPARATOR) Or pstrUserDepositStream.StartsWith(DELTA_USER_DEPOSIT_DOWNLOAD & StockConstants.COLUMNSEPARATOR) Or pstrUserDepositStream.StartsWith(FULL_USER_DEPOSIT_DOWNLOAD & StockConstants.COLUMNSEPARATOR) Or pstrUserDepositStream.StartsWith("0" & StockConstants.COLUMNSEPARATOR) Then
                lngFirstLineIndex = pstrUserDepositStream.IndexOf(StockConstants.RECORDSEPARATOR)

                If lngFirstLineIndex < 0 Then
                    pstrUserDepositStream = ""
                Else
                    pstrUserDepositStream = pstrUserDepositStream.Substring(lngFirstLineIndex + 1)
                End If

            End If

            objRecordHelper = New RecordSplitter.RecordHelper(pstrUserDepositStream)

            ' Every check, update and insert below runs in this one transaction.
            objTransaction = pobjConnection.BeginTransaction()

            ' Fields are read at the UDFields positions, so the stream's column layout must follow the
            ' enum order.
            For lngCount = 0 To objRecordHelper.getRecords.Length - 1

                ' Records with a missing or blank Id are skipped and not counted.
                If objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDID) IsNot Nothing AndAlso objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDID).Trim <> "" Then

                    ' A fresh 31-slot array for each record means no value carries over from the
                    ' previous record. After the loop, the array holds the last record that had an
                    ' Id.
                    ReDim CurrentUserDeposit(UserDeposit.NUMBER_OF_COLUMNS)
                    CurrentUserDeposit(UserDeposit.UDFields.UDID) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDID)
                    CurrentUserDeposit(UserDeposit.UDFields.UDSEQUENCEID) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDSEQUENCEID)
                    CurrentUserDeposit(UserDeposit.UDFields.UDUSID) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDUSID)
                    CurrentUserDeposit(UserDeposit.UDFields.UDUSBackOfficeID) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDUSBackOfficeID)
                    CurrentUserDeposit(UserDeposit.UDFields.UDPFID) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDPFID)
                    CurrentUserDeposit(UserDeposit.UDFields.UDExchange) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDExchange)
                    CurrentUserDeposit(UserDeposit.UDFields.UDMARKET) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDMARKET)
                    CurrentUserDeposit(UserDeposit.UDFields.UDSEGMENT) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDSEGMENT)
                    CurrentUserDeposit(UserDeposit.UDFields.UDOrderType) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDOrderType)
                    CurrentUserDeposit(UserDeposit.UDFields.UDDeposit) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDDeposit)
                    CurrentUserDeposit(UserDeposit.UDFields.UDDepositLevel) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDDepositLevel)
                    CurrentUserDeposit(UserDeposit.UDFields.UDBankTransferAmount) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDBankTransferAmount)
                    CurrentUserDeposit(UserDeposit.UDFields.UDLedgerAmount) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDLedgerAmount)
                    CurrentUserDeposit(UserDeposit.UDFields.UDNonCashComponent) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDNonCashComponent)
                    CurrentUserDeposit(UserDeposit.UDFields.UDAmount1) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDAmount1)
                    CurrentUserDeposit(UserDeposit.UDFields.UDAmount2) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDAmount2)
                    CurrentUserDeposit(UserDeposit.UDFields.UDAmount3) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDAmount3)
                    CurrentUserDeposit(UserDeposit.UDFields.UDMarkToMarketFactor) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDMarkToMarketFactor)
                    CurrentUserDeposit(UserDeposit.UDFields.UDValidTill) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDValidTill)
                    CurrentUserDeposit(UserDeposit.UDFields.UDCreatedBy) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDCreatedBy)
                    CurrentUserDeposit(UserDeposit.UDFields.UDCreatedByLogin) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDCreatedByLogin)
                    CurrentUserDeposit(UserDeposit.UDFields.UDCreatedAt) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDCreatedAt)
                    CurrentUserDeposit(UserDeposit.UDFields.UDLastUpdatedBy) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDLastUpdatedBy)
                    CurrentUserDeposit(UserDeposit.UDFields.UDLastUpdatedByLogin) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDLastUpdatedByLogin)
                    CurrentUserDeposit(UserDeposit.UDFields.UDLastUpdatedAt) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDLastUpdatedAt)
                    CurrentUserDeposit(UserDeposit.UDFields.UDFIELD1) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDFIELD1)
                    CurrentUserDeposit(UserDeposit.UDFields.UDFIELD2) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDFIELD2)
                    CurrentUserDeposit(UserDeposit.UDFields.UDFIELD3) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDFIELD3)
                    CurrentUserDeposit(UserDeposit.UDFields.UDFIELD4) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDFIELD4)
                    CurrentUserDeposit(UserDeposit.UDFields.UDROWSTATE) = objRecordHelper.getField(lngCount, UserDeposit.UDFields.UDROWSTATE)


                    ' Checks whether the Id already exists, using a parameter rather than string
                    ' concatenation for the value.
                    strCheckQuery = "SELECT " & UserDepositBean.f_Id & " FROM " & General.TABLE_USER_DEPOSITS & " WHERE " & UserDepositBean.f_Id & " = @Id"
                    objCmd = pobjConnection.CreateCommand()
                    objCmd.Transaction = objTransaction
                    objCmd.CommandText = strCheckQuery.ToString()
                    objCmd.Parameters.AddWithValue("@Id", CurrentUserDeposit(UserDeposit.UDFields.UDID))
                    objReader = objCmd.ExecuteReader()

                    ' A match chooses an UPDATE. The reader is drained and closed before the same
                    ' command is used again.
                    If objReader.Read Then
                        Do Until objReader.Read = False
                        Loop
                        objReader.Close()
                        strQuery = GetInsertQuery(False)
                    Else
                        objReader.Close()
                        strQuery = GetInsertQuery(True)
                    End If

                    If strQuery <> "" Then
                        ' The insert runs on the check's command, which carries the pending
                        ' transaction.
                        objCmd.Parameters.Clear()
                        ExecuteInsertQuery(pobjConnection, strQuery, objCmd)
                        ' Counted once the statement has been handed to ExecuteInsertQuery.
                        plngCount = plngCount + 1
                    Else
                        ' The record is skipped, but the transaction carries on with the rest.
                        Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
                    End If


                End If

            Next

            blnReturn = True
            objTransaction.Commit()

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            mstrErrorMessage = ex.Message
            ' The rollback undoes every row written in this call, including those before the
            ' failing record.
            If objTransaction IsNot Nothing Then
                objTransaction.Rollback()
            End If
        Finally
            If objTransaction IsNot Nothing Then
                objTransaction = Nothing
            End If
        End Try

        Return blnReturn

    End Function
    ''' <summary>
    ''' Returns the SequenceId of every row joined with commas: rows 5 and 7 give "5,7", and an
    ''' empty table gives "". On an exception it shows a dialog and returns "".
    ''' </summary>
    Public Shared Function getIdList(ByRef pobjConnection As SqlConnection) As String
        Dim objCmd As SqlCommand = Nothing
        Dim objReader As SqlDataReader = Nothing
        Dim objTempString As New System.Text.StringBuilder
        Dim strReturnString As String = ""

        Try
            objCmd = pobjConnection.CreateCommand
            objCmd.CommandText = "SELECT " & UserDepositBean.f_SequenceId & " FROM " & General.TABLE_USER_DEPOSITS
            objReader = objCmd.ExecuteReader

            Do While objReader.Read
                objTempString.Append(CStr(objReader.GetValue(0))).Append(",")
            Loop

            If objTempString.Length > 0 Then
                ' Drops the trailing comma added after the last value.
                strReturnString = objTempString.ToString.Substring(0, objTempString.Length - 1)
            End If
            Return strReturnString

        Catch ex As Exception
            Show("Error in getIdList : " & ex.Message, "", "UserDeposit", CommonDialog.CustomDialogIcons.Critical)
            Return strReturnString
        Finally
            If objCmd IsNot Nothing Then
                objCmd = Nothing
            End If

            ' Drains and closes the reader if the loop was interrupted, so the connection is not
            ' left with an open reader.
            If objReader IsNot Nothing Then
                If objReader.IsClosed = False Then
                    Do Until objReader.Read = False
                    Loop
                    objReader.Close()
                End If
                objReader = Nothing
            End If
        End Try

    End Function
    ''' <summary>
    ''' Returns the largest SequenceId in the table. An empty table gives 0 because MAX yields NULL,
    ''' and a logged exception also gives 0.
    ''' </summary>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
        Dim objCmd As SqlCommand = Nothing
        Dim objReturnVal As Object
        Dim strReturnVal As String
        Dim objStringBuilder As New System.Text.StringBuilder

        Try

            objStringBuilder.Append("SELECT MAX(").Append(UserDepositBean.f_SequenceId).Append(") FROM ").Append(General.TABLE_USER_DEPOSITS)
            objCmd = pobjConnection.CreateCommand
            objCmd.CommandText = objStringBuilder.ToString
            objReturnVal = objCmd.ExecuteScalar

            If objReturnVal Is System.DBNull.Value Then
                ' The Integer 0 is converted to the string "0", so the Long.Parse below gives 0.
                strReturnVal = 0
            Else
                strReturnVal = objReturnVal
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in UserDeposit.GetMaxId() : " & ex.Message)
            strReturnVal = 0
        Finally
            If objCmd IsNot Nothing Then
                objCmd.Dispose()
            End If
            objCmd = Nothing
        End Try

        Return Long.Parse(strReturnVal)

    End Function
    ''' <summary>
    ''' Parses the SequenceId of the record last loaded by SetUserDeposit. Returns 0 when no record
    ''' is loaded, when the array has fewer than 30 slots, or when the value is Nothing or blank.
    ''' </summary>
    Public ReadOnly Property UDSequenceId() As Long
        Get
            If CurrentUserDeposit IsNot Nothing Then
                If CurrentUserDeposit.Length >= NUMBER_OF_COLUMNS Then
                    If CurrentUserDeposit(UserDeposit.UDFields.UDSEQUENCEID) IsNot Nothing Then
                        If CurrentUserDeposit(UserDeposit.UDFields.UDSEQUENCEID).Trim.Length > 0 Then
                            Return Long.Parse(CurrentUserDeposit(UserDeposit.UDFields.UDSEQUENCEID))
                        Else
                            Return 0
                        End If
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            Else
                Return 0
            End If

        End Get
    End Property
    ''' <summary>
    ''' Passes an empty exclude list through to the full overload.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByRef plngCount As Long) As Boolean
        Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartMarginPositionIndex, pstrLastMarginPositionIndex, "", plngCount)
    End Function
    ''' <summary>
    ''' Downloads deposit records in batches of gintDeltaBatchSize, between the start and last
    ''' indexes and leaving out pstrExcludeList. Each batch is stored through SetUserDeposit. It
    ''' stops when the server does not return the success flag, when a store fails, when a batch
    ''' comes back short, or when retries run out. Returns the result of the last store.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartUserDepositIndex As String, ByVal pstrLastUserDepositIndex As String, ByVal pstrExcludeList As String, ByRef plngCount As Long) As Boolean
        Dim strParams(5) As String
        Dim strStreamFromServer As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim intTries As Integer
        Dim blnReturn As Boolean = False
        Dim strValues(5) As String
        Dim blnFinished As Boolean = False

        mstrErrorMessage = Nothing
        ' Remaining retries. They are used up only by exceptions and are reset after every
        ' successful fetch.
        intTries = gintDeltaMaxTries

        Try

            ' Request parameter names and their values line up by index: start, end, batch size
            ' and exclusions. Slots 4 and 5 are left unset.
            strParams(0) = UserDepositBean.f_SequenceId
            strParams(1) = "To" & UserDepositBean.f_SequenceId
            strParams(2) = StockConstants.PARAMDELTABATCHSIZE
            strParams(3) = "Ex" & UserDepositBean.f_SequenceId

            strValues(0) = pstrStartUserDepositIndex
            strValues(1) = pstrLastUserDepositIndex
            strValues(2) = gintDeltaBatchSize
            strValues(3) = pstrExcludeList

            While blnFinished = False

                Try
                    strStreamFromServer = pobjGetDataForStocks.GetDataFromServer(UserConstants.URL_DELTA_DOWNLOAD_USER_DEPOSITS, strParams, strValues, False, Nothing)
                    intTries = gintDeltaMaxTries
                    objRecordHelper = New RecordSplitter.RecordHelper(strStreamFromServer)
                    ' The first field of the first record is the server's status. Anything other
                    ' than the success flag ends the download with False.
                    If objRecordHelper.getField(0, 0).Equals(General.SUCCESS_FLAG) Then
                        blnReturn = SetUserDeposit(pobjConnection, plngUserId, strStreamFromServer, plngCount, "")

                        ' Example: with a batch size of 100, a reply whose third header field is
                        ' 100 asks for another batch, and 37 ends the loop. The intTries = 0
                        ' condition only holds when gintDeltaMaxTries is 0, because of the reset
                        ' above.
                        If Not blnReturn Or gintDeltaBatchSize = 0 Or Integer.Parse(objRecordHelper.getField(0, 2)) < gintDeltaBatchSize Or intTries = 0 Then
                            blnFinished = True
                        Else
                            ' The next request starts from the SequenceId of the last record
                            ' stored in this batch.
                            strValues(0) = CurrentUserDeposit(UserDeposit.UDFields.UDSEQUENCEID)
                        End If
                    Else
                        blnReturn = False
                        blnFinished = True
                    End If
                Catch ex As Exception
                    ' An exception from the fetch or from parsing the header repeats the same
                    ' request until intTries reaches 0.
                    intTries -= 1
                    If intTries <= 0 Then
                        blnFinished = True
                    End If
                End Try
            End While

        Catch ex As Exception
            ' Only errors outside the loop reach this handler. blnReturn keeps its last value.
            Logger.WriteLog("Error in PerformDeltaDownload : " & ex.Message)
            mstrErrorMessage = ex.Message
        End Try

        Return blnReturn

    End Function
    ''' <summary>
    ''' Writes each cached stream with SetUserDeposit. Collection items are numbered from 1. The
    ''' result is True only if every stream succeeded, and because And does not short-circuit, every
    ''' item is still written after a failure.
    ''' </summary>
    Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjUserDepositCache As Microsoft.VisualBasic.Collection) As Boolean
        Dim intCount As Integer
        Dim strUSerDepositString As String
        Dim blnUpdateSuccessful As Boolean = True

        For intCount = 1 To pobjUserDepositCache.Count
            strUSerDepositString = pobjUserDepositCache.Item(intCount)
            blnUpdateSuccessful = blnUpdateSuccessful And SetUserDeposit(pobjConnection, plngUserIdForConnection, strUSerDepositString, "")
        Next

        ' Because the parameter is ByRef, the caller's cache is replaced with an empty collection
        ' even when some writes failed.
        pobjUserDepositCache = New Collection

        Return blnUpdateSuccessful

    End Function
    ''' <summary>
    ''' Returns Nothing when the last SetUserDeposit or PerformDeltaDownload call caught no
    ''' exception.
    ''' </summary>
    Public Function getErrorMessage() As String
        Return mstrErrorMessage
    End Function

End Class
