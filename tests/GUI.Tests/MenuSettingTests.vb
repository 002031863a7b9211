' Tests that MyCustomSetting hides main-menu items named in a text file in the startup folder once
' login completes. When the file is missing, the shared table left from an earlier login is
' cleared and nothing is hidden. The tests write the file and delete it afterwards.
Imports System.IO
Imports GUI
Imports Xunit

Public Class MenuSettingTests

    Private Shared ReadOnly MenuFile As String = Path.Combine(Application.StartupPath, MyCustomSetting.FILENAME_MENUITEMS)

    ''' <summary>
    ''' Builds a menu with Orders nested under File and Help at the top level. The items are handed
    ''' back by reference so the test can check Visible.
    ''' </summary>
    Private Shared Function MainWindow(ByRef pobjOrders As MenuItem, ByRef pobjHelp As MenuItem) As Form
        Dim lobjForm As New Form()
        pobjOrders = New MenuItem("&Orders")
        pobjHelp = New MenuItem("&Help")
        lobjForm.Menu = New MainMenu(New MenuItem() {New MenuItem("&File", New MenuItem() {pobjOrders}), pobjHelp})
        Return lobjForm
    End Function

    <Fact>
    Public Sub AfterLoginHidesTheMenuItemsListedInMenuItemsTxt()
        Dim lobjOrders As MenuItem = Nothing, lobjHelp As MenuItem = Nothing
        ' " &orders " still hides "&Orders", so names are trimmed and case is ignored, but the
        ' ampersand must be present. The blank line adds no entry, which leaves two in the table.
        File.WriteAllLines(MenuFile, New String() {" &orders ", "Help", ""})
        Try
            Using lobjForm As Form = MainWindow(lobjOrders, lobjHelp)
                Dim lobjSetting As New MyCustomSetting()
                lobjSetting.OnLoading(lobjForm)
                lobjSetting.BeforeLogin(lobjForm)
                lobjSetting.AfterLogin(lobjForm)
                Assert.False(lobjOrders.Visible)
                ' The accelerator is part of the name, so "Help" does not hide "&Help".
                Assert.True(lobjHelp.Visible)
                Assert.Equal(2, MyCustomSetting.MenuItemsHashTable.Count)
            End Using
        Finally
            File.Delete(MenuFile)
        End Try
    End Sub

    <Fact>
    Public Sub WithoutTheFileNothingIsHidden()
        Dim lobjOrders As MenuItem = Nothing, lobjHelp As MenuItem = Nothing
        File.Delete(MenuFile)
        ' A list read at an earlier login does not outlive its file.
        MyCustomSetting.MenuItemsHashTable = New Hashtable From {{"&ORDERS", "&Orders"}}
        Using lobjForm As Form = MainWindow(lobjOrders, lobjHelp)
            Call New MyCustomSetting().AfterLogin(lobjForm)
            ' AfterLogin without the file sets the shared table to Nothing.
            Assert.Null(MyCustomSetting.MenuItemsHashTable)
            Assert.True(lobjOrders.Visible)
        End Using
    End Sub

End Class
