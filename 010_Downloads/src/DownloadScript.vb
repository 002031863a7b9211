' Brings the local SQLite master tables up to date from a server in one delta pass.
' DeltaDownloadSecuritiesAndContracts reads each table's highest stored sequence id through the
' shared connection field, closes it, sends those ids to the server, parses the count header of
' the reply and, after the user confirms, hands the whole reply to
' DeltaDownload_Securities_Contracts. That method reopens the connection, walks the records
' section by section using the counts as offsets, and turns each record into an UPDATE or an
' INSERT. The per-table builder methods produce those statements from field positions given by the
' private enums, passing numbers through SqlNumber and text through SqlText.
Imports CommonDialog
Imports Constants.General
Imports GUI.Constants
Imports Infrastructure.Logger
Imports Utilities
Imports System.Text.RegularExpressions

''' <summary>
''' Download Script Exchange wise tables
''' </summary>
Friend Class DownloadScript

#Region "Module Variables"

    ''' <summary>
    ''' Source of the server reply. DeltaDownloadSecuritiesAndContracts calls GetDataFromServer on
    ''' it, so it has to be set through the constructor or the GetDataForStocks property before a
    ''' delta download starts.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing
    Private mblnSynchronize As Boolean = False

    ''' <summary>
    ''' The one connection shared by every query method in this class. ConnectToSQLLiteMasters
    ''' creates or reopens it, and DisConnectSQLLiteMasters closes it and sets it back to Nothing.
    ''' Code that runs between those two calls can therefore assume it is open, and every
    ''' GetMaxSeqId method and both delta methods read it directly instead of taking a connection
    ''' argument.
    ''' </summary>
    Private mobjSQLLiteMastersCon As Finisar.SQLite.SQLiteConnection

    ''' <summary>
    ''' Folder that holds the database file. OpenDatabase builds the Data Source path from it. The
    ''' constructor fills it without a trailing backslash, while the ApplicationStartupPath setter
    ''' always leaves one at the end.
    ''' </summary>
    Private APPLICATION_STARTUP_PATH As String
#End Region

#Region "Public Properites "
    ''' <summary>
    ''' Exposes the shared connection so a caller can supply or inspect it. A connection set here is
    ''' reused by ConnectToSQLLiteMasters, which reopens it when it is closed instead of opening the
    ''' file again, and it is discarded by the next DisConnectSQLLiteMasters.
    ''' </summary>
    Public Property GlobalSqlLiteConnection() As Finisar.SQLite.SQLiteConnection
        Get
            GlobalSqlLiteConnection = mobjSQLLiteMastersCon
        End Get
        Set(ByVal Value As Finisar.SQLite.SQLiteConnection)
            mobjSQLLiteMastersCon = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Takes the folder of the running assembly as the database folder and writes it to the log. A
    ''' Nothing argument leaves the data source unset, so GetDataForStocks has to be assigned before
    ''' DeltaDownloadSecuritiesAndContracts runs.
    ''' </summary>
    Public Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)

        ' GetDirectoryName drops the file name and the final separator, so an assembly at
        ' C:\App\X.dll gives C:\App, which OpenDatabase later joins to the file name with its own
        ' backslash.
        APPLICATION_STARTUP_PATH = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        WriteLog("Location = " & APPLICATION_STARTUP_PATH)
        If pobjGetDataForStocks IsNot Nothing Then
            mobjGetDataForStocks = pobjGetDataForStocks
        End If

    End Sub
#End Region

#Region "Public Properites "
    ''' <summary>
    ''' Reads or replaces the object used for the server request. Unlike the constructor, the setter
    ''' stores any value, Nothing included.
    ''' </summary>
    Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Get
            GetDataForStocks = mobjGetDataForStocks
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property

    Public Property ApplicationStartupPath() As String
        Get
            ApplicationStartupPath = APPLICATION_STARTUP_PATH
        End Get
        Set(ByVal Value As String)
            ' Blank or Nothing values are ignored and the previous folder stays. Otherwise the
            ' value is trimmed and given exactly one trailing backslash: " C:\Data " becomes
            ' "C:\Data\", and "C:\Data\" is kept as it is after trimming.
            If Value IsNot Nothing AndAlso Value.Trim.Length > 0 Then
                If Not Value.Trim.EndsWith("\") Then
                    APPLICATION_STARTUP_PATH = Value.Trim & "\"
                Else
                    APPLICATION_STARTUP_PATH = Value.Trim
                End If
            End If
        End Set
    End Property
#End Region

#Region "DisConnect Database "
    ''' <summary>
    ''' Disconnect SqlLiteMasters Connection
    ''' </summary>
    Private Function DisConnectSQLLiteMasters() As Boolean

        ' Close is called only when the state is not already Closed, and the field is then cleared
        ' so the next ConnectToSQLLiteMasters builds a fresh connection. A field that is already
        ' Nothing gives True at once. An exception from Close gives False and leaves the field
        ' holding the old object.
        Try
            If mobjSQLLiteMastersCon IsNot Nothing Then
                If mobjSQLLiteMastersCon.State <> ConnectionState.Closed Then
                    mobjSQLLiteMastersCon.Close()
                End If
                mobjSQLLiteMastersCon = Nothing
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "Connect To Database "
    ''' <summary>
    ''' Connect to sqllite masters
    ''' </summary>
    Private Function ConnectToSQLLiteMasters() As Boolean
        ' Three cases. With no connection object, one is created and opened through OpenDatabase.
        ' A closed object is reopened in place. Any state that is still not Open after that drops
        ' the object, and the method calls itself once, which then takes the first branch.
        ' OpenDatabase rethrows its errors, and the Catch here turns them into False with the
        ' field cleared, so callers test the result instead of catching.
        Try
            If mobjSQLLiteMastersCon Is Nothing Then
                ' OpenDatabase takes the field ByRef, so the new connection lands directly in
                ' mobjSQLLiteMastersCon. DATABASE_MASTERS comes from the imported constants and is
                ' used as the file name without its .db extension.
                OpenDatabase(mobjSQLLiteMastersCon, DATABASE_MASTERS)
            Else
                If (mobjSQLLiteMastersCon.State = ConnectionState.Closed) Then
                    mobjSQLLiteMastersCon.Open()
                End If
                ' A state such as Connecting or Broken after the reopen attempt drops the object;
                ' the recursive call then finds Nothing and opens a new connection through
                ' OpenDatabase.
                If (mobjSQLLiteMastersCon.State <> ConnectionState.Open) Then
                    mobjSQLLiteMastersCon = Nothing
                    ConnectToSQLLiteMasters()
                End If
            End If
            Return True
        Catch ex As Exception
            mobjSQLLiteMastersCon = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates and opens a connection only when the ByRef argument is Nothing; an existing object
    ''' is used as it is, open or not. Either way an open connection gets its SysInfo table made
    ''' sure of. On any failure the connection is closed, the caller's variable is set to Nothing
    ''' and the exception is rethrown, so the method returns True or throws and never returns False.
    ''' </summary>
    Private Function OpenDatabase(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                  ByVal pstrDataSource As String, _
                                  Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Try
            Dim lstrNew = "False"
            If pobjConnection Is Nothing Then
                pobjConnection = New Finisar.SQLite.SQLiteConnection()
                If pblnCreateNewFile Then
                    lstrNew = "True"
                End If
                ' For a folder C:\App and a data source name M, this gives Data
                ' Source=C:\App\M.db;New=False;Compress=True;Synchronous=False. New becomes True
                ' only when the caller passes pblnCreateNewFile, which no caller in this class
                ' does.
                pobjConnection.ConnectionString = "Data Source=" & APPLICATION_STARTUP_PATH & "\" & pstrDataSource & ".db;New=" & lstrNew & ";Compress=True;Synchronous=False"
                pobjConnection.Open()
            End If
            ' This check runs for a connection that was passed in already built as well, so any
            ' open connection that goes through here gets SYSINFO created if it is missing.
            If pobjConnection.State = ConnectionState.Open Then
                CreateSysInfoTable(pobjConnection)
            End If
            Return True
        Catch ex As Exception
            ' The state test keeps Close from running on an object that never opened. The ByRef
            ' variable is cleared so the caller does not keep a half-built connection before the
            ' exception travels on.
            If pobjConnection IsNot Nothing AndAlso pobjConnection.State <> ConnectionState.Closed Then
                pobjConnection.Close()
            End If
            pobjConnection = Nothing
            Throw ex
        End Try
    End Function

#End Region

#Region "SysInfo Table Creation Function "
    ''' <summary>
    ''' Returns True when the connection is open and SYSINFO either already existed or was just
    ''' created, and False when the connection is not open or the CREATE fails.
    ''' </summary>
    Private Function CreateSysInfoTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection) As Boolean

        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try
            If pobjConnection.State = ConnectionState.Open Then
                ' DoesTableExist compares names in upper case, so the mixed-case SysInfo here
                ' matches the SYSINFO table created below, and the CREATE runs only once for each
                ' database file.
                If Not DoesTableExist("SysInfo", pobjConnection) Then

                    lobjCmd = pobjConnection.CreateCommand()
                    ' The three columns are declared as VARCHAR(16) and VARCHAR(32); SQLite stores
                    ' text of any length in them and does not enforce those limits.
                    lobjCmd.CommandText = ("CREATE TABLE SYSINFO (CLIENTVERSION VARCHAR(16), SECURITIESUPDATETIME VARCHAR(32), CONTRACTSUPDATETIME VARCHAR(32))")
                    lobjCmd.ExecuteNonQuery()
                    lobjCmd = Nothing
                End If
                Return True
            End If
        Catch ex As Exception
            lobjCmd = Nothing
            Return False
        End Try
        Return False

    End Function
#End Region

#Region "Does Table Exist "
    ''' <summary>
    ''' Counts rows of sqlite_master whose type is table and whose name equals pstrTableName when
    ''' both are upper-cased. A count above zero gives True; a Nothing result, zero, or any error
    ''' gives False, and an error is logged with the table name and the connection string. The name
    ''' is placed into the SQL literal without escaping, and the only caller in this class passes
    ''' the fixed name SysInfo.
    ''' </summary>
    Private Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As Finisar.SQLite.SQLiteConnection) As Boolean
        Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim lobjReturnVal As Object
        Try
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & pstrTableName & "')"
            lobjReturnVal = lobjCommand.ExecuteScalar
            If lobjReturnVal Is Nothing Then
                Return False
            ElseIf (lobjReturnVal > 0) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            WriteLog("Error in DoesTableExist : " & " Table : " & pstrTableName)
            WriteLog("Error in DoesTableExist : " & " Connection : " & pobjConnection.ConnectionString)
            Return False
        Finally
            ' Finally runs after each Return above as well, so the command is disposed on every
            ' path, the error path included.
            If lobjCommand IsNot Nothing Then lobjCommand.Dispose()
            lobjCommand = Nothing
            lobjReturnVal = Nothing
            lobjCommand = Nothing

        End Try

    End Function


#End Region

#Region "SQL Literals"
    ''' <summary>
    ''' Doubles every single quote so the value can sit between quotes in a SQL literal: it's
    ''' becomes it''s. The result is always wrapped in quotes by the callers. A Nothing argument
    ''' raises an exception; every caller in this class either trims or reads an array element
    ''' first, which raises it sooner.
    ''' </summary>
    Private Function SqlText(ByVal pstrValue As String) As String
        Return pstrValue.Replace("'", "''")
    End Function

    Private Function SqlNumber(ByVal pstrValue As String) As String
        ' Accepts only text that reads as one decimal number: optional surrounding spaces, tabs or
        ' line breaks, an optional sign, digits with an optional point or a point followed by
        ' digits, then an optional exponent. " 42", "-3.5", ".5", "5." and "1e6" pass; "", "abc",
        ' "1,5" and "0x1F" fail. Nothing fails too, before the pattern is tried.
        If pstrValue Is Nothing OrElse Not Regex.IsMatch(pstrValue, "^[ \t\r\n]*[-+]?([0-9]+\.?[0-9]*|\.[0-9]+)([eE][-+]?[0-9]+)?[ \t\r\n]*\z") Then
            Throw New ArgumentException("Value is not numeric")
        End If
        ' The value is returned unchanged, surrounding whitespace included, and callers place it
        ' in the SQL without quotes, so the pattern above is the only thing standing between the
        ' raw field and the statement text.
        Return pstrValue
    End Function
#End Region

#Region "Contracts"
    ''' <summary>
    ''' Builds one INSERT for a Contracts record from the fields at the Contracts enum positions.
    ''' The column list and the appended values run in the same order, so a new column has to be
    ''' added in both places at the same position. This builder has no Try, so a SqlNumber rejection
    ''' or a short record escapes to the caller.
    ''' </summary>
    Private Function GetInsertCommandContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("INSERT INTO Contracts ( NCNID, NCNToken, NCNInstrumentName, NCNSymbol, NCNExpiryDate, DisplayExpiryDate, ")
        lstrinsertData.Append("NCNStrikePrice, NCNOptionType, NCNBoardLotQuantity, NCNTickSize, NCNName, NCNExerciseStartDate, NCNExerciseEndDate, NCNSCID, NCNSequenceId ) VALUES ( ")
        ' A record with fewer fields than the enum expects raises IndexOutOfRangeException at the
        ' first missing position.
        lstrinsertData.Append(SqlNumber(lstrQueryValues(Contracts.NCNID)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(Contracts.NCNToken)) & ",")
        ' Text fields are trimmed before the quotes are doubled, so leading and trailing spaces
        ' never reach the stored value.
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(Contracts.NCNInstrumentName).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(Contracts.NCNSymbol).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(Contracts.NCNExpiryDate)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(Contracts.DisplayExpiryDate).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(Contracts.NCNStrikePrice)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(Contracts.NCNOptionType).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(Contracts.NCNBoardLotQuantity)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(Contracts.NCNTickSize)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(Contracts.NCNName).Trim) & "',")
        ' Exercise dates are stored as quoted text in this INSERT, while GetUpdateCommandContracts
        ' writes them through SqlNumber, so an update of the same record needs them numeric even
        ' though an insert accepts any text.
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(Contracts.NCNExerciseStartDate).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(Contracts.NCNExerciseEndDate).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(Contracts.NCNSCID)) & " , ")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(Contracts.NCNSequenceId)) & " )")
        Return lstrinsertData.ToString()
    End Function

    ''' <summary>
    ''' Builds the matching UPDATE, setting every column except NCNID, which becomes the WHERE key.
    ''' The field positions are the same Contracts enum values the INSERT reads, so one parsed
    ''' record serves both builders.
    ''' </summary>
    Private Function GetUpdateCommandContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE contracts set ")
        lstrinsertData.Append("NCNToken  =" & SqlNumber(lstrQueryValues(Contracts.NCNToken)) & ", ")
        lstrinsertData.Append("NCNInstrumentName  = '" & SqlText(lstrQueryValues(Contracts.NCNInstrumentName).Trim) & "' , ")
        lstrinsertData.Append("NCNSymbol  = '" & SqlText(lstrQueryValues(Contracts.NCNSymbol).Trim) & "' , ")
        lstrinsertData.Append("NCNExpiryDate  =" & SqlNumber(lstrQueryValues(Contracts.NCNExpiryDate)) & ", ")
        lstrinsertData.Append("DisplayExpiryDate  = '" & SqlText(lstrQueryValues(Contracts.DisplayExpiryDate).Trim) & "' , ")
        lstrinsertData.Append("NCNStrikePrice  =" & SqlNumber(lstrQueryValues(Contracts.NCNStrikePrice)) & ", ")
        lstrinsertData.Append("NCNOptionType  = '" & SqlText(lstrQueryValues(Contracts.NCNOptionType).Trim) & "' , ")
        lstrinsertData.Append("NCNBoardLotQuantity  =" & SqlNumber(lstrQueryValues(Contracts.NCNBoardLotQuantity)) & ", ")
        lstrinsertData.Append("NCNTickSize  =" & SqlNumber(lstrQueryValues(Contracts.NCNTickSize)) & ", ")
        lstrinsertData.Append("NCNName  = '" & SqlText(lstrQueryValues(Contracts.NCNName).Trim) & "' , ")
        lstrinsertData.Append("NCNExerciseStartDate  =" & SqlNumber(lstrQueryValues(Contracts.NCNExerciseStartDate)) & ", ")
        lstrinsertData.Append("NCNExerciseEndDate  =" & SqlNumber(lstrQueryValues(Contracts.NCNExerciseEndDate)) & ", ")
        lstrinsertData.Append("NCNSCID =" & SqlNumber(lstrQueryValues(Contracts.NCNSCID)) & " , ")
        lstrinsertData.Append("NCNSequenceId  =" & SqlNumber(lstrQueryValues(Contracts.NCNSequenceId)) & " ")
        ' The key also goes through SqlNumber, so a non-numeric id throws here instead of
        ' producing an UPDATE with a broken WHERE clause.
        lstrinsertData.Append(" WHERE NCNID = " & SqlNumber(lstrQueryValues(Contracts.NCNID)))
        Return lstrinsertData.ToString()
    End Function

    ''' <summary>
    ''' Returns the highest NCNSequenceId in Contracts for the delta request. The table test comes
    ''' from LocalDbUtility, not from this class's DoesTableExist, and when it returns False the
    ''' method returns 0 without querying. Any exception, including a query result that does not
    ''' convert to Integer, is logged and also leaves 0.
    ''' </summary>
    Private Function GetMaxSeqIdForContracts() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            If LocalDbUtility.DoesTableExist("Contracts", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(ncnsequenceid) FROM contracts"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                ' The Object from ExecuteScalar is converted to Integer on assignment. An empty
                ' table makes MAX yield NULL; if that value does not convert, the Catch below logs
                ' it and the result stays 0.
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function
#End Region

#Region "Securities"
    ''' <summary>
    ''' Builds one INSERT for a Securities record from the fields at the Securities enum positions.
    ''' Unlike the Contracts builder it catches every exception, a SqlNumber rejection or a short
    ''' record included, and returns an empty string instead of a statement; the delta loop then
    ''' sets that empty text as the command.
    ''' </summary>
    Private Function GetInsertCommandSecurities(ByRef pstrData() As String) As String


        Dim lstrQuery As New System.Text.StringBuilder
        Try
            ' Fourteen columns, matching the fourteen Securities enum positions; the VALUES part
            ' below follows this order exactly.
            lstrQuery.Append("INSERT INTO SECURITIES(  SCID , SCSymbol, SCSeries, SCCompanyName, BSCScripCode, NSCToken, BSCBoardLot, NSCBoardLotQuantity, ")
            lstrQuery.Append("BSCTickSize, NSCTickSize, BSCScriptId, BSCScriptName, BSCGroupName ,SCSequenceId) VALUES ( ")
            lstrQuery.Append(SqlNumber(pstrData(Securities.SCID)) & " , ")
            lstrQuery.Append(" '" & SqlText(pstrData(Securities.SCSymbol).Trim) & "' , ")
            lstrQuery.Append(" '" & SqlText(pstrData(Securities.SCSeries).Trim) & "' , ")
            lstrQuery.Append(" '" & SqlText(pstrData(Securities.SCCompanyName).Trim) & "' , ")

            lstrQuery.Append(SqlNumber(pstrData(Securities.BSCScripCode)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(Securities.NSCToken)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(Securities.BSCBoardLot)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(Securities.NSCBoardLotQuantity)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(Securities.BSCTickSize)) & " , ")
            lstrQuery.Append(SqlNumber(pstrData(Securities.NSCTickSize)) & " , ")

            lstrQuery.Append(" '" & SqlText(pstrData(Securities.BSCScriptId).Trim) & "' , ")
            If Not IsDBNull(pstrData(Securities.BSCScriptName)) Then
                Dim lstrScriptName = pstrData(Securities.BSCScriptName)
                ' Quotes are doubled inline here by the same rule SqlText applies, and the value
                ' is trimmed afterwards.
                lstrScriptName = lstrScriptName.Replace("'", "''")

                lstrQuery.Append(" '" & lstrScriptName.Trim & "' , ")
            Else
                lstrQuery.Append(" ' ' , ")
            End If
            lstrQuery.Append(" '" & SqlText(pstrData(Securities.BSCGroupName).Trim) & "' , ")
            lstrQuery.Append(SqlNumber(pstrData(Securities.SCSequenceId)))
            lstrQuery.Append(" ) ")
            Return lstrQuery.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Builds the UPDATE for a Securities record keyed on SCID. It has no Try, so a rejected number
    ''' or a short record throws to the caller, where the INSERT builder would return an empty
    ''' string instead.
    ''' </summary>
    Private Function GetUpdateCommandSecurities(ByRef pstrData() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder

        lstrQuery.Append("UPDATE Securities SET ")
        lstrQuery.Append(" SCSymbol = '" & SqlText(pstrData(Securities.SCSymbol).Trim) & "' , ")
        lstrQuery.Append(" SCSeries  =  '" & SqlText(pstrData(Securities.SCSeries).Trim) & "' , ")
        lstrQuery.Append(" SCCompanyName =  '" & SqlText(pstrData(Securities.SCCompanyName).Trim) & "' , ")

        lstrQuery.Append(" BSCScripCode = " & SqlNumber(pstrData(Securities.BSCScripCode)) & " , ")
        lstrQuery.Append(" NSCToken = " & SqlNumber(pstrData(Securities.NSCToken)) & " , ")
        lstrQuery.Append(" BSCBoardLot = " & SqlNumber(pstrData(Securities.BSCBoardLot)) & " , ")
        lstrQuery.Append(" NSCBoardLotQuantity = " & SqlNumber(pstrData(Securities.NSCBoardLotQuantity)) & " , ")
        lstrQuery.Append(" BSCTickSize = " & SqlNumber(pstrData(Securities.BSCTickSize)) & " , ")
        lstrQuery.Append(" NSCTickSize= " & SqlNumber(pstrData(Securities.NSCTickSize)) & " , ")

        lstrQuery.Append(" BSCScriptId = '" & SqlText(pstrData(Securities.BSCScriptId).Trim) & "' , ")
        lstrQuery.Append(" BSCScriptName ='" & SqlText(pstrData(Securities.BSCScriptName).Trim) & "' , ")
        lstrQuery.Append(" BSCGroupName = '" & SqlText(pstrData(Securities.BSCGroupName).Trim) & "' , ")

        lstrQuery.Append(" SCSequenceId = " & SqlNumber(pstrData(Securities.SCSequenceId)) & "  ")

        lstrQuery.Append(" WHERE SCID = " & SqlNumber(pstrData(Securities.SCID)))
        Return lstrQuery.ToString
    End Function

    ''' <summary>
    ''' Highest SCSequenceId in Securities, or 0 when LocalDbUtility reports no table or the query
    ''' fails; it is sent as request value 0 under sqlitesecuritiesid.
    ''' </summary>
    Private Function GetMaxSeqIdForSecurities() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            If LocalDbUtility.DoesTableExist("Securities", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(scsequenceid) FROM securities"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForSecurities: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function
#End Region

#Region "NCDEX"

    ''' <summary>
    ''' Highest NCDSequenceId in NCDEXContracts, with the same fallback to 0. SQLite treats column
    ''' names without regard to case, so NCDSequenceid reaches the NCDSequenceId column the builders
    ''' write.
    ''' </summary>
    Private Function GetMaxSeqIdForNCDEXContracts() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            If LocalDbUtility.DoesTableExist("NCDEXContracts", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(NCDSequenceid) FROM NCDEXContracts"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForNCDEXContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function

    ''' <summary>
    ''' Builds the UPDATE for an NCDEX record keyed on NCDID, with fields at NCDEXContracts enum
    ''' positions. The instrument name and display expiry date are quoted without trimming here,
    ''' while the INSERT builder trims them, so a stored value can carry surrounding spaces
    ''' depending on which path last wrote the row.
    ''' </summary>
    Private Function GetUpdateCommandNCDEXContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE NCDEXContracts set ")
        lstrinsertData.Append("NCDToken  =" & SqlNumber(lstrQueryValues(NCDEXContracts.Token)) & ", ")
        lstrinsertData.Append("NCDInstrumentName  = '" & SqlText(lstrQueryValues(NCDEXContracts.InstrumentName)) & "' , ")
        lstrinsertData.Append("NCDSymbol  = '" & SqlText(lstrQueryValues(NCDEXContracts.Symbol).Trim) & "' , ")
        lstrinsertData.Append("NCDExpiryDate  =" & SqlNumber(lstrQueryValues(NCDEXContracts.ExpiryDate)) & ", ")
        lstrinsertData.Append("NCDDisplayExpiryDate  = '" & SqlText(lstrQueryValues(NCDEXContracts.DisplayExpiryDate)) & "' , ")
        lstrinsertData.Append("NCDStrikePrice  =" & SqlNumber(lstrQueryValues(NCDEXContracts.StrikePrice)) & ", ")
        lstrinsertData.Append("NCDOptionType  = '" & SqlText(lstrQueryValues(NCDEXContracts.OptionType).Trim) & "' , ")
        lstrinsertData.Append("NCDBoardLotQuantity  =" & SqlNumber(lstrQueryValues(NCDEXContracts.BoardLotQuantity)) & ", ")
        lstrinsertData.Append("NCDTickSize  =" & SqlNumber(lstrQueryValues(NCDEXContracts.TickSize)) & ", ")
        lstrinsertData.Append("NCDName  = '" & SqlText(lstrQueryValues(NCDEXContracts.Name).Trim) & "' , ")
        ' Both exercise dates go through SqlNumber in this builder but are quoted text in the
        ' INSERT builder, so an update needs them numeric. The price numerator, price denominator
        ' and delivery lot are numeric in both builders.
        lstrinsertData.Append("NCDExerciseStartDate  =" & SqlNumber(lstrQueryValues(NCDEXContracts.ExerciseStartDate)) & ", ")
        lstrinsertData.Append("NCDExerciseEndDate  =" & SqlNumber(lstrQueryValues(NCDEXContracts.ExerciseEndDate)) & ", ")

        lstrinsertData.Append("NCDPriceNumerator  =" & SqlNumber(lstrQueryValues(NCDEXContracts.PriceNumerator)) & ", ")
        lstrinsertData.Append("NCDPriceDenominator  =" & SqlNumber(lstrQueryValues(NCDEXContracts.PriceDenominator)) & ", ")
        lstrinsertData.Append("NCDPriceUnit  = '" & SqlText(lstrQueryValues(NCDEXContracts.PriceUnit).Trim) & "' , ")
        lstrinsertData.Append("NCDQuantityUnit  = '" & SqlText(lstrQueryValues(NCDEXContracts.QuantityUnit).Trim) & "' , ")
        lstrinsertData.Append("NCDDeliveryUnit  = '" & SqlText(lstrQueryValues(NCDEXContracts.DeliveryUnit).Trim) & "' , ")
        lstrinsertData.Append("NCDDeliveryLotQuantity  =" & SqlNumber(lstrQueryValues(NCDEXContracts.DeliveryLotQuantity)) & ", ")

        lstrinsertData.Append("NCDSequenceId  =" & SqlNumber(lstrQueryValues(NCDEXContracts.SequenceId)) & " ")
        lstrinsertData.Append(" WHERE NCDID = " & SqlNumber(lstrQueryValues(NCDEXContracts.ID)))
        Return lstrinsertData.ToString()
    End Function

    ''' <summary>
    ''' Builds the INSERT for an NCDEX record: twenty columns in the order of the NCDEXContracts
    ''' enum, from NCDID to NCDSequenceId, so column order and field positions coincide here. There
    ''' is no Try, so bad numbers and short records throw to the caller.
    ''' </summary>
    Private Function GetInsertCommandNCDEXContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("INSERT INTO NCDEXContracts  ( NCDID, NCDToken,NCDInstrumentName, NCDSymbol, NCDExpiryDate, NCDDisplayExpiryDate, ")
        lstrinsertData.Append("NCDStrikePrice, NCDOptionType, NCDBoardLotQuantity, NCDTickSize, NCDName, NCDExerciseStartDate, ")
        lstrinsertData.Append("NCDExerciseEndDate, NCDPriceNumerator, NCDPriceDenominator, NCDPriceUnit, NCDQuantityUnit, ")
        lstrinsertData.Append("NCDDeliveryUnit, NCDDeliveryLotQuantity, NCDSequenceId ) VALUES ( ")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.ID)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.Token)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.InstrumentName).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.Symbol).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.ExpiryDate)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.DisplayExpiryDate).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.StrikePrice)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.OptionType).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.BoardLotQuantity)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.TickSize)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.Name).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.ExerciseStartDate).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.ExerciseEndDate).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.PriceNumerator)) & " , ")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.PriceDenominator)) & " , ")

        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.PriceUnit).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.QuantityUnit).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NCDEXContracts.DeliveryUnit).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.DeliveryLotQuantity)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NCDEXContracts.SequenceId)) & " )")
        Return lstrinsertData.ToString()
    End Function
#End Region

#Region "NMCE"

    ''' <summary>
    ''' Highest NMSequenceId in NMCEContracts, 0 when absent or on failure. It fills request slot 2,
    ''' ahead of NCDEX in slot 3, although the reply header lists NCDEX before NMCE.
    ''' </summary>
    Private Function GetMaxSeqIdForNMCEContracts() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            If LocalDbUtility.DoesTableExist("NMCEContracts", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(NMSequenceid) FROM NMCEContracts"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForNMCEContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function

    ''' <summary>
    ''' Builds the UPDATE for an NMCE record keyed on NMID, reading fields at NMCEContracts enum
    ''' positions. Each SET clause names its column, so the order of the clauses does not matter to
    ''' SQLite, but every value has to pass its SqlNumber or SqlText call or the whole builder
    ''' throws.
    ''' </summary>
    Private Function GetUpdateCommandNMCEContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE NMCEContracts set ")
        lstrinsertData.Append("NMToken  =" & SqlNumber(lstrQueryValues(NMCEContracts.Token)) & ", ")
        lstrinsertData.Append("NMInstrumentName  = '" & SqlText(lstrQueryValues(NMCEContracts.InstrumentType).Trim) & "' , ")
        lstrinsertData.Append("NMSymbol  = '" & SqlText(lstrQueryValues(NMCEContracts.ProductType).Trim) & "' , ")
        lstrinsertData.Append("NMSymbol  = '" & SqlText(lstrQueryValues(NMCEContracts.AssetCode).Trim) & "' , ")
        lstrinsertData.Append("NMExpiryDate  =" & SqlNumber(lstrQueryValues(NMCEContracts.ExpiryDate)) & ", ")
        lstrinsertData.Append("NMDisplayExpiryDate  = '" & SqlText(lstrQueryValues(NMCEContracts.DisplayExpiryDate)) & "' , ")
        lstrinsertData.Append("NMContractMonth  = '" & SqlText(lstrQueryValues(NMCEContracts.ContractMonth)) & "' , ")
        lstrinsertData.Append("NMStrikePrice  =" & SqlNumber(lstrQueryValues(NMCEContracts.StrikePrice)) & ", ")
        lstrinsertData.Append("NMCallPut  = '" & SqlText(lstrQueryValues(NMCEContracts.CallPut).Trim) & "' , ")
        lstrinsertData.Append("NMOptionType  = '" & SqlText(lstrQueryValues(NMCEContracts.OptionStyle).Trim) & "' , ")
        lstrinsertData.Append("NMStartDate  = '" & SqlText(lstrQueryValues(NMCEContracts.StartDate).Trim) & "' , ")
        lstrinsertData.Append("NMMarketLot  =" & SqlNumber(lstrQueryValues(NMCEContracts.MarketLot)) & " , ")
        lstrinsertData.Append("NMCeilingDepth  =" & SqlNumber(lstrQueryValues(NMCEContracts.CeilingDepth)) & " , ")
        ' Series name, series code, PQ factor and trading unit go through SqlNumber in this
        ' builder but are quoted text in the INSERT builder, so an update needs them numeric.
        lstrinsertData.Append("NMSeriesName  =" & SqlNumber(lstrQueryValues(NMCEContracts.SeriesName)) & ", ")
        lstrinsertData.Append("NMSeriesCode  =" & SqlNumber(lstrQueryValues(NMCEContracts.SeriesCode)) & ", ")
        lstrinsertData.Append("NMPQFactor  =" & SqlNumber(lstrQueryValues(NMCEContracts.PQFactor)) & ", ")
        lstrinsertData.Append("NMTradingUnit  =" & SqlNumber(lstrQueryValues(NMCEContracts.TradingUnit)) & ", ")
        lstrinsertData.Append("NMTickSize  =" & SqlNumber(lstrQueryValues(NMCEContracts.TickSize)) & ", ")



        lstrinsertData.Append("NMSequenceId  =" & SqlNumber(lstrQueryValues(NMCEContracts.SequenceId)) & " ")
        lstrinsertData.Append(" WHERE NMID = " & SqlNumber(lstrQueryValues(NMCEContracts.ID)))
        Return lstrinsertData.ToString()
    End Function

    ''' <summary>
    ''' Twenty columns in the same order as the NMCEContracts enum, from NMID to NMSequenceId. The
    ''' option style value is the one text field not trimmed here. There is no Try, so errors reach
    ''' the caller.
    ''' </summary>
    Private Function GetInsertCommandNMCEContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("INSERT INTO NMCEContracts ( NMID,NMToken,NMInstrumentType,NMProductType,NMAssetCode,")
        lstrinsertData.Append("NMExpiryDate,NMDisplayExpiryDate,NMContractMonth,NMStrikePrice,NMCallPut,NMOptionStyle,")
        lstrinsertData.Append("NMStartDate,NMMarketLot,NMCeilingDepth,NMSeriesName,NMSeriesCode,NMPQFactor,NMTradingUnit,")
        lstrinsertData.Append("NMTickSize,NMSequenceId ) VALUES ( ")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NMCEContracts.ID)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NMCEContracts.Token)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.InstrumentType).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.ProductType).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.AssetCode).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NMCEContracts.ExpiryDate)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.DisplayExpiryDate).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.ContractMonth).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NMCEContracts.StrikePrice)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.CallPut).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.OptionStyle)) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.StartDate).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NMCEContracts.MarketLot)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NMCEContracts.CeilingDepth)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.SeriesName).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.SeriesCode).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.PQFactor).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(NMCEContracts.TradingUnit).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(NMCEContracts.TickSize)) & " , ")

        lstrinsertData.Append(SqlNumber(lstrQueryValues(NMCEContracts.SequenceId)) & " )")
        Return lstrinsertData.ToString()
    End Function

#End Region

#Region "MCX"
    ''' <summary>
    ''' Highest MCSequenceId in MCXContracts, 0 when LocalDbUtility reports no table or the query
    ''' fails; it fills request slot 4.
    ''' </summary>
    Private Function GetMaxSeqIdForMCXContracts() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            If LocalDbUtility.DoesTableExist("MCXContracts", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(MCSequenceid) FROM MCXContracts"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForMCXContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function

    ''' <summary>
    ''' Keyed on MCID. MCX records carry SequenceId second, so field 1 is the sequence id and the
    ''' token is field 3; the enum names hide this, but any code that builds a record by hand has to
    ''' follow it. The underlying asset is trimmed before SqlNumber, which would accept the
    ''' surrounding whitespace anyway.
    ''' </summary>
    Private Function GetUpdateCommandMCXContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE MCXContracts set ")
        lstrinsertData.Append("MCToken  =" & SqlNumber(lstrQueryValues(MCXContracts.Token)) & ", ")
        lstrinsertData.Append("MCInstrumentName  = '" & SqlText(lstrQueryValues(MCXContracts.InstrumentName).Trim) & "' , ")
        lstrinsertData.Append("MCUnderlyingAsset  =" & SqlNumber(lstrQueryValues(MCXContracts.UnderlyingAsset).Trim) & ", ")
        lstrinsertData.Append("MCContractCode  = '" & SqlText(lstrQueryValues(MCXContracts.ContractCode).Trim) & "' , ")
        lstrinsertData.Append("MCStrikePrice  =" & SqlNumber(lstrQueryValues(MCXContracts.StrikePrice)) & ", ")
        lstrinsertData.Append("MCOptionType  = '" & SqlText(lstrQueryValues(MCXContracts.OptionType).Trim) & "' , ")
        lstrinsertData.Append("MCExpiryDate  =" & SqlNumber(lstrQueryValues(MCXContracts.ExpiryDate)) & ", ")
        lstrinsertData.Append("MCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(MCXContracts.DisplayExpiryDate).Trim) & "' , ")
        lstrinsertData.Append("MCContractDescription  = '" & SqlText(lstrQueryValues(MCXContracts.ContractDescription).Trim) & "' , ")
        lstrinsertData.Append("MCQuotationUnit  = '" & SqlText(lstrQueryValues(MCXContracts.QuotationUnit).Trim) & "' , ")
        lstrinsertData.Append("MCQuotationMetric  = '" & SqlText(lstrQueryValues(MCXContracts.QuotationMetric).Trim) & "' , ")
        lstrinsertData.Append("MCBoardLot  =" & SqlNumber(lstrQueryValues(MCXContracts.BoardLot)) & ", ")
        lstrinsertData.Append("MCPriceTick  =" & SqlNumber(lstrQueryValues(MCXContracts.PriceTick)) & ", ")
        lstrinsertData.Append("MCSequenceId  =" & SqlNumber(lstrQueryValues(MCXContracts.SequenceId)) & " ")
        lstrinsertData.Append(" WHERE MCID = " & SqlNumber(lstrQueryValues(MCXContracts.ID)))
        Return lstrinsertData.ToString()
    End Function

    ''' <summary>
    ''' The column list runs MCID, MCToken, MCInstrumentName and so on, while the record holds ID,
    ''' SequenceId, InstrumentName, Token; each value is fetched by enum name, so the two orders
    ''' need not match. For a record 7,12,FUT,4501,... the row gets MCID 7, MCToken 4501,
    ''' MCInstrumentName FUT and MCSequenceId 12.
    ''' </summary>
    Private Function GetInsertCommandMCXContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("INSERT INTO MCXContracts (MCID,MCToken,MCInstrumentName,MCUnderlyingAsset,MCContractCode,")
        lstrinsertData.Append("MCStrikePrice,MCOptionType,MCExpiryDate,MCDisplayExpiryDate,MCContractDescription,MCQuotationUnit,")
        lstrinsertData.Append("MCQuotationMetric,MCBoardLot,MCPriceTick,MCSequenceId ) VALUES ( ")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXContracts.ID)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXContracts.Token)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXContracts.InstrumentName).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXContracts.UnderlyingAsset)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXContracts.ContractCode).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXContracts.StrikePrice)) & ",")
        ' Option type is the one text field in this builder that is not trimmed.
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXContracts.OptionType)) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXContracts.ExpiryDate)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXContracts.DisplayExpiryDate).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXContracts.ContractDescription).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXContracts.QuotationUnit).Trim) & "' ,")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXContracts.QuotationMetric).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXContracts.BoardLot)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXContracts.PriceTick)) & ",")

        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXContracts.SequenceId)) & " )")
        Return lstrinsertData.ToString()
    End Function
#End Region

#Region "ZALVITRO"

    ''' <summary>
    ''' Largest BCNSequenceid in ZALVITROContracts, with 0 for a missing or empty table or a failed
    ''' query.
    ''' </summary>
    Private Function GetMaxSeqIdForZALVITROContracts() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            ' The result goes out as request slot 5 under the name sqliteBsecontractsid.
            If LocalDbUtility.DoesTableExist("ZALVITROContracts", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(BCNSequenceid) FROM ZALVITROContracts"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForZALVITROContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function

    ''' <summary>
    ''' Builds the UPDATE for a ZALVITRO record keyed on BCNID, reading fields at BSEFO enum
    ''' positions. It has no Try, so a rejected number or a short record throws; in the delta loop
    ''' that lands in the empty Catch around the build, and the row is skipped without a log entry.
    ''' </summary>
    Private Function GetUpdateCommandBSEFO(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE ZALVITROContracts set ")
        lstrinsertData.Append("BCNToken  =" & SqlNumber(lstrQueryValues(BSEFO.Token)) & ", ")
        lstrinsertData.Append("BCNInstrumentType  = '" & SqlText(lstrQueryValues(BSEFO.InstrumentType).Trim) & "' , ")
        lstrinsertData.Append("BCNProductType  = '" & SqlText(lstrQueryValues(BSEFO.ProductType).Trim) & "' , ")
        lstrinsertData.Append("BCNAssetCode  = '" & SqlText(lstrQueryValues(BSEFO.AssetCode).Trim) & "' , ")
        lstrinsertData.Append("BCNExpiryDate  =" & SqlNumber(lstrQueryValues(BSEFO.ExpiryDate)) & ", ")
        lstrinsertData.Append("BCNDisplayExpiryDate  = '" & SqlText(lstrQueryValues(BSEFO.DisplayExpiryDate).Trim) & "' , ")
        lstrinsertData.Append("BCNContractMonth  = '" & SqlText(lstrQueryValues(BSEFO.ContractMonth).Trim) & "' , ")
        lstrinsertData.Append("BCNStrikePrice  =" & SqlNumber(lstrQueryValues(BSEFO.StrikePrice)) & ", ")
        lstrinsertData.Append("BCNCallPut  = '" & SqlText(lstrQueryValues(BSEFO.CallPut).Trim) & "' , ")
        lstrinsertData.Append("BCNOptionStyle  = '" & SqlText(lstrQueryValues(BSEFO.OptionStyle).Trim) & "' , ")
        ' The start date is numeric here and in the INSERT builder alike, while series name,
        ' series code, PQ factor and trading unit are quoted text in both builders.
        lstrinsertData.Append("BCNStartDate  =" & SqlNumber(lstrQueryValues(BSEFO.StartDate)) & ", ")
        lstrinsertData.Append("BCNMarketLot  =" & SqlNumber(lstrQueryValues(BSEFO.MarketLot)) & ", ")
        lstrinsertData.Append("BCNCeilingDepth  =" & SqlNumber(lstrQueryValues(BSEFO.CeilingDepth)) & ", ")
        lstrinsertData.Append("BCNSeriesName  = '" & SqlText(lstrQueryValues(BSEFO.SeriesName).Trim) & "' , ")
        lstrinsertData.Append("BCNSeriesCode  = '" & SqlText(lstrQueryValues(BSEFO.SeriesCode).Trim) & "' , ")
        lstrinsertData.Append("BCNPQFactor  = '" & SqlText(lstrQueryValues(BSEFO.PQFactor).Trim) & "' , ")
        lstrinsertData.Append("BCNTradingUnit  = '" & SqlText(lstrQueryValues(BSEFO.TradingUnit).Trim) & "' , ")
        lstrinsertData.Append("BCNTickSize  =" & SqlNumber(lstrQueryValues(BSEFO.TickSize)) & ", ")
        lstrinsertData.Append("BCNSequenceId  =" & SqlNumber(lstrQueryValues(BSEFO.SequenceId)) & " ")
        lstrinsertData.Append(" WHERE BCNID = " & SqlNumber(lstrQueryValues(BSEFO.ID)))
        Return lstrinsertData.ToString()
    End Function

    ''' <summary>
    ''' INSERT for one ZALVITRO record. A rejected value or a missing field is logged, and an empty
    ''' string is returned.
    ''' </summary>
    Private Function GetInsertCommandBSEFO(ByVal lstrQueryValues() As String) As String

        Dim lstrinsertData As New System.Text.StringBuilder
        Try
            ' Column list and values follow the BSEFO enum order exactly, twenty fields from BCNID
            ' to BCNSequenceId.
            lstrinsertData.Append("INSERT INTO ZALVITROContracts( BCNID,BCNToken,BCNInstrumentType,BCNProductType,BCNAssetCode,")
            lstrinsertData.Append("BCNExpiryDate,BCNDisplayExpiryDate,BCNContractMonth,BCNStrikePrice,BCNCallPut,BCNOptionStyle,")
            lstrinsertData.Append("BCNStartDate,BCNMarketLot,BCNCeilingDepth,BCNSeriesName,BCNSeriesCode,BCNPQFactor,BCNTradingUnit,BCNTickSize,BCNSequenceId ) VALUES ( ")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(BSEFO.ID)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(BSEFO.Token)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.InstrumentType).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.ProductType).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.AssetCode).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(BSEFO.ExpiryDate)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.DisplayExpiryDate).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.ContractMonth).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(BSEFO.StrikePrice)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.CallPut).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.OptionStyle)) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(BSEFO.StartDate)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(BSEFO.MarketLot)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(BSEFO.CeilingDepth)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.SeriesName).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.SeriesCode)) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.PQFactor).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(BSEFO.TradingUnit)) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(BSEFO.TickSize)) & " , ")

            lstrinsertData.Append(SqlNumber(lstrQueryValues(BSEFO.SequenceId)) & " )")
            Return lstrinsertData.ToString
        Catch ex As Exception
            ' After logging, control falls through to the Return below, so the caller gets an
            ' empty string rather than a half-built statement.
            WriteLog("Error in GetInsertCommandBSEFO " & ex.Message)
        End Try
        Return ""
    End Function

#End Region

#Region "ZALVITROCurrency"

    ''' <summary>
    ''' Largest BCCSequenceId in ZALVITROCurrencyContracts, with 0 for a missing or empty table or a
    ''' failed query.
    ''' </summary>
    Private Function GetMaxSeqIdForZALVITROCurrency() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            ' The result goes out as request slot 6 under sqliteZalvitroCurrencyContractsid.
            If LocalDbUtility.DoesTableExist("ZALVITROCurrencyContracts", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(BCCSequenceId) FROM ZALVITROCurrencyContracts"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForZALVITROCurrencyContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function


    ''' <summary>
    ''' UPDATE keyed on BCCID from field 0, with values read by ZALVITROCurrency positions.
    ''' </summary>
    Private Function GetUpdateCommandZALVITROCurrency(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE ZALVITROCurrencyContracts set ")
        lstrinsertData.Append("BCCToken  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.Token)) & ", ")
        lstrinsertData.Append("BCCInstrumentType  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.InstrumentType).Trim) & "' , ")
        lstrinsertData.Append("BCCProductType  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.ProductType).Trim) & "' , ")
        lstrinsertData.Append("BCCAssetCode  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.AssetCode).Trim) & "' , ")
        lstrinsertData.Append("BCCExpiryDate  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.ExpiryDate)) & ", ")
        lstrinsertData.Append("BCCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.DisplayExpiryDate)) & "' , ")
        lstrinsertData.Append("BCCContractMonth  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.ContractMonth).Trim) & "' , ")
        lstrinsertData.Append("BCCStrikePrice  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.StrikePrice)) & ", ")
        lstrinsertData.Append("BCCCallPut  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.CallPut).Trim) & "' , ")
        lstrinsertData.Append("BCCOptionStyle  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.OptionStyle).Trim) & "' , ")
        lstrinsertData.Append("BCCStartDate  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.StartDate)) & ", ")
        lstrinsertData.Append("BCCMarketLot  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.MarketLot)) & ", ")
        lstrinsertData.Append("BCCCeilingDepth  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.CeilingDepth)) & ", ")
        lstrinsertData.Append("BCCSeriesName  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.SeriesName).Trim) & "' , ")
        lstrinsertData.Append("BCCSeriesCode  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.SeriesCode).Trim) & "' , ")
        lstrinsertData.Append("BCCPQFactor  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.PQfactor).Trim) & "' , ")
        ' Expiration time goes through SqlNumber here but is quoted text in the INSERT builder, so
        ' an update needs it numeric.
        lstrinsertData.Append("BCCExpirationTime  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.ExpirationTime)) & " , ")
        lstrinsertData.Append("BCCTickSize  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.TickSize)) & ", ")
        lstrinsertData.Append("BCCSequenceId  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.SequenceId)) & " ")
        lstrinsertData.Append(" WHERE BCCID = " & SqlNumber(lstrQueryValues(ZALVITROCurrency.ID)))
        Return lstrinsertData.ToString()
    End Function


    ''' <summary>
    ''' INSERT for one ZALVITRO currency record. On any exception it logs and returns an empty string.
    ''' </summary>
    Private Function GetInsertCommandZALVITROCurrency(ByVal lstrQueryValues() As String) As String

        Dim lstrinsertData As New System.Text.StringBuilder
        Try
            lstrinsertData.Append("INSERT INTO ZALVITROCurrencyContracts( BCCID,BCCToken,BCCInstrumentType,BCCProductType,BCCAssetCode,")
            lstrinsertData.Append("BCCExpiryDate,BCCDisplayExpiryDate,BCCContractMonth,BCCStrikePrice,BCCCallPut,BCCOptionStyle,")
            lstrinsertData.Append("BCCStartDate,BCCMarketLot,BCCCeilingDepth,BCCSeriesName,BCCSeriesCode,BCCPQFactor,BCCExpirationTime,BCCTickSize,BCCSequenceId ) VALUES ( ")

            ' ID and SequenceId are fields 0 and 1 of the record, but the sequence id is written
            ' last in the column list; every value is looked up by enum name, so list order and
            ' field order may differ. A record 9,40,3301,... gives BCCID 9, BCCToken 3301 and
            ' BCCSequenceId 40.
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.ID)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.Token)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.InstrumentType).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.ProductType).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.AssetCode).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.ExpiryDate)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.DisplayExpiryDate).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.ContractMonth).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.StrikePrice)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.CallPut)) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.OptionStyle).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.StartDate)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.MarketLot)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.CeilingDepth)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.SeriesName).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.SeriesCode)) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.PQfactor).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.ExpirationTime).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.TickSize)) & " , ")

            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.SequenceId)) & " )")
            Return lstrinsertData.ToString

        Catch ex As Exception
            WriteLog("Error in GetInsertCommandZALVITROCurrency " & ex.Message)
            Return ""
        End Try

    End Function


#End Region

#Region "NTACurrency"

    Private Function GetMaxSeqIdForNTACurrency() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            ' The result goes out as request slot 10 under sqliteNTACurrencyContractsid.
            If LocalDbUtility.DoesTableExist("NTACurrencyContracts", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(NTACCSequenceId) FROM NTACurrencyContracts"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForNTACurrencyContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function


    ''' <summary>
    ''' Fills NTACurrencyContracts using ZALVITROCurrency field positions, so NTA records share that
    ''' layout. The key is NTACCID from field 0.
    ''' </summary>
    Private Function GetUpdateCommandNTACurrency(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE NTACurrencyContracts set ")
        lstrinsertData.Append("NTACCToken  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.Token)) & ", ")
        lstrinsertData.Append("NTACCInstrumentType  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.InstrumentType).Trim) & "' , ")
        lstrinsertData.Append("NTACCProductType  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.ProductType).Trim) & "' , ")
        lstrinsertData.Append("NTACCAssetCode  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.AssetCode).Trim) & "' , ")
        lstrinsertData.Append("NTACCExpiryDate  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.ExpiryDate)) & ", ")
        lstrinsertData.Append("NTACCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.DisplayExpiryDate)) & "' , ")
        lstrinsertData.Append("NTACCContractMonth  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.ContractMonth).Trim) & "' , ")
        lstrinsertData.Append("NTACCStrikePrice  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.StrikePrice)) & ", ")
        lstrinsertData.Append("NTACCCallPut  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.CallPut).Trim) & "' , ")
        lstrinsertData.Append("NTACCOptionStyle  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.OptionStyle).Trim) & "' , ")
        lstrinsertData.Append("NTACCStartDate  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.StartDate)) & ", ")
        lstrinsertData.Append("NTACCMarketLot  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.MarketLot)) & ", ")
        lstrinsertData.Append("NTACCCeilingDepth  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.CeilingDepth)) & ", ")
        lstrinsertData.Append("NTACCSeriesName  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.SeriesName).Trim) & "' , ")
        lstrinsertData.Append("NTACCSeriesCode  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.SeriesCode).Trim) & "' , ")
        lstrinsertData.Append("NTACCPQFactor  = '" & SqlText(lstrQueryValues(ZALVITROCurrency.PQfactor).Trim) & "' , ")
        ' As in the ZALVITRO currency UPDATE, expiration time must be numeric here, while the NTA
        ' INSERT builder stores it as quoted text.
        lstrinsertData.Append("NTACCExpirationTime  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.ExpirationTime)) & " , ")
        lstrinsertData.Append("NTACCTickSize  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.TickSize)) & ", ")
        lstrinsertData.Append("NTACCSequenceId  =" & SqlNumber(lstrQueryValues(ZALVITROCurrency.SequenceId)) & " ")
        lstrinsertData.Append(" WHERE NTACCID = " & SqlNumber(lstrQueryValues(ZALVITROCurrency.ID)))
        Return lstrinsertData.ToString()
    End Function


    ''' <summary>
    ''' INSERT for one NTA currency record, read with ZALVITROCurrency positions. On any exception it
    ''' logs and returns an empty string.
    ''' </summary>
    Private Function GetInsertCommandNTACurrency(ByVal lstrQueryValues() As String) As String

        Dim lstrinsertData As New System.Text.StringBuilder
        Try
            lstrinsertData.Append("INSERT INTO NTACurrencyContracts( NTACCID,NTACCToken,NTACCInstrumentType,NTACCProductType,NTACCAssetCode,")
            lstrinsertData.Append("NTACCExpiryDate,NTACCDisplayExpiryDate,NTACCContractMonth,NTACCStrikePrice,NTACCCallPut,NTACCOptionStyle,")
            lstrinsertData.Append("NTACCStartDate,NTACCMarketLot,NTACCCeilingDepth,NTACCSeriesName,NTACCSeriesCode,NTACCPQFactor,NTACCExpirationTime,NTACCTickSize,NTACCSequenceId ) VALUES ( ")

            ' Because positions come from the ZALVITROCurrency enum, field 1 of an NTA record is
            ' its sequence id and field 2 its token, exactly as for a ZALVITRO currency record; a
            ' change to that enum changes how both tables are read.
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.ID)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.Token)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.InstrumentType).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.ProductType).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.AssetCode).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.ExpiryDate)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.DisplayExpiryDate).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.ContractMonth).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.StrikePrice)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.CallPut)) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.OptionStyle).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.StartDate)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.MarketLot)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.CeilingDepth)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.SeriesName).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.SeriesCode)) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.PQfactor).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(ZALVITROCurrency.ExpirationTime).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.TickSize)) & " , ")

            lstrinsertData.Append(SqlNumber(lstrQueryValues(ZALVITROCurrency.SequenceId)) & " )")
            Return lstrinsertData.ToString

        Catch ex As Exception
            WriteLog("Error in GetInsertCommandNTACurrency " & ex.Message)
            Return ""
        End Try

    End Function


#End Region

#Region "NSECurrency"

    Private Function GetMaxSeqIdForNSECurrency() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            ' Failures are logged under the text GetMaxSeqIdForNSEContracts, which is the string
            ' to search for when tracing this method. The result fills request slot 7.
            If LocalDbUtility.DoesTableExist("NSECurrencyContracts", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(NCCSequenceId) FROM NSECurrencyContracts"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForNSEContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function


    ''' <summary>
    ''' Builds the UPDATE for an NSE currency record keyed on NCCID. Unlike the other UPDATE
    ''' builders, the sequence id is the first column set. Both exercise dates go through SqlNumber
    ''' here and in the INSERT builder, so for this table they must always be numeric.
    ''' </summary>
    Private Function GetUpdateCommandNSECurrency(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE NSECurrencyContracts set ")
        lstrinsertData.Append("NCCSequenceId  =" & SqlNumber(lstrQueryValues(NSECurrency.SequenceId)) & ", ")
        lstrinsertData.Append("NCCContractToken  =" & SqlNumber(lstrQueryValues(NSECurrency.Token)) & ", ")
        lstrinsertData.Append("NCCInstrument  = '" & SqlText(lstrQueryValues(NSECurrency.InstrumentType).Trim) & "' , ")
        lstrinsertData.Append("NCCSymbol  = '" & SqlText(lstrQueryValues(NSECurrency.Symbol).Trim) & "' , ")
        lstrinsertData.Append("NCCExpiryDate  =" & SqlNumber(lstrQueryValues(NSECurrency.ExpiryDate)) & ", ")
        lstrinsertData.Append("NCCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(NSECurrency.DisplayExpiryDate).Trim) & "' , ")
        lstrinsertData.Append("NCCStrikePrice  =" & SqlNumber(lstrQueryValues(NSECurrency.StrikePrice)) & ", ")
        lstrinsertData.Append("NCCOptionType  = '" & SqlText(lstrQueryValues(NSECurrency.OptionType).Trim) & "' , ")
        lstrinsertData.Append("NCCBoardLotQty  =" & SqlNumber(lstrQueryValues(NSECurrency.BoadLotQty)) & ", ")
        lstrinsertData.Append("NCCTickSize  =" & SqlNumber(lstrQueryValues(NSECurrency.TickSize)) & ", ")
        lstrinsertData.Append("NCCExerciseStartDate  =" & SqlNumber(lstrQueryValues(NSECurrency.ExerciseStartDate)) & ", ")
        lstrinsertData.Append("NCCExerciseEndDate  =" & SqlNumber(lstrQueryValues(NSECurrency.ExerciseEndDate)) & " ")
        lstrinsertData.Append(" WHERE NCCID = " & SqlNumber(lstrQueryValues(NSECurrency.ID)))
        Return lstrinsertData.ToString()
    End Function

    ''' <summary>
    ''' Thirteen columns in the same order as the NSECurrency enum, so column order and field
    ''' positions coincide. A record 4,88,1205,FUTCUR,... gives NCCID 4, NCCSequenceId 88,
    ''' NCCContractToken 1205 and NCCInstrument FUTCUR. Any exception is logged and turns into an
    ''' empty string.
    ''' </summary>
    Private Function GetInsertCommandNSECurrency(ByVal lstrQueryValues() As String) As String

        Dim lstrinsertData As New System.Text.StringBuilder
        Try
            lstrinsertData.Append("INSERT INTO NSECurrencyContracts ( NCCID,NCCSequenceId,NCCContractToken,NCCInstrument,")
            lstrinsertData.Append("NCCSymbol,NCCExpiryDate,NCCDisplayExpiryDate,NCCStrikePrice,")
            lstrinsertData.Append("NCCOptionType,NCCBoardLotQty,NCCTickSize,NCCExerciseStartDate,NCCExerciseEndDate ) VALUES ( ")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(NSECurrency.ID)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(NSECurrency.SequenceId)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(NSECurrency.Token)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(NSECurrency.InstrumentType).Trim) & "',")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(NSECurrency.Symbol).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(NSECurrency.ExpiryDate)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(NSECurrency.DisplayExpiryDate).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(NSECurrency.StrikePrice)) & ",")
            lstrinsertData.Append("'" & SqlText(lstrQueryValues(NSECurrency.OptionType).Trim) & "',")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(NSECurrency.BoadLotQty)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(NSECurrency.TickSize)) & " , ")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(NSECurrency.ExerciseStartDate)) & ",")
            lstrinsertData.Append(SqlNumber(lstrQueryValues(NSECurrency.ExerciseEndDate)) & " )")
            Return lstrinsertData.ToString
        Catch ex As Exception
            WriteLog("Error in GetInsertCommandNSECurrency " & ex.Message)
            Return ""
        End Try

    End Function

#End Region

#Region "GBOTContracts"
    Private Function GetMaxSeqIdForGBOTContract() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            ' The result goes out as request slot 8 under sqliteGBOTContractsid.
            If LocalDbUtility.DoesTableExist("GBOTContracts", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(GBSequenceid) FROM GBOTContracts"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForGBOTContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function

    ''' <summary>
    ''' Keyed on GBID. GBOT records use the MCX layout, with SequenceId at field 1 and Token at
    ''' field 3. Contract description and quotation metric are quoted untrimmed here but trimmed by
    ''' the INSERT builder, and there is no Try, so errors reach the caller.
    ''' </summary>
    Private Function GetUpdateCommandGBOTContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE GBOTContracts set ")
        lstrinsertData.Append("GBToken  =" & SqlNumber(lstrQueryValues(GBOTContracts.Token)) & ", ")
        lstrinsertData.Append("GBInstrumentName  = '" & SqlText(lstrQueryValues(GBOTContracts.InstrumentName).Trim) & "' , ")
        lstrinsertData.Append("GBUnderlyingAsset  =" & SqlNumber(lstrQueryValues(GBOTContracts.UnderlyingAsset)) & ", ")
        lstrinsertData.Append("GBContractCode  = '" & SqlText(lstrQueryValues(GBOTContracts.ContractCode).Trim) & "' , ")
        lstrinsertData.Append("GBStrikePrice  =" & SqlNumber(lstrQueryValues(GBOTContracts.StrikePrice)) & ", ")
        lstrinsertData.Append("GBOptionType  = '" & SqlText(lstrQueryValues(GBOTContracts.OptionType).Trim) & "' , ")
        lstrinsertData.Append("GBExpiryDate  =" & SqlNumber(lstrQueryValues(GBOTContracts.ExpiryDate)) & ", ")
        lstrinsertData.Append("GBDisplayExpiryDate  = '" & SqlText(lstrQueryValues(GBOTContracts.DisplayExpiryDate).Trim) & "' , ")
        lstrinsertData.Append("GBContractDescription  = '" & SqlText(lstrQueryValues(GBOTContracts.ContractDescription)) & "' , ")
        lstrinsertData.Append("GBQuotationUnit  ='" & SqlText(lstrQueryValues(GBOTContracts.QuotationUnit).Trim) & "' , ")
        lstrinsertData.Append("GBQuotationMetric  = '" & SqlText(lstrQueryValues(GBOTContracts.QuotationMetric)) & "' , ")
        lstrinsertData.Append("GBBoardLot  =" & SqlNumber(lstrQueryValues(GBOTContracts.BoardLot)) & ", ")
        lstrinsertData.Append("GBPriceTick  =" & SqlNumber(lstrQueryValues(GBOTContracts.PriceTick)) & ", ")
        lstrinsertData.Append("GBSequenceId  =" & SqlNumber(lstrQueryValues(GBOTContracts.SequenceId)) & " ")
        lstrinsertData.Append(" WHERE GBID = " & SqlNumber(lstrQueryValues(GBOTContracts.ID)))
        Return lstrinsertData.ToString()
    End Function

    ''' <summary>
    ''' Fifteen columns; values are fetched by GBOTContracts name, so GBSequenceId is written last
    ''' although it is field 1 of the record. For a record 3,55,OPT,710,... the row gets GBID 3,
    ''' GBToken 710 and GBSequenceId 55.
    ''' </summary>
    Private Function GetInsertCommandGBOTContracts(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("INSERT INTO GBOTContracts (GBID,GBToken,GBInstrumentName,GBUnderlyingAsset,GBContractCode,GBStrikePrice,")
        lstrinsertData.Append("GBOptionType,GBExpiryDate,GBDisplayExpiryDate,GBContractDescription,GBQuotationUnit,GBQuotationMetric,GBBoardLot,GBPriceTick,GBSequenceId ) VALUES ( ")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(GBOTContracts.ID)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(GBOTContracts.Token)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(GBOTContracts.InstrumentName).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(GBOTContracts.UnderlyingAsset)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(GBOTContracts.ContractCode).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(GBOTContracts.StrikePrice)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(GBOTContracts.OptionType).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(GBOTContracts.ExpiryDate)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(GBOTContracts.DisplayExpiryDate).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(GBOTContracts.ContractDescription).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(GBOTContracts.QuotationUnit).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(GBOTContracts.QuotationMetric).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(GBOTContracts.BoardLot)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(GBOTContracts.PriceTick)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(GBOTContracts.SequenceId)) & " )")
        Return lstrinsertData.ToString()
    End Function

#End Region

#Region "MCXCurrencyContracts"
    Private Function GetMaxSeqIdForMCXCurrency() As Integer
        Dim lintReturnVal As Integer = 0
        Dim lstrFilterExpression As String
        Dim lobjCmd As Finisar.SQLite.SQLiteCommand
        Try

            ' The table name is written in upper case here; SQLite matches table names without
            ' regard to case, so this reads the same MCXCurrencyContracts table the delta loop
            ' checks. The result fills request slot 9.
            If LocalDbUtility.DoesTableExist("MCXCURRENCYCONTRACTS", mobjSQLLiteMastersCon) Then
                lstrFilterExpression = "SELECT MAX(MCCSequenceid) FROM MCXCURRENCYCONTRACTS"
                lobjCmd = New Finisar.SQLite.SQLiteCommand(lstrFilterExpression, mobjSQLLiteMastersCon)
                lintReturnVal = lobjCmd.ExecuteScalar
            End If

        Catch ex As Exception
            WriteLog("Error in GetMaxSeqIdForMCXCurrencyContracts: " & ex.Message)
        Finally
            lobjCmd = Nothing
        End Try
        Return lintReturnVal
    End Function

    ''' <summary>
    ''' Keyed on MCCID. Quotation unit is numeric here and in the INSERT builder alike, while the PQ
    ''' factor is quoted text in both; contract description and quotation metric are not trimmed in
    ''' this builder.
    ''' </summary>
    Private Function GetUpdateCommandMCXCurrency(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("UPDATE MCXCURRENCYCONTRACTS set ")
        lstrinsertData.Append("MCCToken  =" & SqlNumber(lstrQueryValues(MCXCurrency.Token)) & ", ")
        lstrinsertData.Append("MCCInstrumentName  = '" & SqlText(lstrQueryValues(MCXCurrency.InstrumentName).Trim) & "' , ")
        lstrinsertData.Append("MCCUnderlyingAsset  =" & SqlNumber(lstrQueryValues(MCXCurrency.UnderlyingAsset)) & ", ")
        lstrinsertData.Append("MCCContractCode  = '" & SqlText(lstrQueryValues(MCXCurrency.ContractCode).Trim) & "' , ")
        lstrinsertData.Append("MCCStrikePrice  =" & SqlNumber(lstrQueryValues(MCXCurrency.StrikePrice)) & ", ")
        lstrinsertData.Append("MCCOptionType  = '" & SqlText(lstrQueryValues(MCXCurrency.OptionType).Trim) & "' , ")
        lstrinsertData.Append("MCCExpiryDate  =" & SqlNumber(lstrQueryValues(MCXCurrency.ExpiryDate)) & ", ")
        lstrinsertData.Append("MCCDisplayExpiryDate  = '" & SqlText(lstrQueryValues(MCXCurrency.DisplayExpiryDate).Trim) & "' , ")
        lstrinsertData.Append("MCCContractDescription  = '" & SqlText(lstrQueryValues(MCXCurrency.ContractDescription)) & "' , ")
        lstrinsertData.Append("MCCQuotationUnit  =" & SqlNumber(lstrQueryValues(MCXCurrency.QuotationUnit)) & ", ")
        lstrinsertData.Append("MCCQuotationMetric  = '" & SqlText(lstrQueryValues(MCXCurrency.QuotationMetric)) & "' , ")
        lstrinsertData.Append("MCCBoardLot  =" & SqlNumber(lstrQueryValues(MCXCurrency.BoardLot)) & ", ")
        lstrinsertData.Append("MCCPriceTick  =" & SqlNumber(lstrQueryValues(MCXCurrency.PriceTick)) & ", ")
        lstrinsertData.Append("MCCPQFactor  = '" & SqlText(lstrQueryValues(MCXCurrency.PQFactor).Trim) & "' , ")
        lstrinsertData.Append("MCCSequenceId  =" & SqlNumber(lstrQueryValues(MCXCurrency.SequenceId)) & " ")
        lstrinsertData.Append(" WHERE MCCID = " & SqlNumber(lstrQueryValues(MCXCurrency.ID)))
        Return lstrinsertData.ToString()
    End Function

    ''' <summary>
    ''' Sixteen columns. MCXCurrency is the MCX layout with PQFactor added at field 15, and
    ''' MCCSequenceId is written last although the sequence id is field 1 of the record. There is no
    ''' Try, so errors reach the caller.
    ''' </summary>
    Private Function GetInsertCommandMCXCurrency(ByVal lstrQueryValues() As String) As String
        Dim lstrinsertData As New System.Text.StringBuilder
        lstrinsertData.Append("INSERT INTO MCXCURRENCYCONTRACTS (MCCID,MCCToken,MCCInstrumentName,MCCUnderlyingAsset,MCCContractCode,")
        lstrinsertData.Append("MCCStrikePrice,MCCOptionType,MCCExpiryDate,MCCDisplayExpiryDate,MCCContractDescription,MCCQuotationUnit,")
        lstrinsertData.Append("MCCQuotationMetric,MCCBoardLot,MCCPriceTick,MCCPQFactor,MCCSequenceId ) VALUES ( ")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXCurrency.ID)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXCurrency.Token)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXCurrency.InstrumentName).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXCurrency.UnderlyingAsset)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXCurrency.ContractCode).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXCurrency.StrikePrice)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXCurrency.OptionType).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXCurrency.ExpiryDate)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXCurrency.DisplayExpiryDate).Trim) & "',")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXCurrency.ContractDescription).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXCurrency.QuotationUnit)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXCurrency.QuotationMetric).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXCurrency.BoardLot)) & ",")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXCurrency.PriceTick)) & ",")
        lstrinsertData.Append("'" & SqlText(lstrQueryValues(MCXCurrency.PQFactor).Trim) & "',")
        lstrinsertData.Append(SqlNumber(lstrQueryValues(MCXCurrency.SequenceId)) & " )")
        Return lstrinsertData.ToString()
    End Function

#End Region

#Region "DeltaDownload Script"


    ''' <summary>
    ''' Applies the record part of a delta reply to the local tables. The counts come from the reply
    ''' header and decide both how many records each section reads and where the next section
    ''' starts. Each record becomes an UPDATE when a lookup finds its id and an INSERT otherwise,
    ''' and writes are committed in batches on one shared command. Errors outside the per-row
    ''' handlers are rethrown, and the connection is closed on every way out.
    ''' </summary>
    Private Sub DeltaDownload_Securities_Contracts(ByVal pstrResult As String, _
                                                   ByVal pintSecCount As Integer, _
                                                   ByVal pintConCount As Integer, _
                                                   ByVal pintNCDEXCount As Integer, _
                                                   ByVal pintNMCECount As Integer, _
                                                   ByVal pintMCXCount As Integer, _
                                                   ByVal pintBSEFO As Integer, _
                                                   ByVal pintZALVITROCurrencyCount As Integer, _
                                                   ByVal pintNSECurrencyCount As Integer, _
                                                   ByVal pintGBOTContractsCount As Integer, _
                                                   ByVal pintMCXCurrencyCount As Integer, _
                                                   ByVal pintNTACurrencyCount As Integer)
        Dim lstrInsertQuery As String = ""
        Dim lintNoOfBytes As Integer = -1

        Dim lintRowsAffected As Integer = 0

        Dim lintRows As Integer, mintSysCount As Integer
        ' Reset to False by the ZALVITRO currency, NSE currency and NTA sections before their
        ' loops, and tested by the first two to decide whether their closing commit runs.
        Dim lblnInitiateCommit As Boolean = False

        Dim lobjCmd As Finisar.SQLite.SQLiteCommand

        Try
            ' The header ends at the first ~; for a reply 0||2|1~A~B~C the remainder is A~B~C.
            ' When ~ is missing or is the very first character, lstrInsertQuery stays empty, Split
            ' yields one empty record, and any nonzero count then reads that empty record or runs
            ' past it.
            lintNoOfBytes = pstrResult.IndexOf("~")
            If lintNoOfBytes > 0 Then
                lstrInsertQuery = pstrResult.Remove(0, lintNoOfBytes + 1)
            End If
            ' Records arrive grouped by section in a fixed order: Securities, Contracts, NCDEX,
            ' NMCE, MCX, ZALVITRO, ZALVITRO currency, NSE currency, GBOT, MCX currency, NTA currency. This
            ' is the same order as the counts in the header. Each section reads its slice by
            ' offset, so the counts passed in must match the records exactly. If one count is off,
            ' every later section reads the wrong rows.
            Dim lstrArrayResult = lstrInsertQuery.Split("~")

            ' When the connection cannot be opened nothing is written and no message is shown; the
            ' Finally below still runs DisConnectSQLLiteMasters.
            If ConnectToSQLLiteMasters() Then

                ' One command object serves every lookup and every write in all sections; only
                ' CommandText changes, so whatever transaction it carries is shared by all of
                ' them.
                lobjCmd = mobjSQLLiteMastersCon.CreateCommand
                lobjCmd.CommandType = CommandType.Text

                ' Securities 
                If LocalDbUtility.DoesTableExist("Securities", mobjSQLLiteMastersCon) Then
                    ' Only the Securities section begins a transaction before its loop. Each later
                    ' section writes into the transaction that the previous section's closing
                    ' commit block left open.
                    mobjSQLLiteMastersCon.BeginTransaction()
                    For lintRows = 0 To pintSecCount - 1
                        ' Reading the record sits outside the per-row Try, so a count larger than
                        ' the number of records raises IndexOutOfRangeException straight to the
                        ' outer handler, which rethrows and ends the whole download.
                        Dim lstrTemp = lstrArrayResult(lintRows)
                        ' Fields are split on every comma, so a text value cannot itself contain a
                        ' comma without shifting every later position by one.
                        Dim lstrSecurities = lstrTemp.Split(",")

                        Dim lstrCheckString As String = ""
                        'Check in Securities Table

                        Try
                            ' ExecuteScalar returns the first column of the first matching row, or
                            ' Nothing when none matches, and CInt(Nothing) is 0. An UPDATE is
                            ' chosen only when a row exists and that column converts to a positive
                            ' number; with the id as the first column, id 42 found gives 42 and an
                            ' UPDATE, id 42 missing gives 0 and an INSERT. A non-numeric id fails
                            ' in SqlNumber and skips the record.
                            lstrCheckString = " SELECT * FROM Securities where scid=" & SqlNumber(lstrSecurities(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandSecurities(lstrSecurities)

                                Else
                                    lobjCmd.CommandText = GetInsertCommandSecurities(lstrSecurities)
                                End If
                                ' ExecuteNonQuery returns the number of rows changed, which is
                                ' added to the section total. A failure in building or running the
                                ' statement falls into the empty Catch, so the record is skipped
                                ' without a log entry and the total does not move.
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception
                            End Try

                            ' The total counts changed rows, so this commits after the 100th,
                            ' 200th and so on. It also fires while the total is still 0, so a
                            ' first record that fails commits the empty transaction and starts a
                            ' new one, and each failing record at an exact multiple of 100 commits
                            ' again.
                            If lintRowsAffected Mod 100 = 0 Then
                                ' The commit goes through the command's Transaction while the new
                                ' transaction is begun on the connection and its return value is
                                ' not kept; every section uses this same pairing.
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If


                        Catch ex As Exception
                            ' Reached when the lookup, its SqlNumber check of the id, or the batch
                            ' commit fails; the record is skipped and the loop moves on to the
                            ' next one.
                            WriteLog("Error in DeltaDownload_Securities_Contracts")
                        End Try
                    Next
                    ' Commits what remains of the last partial batch and opens the transaction the
                    ' Contracts section writes into. A failure here is swallowed.
                    Try
                        lobjCmd.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try


                End If
                ' Each section starts its own total, so the Mod tests measure batches within that
                ' section only.
                lintRowsAffected = 0

                ' k is the index of the first record of the next section in lstrArrayResult. With
                ' counts of 3 securities, 2 contracts and 4 NCDEX records, securities use indexes
                ' 0 to 2, contracts 3 and 4, NCDEX 5 to 8. k grows by each count whether or not
                ' that section's table exists, so a missing table skips its slice instead of
                ' shifting the rest.
                Dim k As Integer = pintSecCount

                'Contracts

                If LocalDbUtility.DoesTableExist("Contracts", mobjSQLLiteMastersCon) Then
                    ' A zero count gives the empty range k To k - 1, so the loop body never runs
                    ' and no record is read.
                    For lintRows = k To k + pintConCount - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrContractsID As String() = lstrTemp.Split(",")

                        Dim lstrCheckString As String = ""
                        'Check in Contracts Table

                        Try
                            lstrCheckString = " SELECT * FROM Contracts where NCNID=" & SqlNumber(lstrContractsID(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandContracts(lstrContractsID)

                                Else
                                    lobjCmd.CommandText = GetInsertCommandContracts(lstrContractsID)
                                End If
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception
                            End Try
                            ' Contracts commit every 10000 changed rows instead of every 100, so a
                            ' large contracts section runs in far fewer, larger transactions.
                            If lintRowsAffected Mod 10000 = 0 Then
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()


                            End If


                        Catch ex As Exception
                            WriteLog("Error in DeltaDownload_Securities_Contracts ")
                        End Try
                    Next
                    Try
                        lobjCmd.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try


                End If
                lintRowsAffected = 0
                ' Moves past the contracts slice; with the counts 3 and 2, NCDEX records start at
                ' index 5.
                k = k + pintConCount
                'NCDEXContracts

                If LocalDbUtility.DoesTableExist("NCDEXContracts", mobjSQLLiteMastersCon) Then
                    For lintRows = k To k + pintNCDEXCount - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrNCDEXContracts As String() = lstrTemp.Split(",")

                        Dim lstrCheckString As String = ""
                        'Check in NCDEX Contracts Table

                        Try
                            lstrCheckString = " SELECT * FROM NCDEXContracts where NCDID=" & SqlNumber(lstrNCDEXContracts(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandNCDEXContracts(lstrNCDEXContracts)

                                Else
                                    ' The NCDEX builders have no Try of their own, so a rejected
                                    ' number throws into the empty Catch below and the record is
                                    ' dropped without a log entry.
                                    lobjCmd.CommandText = GetInsertCommandNCDEXContracts(lstrNCDEXContracts)
                                End If
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception
                            End Try
                            'Commit Only after completion of 100 records
                            If lintRowsAffected Mod 100 = 0 Then
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()

                            End If


                        Catch ex As Exception
                            WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try
                    Next
                    Try
                        lobjCmd.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try

                End If
                lintRowsAffected = 0
                k = k + pintNCDEXCount
                'NMCE
                If LocalDbUtility.DoesTableExist("NMCEContracts", mobjSQLLiteMastersCon) Then
                    For lintRows = k To k + pintNMCECount - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrNMCEContracts As String() = lstrTemp.Split(",")


                        Dim lstrCheckString As String = ""
                        'Check in NMCE Contracts Table

                        Try
                            ' NMCE records are keyed on NMID from field 0, the NMCEContracts.ID
                            ' position both NMCE builders use for their key.
                            lstrCheckString = " SELECT * FROM NMCEContracts where NMID=" & SqlNumber(lstrNMCEContracts(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandNMCEContracts(lstrNMCEContracts)

                                Else
                                    lobjCmd.CommandText = GetInsertCommandNMCEContracts(lstrNMCEContracts)

                                End If
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception
                            End Try
                            If lintRowsAffected Mod 100 = 0 Then
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If


                        Catch ex As Exception
                            WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try
                    Next
                    Try
                        lobjCmd.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try
                End If
                lintRowsAffected = 0
                k = k + pintNMCECount
                'MCX

                If LocalDbUtility.DoesTableExist("MCXContracts", mobjSQLLiteMastersCon) Then
                    For lintRows = k To k + pintMCXCount - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrMCXContracts As String() = lstrTemp.Split(",")


                        Dim lstrCheckString As String = ""
                        'Check in MCX Contracts Table
                        Try
                            ' Field 0 of an MCX record is its MCID; the sequence id follows at
                            ' field 1, as the MCXContracts enum lays out.
                            lstrCheckString = " SELECT * FROM MCXContracts where MCID=" & SqlNumber(lstrMCXContracts(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandMCXContracts(lstrMCXContracts)

                                Else
                                    lobjCmd.CommandText = GetInsertCommandMCXContracts(lstrMCXContracts)
                                End If
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception
                            End Try
                            If lintRowsAffected Mod 100 = 0 Then
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If


                        Catch ex As Exception
                            WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try
                    Next
                    Try
                        lobjCmd.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try
                End If
                lintRowsAffected = 0
                k = k + pintMCXCount
                'ZALVITRODerivatives

                If LocalDbUtility.DoesTableExist("ZALVITROContracts", mobjSQLLiteMastersCon) Then
                    ' With no per-row Try in this section, the first record whose id fails
                    ' SqlNumber stops every remaining section as well.
                    For lintRows = k To k + pintBSEFO - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrZALVITRODerivatives As String() = lstrTemp.Split(",")


                        Dim lstrCheckString As String = ""
                        'Check in ZALVITRODerivatives Contracts Table
                        lstrCheckString = " SELECT * FROM ZALVITROContracts where BCNID=" & SqlNumber(lstrZALVITRODerivatives(0)) & ""

                        lobjCmd.CommandText = lstrCheckString.ToString
                        ' In the ZALVITRO section the lookup runs outside any per-row Try. A rejected
                        ' id or a failed lookup ends the whole download through the outer handler
                        ' instead of skipping the row.
                        mintSysCount = CInt(lobjCmd.ExecuteScalar)
                        Try
                            If mintSysCount > 0 Then
                                lobjCmd.CommandText = GetUpdateCommandBSEFO(lstrZALVITRODerivatives)

                            Else
                                lobjCmd.CommandText = GetInsertCommandBSEFO(lstrZALVITRODerivatives)
                            End If
                            lintRowsAffected += lobjCmd.ExecuteNonQuery
                        Catch ex As Exception
                        End Try
                        'Update Only for every 100 records
                        If lintRowsAffected Mod 100 = 0 Then
                            ' Here a failed batch commit is caught and logged inside the loop, so
                            ' later records still run; in the other sections the same failure goes
                            ' to the per-row Catch, which also lets the loop continue.
                            Try
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            Catch ex As Exception
                                WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                            End Try
                        End If
                    Next
                    Try
                        lobjCmd.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try
                End If
                lintRowsAffected = 0
                k = k + pintBSEFO

                'ZALVITROCurrency
                If LocalDbUtility.DoesTableExist("ZALVITROCurrencyContracts", mobjSQLLiteMastersCon) Then
                    ' It turns True once any record's statement has been built, even if running it
                    ' then fails, and this section's closing commit runs only in that case.
                    lblnInitiateCommit = False
                    For lintRows = k To k + pintZALVITROCurrencyCount - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrZALVITROCurrencyContracts As String() = lstrTemp.Split(",")


                        Dim lstrCheckString As String = ""
                        'Check in ZALVITROCurrencyContracts Contracts Table
                        Try
                            lstrCheckString = " SELECT * FROM ZALVITROCurrencyContracts where BCCID=" & SqlNumber(lstrZALVITROCurrencyContracts(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandZALVITROCurrency(lstrZALVITROCurrencyContracts)

                                Else
                                    lobjCmd.CommandText = GetInsertCommandZALVITROCurrency(lstrZALVITROCurrencyContracts)
                                End If
                                lblnInitiateCommit = True
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception
                            End Try
                            'Update only for every 100 records
                            If lintRowsAffected Mod 100 = 0 Then
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If


                        Catch ex As Exception
                            WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try
                    Next
                    Try
                        ' With no statement built, the transaction opened earlier is left as it is
                        ' and carries on into the NSE currency section.
                        If lblnInitiateCommit Then
                            lobjCmd.Transaction.Commit()
                            mobjSQLLiteMastersCon.BeginTransaction()
                        End If
                    Catch ex As Exception

                    End Try

                End If
                lintRowsAffected = 0
                k = k + pintZALVITROCurrencyCount

                'NSE Currency
                If LocalDbUtility.DoesTableExist("NseCurrencyContracts", mobjSQLLiteMastersCon) Then
                    lblnInitiateCommit = False
                    For lintRows = k To k + pintNSECurrencyCount - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrNSECurrencyContracts As String() = lstrTemp.Split(",")


                        Dim lstrCheckString As String = ""
                        'Check in NSECurrencyContracts Contracts Table
                        Try
                            ' NSE currency records are keyed on NCCID from field 0; field 1 is
                            ' their sequence id, which the UPDATE sets first.
                            lstrCheckString = " SELECT * FROM NseCurrencyContracts where NCCID=" & SqlNumber(lstrNSECurrencyContracts(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandNSECurrency(lstrNSECurrencyContracts)

                                Else
                                    lobjCmd.CommandText = GetInsertCommandNSECurrency(lstrNSECurrencyContracts)
                                End If
                                lblnInitiateCommit = True
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception
                            End Try
                            If lintRowsAffected Mod 100 = 0 Then
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If


                        Catch ex As Exception
                            WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try
                    Next
                    Try
                        If lblnInitiateCommit Then
                            lobjCmd.Transaction.Commit()
                            mobjSQLLiteMastersCon.BeginTransaction()
                        End If
                    Catch ex As Exception

                    End Try
                End If
                lintRowsAffected = 0
                k = k + pintNSECurrencyCount


                'GBOTContracts

                If LocalDbUtility.DoesTableExist("GBOTContracts", mobjSQLLiteMastersCon) Then
                    For lintRows = k To k + pintGBOTContractsCount - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrGBOTContracts As String() = lstrTemp.Split(",")


                        Dim lstrCheckString As String = ""
                        'Check in GBOTContracts Contracts Table
                        Try
                            ' GBOT records put GBID in field 0, as the GBOTContracts enum does, so
                            ' the lookup and both builders agree on the key.
                            lstrCheckString = " SELECT * FROM GBOTContracts where GBID=" & SqlNumber(lstrGBOTContracts(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandGBOTContracts(lstrGBOTContracts)

                                Else
                                    lobjCmd.CommandText = GetInsertCommandGBOTContracts(lstrGBOTContracts)
                                End If
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception
                            End Try
                            If lintRowsAffected Mod 100 = 0 Then
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If


                        Catch ex As Exception
                            WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try
                    Next
                    Try
                        lobjCmd.Transaction.Commit()
                        mobjSQLLiteMastersCon.BeginTransaction()
                    Catch ex As Exception

                    End Try

                End If
                lintRowsAffected = 0
                k = k + pintGBOTContractsCount

                'MCXCurrency
                If LocalDbUtility.DoesTableExist("MCXCurrencyContracts", mobjSQLLiteMastersCon) Then
                    For lintRows = k To k + pintMCXCurrencyCount - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrMCXCurrencyContracts As String() = lstrTemp.Split(",")


                        Dim lstrCheckString As String = ""
                        'Check in MCXCurrencyContracts Contracts Table
                        Try
                            ' MCX currency lookups key on MCCID from field 0, the same position as
                            ' in the MCX layout it extends.
                            lstrCheckString = " SELECT * FROM MCXCurrencyContracts where MCCID=" & SqlNumber(lstrMCXCurrencyContracts(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandMCXCurrency(lstrMCXCurrencyContracts)

                                Else
                                    lobjCmd.CommandText = GetInsertCommandMCXCurrency(lstrMCXCurrencyContracts)
                                End If
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception
                            End Try
                            If lintRowsAffected Mod 100 = 0 Then
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If

                        Catch ex As Exception
                            WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")
                        End Try
                    Next
                End If
                ' No commit follows the MCX currency loop, so its last partial batch stays in the
                ' open transaction until the final commit after the NTA section.
                lintRowsAffected = 0
                k = k + pintMCXCurrencyCount

                'NTACurrency
                If LocalDbUtility.DoesTableExist("NTACurrencyContracts", mobjSQLLiteMastersCon) Then
                    lblnInitiateCommit = False

                    ' Like MCX currency, this section leaves its last partial batch to the final
                    ' commit below. Its builders read NTA records with the ZALVITROCurrency field
                    ' positions.
                    For lintRows = k To k + pintNTACurrencyCount - 1

                        Dim lstrTemp = lstrArrayResult(lintRows)
                        Dim lstrNTACurrencyContracts As String() = lstrTemp.Split(",")


                        Dim lstrCheckString As String = ""
                        'Check in NTACurrency Contracts Table
                        Try
                            ' NTA lookups key on NTACCID from field 0, which is the
                            ' ZALVITROCurrency.ID position the NTA builders read.
                            lstrCheckString = " SELECT * FROM NTACurrencyContracts where NTACCID=" & SqlNumber(lstrNTACurrencyContracts(0)) & ""
                            lobjCmd.CommandText = lstrCheckString.ToString
                            mintSysCount = CInt(lobjCmd.ExecuteScalar)

                            Try
                                If mintSysCount > 0 Then
                                    lobjCmd.CommandText = GetUpdateCommandNTACurrency(lstrNTACurrencyContracts)

                                Else
                                    lobjCmd.CommandText = GetInsertCommandNTACurrency(lstrNTACurrencyContracts)
                                End If
                                lblnInitiateCommit = True
                                lintRowsAffected += lobjCmd.ExecuteNonQuery
                            Catch ex As Exception

                            End Try
                            If lintRowsAffected Mod 100 = 0 Then
                                lobjCmd.Transaction.Commit()
                                mobjSQLLiteMastersCon.BeginTransaction()
                            End If


                        Catch ex As Exception
                            WriteLog("Error in DeltaDownload_Securities_Contracts while using Transactions")

                        End Try
                    Next
                End If

                Try

                    ' Commits whatever the shared command's transaction still holds: the last
                    ' partial batches of the MCX currency and NTA sections, or the transaction
                    ' opened by an earlier section's closing commit. The Transaction test covers a
                    ' run where no transaction was attached to the command.
                    If lobjCmd IsNot Nothing AndAlso lobjCmd.Transaction IsNot Nothing Then
                        lobjCmd.Transaction.Commit()
                    End If

                Catch ex As Exception

                End Try
                ' Shown whenever the connection opened, however many records the per-row handlers
                ' skipped.
                CommonDialog.MyMessage.Show("Successfully Downloaded", MY_TITLE, MY_TITLE, CustomDialogIcons.Information)

            End If

        Catch ex As Exception
            ' Rethrows to DeltaDownloadSecuritiesAndContracts, whose own Catch only writes the
            ' message to the log.
            Throw ex
        Finally
            ' Runs on every exit path, so the connection is closed after each delta pass,
            ' successful or not.
            DisConnectSQLLiteMasters()

        End Try

    End Sub

    ''' <summary>
    ''' Entry point of the delta download. It reports the local high-water marks to the server,
    ''' reads the count header of the reply, asks the user to confirm, and passes the full reply,
    ''' header included, to DeltaDownload_Securities_Contracts. Every exception is caught here and
    ''' only written to the log, so callers see no error.
    ''' </summary>
    Public Sub DeltaDownloadSecuritiesAndContracts()
        Dim lstrHttpResult As String = ""
        Dim lintSecurityCount As Integer
        Dim lintConCount As Integer
        Dim lintNCDEXCount As Integer
        Dim lintNMCECount As Integer
        Dim lintMCXCount As Integer
        Dim lintBSEFO As Integer
        Dim lintZALVITROCurrencyCount As Integer
        Dim lintNSECurrencyCount As Integer
        Dim lintGBOTContractsCount As Integer
        Dim lintMCXCurrencyCount As Integer
        Dim lintNTACurrencyContractsCount As Integer

        Dim lstrResult As String
        Dim lstrData() As String = Nothing
        ' Both arrays have fourteen slots, 0 to 13, but only 0 to 10 are filled below; slots 11 to
        ' 13 stay Nothing in both.
        Dim strNames(13) As String

        Dim lstrvalue(13) As String
        Dim lintIndex As Integer = -1
        Try

            ' The GetMaxSeqId methods query the shared connection, so it is opened here; each of
            ' them falls back to 0 on its own failure.
            ConnectToSQLLiteMasters()
            ' Request slot order is Securities, Contracts, NMCE, NCDEX, MCX, ZALVITRO, ZALVITRO
            ' currency, NSE currency, GBOT, MCX currency, NTA currency. NMCE comes before NCDEX
            ' here, but the reply header lists NCDEX before NMCE, so the two orders must be kept
            ' apart when a table is added.
            strNames(0) = "sqlitesecuritiesid"
            strNames(1) = "sqlitecontractsid"
            strNames(2) = "sqliteNMCEcontractsid"
            strNames(3) = "sqliteNCDEXcontractsid"
            strNames(4) = "sqliteMCXcontractsid"
            strNames(5) = "sqliteBsecontractsid"
            strNames(6) = "sqliteZalvitroCurrencyContractsid"
            strNames(7) = "sqliteNseCurrencyContractsid"
            strNames(8) = "sqliteGBOTContractsid"
            strNames(9) = "sqliteMCXCurrencyContractsid"

            strNames(10) = "sqliteNTACurrencyContractsid"

            ' Each Integer is converted to its decimal string as it is stored, so a missing or
            ' empty table is sent as "0".
            lstrvalue(0) = GetMaxSeqIdForSecurities()
            lstrvalue(1) = GetMaxSeqIdForContracts()
            lstrvalue(2) = GetMaxSeqIdForNMCEContracts()
            lstrvalue(3) = GetMaxSeqIdForNCDEXContracts()
            lstrvalue(4) = GetMaxSeqIdForMCXContracts()
            lstrvalue(5) = GetMaxSeqIdForZALVITROContracts()
            lstrvalue(6) = GetMaxSeqIdForZALVITROCurrency()
            lstrvalue(7) = GetMaxSeqIdForNSECurrency()
            lstrvalue(8) = GetMaxSeqIdForGBOTContract()
            lstrvalue(9) = GetMaxSeqIdForMCXCurrency()
            lstrvalue(10) = GetMaxSeqIdForNTACurrency()



            ' The connection is closed before the network call, and
            ' DeltaDownload_Securities_Contracts opens it again for the writes.
            DisConnectSQLLiteMasters()

            ' HttpTimeOut is set through the type name rather than through mobjGetDataForStocks,
            ' so the value is not tied to this one object.
            DataForStocks.GetDataForStocks.HttpTimeOut = 500000

            lstrHttpResult = mobjGetDataForStocks.GetDataFromServer("/DeltaDownload", strNames, lstrvalue, False, Nothing)

            ' Only the text before the first ~ is the header; with no ~ the whole reply is treated
            ' as header and there are no records.
            lintIndex = lstrHttpResult.IndexOf("~")

            If lintIndex >= 0 Then
                lstrResult = lstrHttpResult.Substring(0, lintIndex)
            Else
                lstrResult = lstrHttpResult
            End If
            ' An empty reply leaves lstrData Nothing, and the method then ends with no message and
            ' no log entry.
            If Not lstrResult Is Nothing AndAlso lstrResult.Length > 0 Then
                ' Header layout: field 0 is the status and field 1 a message. Fields 2 to 12 are
                ' the record counts in response order: securities, contracts, NCDEX, NMCE, MCX,
                ' ZALVITRO, ZALVITRO currency, NSE currency, GBOT, MCX currency, NTA currency. For example,
                ' "0||3|2" means 3 securities, 2 contracts and no other records.
                lstrData = lstrResult.Split("|")
            End If

            If Not lstrData Is Nothing AndAlso lstrData.Length > 0 Then

                ' lstrData(0) is a string compared with the number 0, so it is converted at run
                ' time: "0" continues, "1" logs field 1 and stops, and a non-numeric status throws
                ' to the Catch below, which logs it. A status other than 0 with no field 1 also
                ' ends in that Catch.
                If lstrData(0) <> 0 Then
                    WriteLog(lstrData(1).ToString)
                    Exit Sub
                End If

                ' Fields 2 and 3 are read without length or blank checks, so a header needs at
                ' least four fields with numbers in 2 and 3; otherwise the index or the conversion
                ' fails and the Catch logs it. Fields 4 to 12 are optional: a missing or blank one
                ' leaves its count at 0, so 0|ok|0|0|5 sets only the NCDEX count, to 5.
                lintSecurityCount = lstrData(2)
                lintConCount = lstrData(3)
                If lstrData.Length >= 5 Then
                    If lstrData(4).Trim.Length > 0 Then
                        lintNCDEXCount = CInt(lstrData(4))
                    End If
                End If
                If lstrData.Length >= 6 Then
                    If lstrData(5).Trim.Length > 0 Then
                        lintNMCECount = CInt(lstrData(5))
                    End If
                End If
                If lstrData.Length >= 7 Then
                    If lstrData(6).Trim.Length > 0 Then
                        lintMCXCount = CInt(lstrData(6))
                    End If
                End If
                ' GetLength(0) of a one-dimensional array equals Length, so these checks work like
                ' the ones above.
                If lstrData.GetLength(0) >= 8 Then
                    If lstrData(7).Trim.Length > 0 Then
                        lintBSEFO = CInt(lstrData(7))
                    End If
                End If
                If lstrData.GetLength(0) >= 9 Then
                    If lstrData(8).Trim.Length > 0 Then
                        lintZALVITROCurrencyCount = CInt(lstrData(8))
                    End If
                End If
                If lstrData.GetLength(0) >= 10 Then
                    If lstrData(9).Trim.Length > 0 Then
                        lintNSECurrencyCount = CInt(lstrData(9))
                    End If
                End If
                If lstrData.GetLength(0) >= 11 Then
                    If lstrData(10).Trim.Length > 0 Then
                        lintGBOTContractsCount = CInt(lstrData(10))
                    End If
                End If
                If lstrData.GetLength(0) >= 12 Then
                    If lstrData(11).Trim.Length > 0 Then
                        lintMCXCurrencyCount = CInt(lstrData(11))
                    End If
                End If

                If lstrData.GetLength(0) >= 13 Then
                    If lstrData(12).Trim.Length > 0 Then
                        lintNTACurrencyContractsCount = CInt(lstrData(12))
                    End If
                End If


                ' When every count is 0 the user is told there is nothing to download and no write
                ' runs.
                If lintSecurityCount > 0 OrElse lintConCount > 0 OrElse lintNCDEXCount > 0 OrElse lintNMCECount > 0 _
                    OrElse lintMCXCount > 0 OrElse lintBSEFO > 0 OrElse lintZALVITROCurrencyCount > 0 _
                    OrElse lintNSECurrencyCount > 0 OrElse lintGBOTContractsCount > 0 OrElse lintMCXCurrencyCount > 0 _
                    OrElse lintNTACurrencyContractsCount > 0 Then
                    ' The summary names each nonzero section in header order, each entry followed
                    ' by a comma, so counts of 3 securities and 2 contracts read 3  Securities , 2
                    ' NSEContracts ,  to be downloaded.
                    Dim objstrbuild As New System.Text.StringBuilder
                    If lintSecurityCount > 0 Then
                        objstrbuild.Append(lintSecurityCount & "  Securities , ")
                    End If
                    If lintConCount > 0 Then
                        ' Rows for the Contracts table are labelled NSEContracts in the summary.
                        objstrbuild.Append(lintConCount & "  NSEContracts , ")
                    End If
                    If lintNCDEXCount > 0 Then
                        objstrbuild.Append(lintNCDEXCount & "  NCDEXContracts , ")
                    End If
                    If lintNMCECount > 0 Then
                        objstrbuild.Append(lintNMCECount & "  NMCEContracts , ")
                    End If
                    If lintMCXCount > 0 Then
                        objstrbuild.Append(lintMCXCount & "  MCXContracts , ")
                    End If
                    If lintBSEFO > 0 Then
                        objstrbuild.Append(lintBSEFO & "  ZALVITROContractsCount , ")
                    End If
                    If lintZALVITROCurrencyCount > 0 Then
                        objstrbuild.Append(lintZALVITROCurrencyCount & "  ZALVITROCurrencyCount , ")
                    End If
                    If lintNSECurrencyCount > 0 Then
                        objstrbuild.Append(lintNSECurrencyCount & "  NSECurrencyCount , ")
                    End If
                    If lintGBOTContractsCount > 0 Then
                        objstrbuild.Append(lintGBOTContractsCount & "  GBOTContractsCount , ")
                    End If
                    If lintMCXCurrencyCount > 0 Then
                        objstrbuild.Append(lintMCXCurrencyCount & "  MCXCurrencyCount , ")
                    End If
                    If lintNTACurrencyContractsCount > 0 Then
                        objstrbuild.Append(lintNTACurrencyContractsCount & "  NTACurrencyCount , ")
                    End If

                    ' Only a Yes answer writes anything; No ends the method without a log entry.
                    ' The counts are passed in header order, which is the order
                    ' DeltaDownload_Securities_Contracts walks the records in.
                    If CommonDialog.MyMessage.Show(objstrbuild.ToString & " to be downloaded." & vbCrLf & "Do you want to download it now?", MY_TITLE, MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                        DeltaDownload_Securities_Contracts(lstrHttpResult, lintSecurityCount, lintConCount, _
                                                           lintNCDEXCount, lintNMCECount, lintMCXCount, lintBSEFO, _
                                                           lintZALVITROCurrencyCount, lintNSECurrencyCount, lintGBOTContractsCount, lintMCXCurrencyCount, lintNTACurrencyContractsCount)
                    End If
                Else
                    CommonDialog.MyMessage.Show("No Records to download ", MY_TITLE, MY_TITLE, CustomDialogIcons.Information)
                End If
            End If
        Catch ex As Exception
            WriteLog(ex.Message)
        End Try

    End Sub


#End Region

#Region "ENUMS"

    ''' <summary>
    ''' Member order matches the request slots filled in DeltaDownloadSecuritiesAndContracts, with
    ''' NMCE at 2 and NCDEX at 3, and Size equals 11, the number of tables.
    ''' </summary>
    Private Enum Tables
        Securities
        Contracts
        NMCEContracts
        NCDEXContracts
        MCXContracts
        ZALVITROContracts
        ZALVITROCurrencyContracts
        NSECurrencyContracts
        GBOTContracts
        MCXCurrencyContracts
        NTACurrencyContracts
        Size
    End Enum

    ''' <summary>
    ''' Field positions of a Securities record after splitting on commas. SCID at 0 is also what the
    ''' delta lookup reads as field 0, and the fourteen members match the fourteen columns of the
    ''' Securities INSERT.
    ''' </summary>
    Private Enum Securities
        SCID
        SCSymbol
        SCSeries
        SCCompanyName
        BSCScripCode
        NSCToken
        BSCBoardLot
        NSCBoardLotQuantity
        BSCTickSize
        NSCTickSize
        BSCScriptId
        BSCScriptName
        BSCGroupName
        SCSequenceId
    End Enum

    ''' <summary>
    ''' Positions of a Contracts record, from NCNID at 0 to NCNSequenceId at 14; the Contracts
    ''' INSERT lists its columns in this same order.
    ''' </summary>
    Private Enum Contracts
        NCNID
        NCNToken
        NCNInstrumentName
        NCNSymbol
        NCNExpiryDate
        DisplayExpiryDate
        NCNStrikePrice
        NCNOptionType
        NCNBoardLotQuantity
        NCNTickSize
        NCNName
        NCNExerciseStartDate
        NCNExerciseEndDate
        NCNSCID
        NCNSequenceId
    End Enum

    ''' <summary>
    ''' Twenty positions; the NCDEX INSERT lists its columns in exactly this order, from ID at 0 to
    ''' SequenceId at 19.
    ''' </summary>
    Private Enum NCDEXContracts
        ID
        Token
        InstrumentName
        Symbol
        ExpiryDate
        DisplayExpiryDate
        StrikePrice
        OptionType
        BoardLotQuantity
        TickSize
        Name
        ExerciseStartDate
        ExerciseEndDate
        PriceNumerator
        PriceDenominator
        PriceUnit
        QuantityUnit
        DeliveryUnit
        DeliveryLotQuantity
        SequenceId
    End Enum

    ''' <summary>
    ''' Twenty positions for an NMCE record, with NMID at 0 as the lookup key; the NMCE INSERT
    ''' follows this order.
    ''' </summary>
    Private Enum NMCEContracts
        ID
        Token
        InstrumentType
        ProductType
        AssetCode
        ExpiryDate
        DisplayExpiryDate
        ContractMonth
        StrikePrice
        CallPut
        OptionStyle
        StartDate
        MarketLot
        CeilingDepth
        SeriesName
        SeriesCode
        PQFactor
        TradingUnit
        TickSize
        SequenceId
    End Enum

    ''' <summary>
    ''' MCX records put SequenceId at field 1 and Token at field 3, so the record order differs from
    ''' the MCX INSERT column order; the builders look every value up by name, so only these
    ''' positions have to match the server's record.
    ''' </summary>
    Private Enum MCXContracts
        ID
        SequenceId
        InstrumentName
        Token
        UnderlyingAsset
        ContractCode
        StrikePrice
        OptionType
        ExpiryDate
        DisplayExpiryDate
        ContractDescription
        QuotationUnit
        QuotationMetric
        BoardLot
        PriceTick
    End Enum

    ''' <summary>
    ''' Field positions of a ZALVITRO record, read by the ZALVITRO builders.
    ''' </summary>
    Private Enum BSEFO
        ID
        Token
        InstrumentType
        ProductType
        AssetCode
        ExpiryDate
        DisplayExpiryDate
        ContractMonth
        StrikePrice
        CallPut
        OptionStyle
        StartDate
        MarketLot
        CeilingDepth
        SeriesName
        SeriesCode
        PQFactor
        TradingUnit
        TickSize
        SequenceId
    End Enum

    ''' <summary>
    ''' Field positions of a ZALVITRO currency record. The NTA currency builders read their records with
    ''' these same positions.
    ''' </summary>
    Private Enum ZALVITROCurrency
        ID
        SequenceId
        Token
        InstrumentType
        ProductType
        AssetCode
        ExpiryDate
        DisplayExpiryDate
        ContractMonth
        StrikePrice
        CallPut
        OptionStyle
        StartDate
        MarketLot
        CeilingDepth
        SeriesName
        SeriesCode
        PQfactor
        ''' <summary>
        ''' ExpirationTime at 18 goes through SqlNumber in the UPDATE builders and is quoted text in
        ''' the INSERT builders, for both tables that read this enum.
        ''' </summary>
        ExpirationTime
        TickSize
    End Enum

    ''' <summary>
    ''' NSE currency layout: ID, SequenceId and Token first, then the contract fields; the NSE
    ''' currency INSERT lists its thirteen columns in this same order.
    ''' </summary>
    Private Enum NSECurrency
        ID
        SequenceId
        Token
        InstrumentType
        Symbol
        ExpiryDate
        DisplayExpiryDate
        StrikePrice
        OptionType
        BoadLotQty
        TickSize
        ExerciseStartDate
        ExerciseEndDate
    End Enum

    ''' <summary>
    ''' The same fifteen positions as MCXContracts, so a GBOT record and an MCX record are laid out
    ''' alike.
    ''' </summary>
    Private Enum GBOTContracts
        ID
        SequenceId
        InstrumentName
        Token
        UnderlyingAsset
        ContractCode
        StrikePrice
        OptionType
        ExpiryDate
        DisplayExpiryDate
        ContractDescription
        QuotationUnit
        QuotationMetric
        BoardLot
        PriceTick
    End Enum

    ''' <summary>
    ''' The MCX layout with PQFactor added at 15, giving sixteen positions.
    ''' </summary>
    Private Enum MCXCurrency
        ID
        SequenceId
        InstrumentName
        Token
        UnderlyingAsset
        ContractCode
        StrikePrice
        OptionType
        ExpiryDate
        DisplayExpiryDate
        ContractDescription
        QuotationUnit
        QuotationMetric
        BoardLot
        PriceTick
        PQFactor
    End Enum


#End Region

End Class
