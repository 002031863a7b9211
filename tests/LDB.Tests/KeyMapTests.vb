' Tests the key-map controller against a KeyMap.db it seeds with one form, two actions, one key
' mapping and one column mapping. Mappings saved through one controller are read back by a new
' one, after the databases are closed. One test uses a user with no key map, who is expected to
' get the Standard template. Each test's folder is deleted afterwards.
Imports System.IO
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports Xunit

Public Class KeyMapTests
    Implements IDisposable

    ' The controller opens StartupPath\<user id>\KeyMap.db; a user id of its own keeps the test apart.
    Private ReadOnly mlngUserId As Long = 900000000L + New Random().Next(1000000)
    ''' <summary>
    ''' The folder is named by the id, which lies between 900000000 and 900999999.
    ''' </summary>
    Private ReadOnly mstrFolder As String = Path.Combine(Application.StartupPath, CStr(mlngUserId))

    Public Sub New()
        Directory.CreateDirectory(mstrFolder)
        Using lobjConnection As New SQLiteConnection("Data Source=" & Path.Combine(mstrFolder, "KeyMap.db") & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            For Each lstrSQL As String In {
                "CREATE TABLE FORMMASTER (ID integer, NAME varchar(50), DESCRIPTION varchar(100))",
                "CREATE TABLE ACTIONMASTER (ACTIONID integer, NAME varchar(50))",
                "CREATE TABLE FORMKEYMAPPINGS (FORMID integer, ACTIONCODE integer, KEYCODE varchar(50), KeyData integer)",
                "CREATE TABLE FORMCOLUMNMAP (FORMID integer, COMMONCOLUMNNAME varchar(50), ACTUALCOLUMNNAME varchar(50))",
                "INSERT INTO FORMMASTER VALUES (1, 'frmListOrders', 'Order Book')",
                "INSERT INTO ACTIONMASTER VALUES (10, 'Modify Order')",
                "INSERT INTO ACTIONMASTER VALUES (11, 'Cancel Order')",
                "INSERT INTO FORMKEYMAPPINGS VALUES (1, 10, 'Shift,F2', " & CInt(Keys.Shift Or Keys.F2) & ")",
                "INSERT INTO FORMCOLUMNMAP VALUES (1, 'Exchange', 'Exch')"}
                Using lobjCommand As SQLiteCommand = lobjConnection.CreateCommand
                    lobjCommand.CommandText = lstrSQL
                    lobjCommand.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' The whole user folder goes, and errors are ignored so a file left open does not fail
            ' the test.
            Directory.Delete(mstrFolder, True)
        Catch
        End Try
    End Sub

    <Fact>
    Public Sub SavedKeyMapFindsItsAction()
        Dim lobjController As New KeyMaps.KeyMapController(mlngUserId, "Test")
        Dim lobjMapping As New KeyMaps.FormKeyMapping
        lobjMapping.FormID = 1
        lobjMapping.ActionCode = 11
        lobjMapping.KeyCode = "Ctrl,F9"
        lobjMapping.KeyData = CInt(Keys.Control Or Keys.F9)
        lobjController.SaveFormKeyMapping(lobjMapping)
        ' The databases are closed so the second controller reads the saved mapping back from the
        ' file.
        lobjController.CloseAllDatabases()

        lobjController = New KeyMaps.KeyMapController(mlngUserId, "Test")
        ' The form name is given in upper case with spaces around it, and the lookup is still
        ' expected to find the mapping.
        Dim lobjFound As KeyMaps.FormKeyMapping = lobjController.GetFormKeyCombination(" FRMLISTORDERS ", CInt(Keys.Control Or Keys.F9))
        Assert.Equal(11, lobjFound.ActionCode)
        ' FormHash maps a form name to a table keyed by key data; the seeded Shift+F2 maps to
        ' action 10.
        Dim lobjAction As KeyMaps.ActionMaster = CType(CType(lobjController.FormHash("frmListOrders"), Hashtable)(CInt(Keys.Shift Or Keys.F2)), KeyMaps.ActionMaster)
        Assert.Equal("Modify Order", lobjAction.Name)
        Assert.Null(lobjController.GetFormKeyCombination("frmListOrders", CInt(Keys.F12)))
        ' Column maps are found by the upper-case form name and the upper-case common column name.
        Dim lobjColumn As KeyMaps.FormColumnMap = CType(CType(lobjController.FormColumnHash("FRMLISTORDERS"), Hashtable)("EXCHANGE"), KeyMaps.FormColumnMap)
        Assert.Equal("Exch", lobjColumn.ActualColumnName)
        Assert.Equal("Order Book", lobjController.FormMasterCollection(1).Description)
        lobjController.CloseAllDatabases()
    End Sub

    <Fact>
    Public Sub ShippedTemplateMapsTheBooksTotalsToTheirColumns()
        ' A user without a key map gets the Standard template shipped beside the program (the build puts it beside this test).
        Dim llngUserId As Long = mlngUserId + 1
        ' Overwrites any earlier copy in the program folder.
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(KeyMapTests).Assembly.Location), "KeyMap2.db"), Path.Combine(Application.StartupPath, "KeyMap2.db"), True)
        Try
            Dim lobjController As New KeyMaps.KeyMapController(llngUserId, "Test")
            Dim lobjTrades As Hashtable = CType(lobjController.FormColumnHash("FRMLISTTRADES"), Hashtable)
            Assert.Equal("Value", CType(lobjTrades(KeyMaps.KeyMapConstants.TOTALVALUE), KeyMaps.FormColumnMap).ActualColumnName)
            Assert.Equal("Qty", CType(lobjTrades(KeyMaps.KeyMapConstants.TOTALQTY), KeyMaps.FormColumnMap).ActualColumnName)
            Assert.Equal("Pending Qty", CType(CType(lobjController.FormColumnHash("FRMLISTORDERS"), Hashtable)(KeyMaps.KeyMapConstants.TOTALPENDINGQTY), KeyMaps.FormColumnMap).ActualColumnName)
            lobjController.CloseAllDatabases()
        Finally
            Try
                ' This user's folder is not covered by Dispose, so it is removed here.
                Directory.Delete(Path.Combine(Application.StartupPath, CStr(llngUserId)), True)
            Catch
            End Try
        End Try
    End Sub

    <Fact>
    Public Sub MappingOfNoFormIsNotSaved()
        Dim lobjController As New KeyMaps.KeyMapController(mlngUserId, "Test")
        Dim lobjMapping As New KeyMaps.FormKeyMapping
        lobjMapping.ActionCode = 11
        lobjMapping.KeyData = CInt(Keys.F8)
        lobjController.SaveFormKeyMapping(lobjMapping)
        lobjController.CloseAllDatabases()
        ' The user's key map read as the controller opens it: only the mapping the test seeded.
        Dim lobjConnection As SQLiteConnection = Nothing
        Assert.True(Utilities.LocalDbUtility.OpenUserSpecificDatabase(lobjConnection, mlngUserId, "KeyMap", False))
        Try
            ' Only the seeded mapping with action 10 is expected; the saved action 11, which has
            ' no form set, must be absent.
            Assert.Equal(10, Assert.Single(KeyMaps.FormKeyMapping.GetFormKeyMapping(lobjConnection, 0, False)).ActionCode)
        Finally
            ' Closing the connection lets Dispose delete the folder.
            lobjConnection.Close()
        End Try
    End Sub
End Class
