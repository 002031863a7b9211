Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>The mover lists' Create Market Watch: the listed rows turn into the contracts the new watch opens.</summary>
<Collection("TradingServer")>
Public Class MoversTests

    ''' <summary>
    ''' Top Gainers opened from the menu: its selected rows give, through the key map's exchange, market and
    ''' token columns, one contract each (the scrips Create Market Watch hands to the new watch).
    ''' </summary>
    <Fact>
    Public Sub TopGainersRowsGiveTheContractsOfTheNewWatch()
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs("trader1", "trade123", lstrMessage), lstrMessage)
        ' The key-map template ships beside the program; here the program's folder is the test runner's.
        Dim lstrTemplate As String = Path.Combine(Application.StartupPath, "KeyMap2.db")
        Dim lblnCopied As Boolean = Not File.Exists(lstrTemplate)
        If lblnCopied Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyMap2.db"), lstrTemplate)
        Dim lstrUserKeyMap As String = Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId), "KeyMap.db")
        If File.Exists(lstrUserKeyMap) Then File.Delete(lstrUserKeyMap)
        modMDI.gfrmMDIMain = New frmMDI
        Dim lfrmMain As frmMDI = modMDI.gfrmMDIMain
        Try
            StartTests.RunAnsweringDialog(Function()
                                              lfrmMain.StartSession()
                                              lfrmMain.Show()
                                              lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "TopGainers").PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            Dim lintRows As Integer = BooksTests.ListedRows("frmListTopGainers", "RELIANCE").Count
            Dim lfrmGainers As frmListTopGainers = Application.OpenForms.OfType(Of frmListTopGainers).First
            Const NON_PUBLIC As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
            Dim lctlList As ListView = CType(GetType(frmListTopGainers).GetProperty("ctlInheritedList", NON_PUBLIC).GetValue(lfrmGainers), ListView)
            For lintRow As Integer = 0 To lctlList.Items.Count - 1
                lctlList.Items(lintRow).Selected = True
            Next
            GetType(frmListTopGainers).GetMethod("PopulateScripColl", NON_PUBLIC).Invoke(lfrmGainers, Nothing)
            Dim lobjScrips As Utilities.ScriptCollection = CType(GetType(frmListTopGainers).GetField("mobjScripColl", NON_PUBLIC).GetValue(lfrmGainers), Utilities.ScriptCollection)
            Assert.True(lintRows > 0)
            Assert.Equal(lintRows, lobjScrips.Count)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
            If lblnCopied Then File.Delete(lstrTemplate)
        End Try
    End Sub

End Class
