Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>Create Market Watch from a mover list: the user's 'Default' template watch is copied and opened with the selected rows.</summary>
<Collection("TradingServer")>
Public Class CreateMarketWatchTests

    ''' <summary>Top Gainers from the menu, every row selected, its Create Market Watch button: a market watch window opens holding a row per listed contract.</summary>
    <Fact>
    Public Sub TopGainersCreateMarketWatchOpensAWatchWithTheRows()
        Dim lstrTemplate As String = Path.Combine(Application.StartupPath, "KeyMap2.db")
        Dim lblnCopied As Boolean = False
        Try
            StartTests.InMainWindow("trader1", "trade123",
                Sub(lfrmMain)
                    Dim lstrMessage As String = Nothing
                    Dim lintRows As Integer = BooksTests.ListedRows("frmListTopGainers", "RELIANCE").Count
                    Dim lfrmGainers As frmListTopGainers = Application.OpenForms.OfType(Of frmListTopGainers).First
                    Const NON_PUBLIC As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                    Dim lctlList As ListView = CType(GetType(frmListTopGainers).GetProperty("ctlInheritedList", NON_PUBLIC).GetValue(lfrmGainers), ListView)
                    For lintRow As Integer = 0 To lctlList.Items.Count - 1
                        lctlList.Items(lintRow).Selected = True
                    Next
                    StartTests.RunAnsweringDialog(Function()
                                                      CType(GetType(frmListTopGainers).GetProperty("btnCreateMW", NON_PUBLIC).GetValue(lfrmGainers), Button).PerformClick()
                                                      Return True
                                                  End Function, lstrMessage)
                    Dim lfrmWatch As frmMultiLegMW = Application.OpenForms.OfType(Of frmMultiLegMW).FirstOrDefault
                    Assert.True(lfrmWatch IsNot Nothing, lstrMessage)
                    Assert.True(lintRows > 0)
                    Assert.Equal(lintRows, lfrmWatch.ctlMarketWatchControl.MaxRow)
                End Sub, {"TopGainers"},
                Sub()
                    lblnCopied = Not File.Exists(lstrTemplate)
                    If lblnCopied Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyMap2.db"), lstrTemplate)
                End Sub)
        Finally
            If lblnCopied Then File.Delete(lstrTemplate)
        End Try
    End Sub

End Class
