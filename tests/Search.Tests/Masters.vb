Imports System.IO
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports Utilities.UtilitiesHelper

' The masters connection and the exchange tables are shared by the program, so the test classes run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A small masters file the search tests make: four NSE derivative contracts on two expiries and
''' two MCX commodity contracts, read through the field-name map UtilityScript seeds itself, and
''' the exchange tables the login would hand the program (NSE equity and derivatives, MCX
''' commodities and currency).
''' </summary>
Public Class Masters
    Implements IDisposable

    Private ReadOnly mstrFile As String = Path.Combine(Path.GetTempPath(), "searchmasters" & Guid.NewGuid().ToString("N") & ".db")

    ' The screens database and the seed of the users' column store the login downloads beside the program;
    ' with no fields listed for the search screen, its list takes every column as text.
    Private ReadOnly mstrScreens As String() = {Path.Combine(Application.StartupPath, "Screens.db"), Path.Combine(Application.StartupPath, "UserScreenFields.db")}

    Public Sub New()
        For Each lstrFile As String In mstrScreens
            Using lobjScreens As New SQLiteConnection("Data Source=" & lstrFile & ";New=True;Compress=True;Synchronous=False")
                lobjScreens.Open()
                Dim lobjCommand As SQLiteCommand = lobjScreens.CreateCommand()
                lobjCommand.CommandText = "CREATE TABLE IF NOT EXISTS Screens (SCRId INTEGER, SCRRowState INTEGER, SCRTables TEXT, SCRWhereClause TEXT);" &
                    "CREATE TABLE IF NOT EXISTS ScreenFields (SFScrId INTEGER, SFId INTEGER, SFName TEXT, SFDisplayName TEXT, SFDataType INTEGER, SFType INTEGER, SFWidth INTEGER, SFPrecision INTEGER, SFPosition INTEGER, SFFIELD3 TEXT, SFField4 TEXT, SFField1 TEXT, SFRowState INTEGER)"
                lobjCommand.ExecuteNonQuery()
            End Using
        Next
        Dim lobjConnection As New SQLiteConnection("Data Source=" & mstrFile & ";New=True;Compress=True;Synchronous=False")
        lobjConnection.Open()
        For Each lstrSql As String In {
            "CREATE TABLE Contracts (NCNID INTEGER, NCNToken INTEGER, NCNInstrumentName VARCHAR(10), NCNSymbol VARCHAR(20), NCNExpiryDate INTEGER, DisplayExpiryDate VARCHAR(20), NCNStrikePrice INTEGER, NCNOptionType VARCHAR(2), NCNBoardLotQuantity INTEGER, NCNTickSize INTEGER, NCNName VARCHAR(40), NCNSequenceId INTEGER)",
            "INSERT INTO Contracts VALUES (11, 35001, 'FUTIDX', 'NIFTY', 1296136800, '27 Jan 2011', -1, 'XX', 50, 5, 'NIFTY 50', 1)",
            "INSERT INTO Contracts VALUES (12, 35002, 'FUTIDX', 'NIFTY', 1298556000, '24 Feb 2011', -1, 'XX', 50, 5, 'NIFTY 50', 2)",
            "INSERT INTO Contracts VALUES (13, 35003, 'FUTSTK', 'RELIANCE', 1296136800, '27 Jan 2011', -1, 'XX', 250, 5, 'RELIANCE INDUSTRIES', 3)",
            "INSERT INTO Contracts VALUES (14, 35004, 'OPTIDX', 'NIFTY', 1298556000, '24 Feb 2011', 580000, 'CE', 50, 5, 'NIFTY 50', 4)",
            "CREATE TABLE MCXContracts (MCID INTEGER, MCTOKEN INTEGER, MCINSTRUMENTNAME VARCHAR(10), MCCONTRACTCODE VARCHAR(20), MCEXPIRYDATE INTEGER, MCDisplayExpiryDate VARCHAR(20), MCSTRIKEPRICE INTEGER, MCOPTIONTYPE VARCHAR(2), MCBoardLot INTEGER, MCPriceTick INTEGER, MCPQFactor VARCHAR(10), MCTradingUnit VARCHAR(10), MCSequenceId INTEGER, MCGeneralNumerator INTEGER, MCGeneralDenominator INTEGER)",
            "INSERT INTO MCXContracts VALUES (21, 4001, 'FUTCOM', 'GOLD', 1296136800, '05 Feb 2011', -1, 'XX', 1, 100, '10 GRMS', '1 KG', 1, 1, 1)",
            "INSERT INTO MCXContracts VALUES (22, 4002, 'FUTCOM', 'SILVER', 1296136800, '05 Mar 2011', -1, 'XX', 1, 100, '1 KG', '30 KG', 2, 1, 1)"}
            Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = lstrSql
            lobjCommand.ExecuteNonQuery()
        Next
        UtilityScript.GetInstance.DisConnectMasters()
        UtilityScript.MastersConnection = lobjConnection
        UtilityScript.GetInstance.InitializeCollections()
        UtilityScript.GetInstance.InitializeUtilityScrip()

        ' Exchange ids by position in the exchange names (All, ZALVITRO, NSE, NCDEX, NMCE, MCX,
        ' DGCX, USE); a market cell holds the market id where the exchange has that market.
        Dim lintMarkets(7, 9) As Integer
        lintMarkets(2, 1) = 1
        lintMarkets(2, 2) = 2
        lintMarkets(5, 3) = 3
        lintMarkets(5, 4) = 4
        Dim lintSegments(7, 9, 6) As Integer
        UtilityEMS.GetInstance.InitializeEMS(New Integer() {0, 0, 2, 0, 0, 5, 0, 0}, lintMarkets, lintSegments, 9, 6)
        Search.frmSearchContracts.BusinessLogic = Utilities.BusinessLogic.GetInstance
        ' The program warms the symbol and expiry caches of each exchange and market at start.
        UtilityScript.GetInstance.Initialize(2, "2")
        UtilityScript.GetInstance.Initialize(5, "3")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UtilityScript.GetInstance.DisConnectMasters()
        UtilityScript.GetInstance.InitializeCollections()
        File.Delete(mstrFile)
    End Sub

    ''' <summary>Pumps the window messages until the condition holds or 20 seconds pass.</summary>
    Public Shared Sub WaitFor(ByVal pCondition As Func(Of Boolean))
        Dim ldteUntil As DateTime = DateTime.Now.AddSeconds(20)
        While Not pCondition() AndAlso DateTime.Now < ldteUntil
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal pobjParent As Control, ByVal pstrName As String) As T
        Return CType(pobjParent.Controls.Find(pstrName, True)(0), T)
    End Function

    ''' <summary>
    ''' Runs pAction while a timer answers the message boxes it opens; returns the texts they
    ''' showed.
    ''' </summary>
    Public Shared Function AnswerMessages(ByVal pAction As Action) As List(Of String)
        Dim lobjShown As New List(Of String)
        Dim lobjTimer As New Timer() With {.Interval = 100}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lfrmOpen As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                           If lfrmOpen.Visible AndAlso lfrmOpen.Modal Then
                                               lobjShown.Add(TextOf(lfrmOpen))
                                               lfrmOpen.Close()
                                           End If
                                       Next
                                   End Sub
        lobjTimer.Start()
        Try
            pAction()
        Finally
            lobjTimer.Dispose()
        End Try
        Return lobjShown
    End Function

    Private Shared Function TextOf(ByVal pobjParent As Control) As String
        Dim lstrText As String = ""
        For Each lobjControl As Control In pobjParent.Controls
            lstrText &= lobjControl.Text & "|" & TextOf(lobjControl)
        Next
        Return lstrText
    End Function
End Class
