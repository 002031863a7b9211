' Tests UtilityScript's masters lookups against a SQLite file that each test instance builds,
' fills and deletes. The constructor opens the file, creates and fills the Securities and
' Contracts tables and makes that connection UtilityScript.MastersConnection. It then rebuilds the
' singleton's collections, in the order disconnect, swap, InitializeCollections,
' InitializeUtilityScrip. Dispose disconnects, clears the collections and deletes the file.
' Because xUnit creates a new instance for every test, rows a test adds, such as a February
' contract or a currency table, are gone before the next test.
Imports System.IO
Imports Constants.General
Imports Finisar.SQLite
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>
''' The masters jobs of part 009 on a small masters file each test makes: one NSE security and
''' three NSE derivative contracts. The field-name map is the one UtilityScript seeds itself.
''' </summary>
Public Class MastersTests
    Implements IDisposable

    ''' <summary>
    ''' The Guid gives each test instance its own file name.
    ''' </summary>
    Private ReadOnly mstrFile As String = Path.Combine(Path.GetTempPath(), "masters" & Guid.NewGuid().ToString("N") & ".db")

    Public Sub New()
        ' New=True creates the file when the connection opens.
        Dim lobjConnection As New SQLiteConnection("Data Source=" & mstrFile & ";New=True;Compress=True;Synchronous=False")
        lobjConnection.Open()
        For Each lstrSql As String In {
            "CREATE TABLE Securities (SCId INTEGER, SCSymbol VARCHAR(20), SCSeries VARCHAR(4), SCCompanyName VARCHAR(60), BSCScripCode INTEGER, NSCToken INTEGER, BSCBoardLot INTEGER, NSCBoardLotQuantity INTEGER, BSCTickSize INTEGER, NSCTickSize INTEGER, BSCScriptId VARCHAR(20), BSCScriptName VARCHAR(60), BSCGroupName VARCHAR(4), SCSequenceId INTEGER)",
            "INSERT INTO Securities VALUES (7, 'INFY', 'EQ', 'Infosys Ltd', 500209, 1594, 1, 1, 5, 5, 'INFY', 'INFOSYS LTD', 'A', 1)",
            "CREATE TABLE Contracts (NCNID INTEGER, NCNToken INTEGER, NCNInstrumentName VARCHAR(10), NCNSymbol VARCHAR(20), NCNExpiryDate INTEGER, DisplayExpiryDate VARCHAR(20), NCNStrikePrice INTEGER, NCNOptionType VARCHAR(2), NCNBoardLotQuantity INTEGER, NCNTickSize INTEGER, NCNName VARCHAR(40), NCNSequenceId INTEGER)",
            "INSERT INTO Contracts VALUES (11, 35001, 'FUTIDX', 'NIFTY', 1300000000, '27 Jan 2011', -1, 'XX', 50, 5, 'NIFTY', 1)",
            "INSERT INTO Contracts VALUES (12, 35002, 'OPTIDX', 'NIFTY', 1300000000, '27 Jan 2011', 580000, 'CE', 50, 5, 'NIFTY', 2)",
            "INSERT INTO Contracts VALUES (13, 35003, 'FUTSTK', 'RELIANCE', 1300000000, '27 Jan 2011', -1, 'XX', 250, 5, 'RELIANCE', 3)"}
            Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = lstrSql
            lobjCommand.ExecuteNonQuery()
        Next
        ' Drops any masters connection left from earlier use before the test's connection replaces
        ' it.
        UtilityScript.GetInstance.DisConnectMasters()
        UtilityScript.MastersConnection = lobjConnection
        ' Collections are cleared before InitializeUtilityScrip, so lists cached from another file
        ' cannot answer for this one.
        UtilityScript.GetInstance.InitializeCollections()
        UtilityScript.GetInstance.InitializeUtilityScrip()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UtilityScript.GetInstance.DisConnectMasters()
        ' Clearing the collections again keeps this file's cached lists from reaching the next
        ' test.
        UtilityScript.GetInstance.InitializeCollections()
        File.Delete(mstrFile)
    End Sub

    <Fact>
    Public Sub ContractIsFoundBySymbolAndByTokenAsTheExchangesContract()
        ' Looks up by symbol, instrument FUTIDX, expiry as the stored integer text, an empty
        ' strike and option type "XX". These match row 11 of the table.
        Dim lobjBySymbol As IScript = UtilityScript.GetInstance.GetScript(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE, "NIFTY", "FUTIDX", "1300000000", "", "XX")
        ' The token 35001 and the id 11 both reach that same row, so all three routes must agree.
        Dim lobjByToken As IScript = UtilityScript.GetInstance.GetScriptByToken(EX_NSE_VALUE, 35001, SELRANEX_DERIVATIVE_VALUE)
        Dim lobjById As IScript = UtilityScript.GetInstance.GetScript(EX_NSE_VALUE, 11L, SELRANEX_DERIVATIVE_VALUE)

        Dim lobjContract As NSEContract = Assert.IsType(Of NSEContract)(lobjBySymbol)
        Assert.Equal(35001L, lobjContract.Token)
        Assert.Equal(50L, lobjContract.BoardLotQuantity)
        Assert.Equal(11L, lobjByToken.Id)
        Assert.Equal(35001L, lobjById.Token)
        ' Only RELIANCE has a FUTSTK row, so NIFTY with FUTSTK finds Nothing.
        Assert.Null(UtilityScript.GetInstance.GetScript(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE, "NIFTY", "FUTSTK", "1300000000", "", "XX"))
    End Sub

    <Fact>
    Public Sub SecurityIsFoundBySymbolWithTheExchangesCodes()
        ' The equity lookup takes symbol and series only. The result must be an NSESecurity
        ' carrying NSCToken 1594 and the company name.
        Dim lobjSecurity As NSESecurity = Assert.IsType(Of NSESecurity)(UtilityScript.GetInstance.GetScript(EX_NSE_VALUE, SELRANEX_EQUITY_VALUE, "INFY", "EQ"))
        Assert.Equal(1594L, lobjSecurity.Token)
        Assert.Equal("Infosys Ltd", lobjSecurity.CompanyName)
        Assert.Equal(EX_NSE_VALUE, lobjSecurity.ExchangeId)
    End Sub

    <Fact>
    Public Sub PlainSymbolListIsNotTheCachedListOfOneInstrument()
        ' With OPTIDX the list is NIFTY alone. The unfiltered call that follows must not reuse
        ' that list and must return both symbols.
        Assert.Equal(New String() {"NIFTY"}, UtilityScript.GetInstance.GetScriptSymbols(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE, "OPTIDX", "", False, False, "", ""))
        Assert.Equal(New String() {"NIFTY", "RELIANCE"}, UtilityScript.GetInstance.GetScriptSymbols(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE, "", "", False, False, "", ""))
    End Sub

    <Fact>
    Public Sub PlainExpiryListIsNotTheCachedListOfOneInstrument()
        ' The February row is inserted after initialization, on the same shared connection.
        Dim lobjCommand As SQLiteCommand = UtilityScript.MastersConnection.CreateCommand()
        lobjCommand.CommandText = "INSERT INTO Contracts VALUES (14, 35004, 'OPTIDX', 'NIFTY', 1302000000, '24 Feb 2011', 580000, 'CE', 50, 5, 'NIFTY', 4)"
        lobjCommand.ExecuteNonQuery()
        ' FUTIDX still gives only 1300000000. With no instrument, both expiries come back in
        ' ascending order.
        Assert.Equal(New String() {"1300000000"}, UtilityScript.GetInstance.GetExpiryDates(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE, "", "FUTIDX", True))
        Assert.Equal(New String() {"1300000000", "1302000000"}, UtilityScript.GetInstance.GetExpiryDates(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE, "", "", True))
    End Sub

    <Fact>
    Public Sub CurrencyStrikesAreShownAsQuoted()
        Dim lobjCommand As SQLiteCommand = UtilityScript.MastersConnection.CreateCommand()
        ' The currency table exists only for this test, so it is created on the connection here.
        lobjCommand.CommandText = "CREATE TABLE NseCurrencyContracts (NCCINSTRUMENT VARCHAR(10), NCCSYMBOL VARCHAR(20), NCCEXPIRYDATE INTEGER, NCCSTRIKEPRICE INTEGER)"
        lobjCommand.ExecuteNonQuery()
        lobjCommand.CommandText = "INSERT INTO NseCurrencyContracts VALUES ('OPTCUR', 'USDINR', 1300000000, 825000)"
        lobjCommand.ExecuteNonQuery()
        ' The stored strike 825000 comes back as "82.5".
        Assert.Equal(New String() {"82.5"}, UtilityScript.GetInstance.GetStrikePrices(EX_NSE_VALUE, "USDINR", "OPTCUR", 0, SELRANEX_CURRENCY_VALUE))
    End Sub

    <Fact>
    Public Sub WithoutAMastersFileNoConnectionIsMadeAndNoScriptFound()
        ' Once the test's connection is dropped, ConnectMasters finds no masters file and returns
        ' False. MastersConnection stays Nothing, and a lookup returns Nothing instead of
        ' throwing.
        UtilityScript.GetInstance.DisConnectMasters()
        Assert.False(UtilityScript.GetInstance.ConnectMasters())
        Assert.Null(UtilityScript.MastersConnection)
        Assert.Null(UtilityScript.GetInstance.GetScript(EX_NSE_VALUE, SELRANEX_EQUITY_VALUE, "INFY", "EQ"))
    End Sub
End Class
