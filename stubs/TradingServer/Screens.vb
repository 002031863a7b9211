' Part of the trading-server stand-in: the screens download. At start it writes files/<SCREENS_FILE>
' (default Screens.zip), a zip holding Screens.db (the name the client opens), a SQLite database of the
' screens' column definitions in data/screens.txt: one Screens row per screen id and its fields in ScreenFields,
' which the client's lists read for each column's caption, data type, width and position. Beside it goes
' UserScreenFields.db, the empty store of the users' column choices (table UserScreenFields) that the client
' copies into each user's folder on first use, and the column list file of each book that keeps its columns in a text file
' (netpositioncollist.txt: "name,position,width,1" per shown column, joined by "|"), from the same definitions.
' A screen's own line (id, form, name) gives ScreenId.txt ("id,name" a line, the screen fields form's screen
' list) and the FormMaster rows of UserScreenFields.db (the screens the colour settings list), beside an empty
' ColorInfo table for the users' colour rules. PreEditUserScreenField and EditUserScreenFields list and keep
' each user's column choice of a screen (HiddenColumns gives the books the columns the user took off).
' The market-watch columns of data/mwfields.txt become the fields of the arbitrage market watch screen (20) in
' Screens.db, numbered after the screens' fields, and UserScreenFields.db carries the local market watch tables
' (MarketWatch, MarketWatchFields, MarketWatchTokens) with the 'Default' template watch of one leg whose fields are
' the default (checked) columns, which the program copies when it creates a market watch (TemporaryMW).
Imports System.IO
Imports System.IO.Compression
Imports Finisar.SQLite

Namespace TradingServer

    Public Module Screens

        ''' <summary>The books whose columns the client keeps in a text file, by screen id (the client's frmScreenFields.GetBookFileNameForScreen).</summary>
        Private ReadOnly mobjColumnListFiles As New Dictionary(Of Integer, String) From {{Constants.ScreenConstants.SCREEN_LIST_NETPOSITION, "netpositioncollist.txt"}}

        ''' <summary>The screens of data/screens.txt, a line of three fields each: {ScreenId, FormName, Name}.</summary>
        Public ReadOnly Headers As New List(Of String())
        ''' <summary>The screens' fields: {SFId (numbered from 1 in the file's order), ScreenId, Name, Caption, DataType, Width, Position, Type}.</summary>
        Public ReadOnly Fields As New List(Of String())
        ''' <summary>The market-watch columns of data/mwfields.txt: {FieldId, Name, PositionInMessage, DataType, Width, Alignment, Default}.</summary>
        Public ReadOnly MarketWatchFields As New List(Of String())

        Public Sub Load(ByVal pstrFolder As String)
            Dim lstrDefinitions As String = Path.Combine(pstrFolder, "screens.txt")
            If Not File.Exists(lstrDefinitions) Then Return
            For Each lstrLine As String In File.ReadAllLines(lstrDefinitions)
                If lstrLine.Trim.Length = 0 OrElse lstrLine.StartsWith("#") Then Continue For
                Dim f() As String = Array.ConvertAll(lstrLine.Split("|"c), Function(s) s.Trim)
                If f.Length = 3 Then
                    Headers.Add(f)
                Else
                    Fields.Add({CStr(Fields.Count + 1), f(0), f(1), f(2), f(3), f(4), f(5), f(6)})
                End If
            Next
            Dim lstrMarketWatchFields As String = Path.Combine(pstrFolder, "mwfields.txt")
            If Not File.Exists(lstrMarketWatchFields) Then Return
            For Each lstrLine As String In File.ReadAllLines(lstrMarketWatchFields)
                If lstrLine.Trim.Length > 0 AndAlso Not lstrLine.StartsWith("#") Then MarketWatchFields.Add(Array.ConvertAll(lstrLine.Split("|"c), Function(s) s.Trim))
            Next
        End Sub

        Public Sub Build(ByVal pstrFilesFolder As String)
            Dim lstrZip As String = Path.Combine(pstrFilesFolder, Setting("SCREENS_FILE", "Screens.zip"))
            If File.Exists(lstrZip) OrElse (Headers.Count = 0 AndAlso Fields.Count = 0) Then Return
            Directory.CreateDirectory(pstrFilesFolder)
            Dim lstrDb As String = Path.Combine(Path.GetTempPath(), "screens" & Guid.NewGuid().ToString("N") & ".db")
            Dim lobjConnection As New SQLiteConnection("Data Source=" & lstrDb & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            Execute(lobjConnection, "CREATE TABLE " & Constants.General.TABLE_SCREENS & " (SCRId INTEGER, SCRTables VARCHAR(100), SCRWhereClause VARCHAR(200), SCRSUMMARYTYPE INTEGER, SCRRowState INTEGER)")
            Execute(lobjConnection, "CREATE TABLE " & Constants.General.TABLE_SCREEN_FIELDS & " (SFId INTEGER, SFScrId INTEGER, SFName VARCHAR(60), SFDisplayName VARCHAR(60), SFDataType INTEGER, SFType INTEGER, SFWidth INTEGER, SFPrecision INTEGER, SFPosition INTEGER, SFField1 VARCHAR(20), SFField3 VARCHAR(20), SFField4 VARCHAR(20), SFAggregateFunction VARCHAR(20), SFRowState INTEGER)")
            Dim lobjScreenIds As New List(Of Integer)
            Dim lobjColumnLists As New Dictionary(Of Integer, List(Of String))
            For Each h As String() In Headers
                If Not lobjScreenIds.Contains(CInt(h(0))) Then lobjScreenIds.Add(CInt(h(0)))
            Next
            For Each f As String() In Fields
                Dim lintScreenId As Integer = CInt(f(1))
                If Not lobjScreenIds.Contains(lintScreenId) Then lobjScreenIds.Add(lintScreenId)
                If mobjColumnListFiles.ContainsKey(lintScreenId) Then
                    If Not lobjColumnLists.ContainsKey(lintScreenId) Then lobjColumnLists(lintScreenId) = New List(Of String)
                    lobjColumnLists(lintScreenId).Add(f(3) & "," & lobjColumnLists(lintScreenId).Count & "," & f(5) & ",1")
                End If
                Execute(lobjConnection, "INSERT INTO " & Constants.General.TABLE_SCREEN_FIELDS & " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, '', '', '', '', 1)",
                        CInt(f(0)), lintScreenId, f(2), f(3), CInt(f(4)), CInt(f(7)), CInt(f(5)), If(CInt(f(4)) = 3, 2, 0), CInt(f(6)))
            Next
            ' The market-watch columns, screen 20: SFPosition is the column's field in the quote (61), SFType its alignment and default flags.
            For Each m As String() In MarketWatchFields
                Execute(lobjConnection, "INSERT INTO " & Constants.General.TABLE_SCREEN_FIELDS & " VALUES (@p0, @p1, @p2, @p2, @p3, @p4, @p5, 0, @p6, '', '', '', '', 1)",
                        Fields.Count + CInt(m(0)), Constants.ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH, m(1), CInt(m(3)), CInt("0" & If(m(5) = "2", "1", "0") & "01" & m(6)), CInt(m(4)), CInt(m(2)))
            Next
            If MarketWatchFields.Count > 0 AndAlso Not lobjScreenIds.Contains(Constants.ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH) Then lobjScreenIds.Add(Constants.ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH)
            For Each lintScreenId As Integer In lobjScreenIds
                Execute(lobjConnection, "INSERT INTO " & Constants.General.TABLE_SCREENS & " VALUES (@p0, '', '', 0, 1)", lintScreenId)
            Next
            lobjConnection.Close()
            Dim lstrUserDb As String = Path.Combine(Path.GetTempPath(), "userscreenfields" & Guid.NewGuid().ToString("N") & ".db")
            lobjConnection = New SQLiteConnection("Data Source=" & lstrUserDb & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            Execute(lobjConnection, "CREATE TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS & " (USFId INTEGER, USFUsId INTEGER, USFModeId INTEGER, USFScrId INTEGER, USFSfId INTEGER, USFPosition INTEGER, USFCreatedBy INTEGER, USFCreatedAt VARCHAR(30), USFLastUpdatedBy INTEGER, USFLastUpdatedAt VARCHAR(30), USFField1 VARCHAR(20), USFField2 VARCHAR(20), USFField3 VARCHAR(20), USFField4 VARCHAR(20), USFRowState INTEGER)")
            ' The colour settings' tables (018 FormMaster and ColorInfo): one form per screen, no rules yet.
            Execute(lobjConnection, "CREATE TABLE FormMaster (Id INTEGER, Name VARCHAR(60), Description VARCHAR(100))")
            For Each h As String() In Headers
                Execute(lobjConnection, "INSERT INTO FormMaster VALUES (@p0, @p1, @p2)", CInt(h(0)), h(1), h(2))
            Next
            ' The local market watches (005 LocalMarketWatch) and the 'Default' template that TemporaryMW copies.
            Execute(lobjConnection, "CREATE TABLE MarketWatch (MWId INTEGER, MWUsId INTEGER, MWName VARCHAR(60), MWSegmentId INTEGER, MWFormat INTEGER, MWNoOfLegs INTEGER, MWSortType INTEGER, MWSortFrequency INTEGER, MWCreatedBy INTEGER, MWCreatedAt VARCHAR(30), MWLastUpdatedBy INTEGER, MWLastUpdatedAt VARCHAR(30), MWField1 INTEGER, MWField2 VARCHAR(30), MWField3 VARCHAR(20), MWField4 VARCHAR(20), MWRowState INTEGER, MWType VARCHAR(20), MWAdmin VARCHAR(20))")
            Execute(lobjConnection, "CREATE TABLE MarketWatchFields (MWFId INTEGER, MWFMwId INTEGER, MWFFieldId INTEGER, MWFLegId INTEGER, MWFFMId INTEGER, MWFSortSequence INTEGER, MWFSortOrder INTEGER, MWFPosition INTEGER, MWFCreatedBy INTEGER, MWFCreatedAt VARCHAR(30), MWFLastUpdatedBy INTEGER, MWFLastUpdatedAt VARCHAR(30), MWFField1 INTEGER, MWFField2 VARCHAR(30), MWFField3 VARCHAR(20), MWFField4 VARCHAR(20), MWFRowState INTEGER)")
            Execute(lobjConnection, "CREATE TABLE MarketWatchTokens (MWTId INTEGER, MWTMwId INTEGER, MWTRowNo INTEGER, MWTLegId INTEGER, MWTExId INTEGER, MWTSegmentId INTEGER, MWTToken INTEGER, MWTMwNseToken INTEGER, MWTMwBSEToken INTEGER, MWTCreatedBy INTEGER, MWTCreatedAt VARCHAR(30), MWTLastUpdatedBy INTEGER, MWTLastUpdatedAt VARCHAR(30), MWTField1 INTEGER, MWTField2 VARCHAR(30), MWTField3 VARCHAR(20), MWTField4 VARCHAR(20), MWTRowState INTEGER)")
            Dim lstrNow As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
            Execute(lobjConnection, "INSERT INTO MarketWatch VALUES (1, 0, 'Default', 0, 0, 1, 2, -1, 0, @p0, 0, @p0, 0, NULL, '', '^0^0', 1, '1', '')", lstrNow)
            For Each m As String() In MarketWatchFields.FindAll(Function(x) x(6) = "1")
                Execute(lobjConnection, "INSERT INTO MarketWatchFields VALUES (@p0, 1, @p1, 0, 0, 0, 0, @p0, 0, @p2, 0, @p2, 0, NULL, @p3, '', 1)",
                        MarketWatchFields.FindAll(Function(x) x(6) = "1").IndexOf(m) + 1, Fields.Count + CInt(m(0)), lstrNow, m(4))
            Next
            Execute(lobjConnection, "CREATE TABLE ColorInfo (Id INTEGER, FormId VARCHAR(20), Description VARCHAR(100), ColumnIdentifier VARCHAR(60), CompareValue VARCHAR(60), CompareCondition VARCHAR(20), BackColor VARCHAR(20), ForeColor VARCHAR(20), Font VARCHAR(100), ControlName VARCHAR(60), Priority INTEGER, ColumnId VARCHAR(10), ShowInfo VARCHAR(10), IsListView VARCHAR(10))")
            lobjConnection.Close()
            Using lobjZip As ZipArchive = ZipFile.Open(lstrZip, ZipArchiveMode.Create)
                lobjZip.CreateEntryFromFile(lstrDb, Constants.General.DATABASE_SCREENS & ".db")
                lobjZip.CreateEntryFromFile(lstrUserDb, Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db")
                Using lobjWriter As New StreamWriter(lobjZip.CreateEntry("ScreenId.txt").Open())
                    For Each h As String() In Headers
                        lobjWriter.WriteLine(h(0) & "," & h(2))
                    Next
                End Using
                For Each lobjList As KeyValuePair(Of Integer, List(Of String)) In lobjColumnLists
                    Using lobjWriter As New StreamWriter(lobjZip.CreateEntry(mobjColumnListFiles(lobjList.Key)).Open())
                        lobjWriter.WriteLine(String.Join("|", lobjList.Value))
                    End Using
                Next
            End Using
            File.Delete(lstrDb)
            File.Delete(lstrUserDb)
        End Sub

        ''' <summary>The user's kept columns of a screen (table "userscreenfield": USFUsId, USFScrId, USFSfId, USFPosition, USFField3 the width), by position.</summary>
        Private Function Chosen(ByVal pstrUserId As String, ByVal pstrScreenId As String) As List(Of Dictionary(Of String, String))
            Dim lobjRows As List(Of Dictionary(Of String, String)) = Store.GetTable("userscreenfield").Rows.FindAll(Function(r) r("USFUsId") = pstrUserId AndAlso r("USFScrId") = pstrScreenId)
            lobjRows.Sort(Function(a, b) CInt(Market.Dec(a("USFPosition"))).CompareTo(CInt(Market.Dec(b("USFPosition")))))
            Return lobjRows
        End Function

        ''' <summary>A flag of a field's type ("00011": exchange, alignment, hidden, removable, default), counted from its end as the client's SFTypePosition does.</summary>
        Private Function Flag(ByVal pstrType As String, ByVal pintFromEnd As Integer) As Boolean
            Return pstrType.Length > pintFromEnd AndAlso pstrType(pstrType.Length - 1 - pintFromEnd) = "1"c
        End Function

        ''' <summary>
        ''' PreEditUserScreenField: a record per field of the screen (USFScrId) as the screen fields form reads it: the user-screen-field
        ''' columns (USFId .. USFRowState, the width in USFField3), then caption, removable (Y/N) and shown (Y/N). Shown are the user's
        ''' kept columns, first in their order; with none kept, or SETDEFAULT=Y, the fields whose type has the default flag.
        ''' </summary>
        Public Function PreEdit(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lstrScreenId As String = pobjParams.Exact(Constants.UserScreenFieldBean.f_ScrId)
            SyncLock Store.Tables
                Dim lobjChosen As List(Of Dictionary(Of String, String)) = Chosen(pobjSession.UserId, lstrScreenId)
                If pobjParams.Exact("SETDEFAULT") = "Y" Then lobjChosen.Clear()
                Dim lobjFields As List(Of String()) = Fields.FindAll(Function(f) f(1) = lstrScreenId)
                If lobjFields.Count = 0 Then Return Reply.Fail("No fields are defined for screen " & lstrScreenId)
                Dim lobjRecords As New List(Of String)
                For Each lobjRow As Dictionary(Of String, String) In lobjChosen
                    Dim f() As String = lobjFields.Find(Function(x) x(0) = lobjRow("USFSfId"))
                    If f IsNot Nothing Then lobjRecords.Add(FieldRecord(f, pobjSession.UserId, lobjRow("Id"), lobjRow("USFPosition"), lobjRow("USFField3"), True))
                Next
                For Each f As String() In lobjFields
                    If lobjChosen.Exists(Function(r) r("USFSfId") = f(0)) Then Continue For
                    lobjRecords.Add(FieldRecord(f, pobjSession.UserId, "", f(6), f(5), lobjChosen.Count = 0 AndAlso Flag(f(7), 0)))
                Next
                lobjRecords.Insert(0, "0|Screen fields|" & lobjRecords.Count)
                Return String.Join("~", lobjRecords)
            End SyncLock
        End Function

        Private Function FieldRecord(ByVal f() As String, ByVal pstrUserId As String, ByVal pstrId As String, ByVal pstrPosition As String, ByVal pstrWidth As String, ByVal pblnShown As Boolean) As String
            Return String.Join("|", pstrId, pstrUserId, CStr(Constants.ScreenConstants.MODE_THICK_CLIENT), f(1), f(0), pstrPosition, "", "", "", "", "", "", pstrWidth, "", "1",
                               Reply.Clean(f(3)), If(Flag(f(7), 1), "Y", "N"), If(pblnShown, "Y", "N"))
        End Function

        ''' <summary>
        ''' EditUserScreenFields: ROWCOUNT rows of the user-screen-field columns, each name followed by the row's number. A row with a
        ''' field (USFSfId) is kept with its position and width; a row with only its USFId takes that kept column off.
        ''' </summary>
        Public Function Edit(ByVal pobjParams As Params, ByVal pobjSession As Session) As String
            Dim lintRows As Integer = CInt(Market.Dec(pobjParams.Exact(Constants.ScreenConstants.PARAMROWCOUNT)))
            SyncLock Store.Tables
                Dim lobjTable As Table = Store.GetTable("userscreenfield")
                For lintI As Integer = 0 To lintRows - 1
                    Dim lstrId As String = pobjParams.Exact(Constants.UserScreenFieldBean.f_Id & lintI)
                    Dim lstrScreenId As String = pobjParams.Exact(Constants.UserScreenFieldBean.f_ScrId & lintI)
                    Dim lstrFieldId As String = pobjParams.Exact(Constants.UserScreenFieldBean.f_SfId & lintI)
                    Dim lobjRow As Dictionary(Of String, String) = lobjTable.Rows.Find(Function(r) r("USFUsId") = pobjSession.UserId AndAlso
                        ((lstrId <> "" AndAlso r("Id") = lstrId) OrElse (lstrFieldId <> "" AndAlso r("USFScrId") = lstrScreenId AndAlso r("USFSfId") = lstrFieldId)))
                    If lstrFieldId = "" Then
                        If lobjRow IsNot Nothing Then lobjTable.Rows.Remove(lobjRow)
                        Continue For
                    End If
                    If lobjRow Is Nothing Then
                        lobjRow = lobjTable.Insert(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                            {"USFUsId", pobjSession.UserId}, {"USFScrId", lstrScreenId}, {"USFSfId", lstrFieldId}})
                    End If
                    lobjRow("USFPosition") = pobjParams.Exact(Constants.UserScreenFieldBean.f_Position & lintI)
                    lobjRow("USFField3") = pobjParams.Exact(Constants.UserScreenFieldBean.f_Field3 & lintI)
                Next
            End SyncLock
            Return Reply.Ok("Column Settings Successfully Saved")
        End Function

        ''' <summary>The columns (field names) of a screen the user took off: not kept, or kept at width 0; none while the user keeps none.</summary>
        Public Function HiddenColumns(ByVal pintScreenId As Integer, ByVal pstrUserId As String) As List(Of String)
            Dim lobjHidden As New List(Of String)
            SyncLock Store.Tables
                Dim lobjChosen As List(Of Dictionary(Of String, String)) = Chosen(pstrUserId, CStr(pintScreenId))
                If lobjChosen.Count = 0 Then Return lobjHidden
                For Each f As String() In Fields.FindAll(Function(x) x(1) = CStr(pintScreenId))
                    Dim lobjRow As Dictionary(Of String, String) = lobjChosen.Find(Function(r) r("USFSfId") = f(0))
                    If lobjRow Is Nothing OrElse Market.Dec(lobjRow("USFField3")) = 0 Then lobjHidden.Add(f(2))
                Next
            End SyncLock
            Return lobjHidden
        End Function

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
