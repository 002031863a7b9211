' Part of the trading-server stand-in: the screens download. At start it writes files/<SCREENS_FILE>
' (default Screens.zip), a zip holding Screens.db (the name the client opens), a SQLite database of the
' screens' column definitions in data/screens.txt: one Screens row per screen id and its fields in ScreenFields,
' which the client's lists read for each column's caption, data type, width and position. Beside it goes
' UserScreenFields.db, the empty store of the users' column choices (table UserScreenFields) that the client
' copies into each user's folder on first use, and the column list file of each book that keeps its columns in a text file
' (netpositioncollist.txt: "name,position,width,1" per shown column, joined by "|"), from the same definitions.
Imports System.IO
Imports System.IO.Compression
Imports Finisar.SQLite

Namespace TradingServer

    Public Module Screens

        ''' <summary>The books whose columns the client keeps in a text file, by screen id (the client's frmScreenFields.GetBookFileNameForScreen).</summary>
        Private ReadOnly mobjColumnListFiles As New Dictionary(Of Integer, String) From {{Constants.ScreenConstants.SCREEN_LIST_NETPOSITION, "netpositioncollist.txt"}}

        Public Sub Build(ByVal pstrFilesFolder As String)
            Dim lstrZip As String = Path.Combine(pstrFilesFolder, Setting("SCREENS_FILE", "Screens.zip"))
            Dim lstrDefinitions As String = Path.Combine(DataFolder, "screens.txt")
            If File.Exists(lstrZip) OrElse Not File.Exists(lstrDefinitions) Then Return
            Directory.CreateDirectory(pstrFilesFolder)
            Dim lstrDb As String = Path.Combine(Path.GetTempPath(), "screens" & Guid.NewGuid().ToString("N") & ".db")
            Dim lobjConnection As New SQLiteConnection("Data Source=" & lstrDb & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            Execute(lobjConnection, "CREATE TABLE " & Constants.General.TABLE_SCREENS & " (SCRId INTEGER, SCRTables VARCHAR(100), SCRWhereClause VARCHAR(200), SCRSUMMARYTYPE INTEGER, SCRRowState INTEGER)")
            Execute(lobjConnection, "CREATE TABLE " & Constants.General.TABLE_SCREEN_FIELDS & " (SFId INTEGER, SFScrId INTEGER, SFName VARCHAR(60), SFDisplayName VARCHAR(60), SFDataType INTEGER, SFType INTEGER, SFWidth INTEGER, SFPrecision INTEGER, SFPosition INTEGER, SFField1 VARCHAR(20), SFField3 VARCHAR(20), SFField4 VARCHAR(20), SFAggregateFunction VARCHAR(20), SFRowState INTEGER)")
            Dim lobjScreenIds As New List(Of Integer)
            Dim lobjColumnLists As New Dictionary(Of Integer, List(Of String))
            Dim lintId As Integer = 0
            For Each lstrLine As String In File.ReadAllLines(lstrDefinitions)
                If lstrLine.Trim.Length = 0 OrElse lstrLine.StartsWith("#") Then Continue For
                Dim f() As String = lstrLine.Split("|"c)
                Dim lintScreenId As Integer = CInt(f(0))
                If Not lobjScreenIds.Contains(lintScreenId) Then
                    lobjScreenIds.Add(lintScreenId)
                    Execute(lobjConnection, "INSERT INTO " & Constants.General.TABLE_SCREENS & " VALUES (@p0, '', '', 0, 1)", lintScreenId)
                End If
                If mobjColumnListFiles.ContainsKey(lintScreenId) Then
                    If Not lobjColumnLists.ContainsKey(lintScreenId) Then lobjColumnLists(lintScreenId) = New List(Of String)
                    lobjColumnLists(lintScreenId).Add(f(2).Trim & "," & lobjColumnLists(lintScreenId).Count & "," & f(4).Trim & ",1")
                End If
                lintId += 1
                Execute(lobjConnection, "INSERT INTO " & Constants.General.TABLE_SCREEN_FIELDS & " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, '', '', '', '', 1)",
                        lintId, lintScreenId, f(1).Trim, f(2).Trim, CInt(f(3)), CInt(f(6)), CInt(f(4)), If(CInt(f(3)) = 3, 2, 0), CInt(f(5)))
            Next
            lobjConnection.Close()
            Dim lstrUserDb As String = Path.Combine(Path.GetTempPath(), "userscreenfields" & Guid.NewGuid().ToString("N") & ".db")
            lobjConnection = New SQLiteConnection("Data Source=" & lstrUserDb & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            Execute(lobjConnection, "CREATE TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS & " (USFId INTEGER, USFUsId INTEGER, USFModeId INTEGER, USFScrId INTEGER, USFSfId INTEGER, USFPosition INTEGER, USFCreatedBy INTEGER, USFCreatedAt VARCHAR(30), USFLastUpdatedBy INTEGER, USFLastUpdatedAt VARCHAR(30), USFField1 VARCHAR(20), USFField2 VARCHAR(20), USFField3 VARCHAR(20), USFField4 VARCHAR(20), USFRowState INTEGER)")
            lobjConnection.Close()
            Using lobjZip As ZipArchive = ZipFile.Open(lstrZip, ZipArchiveMode.Create)
                lobjZip.CreateEntryFromFile(lstrDb, Constants.General.DATABASE_SCREENS & ".db")
                lobjZip.CreateEntryFromFile(lstrUserDb, Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db")
                For Each lobjList As KeyValuePair(Of Integer, List(Of String)) In lobjColumnLists
                    Using lobjWriter As New StreamWriter(lobjZip.CreateEntry(mobjColumnListFiles(lobjList.Key)).Open())
                        lobjWriter.WriteLine(String.Join("|", lobjList.Value))
                    End Using
                Next
            End Using
            File.Delete(lstrDb)
            File.Delete(lstrUserDb)
        End Sub

        Private Sub Execute(ByVal pobjConnection As SQLiteConnection, ByVal pstrSql As String, ParamArray pobjValues() As Object)
            Dim lobjCommand As SQLiteCommand = pobjConnection.CreateCommand()
            lobjCommand.CommandText = pstrSql
            For lintI As Integer = 0 To pobjValues.Length - 1
                Dim lobjParameter As Data.Common.DbParameter = lobjCommand.CreateParameter()
                lobjParameter.ParameterName = "@p" & lintI
                lobjParameter.Value = pobjValues(lintI)
                lobjCommand.Parameters.Add(lobjParameter)
            Next
            lobjCommand.ExecuteNonQuery()
        End Sub
    End Module

End Namespace
