' Drives clsFTP and frmDeltaDownload end to end against servers on the local machine. Archives
' made with clsFTP.Zip are served over HTTP, downloaded and unpacked into Application.StartupPath.
' Partial downloads are applied to a SQLite masters database. Recorder gathers clsFTP events and
' MessageCloser gathers message boxes, and the tests assert on what they collect. Downloading
' tests switch the process's current directory to a fresh work folder and restore it in Finally,
' since archives and old databases are handled relative to that directory. Unpacked files get
' unique names and are deleted afterwards.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Downloads
Imports ICSharpCode.SharpZipLib.Zip
Imports Xunit

Public Class DownloadsTests


    ''' <summary>A zip of one entry, made with the program's own Zip.</summary>
    Private Shared Function MakeZip(ByVal pstrFolder As String, ByVal pstrEntryName As String, ByVal pstrContent As String) As Byte()
        Dim lstrSource As String = Path.Combine(pstrFolder, pstrEntryName)
        Dim lstrZip As String = Path.Combine(pstrFolder, pstrEntryName & ".zip")
        File.WriteAllText(lstrSource, pstrContent)
        clsFTP.Zip(lstrSource, lstrZip, 1024)
        File.Delete(lstrSource)
        Return File.ReadAllBytes(lstrZip)
    End Function

    ''' <summary>
    ''' Collects clsFTP events: each status as "True|message" or "False|message", and each download
    ''' rate; the tests read the last rate (100 on success) and the first (-1 when FTP is refused).
    ''' </summary>
    Private Class Recorder
        Public Statuses As New List(Of String)
        Public Rates As New List(Of Integer)
        Public Sub New(ByVal pobjFtp As clsFTP)
            AddHandler pobjFtp.EShowDownLoadStatus, Sub(pblnStatus, pstrMsg, pstrFile) Statuses.Add(pblnStatus & "|" & pstrMsg)
            AddHandler pobjFtp.EShowDownLoadRate, Sub(pintRate, pstrBytes, pstrFile) Rates.Add(pintRate)
        End Sub
    End Class

    ''' <summary>
    ''' A fresh temporary folder per test, so the archives and old databases of one test never meet
    ''' another's.
    ''' </summary>
    Private Shared Function NewWorkFolder() As String
        Dim lstrFolder As String = Path.Combine(Path.GetTempPath(), "p10dl" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lstrFolder)
        Return lstrFolder
    End Function

    <Fact>
    Public Sub MastersArchiveIsDownloadedOverHttpAndUnpackedIntoTheProgramFolder()
        Dim lstrWork As String = NewWorkFolder()
        Dim lstrEntry As String = "p10masters" & Guid.NewGuid().ToString("N") & ".db"
        ' Unpacking goes to the program folder, not the current directory, so the expected file is
        ' looked up there.
        Dim lstrTarget As String = Path.Combine(Application.StartupPath, lstrEntry)
        Dim lstrOld As String = Directory.GetCurrentDirectory()
        Using lobjServer As New FileServer(New Dictionary(Of String, Byte()) From {{"Masters.zip", MakeZip(lstrWork, lstrEntry, "securities and contracts")}})
            Directory.SetCurrentDirectory(lstrWork)
            Try
                Dim lobjFtp As New clsFTP
                Dim lobjEvents As New Recorder(lobjFtp)

                ' The archive is fetched from the server's location, unpacked, and exactly one
                ' success status is raised.
                lobjFtp.HTTPDownload("Masters.zip", lobjServer.Location, Nothing)

                Assert.Equal("securities and contracts", File.ReadAllText(lstrTarget))
                Assert.Equal({"True|Master download Successfully"}, lobjEvents.Statuses)
                Assert.Equal(100, lobjEvents.Rates.Last())
            Finally
                ' The current directory is process-wide, so it is restored even when an assertion
                ' fails, and the unpacked file is removed.
                Directory.SetCurrentDirectory(lstrOld)
                File.Delete(lstrTarget)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RefusedFtpFallsBackToTheHttpLocation()
        Dim lstrWork As String = NewWorkFolder()
        Dim lstrEntry As String = "p10screens" & Guid.NewGuid().ToString("N") & ".db"
        Dim lstrTarget As String = Path.Combine(Application.StartupPath, lstrEntry)
        Dim lstrOld As String = Directory.GetCurrentDirectory()
        Using lobjServer As New FileServer(New Dictionary(Of String, Byte()) From {{"Screens.zip", MakeZip(lstrWork, lstrEntry, "screen fields")}})
            Directory.SetCurrentDirectory(lstrWork)
            Try
                Dim lobjFtp As New clsFTP
                Dim lobjEvents As New Recorder(lobjFtp)

                ' Nothing listens on this port, so the FTP request is refused.
                lobjFtp.downloadFileTroughFtp("127.0.0.1:" & FreePort(), "Screens.zip", "user", "secret", Nothing, lobjServer.Location)

                ' A first rate of -1 marks the failed FTP attempt; the file still arrives through
                ' the HTTP location given as the last argument.
                Assert.Equal(-1, lobjEvents.Rates.First())
                Assert.Equal("screen fields", File.ReadAllText(lstrTarget))
                Assert.Equal({"True|Master download Successfully"}, lobjEvents.Statuses)
            Finally
                Directory.SetCurrentDirectory(lstrOld)
                File.Delete(lstrTarget)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MissingFileOnTheServerIsReportedAndNothingIsSaved()
        Dim lstrWork As String = NewWorkFolder()
        Dim lstrOld As String = Directory.GetCurrentDirectory()
        ' The server holds no files, so every request for Masters.zip fails.
        Using lobjServer As New FileServer(New Dictionary(Of String, Byte()))
            Directory.SetCurrentDirectory(lstrWork)
            Try
                Dim lobjFtp As New clsFTP
                Dim lobjEvents As New Recorder(lobjFtp)

                lobjFtp.HTTPDownload("Masters.zip", lobjServer.Location, Nothing)

                ' A failed download gives a single False status with this message.
                Assert.Equal({"False|Script master could not download. Please verify connection settings"}, lobjEvents.Statuses)
                ' DownloadAnyFileTypeViaHTTP reports the same failure as False and leaves no
                ' Masters.zip in the current directory.
                Assert.False(clsFTP.DownloadAnyFileTypeViaHTTP("Masters.zip", lobjServer.Location, "", ""))
                Assert.False(File.Exists(Path.Combine(lstrWork, "Masters.zip")))
            Finally
                Directory.SetCurrentDirectory(lstrOld)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ArchiveEntryOutsideTheProgramFolderIsRefused()
        Dim lstrWork As String = NewWorkFolder()
        Dim lstrName As String = "p10escape" & Guid.NewGuid().ToString("N") & ".db"
        Dim lstrZip As String = Path.Combine(lstrWork, "bad.zip")
        ' The archive is built by hand so its one entry points to the parent of the folder it is
        ' unpacked into.
        Using lobjZip As New ZipOutputStream(File.Create(lstrZip))
            lobjZip.PutNextEntry(New ZipEntry("../" & lstrName))
            Dim lbytData As Byte() = Text.Encoding.ASCII.GetBytes("x")
            lobjZip.Write(lbytData, 0, lbytData.Length)
        End Using
        Dim lobjFtp As New clsFTP
        Dim lobjEvents As New Recorder(lobjFtp)
        Dim lobjRunning As New List(Of String)
        AddHandler lobjFtp.DownloadRunning, Sub(pblnStatus, pblnError) lobjRunning.Add(pblnStatus & "|" & pblnError)

        ' Unpacking raises DownloadRunning as (True, False) when it starts and (False, True) when
        ' it ends in an error; the entry must not appear one level above the program folder.
        lobjFtp.UnZip(lstrZip, "", 1024)

        Assert.Equal({"True|False", "False|True"}, lobjRunning)
        Assert.Equal({"False|Problem in unzipping the master file"}, lobjEvents.Statuses)
        Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(Application.StartupPath), lstrName)))
    End Sub


    <Fact>
    Public Sub ArchiveWithAFolderIsUnpackedWithTheFolder()
        Dim lstrFolder As String = "p10dir" & Guid.NewGuid().ToString("N")
        Dim lstrZip As String = Path.Combine(NewWorkFolder(), "folder.zip")
        Using lobjZip As New ZipOutputStream(File.Create(lstrZip))
            ' A folder entry and then a file inside it; the file must come out under the same
            ' folder name in the program folder.
            lobjZip.PutNextEntry(New ZipEntry(lstrFolder & "/"))
            lobjZip.PutNextEntry(New ZipEntry(lstrFolder & "/fields.db"))
            Dim lbytData As Byte() = Text.Encoding.ASCII.GetBytes("screen fields")
            lobjZip.Write(lbytData, 0, lbytData.Length)
        End Using
        Dim lobjFtp As New clsFTP
        Dim lobjEvents As New Recorder(lobjFtp)
        Try
            lobjFtp.UnZip(lstrZip, "", 1024)

            Assert.Equal({"True|Master download Successfully"}, lobjEvents.Statuses)
            Assert.Equal("screen fields", File.ReadAllText(Path.Combine(Application.StartupPath, lstrFolder, "fields.db")))
        Finally
            ' The folder is removed with its contents, and only if unpacking made it.
            If Directory.Exists(Path.Combine(Application.StartupPath, lstrFolder)) Then Directory.Delete(Path.Combine(Application.StartupPath, lstrFolder), True)
        End Try
    End Sub

    <Fact>
    Public Sub DialogDownloadsMastersAndScreensOverHttpKeepingTheOldDatabases()
        Dim lstrWork As String = NewWorkFolder()
        Dim lstrMasters As String = "p10m" & Guid.NewGuid().ToString("N") & ".db"
        Dim lstrScreens As String = "p10s" & Guid.NewGuid().ToString("N") & ".db"
        Dim lstrOld As String = Directory.GetCurrentDirectory()
        Using lobjServer As New FileServer(New Dictionary(Of String, Byte()) From {{"Masters.zip", MakeZip(lstrWork, lstrMasters, "masters")},
                                                                                  {"Screens.zip", MakeZip(lstrWork, lstrScreens, "screens")}})
            ' Old databases in the current directory, which the dialog is expected to keep as
            ' MastersOld.db and ScreensOld.db.
            Directory.SetCurrentDirectory(lstrWork)
            File.WriteAllText("Masters.db", "old masters")
            File.WriteAllText("Screens.db", "old screens")
            Try
                ' MessageCloser gathers the dialog's message boxes, and WaitFor(2) returns how
                ' many arrived: the masters message first, then the screens message.
                Using lobjMessages As New MessageCloser, lobjForm As New frmDeltaDownload(Nothing)
                    lobjForm.SetDownloadParameters("Masters.zip", "Screens.zip", "127.0.0.1", "", "user", "secret", lobjServer.Location, "", "")
                    lobjForm.Show()

                    ' True, True asks for both masters and screens, over HTTP.
                    lobjForm.DownloadScripts(True, True, frmDeltaDownload.DOWNLOAD_TYPE.Http)

                    Assert.Equal(2, lobjMessages.WaitFor(2))
                    Assert.True(lobjMessages.Messages(0).Contains("Successfully downloaded Securities/Contracts"), String.Join(" / ", lobjMessages.Messages))
                    Assert.True(lobjMessages.Messages(1).Contains("Successfully download ScreenFields"), String.Join(" / ", lobjMessages.Messages))
                    Assert.Equal("masters", File.ReadAllText(Path.Combine(Application.StartupPath, lstrMasters)))
                    Assert.Equal("screens", File.ReadAllText(Path.Combine(Application.StartupPath, lstrScreens)))
                    Assert.Equal("old masters", File.ReadAllText("MastersOld.db"))
                    Assert.Equal("old screens", File.ReadAllText("ScreensOld.db"))
                End Using
            Finally
                Directory.SetCurrentDirectory(lstrOld)
                File.Delete(Path.Combine(Application.StartupPath, lstrMasters))
                File.Delete(Path.Combine(Application.StartupPath, lstrScreens))
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Reads each security as "SCID|company name|sequence id", ordered by SCID, opening the file as
    ''' an existing database (New=False).
    ''' </summary>
    Private Shared Function ReadSecurities(ByVal pstrDatabase As String) As List(Of String)
        Dim lobjRows As New List(Of String)
        Using lobjRead As New Finisar.SQLite.SQLiteConnection("Data Source=" & pstrDatabase & ";New=False")
            lobjRead.Open()
            Dim lobjCmd As Finisar.SQLite.SQLiteCommand = lobjRead.CreateCommand()
            lobjCmd.CommandText = "SELECT SCID, SCCompanyName, SCSequenceId FROM Securities ORDER BY SCID"
            Dim lobjReader As Finisar.SQLite.SQLiteDataReader = lobjCmd.ExecuteReader()
            While lobjReader.Read()
                lobjRows.Add(lobjReader(0) & "|" & lobjReader(1) & "|" & lobjReader(2))
            End While
            lobjReader.Close()
        End Using
        Return lobjRows
    End Function

    <Fact>
    Public Sub PartialDownloadAddsTheNewSecuritiesToTheMastersDatabase()
        ' The delta download keeps the masters database beside the program's assemblies.
        Dim lstrDatabase As String = Path.Combine(Path.GetDirectoryName(GetType(clsFTP).Assembly.Location), Constants.General.DATABASE_MASTERS & ".db")
        ' The database is deleted and built afresh with one security, ID 1 with sequence id 4.
        File.Delete(lstrDatabase)
        Using lobjCreate As New Finisar.SQLite.SQLiteConnection("Data Source=" & lstrDatabase & ";New=True")
            lobjCreate.Open()
            Dim lobjCmd As Finisar.SQLite.SQLiteCommand = lobjCreate.CreateCommand()
            lobjCmd.CommandText = "CREATE TABLE Securities (SCID INTEGER, SCSymbol VARCHAR(32), SCSeries VARCHAR(8), SCCompanyName VARCHAR(64), BSCScripCode INTEGER, NSCToken INTEGER, " &
                                  "BSCBoardLot INTEGER, NSCBoardLotQuantity INTEGER, BSCTickSize NUMERIC, NSCTickSize NUMERIC, BSCScriptId VARCHAR(32), BSCScriptName VARCHAR(64), BSCGroupName VARCHAR(8), SCSequenceId INTEGER)"
            lobjCmd.ExecuteNonQuery()
            lobjCmd.CommandText = "INSERT INTO Securities VALUES (1, 'ACC', 'EQ', 'ACC OLD', 500410, 22, 1, 1, 5, 5, 'ACC', 'ACC', 'A', 4)"
            lobjCmd.ExecuteNonQuery()
        End Using
        Try
            ' One reply: a header, then two comma-separated records in the Securities column
            ' order; the form works through the connection the server hands out.
            Using lobjServer As New ReplyServer("0|2 new|2|0~1,ACC,EQ,ACC LTD,500410,22,1,1,5,5,ACC,ACC,A,7~2,ABB,EQ,ABB INDIA,500002,13,1,1,5,5,ABB,ABB,A,8"),
                  lobjMessages As New MessageCloser,
                  lobjForm As New frmDeltaDownload(lobjServer.Connect())
                lobjForm.Show()

                lobjForm.DownloadScripts(True, False, frmDeltaDownload.DOWNLOAD_TYPE.Partial)

                ' The question is answered Yes; the records are applied, then success is told.
                Assert.Equal(2, lobjMessages.WaitFor(2))
                Dim lobjRows As List(Of String) = ReadSecurities(lstrDatabase)

                Assert.Contains("2  Securities", lobjMessages.Messages(0))
                Assert.Contains("Successfully Downloaded", lobjMessages.Messages(1))
                ' The request carries the sequence id 4 of the one stored row. Record 1 of the
                ' reply replaces the old row (company name and sequence id become ACC LTD and 7)
                ' instead of being added again, and record 2 is added.
                Assert.Contains("sqlitesecuritiesid=4", lobjServer.Requests(0))
                Assert.Equal({"1|ACC LTD|7", "2|ABB INDIA|8"}, lobjRows)
            End Using
        Finally
            File.Delete(lstrDatabase)
        End Try
    End Sub

    <Fact>
    Public Sub PartialDownloadAddsANewContractOnce()
        Dim lstrDatabase As String = Path.Combine(Path.GetDirectoryName(GetType(clsFTP).Assembly.Location), Constants.General.DATABASE_MASTERS & ".db")
        ' Starts from an empty Contracts table.
        File.Delete(lstrDatabase)
        Using lobjCreate As New Finisar.SQLite.SQLiteConnection("Data Source=" & lstrDatabase & ";New=True")
            lobjCreate.Open()
            Dim lobjCmd As Finisar.SQLite.SQLiteCommand = lobjCreate.CreateCommand()
            lobjCmd.CommandText = "CREATE TABLE Contracts (NCNID INTEGER, NCNToken INTEGER, NCNInstrumentName VARCHAR(10), NCNSymbol VARCHAR(20), NCNExpiryDate INTEGER, DisplayExpiryDate VARCHAR(20), NCNStrikePrice INTEGER, " &
                                  "NCNOptionType VARCHAR(2), NCNBoardLotQuantity INTEGER, NCNTickSize INTEGER, NCNName VARCHAR(40), NCNExerciseStartDate VARCHAR(20), NCNExerciseEndDate VARCHAR(20), NCNSCID INTEGER, NCNSequenceId INTEGER)"
            lobjCmd.ExecuteNonQuery()
        End Using
        Try
            ' One contract record in the Contracts column order.
            Using lobjServer As New ReplyServer("0|1 new|0|1~11,35001,FUTIDX,NIFTY,1300000000,27 Jan 2011,-1,XX,50,5,NIFTY,0,0,0,9"),
                  lobjMessages As New MessageCloser,
                  lobjForm As New frmDeltaDownload(lobjServer.Connect())
                lobjForm.Show()

                lobjForm.DownloadScripts(True, False, frmDeltaDownload.DOWNLOAD_TYPE.Partial)

                Assert.Equal(2, lobjMessages.WaitFor(2))
                Using lobjRead As New Finisar.SQLite.SQLiteConnection("Data Source=" & lstrDatabase & ";New=False")
                    lobjRead.Open()
                    Dim lobjCmd As Finisar.SQLite.SQLiteCommand = lobjRead.CreateCommand()
                    ' Counting rows with NCNID 11 checks that the contract was stored exactly
                    ' once.
                    lobjCmd.CommandText = "SELECT COUNT(*) FROM Contracts WHERE NCNID = 11"
                    Assert.Equal(1, CInt(lobjCmd.ExecuteScalar()))
                End Using
            End Using
        Finally
            File.Delete(lstrDatabase)
        End Try
    End Sub
End Class
