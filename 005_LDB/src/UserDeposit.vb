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
    ''' Header codes that can open a server stream. SetUserDeposit strips the first line when the
    ''' stream starts with one of these or with "0", each followed by the column separator.
    ''' </summary>
    Public Const NO_USER_DEPOSIT_DOWNLOAD As Integer = 9
    Public Const DELTA_USER_DEPOSIT_DOWNLOAD As Integer = 10
    Public Const FULL_USER_DEPOSIT_DOWNLOAD As Integer = 11

    ''' <summary>
    ''' Column positions for the deposit table, starting at 1 so that index 0 of every array is
    ''' unused. CreateTable, GetNames, GetInsertQuery and the stream parser all index by these
    ''' values, so the order here is the column order everywhere.
    ''' </summary>
    Enum d As Integer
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
    ''' Holds the row currently being written. After SetUserDeposit it still holds the last row
    ''' processed, and PerformDeltaDownload reads the next start sequence from it.
    ''' </summary>
    Private CurrentUserDeposit() As String
    Private mstrErrorMessage As String
    ''' <summary>
    ''' Highest column index, not the count. Arrays declared with this bound have 31 slots (0..30),
    ''' with slot 0 left empty.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 30

    ''' <summary>
    ''' Builds the per-user deposit table from column definitions indexed by d. Returns False when
    ''' no create statement could be built or creation throws.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean
        Dim strFields(NUMBER_OF_COLUMNS) As String
        Dim strQuery As String

        ' The NOT NULL columns here must always be present in incoming rows, or the insert fails
        ' and the whole batch rolls back.
        strFields(d.UDID) = UserDepositBean.f_Id + " bigint NOT NULL"
        strFields(d.UDSEQUENCEID) = UserDepositBean.f_SequenceId + " int NOT NULL"
        strFields(d.UDUSID) = UserDepositBean.f_UsId + " int NOT NULL"
        strFields(d.UDUSBackOfficeID) = UserDepositBean.f_UsBackOfficeId + " varchar(30) NOT NULL"
        strFields(d.UDPFID) = UserDepositBean.f_ProfileId + " int NULL "
        strFields(d.UDExchange) = UserDepositBean.f_Exchange + " int NULL "
        strFields(d.UDMARKET) = UserDepositBean.f_Market + " int NULL "
        strFields(d.UDSEGMENT) = UserDepositBean.f_Segment + " int NULL "
        strFields(d.UDOrderType) = UserDepositBean.f_OrderType + " char(10) NULL "
        strFields(d.UDDepositLevel) = UserDepositBean.f_DepositLevel + " int NOT NULL "
        strFields(d.UDDeposit) = UserDepositBean.f_Deposit + " bigint NOT NULL"
        strFields(d.UDBankTransferAmount) = UserDepositBean.f_BankTransferAmount + " bigint NULL "
        strFields(d.UDLedgerAmount) = UserDepositBean.f_LedgerAmount + " bigint NULL "
        strFields(d.UDNonCashComponent) = UserDepositBean.f_NonCashComponent + " bigint NULL "
        strFields(d.UDAmount1) = UserDepositBean.f_Amount1 + " bigint NULL "
        strFields(d.UDAmount2) = UserDepositBean.f_Amount2 + " bigint NULL "
        strFields(d.UDAmount3) = UserDepositBean.f_Amount3 + " bigint NULL "
        strFields(d.UDMarkToMarketFactor) = UserDepositBean.f_MarkToMarketFactor + " bigint NULL "
        strFields(d.UDValidTill) = UserDepositBean.f_ValidTill + " datetime NULL "
        strFields(d.UDCreatedBy) = UserDepositBean.f_CreatedBy + " int NOT NULL"
        strFields(d.UDCreatedByLogin) = UserDepositBean.f_CreatedByLogin + " varchar(30) NOT NULL"
        strFields(d.UDCreatedAt) = UserDepositBean.f_CreatedAt + " datetime NULL"
        strFields(d.UDLastUpdatedBy) = UserDepositBean.f_LastUpdatedBy + " int NULL "
        strFields(d.UDLastUpdatedByLogin) = UserDepositBean.f_LastUpdatedByLogin + " Varchar(30) NULL "
        strFields(d.UDLastUpdatedAt) = UserDepositBean.f_LastUpdatedAt + " datetime NULL "
        strFields(d.UDFIELD1) = UserDepositBean.f_Field1 + " bigint NULL "
        strFields(d.UDFIELD2) = UserDepositBean.f_Field2 + " datetime NULL "
        strFields(d.UDFIELD3) = UserDepositBean.f_Field3 + " varchar(30) NULL "
        strFields(d.UDFIELD4) = UserDepositBean.f_Field4 + " varchar(254) NULL "
        strFields(d.UDROWSTATE) = UserDepositBean.f_RowState + " int NOT NULL"


        Try
            strQuery = GetCreateQuery(General.TABLE_USER_DEPOSITS, strFields, NUMBER_OF_COLUMNS)
            If strQuery <> "" Then
                Return CreateUserSpecificTable(pobjConnection, plngUserId, strQuery, General.DATABASE_TRANSACTION, General.TABLE_USER_DEPOSITS)
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' When pblnCheckTable is False this returns True without opening or checking anything. When it
    ''' is True, a missing table is created, and the result of that creation is returned.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try

            If pblnCheckTable Then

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
    ''' Builds an INSERT (pblnInsert True) or an UPDATE keyed on the UDID column from
    ''' CurrentUserDeposit. Returns "" on any exception; the caller then skips the row.
    ''' </summary>
    Private Function GetInsertQuery(ByVal pblnInsert As Boolean) As String
        Dim astrFields(NUMBER_OF_COLUMNS) As String
        Dim astrValues(NUMBER_OF_COLUMNS) As String

        Try
            ' Names come from GetNames, so each name and its value share the same d index.
            astrFields = GetNames()
            astrValues(d.UDID) = GetSQLNumericValue(CurrentUserDeposit(d.UDID))
            astrValues(d.UDSEQUENCEID) = GetSQLNumericValue(CurrentUserDeposit(d.UDSEQUENCEID))
            astrValues(d.UDUSID) = GetSQLNumericValue(CurrentUserDeposit(d.UDUSID))
            astrValues(d.UDUSBackOfficeID) = GetSQLStringValue(CurrentUserDeposit(d.UDUSBackOfficeID))
            astrValues(d.UDPFID) = GetSQLNumericValue(CurrentUserDeposit(d.UDPFID))
            astrValues(d.UDExchange) = GetSQLNumericValue(CurrentUserDeposit(d.UDExchange))
            astrValues(d.UDMARKET) = GetSQLNumericValue(CurrentUserDeposit(d.UDMARKET))
            astrValues(d.UDSEGMENT) = GetSQLNumericValue(CurrentUserDeposit(d.UDSEGMENT))
            astrValues(d.UDOrderType) = GetSQLStringValue(CurrentUserDeposit(d.UDOrderType))
            astrValues(d.UDDeposit) = GetSQLNumericValue(CurrentUserDeposit(d.UDDeposit))
            astrValues(d.UDDepositLevel) = GetSQLNumericValue(CurrentUserDeposit(d.UDDepositLevel))
            astrValues(d.UDBankTransferAmount) = GetSQLNumericValue(CurrentUserDeposit(d.UDBankTransferAmount))
            astrValues(d.UDLedgerAmount) = GetSQLNumericValue(CurrentUserDeposit(d.UDLedgerAmount))
            astrValues(d.UDNonCashComponent) = GetSQLNumericValue(CurrentUserDeposit(d.UDNonCashComponent))
            astrValues(d.UDAmount1) = GetSQLNumericValue(CurrentUserDeposit(d.UDAmount1))
            astrValues(d.UDAmount2) = GetSQLNumericValue(CurrentUserDeposit(d.UDAmount2))
            astrValues(d.UDAmount3) = GetSQLNumericValue(CurrentUserDeposit(d.UDAmount3))
            astrValues(d.UDMarkToMarketFactor) = GetSQLNumericValue(CurrentUserDeposit(d.UDMarkToMarketFactor))
            ' Date columns use the date converter, strings the quoted converter, and all others
            ' the numeric one. Match the converter to the column type in CreateTable.
            astrValues(d.UDValidTill) = GetSQLITEDateValue(CurrentUserDeposit(d.UDValidTill))
            astrValues(d.UDCreatedBy) = GetSQLNumericValue(CurrentUserDeposit(d.UDCreatedBy))
            astrValues(d.UDCreatedByLogin) = GetSQLStringValue(CurrentUserDeposit(d.UDCreatedByLogin))
            astrValues(d.UDCreatedAt) = GetSQLITEDateValue(CurrentUserDeposit(d.UDCreatedAt))
            astrValues(d.UDLastUpdatedBy) = GetSQLNumericValue(CurrentUserDeposit(d.UDLastUpdatedBy))
            astrValues(d.UDLastUpdatedByLogin) = GetSQLStringValue(CurrentUserDeposit(d.UDLastUpdatedByLogin))
            astrValues(d.UDLastUpdatedAt) = GetSQLITEDateValue(CurrentUserDeposit(d.UDLastUpdatedAt))
            astrValues(d.UDFIELD1) = GetSQLNumericValue(CurrentUserDeposit(d.UDFIELD1))
            astrValues(d.UDFIELD2) = GetSQLITEDateValue(CurrentUserDeposit(d.UDFIELD2))
            astrValues(d.UDFIELD3) = GetSQLStringValue(CurrentUserDeposit(d.UDFIELD3))
            astrValues(d.UDFIELD4) = GetSQLStringValue(CurrentUserDeposit(d.UDFIELD4))
            astrValues(d.UDROWSTATE) = GetSQLNumericValue(CurrentUserDeposit(d.UDROWSTATE))


            If pblnInsert Then
                Return Utilities.LocalDbUtilitySQL.GetInsertQuery(General.TABLE_USER_DEPOSITS, astrFields, astrValues, NUMBER_OF_COLUMNS, True)
            Else
                Return GetUpdateQuery(General.TABLE_USER_DEPOSITS, astrFields, astrValues, d.UDID, NUMBER_OF_COLUMNS, True)
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Column names in d order. They must stay aligned with the definitions in CreateTable.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim strNamesArray(NUMBER_OF_COLUMNS) As String

        strNamesArray(d.UDID) = UserDepositBean.f_Id
        strNamesArray(d.UDSEQUENCEID) = UserDepositBean.f_SequenceId
        strNamesArray(d.UDUSID) = UserDepositBean.f_UsId
        strNamesArray(d.UDUSBackOfficeID) = UserDepositBean.f_UsBackOfficeId
        strNamesArray(d.UDPFID) = UserDepositBean.f_ProfileId
        strNamesArray(d.UDExchange) = UserDepositBean.f_Exchange
        strNamesArray(d.UDMARKET) = UserDepositBean.f_Market
        strNamesArray(d.UDSEGMENT) = UserDepositBean.f_Segment
        strNamesArray(d.UDOrderType) = UserDepositBean.f_OrderType
        strNamesArray(d.UDDeposit) = UserDepositBean.f_Deposit
        strNamesArray(d.UDDepositLevel) = UserDepositBean.f_DepositLevel
        strNamesArray(d.UDBankTransferAmount) = UserDepositBean.f_BankTransferAmount
        strNamesArray(d.UDLedgerAmount) = UserDepositBean.f_LedgerAmount
        strNamesArray(d.UDNonCashComponent) = UserDepositBean.f_NonCashComponent
        strNamesArray(d.UDAmount1) = UserDepositBean.f_Amount1
        strNamesArray(d.UDAmount2) = UserDepositBean.f_Amount2
        strNamesArray(d.UDAmount3) = UserDepositBean.f_Amount3
        strNamesArray(d.UDMarkToMarketFactor) = UserDepositBean.f_MarkToMarketFactor
        strNamesArray(d.UDValidTill) = UserDepositBean.f_ValidTill
        strNamesArray(d.UDCreatedBy) = UserDepositBean.f_CreatedBy
        strNamesArray(d.UDCreatedByLogin) = UserDepositBean.f_CreatedByLogin
        strNamesArray(d.UDCreatedAt) = UserDepositBean.f_CreatedAt
        strNamesArray(d.UDLastUpdatedBy) = UserDepositBean.f_LastUpdatedBy
        strNamesArray(d.UDLastUpdatedByLogin) = UserDepositBean.f_LastUpdatedByLogin
        strNamesArray(d.UDLastUpdatedAt) = UserDepositBean.f_LastUpdatedAt
        strNamesArray(d.UDFIELD1) = UserDepositBean.f_Field1
        strNamesArray(d.UDFIELD2) = UserDepositBean.f_Field2
        strNamesArray(d.UDFIELD3) = UserDepositBean.f_Field3
        strNamesArray(d.UDFIELD4) = UserDepositBean.f_Field4
        strNamesArray(d.UDROWSTATE) = UserDepositBean.f_RowState

        Return strNamesArray

    End Function
    ''' <summary>
    ''' Convenience overload for callers that don't need the count of rows written.
    ''' </summary>
    Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrUserDepositStream As String, ByVal pstrAppPath As String) As Boolean
        Dim lngCount As Long
        Return SetUserDeposit(pobjConnection, plngUserIdForConnection, pstrUserDepositStream, lngCount, pstrAppPath)
    End Function
    ''' <summary>
    ''' Upserts every row of a server stream inside one transaction. Returns False on any exception
    ''' after rolling back. plngCount is added to, not reset, so delta batches accumulate into it.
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

            If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, General.DATABASE_TRANSACTION, pstrAppPath, "") Then
                CreateTable(pobjConnection, plngUserIdForConnection)
            End If

            ' A leading status code means the first line is a header, not data. A stream with only
            ' a header and no record separator becomes empty, so no rows are written.
            If pstrUserDepositStream.StartsWith(9 & StockConstants.COLUMNSEPARATOR) Or pstrUserDepositStream.StartsWith(DELTA_USER_DEPOSIT_DOWNLOAD & StockConstants.COLUMNSEPARATOR) Or pstrUserDepositStream.StartsWith(FULL_USER_DEPOSIT_DOWNLOAD & StockConstants.COLUMNSEPARATOR) Or pstrUserDepositStream.StartsWith("0" & StockConstants.COLUMNSEPARATOR) Then
                lngFirstLineIndex = pstrUserDepositStream.IndexOf(StockConstants.RECORDSEPARATOR)

                If lngFirstLineIndex < 0 Then
                    pstrUserDepositStream = ""
                Else
                    pstrUserDepositStream = pstrUserDepositStream.Substring(lngFirstLineIndex + 1)
                End If

            End If

            objRecordHelper = New RecordSplitter.RecordHelper(pstrUserDepositStream)

            objTransaction = pobjConnection.BeginTransaction()

            ' Fields are read at the d positions, so the stream's column layout must follow the
            ' enum order.
            For lngCount = 0 To objRecordHelper.getRecords.Length - 1

                ' Rows with a blank or missing UDID are skipped and not counted.
                If objRecordHelper.getField(lngCount, UserDeposit.d.UDID) IsNot Nothing AndAlso objRecordHelper.getField(lngCount, UserDeposit.d.UDID).Trim <> "" Then

                    ' A fresh array per row keeps fields from the previous row from leaking into
                    ' this one.
                    ReDim CurrentUserDeposit(UserDeposit.NUMBER_OF_COLUMNS)
                    CurrentUserDeposit(UserDeposit.d.UDID) = objRecordHelper.getField(lngCount, UserDeposit.d.UDID)
                    CurrentUserDeposit(UserDeposit.d.UDSEQUENCEID) = objRecordHelper.getField(lngCount, UserDeposit.d.UDSEQUENCEID)
                    CurrentUserDeposit(UserDeposit.d.UDUSID) = objRecordHelper.getField(lngCount, UserDeposit.d.UDUSID)
                    CurrentUserDeposit(UserDeposit.d.UDUSBackOfficeID) = objRecordHelper.getField(lngCount, UserDeposit.d.UDUSBackOfficeID)
                    CurrentUserDeposit(UserDeposit.d.UDPFID) = objRecordHelper.getField(lngCount, UserDeposit.d.UDPFID)
                    CurrentUserDeposit(UserDeposit.d.UDExchange) = objRecordHelper.getField(lngCount, UserDeposit.d.UDExchange)
                    CurrentUserDeposit(UserDeposit.d.UDMARKET) = objRecordHelper.getField(lngCount, UserDeposit.d.UDMARKET)
                    CurrentUserDeposit(UserDeposit.d.UDSEGMENT) = objRecordHelper.getField(lngCount, UserDeposit.d.UDSEGMENT)
                    CurrentUserDeposit(UserDeposit.d.UDOrderType) = objRecordHelper.getField(lngCount, UserDeposit.d.UDOrderType)
                    CurrentUserDeposit(UserDeposit.d.UDDeposit) = objRecordHelper.getField(lngCount, UserDeposit.d.UDDeposit)
                    CurrentUserDeposit(UserDeposit.d.UDDepositLevel) = objRecordHelper.getField(lngCount, UserDeposit.d.UDDepositLevel)
                    CurrentUserDeposit(UserDeposit.d.UDBankTransferAmount) = objRecordHelper.getField(lngCount, UserDeposit.d.UDBankTransferAmount)
                    CurrentUserDeposit(UserDeposit.d.UDLedgerAmount) = objRecordHelper.getField(lngCount, UserDeposit.d.UDLedgerAmount)
                    CurrentUserDeposit(UserDeposit.d.UDNonCashComponent) = objRecordHelper.getField(lngCount, UserDeposit.d.UDNonCashComponent)
                    CurrentUserDeposit(UserDeposit.d.UDAmount1) = objRecordHelper.getField(lngCount, UserDeposit.d.UDAmount1)
                    CurrentUserDeposit(UserDeposit.d.UDAmount2) = objRecordHelper.getField(lngCount, UserDeposit.d.UDAmount2)
                    CurrentUserDeposit(UserDeposit.d.UDAmount3) = objRecordHelper.getField(lngCount, UserDeposit.d.UDAmount3)
                    CurrentUserDeposit(UserDeposit.d.UDMarkToMarketFactor) = objRecordHelper.getField(lngCount, UserDeposit.d.UDMarkToMarketFactor)
                    CurrentUserDeposit(UserDeposit.d.UDValidTill) = objRecordHelper.getField(lngCount, UserDeposit.d.UDValidTill)
                    CurrentUserDeposit(UserDeposit.d.UDCreatedBy) = objRecordHelper.getField(lngCount, UserDeposit.d.UDCreatedBy)
                    CurrentUserDeposit(UserDeposit.d.UDCreatedByLogin) = objRecordHelper.getField(lngCount, UserDeposit.d.UDCreatedByLogin)
                    CurrentUserDeposit(UserDeposit.d.UDCreatedAt) = objRecordHelper.getField(lngCount, UserDeposit.d.UDCreatedAt)
                    CurrentUserDeposit(UserDeposit.d.UDLastUpdatedBy) = objRecordHelper.getField(lngCount, UserDeposit.d.UDLastUpdatedBy)
                    CurrentUserDeposit(UserDeposit.d.UDLastUpdatedByLogin) = objRecordHelper.getField(lngCount, UserDeposit.d.UDLastUpdatedByLogin)
                    CurrentUserDeposit(UserDeposit.d.UDLastUpdatedAt) = objRecordHelper.getField(lngCount, UserDeposit.d.UDLastUpdatedAt)
                    CurrentUserDeposit(UserDeposit.d.UDFIELD1) = objRecordHelper.getField(lngCount, UserDeposit.d.UDFIELD1)
                    CurrentUserDeposit(UserDeposit.d.UDFIELD2) = objRecordHelper.getField(lngCount, UserDeposit.d.UDFIELD2)
                    CurrentUserDeposit(UserDeposit.d.UDFIELD3) = objRecordHelper.getField(lngCount, UserDeposit.d.UDFIELD3)
                    CurrentUserDeposit(UserDeposit.d.UDFIELD4) = objRecordHelper.getField(lngCount, UserDeposit.d.UDFIELD4)
                    CurrentUserDeposit(UserDeposit.d.UDROWSTATE) = objRecordHelper.getField(lngCount, UserDeposit.d.UDROWSTATE)


                    ' Looks up the UDID first: an existing row is updated, otherwise a new one is
                    ' inserted.
                    strCheckQuery = "SELECT " & UserDepositBean.f_Id & " FROM " & General.TABLE_USER_DEPOSITS & " WHERE " & UserDepositBean.f_Id & " = @Id"
                    objCmd = pobjConnection.CreateCommand()
                    objCmd.Transaction = objTransaction
                    objCmd.CommandText = strCheckQuery.ToString()
                    objCmd.Parameters.AddWithValue("@Id", CurrentUserDeposit(UserDeposit.d.UDID))
                    objReader = objCmd.ExecuteReader()

                    If objReader.Read Then
                        ' The reader is drained and closed before the next command, because the
                        ' connection can't run another command while this reader is open.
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
                        plngCount = plngCount + 1
                    Else
                        Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
                    End If


                End If

            Next

            ' Commit happens only after every row was processed. One failing row undoes the whole
            ' stream.
            blnReturn = True
            objTransaction.Commit()

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            mstrErrorMessage = ex.Message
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
    ''' Returns the stored sequence IDs as a comma list, e.g. rows 5 and 7 give "5,7". Returns ""
    ''' when the table is empty or on error, after showing a dialog.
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
                ' Drops the trailing comma left by the loop.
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
    ''' Highest stored sequence ID, or 0 for an empty table or on error.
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

            ' MAX over no rows yields DBNull, which is mapped to 0.
            If objReturnVal Is System.DBNull.Value Then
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
    ''' Sequence ID of the last row loaded. Returns 0 when no row is loaded or the field is blank.
    ''' </summary>
    Public ReadOnly Property UDSequenceId() As Long
        Get
            If CurrentUserDeposit IsNot Nothing Then
                If CurrentUserDeposit.Length >= NUMBER_OF_COLUMNS Then
                    If CurrentUserDeposit(UserDeposit.d.UDSEQUENCEID) IsNot Nothing Then
                        If CurrentUserDeposit(UserDeposit.d.UDSEQUENCEID).Trim.Length > 0 Then
                            Return Long.Parse(CurrentUserDeposit(UserDeposit.d.UDSEQUENCEID))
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
    ''' Overload with no exclude list.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByRef plngCount As Long) As Boolean
        Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartMarginPositionIndex, pstrLastMarginPositionIndex, "", plngCount)
    End Function
    ''' <summary>
    ''' Fetches deposits from the server in batches and stores each batch. A failed request is
    ''' retried up to gintDeltaMaxTries times in a row. A reply whose first field is not "0" stops
    ''' the loop and returns False.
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
        intTries = gintDeltaMaxTries

        Try

            ' Request parameters: start sequence, end sequence ("To" prefix), batch size, and
            ' sequence IDs to exclude ("Ex" prefix).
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
                    ' A successful request resets the retry budget, so only consecutive failures
                    ' count against it.
                    intTries = gintDeltaMaxTries
                    objRecordHelper = New RecordSplitter.RecordHelper(strStreamFromServer)
                    If objRecordHelper.getField(0, 0).Equals(General.SUCCESS_FLAG) Then
                        blnReturn = SetUserDeposit(pobjConnection, plngUserId, strStreamFromServer, plngCount, "")

                        ' Field 2 of the header is compared to the batch size; a short batch means
                        ' the server has no more rows. Batch size 0 means a single request.
                        ' intTries was just reset, so that test ends the loop only when
                        ' gintDeltaMaxTries is 0.
                        If Not blnReturn Or gintDeltaBatchSize = 0 Or Integer.Parse(objRecordHelper.getField(0, 2)) < gintDeltaBatchSize Or intTries = 0 Then
                            blnFinished = True
                        Else
                            ' The next batch starts from the sequence ID of the last row stored
                            ' from this one.
                            strValues(0) = CurrentUserDeposit(UserDeposit.d.UDSEQUENCEID)
                        End If
                    Else
                        blnReturn = False
                        blnFinished = True
                    End If
                Catch ex As Exception
                    ' With gintDeltaMaxTries 3, three failures in a row end the loop. blnReturn
                    ' then keeps its value from the last successful batch, or False if there was
                    ' none.
                    intTries -= 1
                    If intTries <= 0 Then
                        blnFinished = True
                    End If
                End Try
            End While

        Catch ex As Exception
            Logger.WriteLog("Error in PerformDeltaDownload : " & ex.Message)
            mstrErrorMessage = ex.Message
        End Try

        Return blnReturn

    End Function
    ''' <summary>
    ''' Applies each cached stream in turn; the Collection is 1-based.
    ''' </summary>
    Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjUserDepositCache As Microsoft.VisualBasic.Collection) As Boolean
        Dim intCount As Integer
        Dim strUSerDepositString As String
        Dim blnUpdateSuccessful As Boolean = True

        For intCount = 1 To pobjUserDepositCache.Count
            strUSerDepositString = pobjUserDepositCache.Item(intCount)
            ' And, not AndAlso, so every item is still applied after one fails, and the result is
            ' False if any failed.
            blnUpdateSuccessful = blnUpdateSuccessful And SetUserDeposit(pobjConnection, plngUserIdForConnection, strUSerDepositString, "")
        Next

        ' The cache is replaced with an empty one even when some items failed, so those streams
        ' are not kept. ByRef passes the new collection back to the caller.
        pobjUserDepositCache = New Collection

        Return blnUpdateSuccessful

    End Function
    ''' <summary>
    ''' Message from the last SetUserDeposit or PerformDeltaDownload call. It is Nothing when that
    ''' call caught no exception.
    ''' </summary>
    Public Function getErrorMessage() As String
        Return mstrErrorMessage
    End Function

End Class
