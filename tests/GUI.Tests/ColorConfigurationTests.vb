' Tests the colour rules end to end. The shared constructor rebuilds the user's folder once per
' run, seeding two screens and one rule for the Trade Book. The tests then add or edit rules
' through ColorController and the two setting panels and read them back through new controllers,
' checking what the database keeps: an upper-cased description, colours, font, priority, and
' hiding once ShowInfo is off. Rows pile up across the tests in one run, so lookups go by ID or by
' column rather than by count. The last test works on its own file through ColorInfo's shared
' methods.
Imports System.IO
Imports Finisar.SQLite
Imports MyColorConfiguration
Imports Xunit

''' <summary>
''' The colour rules live in the user's UserScreenFields.db under the startup folder. The controller
''' keeps one shared connection per process, so both tests use one user and one database.
''' </summary>
Public Class ColorConfigurationTests

    ''' <summary>
    ''' Names the folder that holds UserScreenFields.db, and is passed to every controller and
    ''' panel.
    ''' </summary>
    Private Shared ReadOnly UserId As Long = 990001

    ''' <summary>
    ''' Runs once before the class is first used; deleting the folder drops rows left by earlier
    ''' runs, so the Single lookups below find exactly one match.
    ''' </summary>
    Shared Sub New()
        Dim lstrFolder As String = Path.Combine(Application.StartupPath, CStr(UserId))
        If Directory.Exists(lstrFolder) Then Directory.Delete(lstrFolder, True)
        Directory.CreateDirectory(lstrFolder)
        ' New=True lets the connection create the database file.
        Using lobjConnection As New SQLiteConnection("Data Source=" & Path.Combine(lstrFolder, "UserScreenFields.db") & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            ' The seeded rule has Id 1 and FormId '2', which is frmListTrades in FormMaster; the
            ' last test of the list-view panel reads it back.
            For Each lstrSql As String In New String() {
                "CREATE TABLE FormMaster (Id INTEGER, Name TEXT, Description TEXT)",
                "INSERT INTO FormMaster VALUES (1, 'frmListOrders', 'Order Book'), (2, 'frmListTrades', 'Trade Book')",
                "CREATE TABLE ColorInfo (Id INTEGER, FormId TEXT, Description TEXT, ColumnIdentifier TEXT, CompareValue TEXT, CompareCondition TEXT, BackColor TEXT, ForeColor TEXT, Font TEXT, ControlName TEXT, Priority INTEGER, ColumnId TEXT, ShowInfo TEXT, IsListView TEXT)",
                "INSERT INTO ColorInfo VALUES (1, '2', 'SELLS', 'SIDE', 'S', '=', '-65536', '-1', 'Arial,9,0', NULL, 1, 'FALSE', 'TRUE', 'TRUE')"}
                lobjCommand.CommandText = lstrSql
                lobjCommand.ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' FormId 1 is frmListOrders in the seeded FormMaster, so this rule is listed under that
    ''' screen.
    ''' </summary>
    Private Shared Function NewRule() As ColorInfo
        Return New ColorInfo() With {.FormId = 1, .Description = "Big buys", .ColumnIdentifier = "Qty", .CompareValue = "100",
            .ComparisonCondition = Global.Constants.General.GreatorThen, .BackColor = Color.Red, .ForeColor = Color.White,
            .Font = New Font("Arial", 9, FontStyle.Bold), .Priority = 2, .ShowInfo = True, .IsListView = True}
    End Function

    <Fact>
    Public Sub RuleIsSavedAndReadBackForItsScreenAndHiddenOnceSwitchedOff()
        ' This controller is built with the startup folder; the later ones get only the user id.
        Dim lobjController As New ColorController(UserId, Application.StartupPath, False)
        ' FormMasterCollection is keyed by form name, and ToString gives the screen's description.
        Assert.Equal("Order Book", lobjController.FormMasterCollection("frmListOrders").ToString())
        Dim lobjRule As ColorInfo = NewRule()
        Assert.True(lobjController.AddInfo(lobjRule, Nothing))
        ' The database assigns the ID; it comes out above 1 because the seeded row already holds
        ' 1.
        Assert.True(lobjRule.ID > 1)

        Dim lobjRules As ColorInfoCollection = New ColorController(UserId).GetInfo("frmListOrders")
        Dim lobjRead As ColorInfo = lobjRules.Cast(Of ColorInfo).Single(Function(x) x.ID = lobjRule.ID)
        ' The description is stored upper-cased: "Big buys" reads back as "BIG BUYS".
        Assert.Equal("BIG BUYS", lobjRead.Description)
        ' Colours are compared as ARGB because Color equality tells a named colour apart from the
        ' same colour read back from its number.
        Assert.Equal(Color.Red.ToArgb, lobjRead.BackColor.ToArgb)
        Assert.Equal(Color.White.ToArgb, lobjRead.ForeColor.ToArgb)
        Assert.True(lobjRead.Font.Bold)
        Assert.Equal(2, lobjRead.Priority)
        Assert.True(lobjRead.IsListView)
        ' A screen with no rules gives Nothing, not an empty collection.
        Assert.Null(New ColorController(UserId).GetInfo("frmNoSuchScreen"))

        lobjRead.ShowInfo = False
        ' After the edit, GetInfo leaves out rules whose ShowInfo is off.
        Assert.True(lobjController.EditInfo(lobjRead))
        Assert.DoesNotContain(New ColorController(UserId).GetInfo("frmListOrders").Cast(Of ColorInfo), Function(x) x.ID = lobjRule.ID)
    End Sub

    <Fact>
    Public Sub SettingPanelShowsARuleAndSavesWhatWasEdited()
        Dim lobjController As New ColorController(UserId, Application.StartupPath, False)
        Dim lobjRule As ColorInfo = NewRule()
        Assert.True(lobjController.AddInfo(lobjRule, Nothing))
        Using lobjForm As New Form()
            Dim lobjPanel As New ColorSettingInfo() With {.UserId = UserId, .CollectionCount = 3}
            lobjForm.Controls.Add(lobjPanel)
            lobjPanel.ColorInfo = lobjRule
            Dim lobjDescription As TextBox = CType(lobjPanel.Controls.Find("txtDescription", True).Single(), TextBox)
            Dim lobjPriority As ComboBox = CType(lobjPanel.Controls.Find("cboPriority", True).Single(), ComboBox)
            ' The panel shows the in-memory rule, so the description still has its original case,
            ' and priority 2 shows as "2".
            Assert.Equal("Big buys", lobjDescription.Text)
            Assert.Equal("2", lobjPriority.Text)
            lobjDescription.Text = "Large buys"
            lobjPanel.SaveSettings()
        End Using
        Dim lobjRead As ColorInfo = New ColorController(UserId).GetInfo("frmListOrders").Cast(Of ColorInfo).Single(Function(x) x.ID = lobjRule.ID)
        Assert.Equal("LARGE BUYS", lobjRead.Description)
    End Sub

    <Fact>
    Public Sub ListViewPanelLoadsTheColumnsRuleAndAddsARuleForANewColumn()
        Dim lobjController As New ColorController(UserId, Application.StartupPath, False)
        ' Only this test adds to frmListTrades, and it does so after this read, so First gives the
        ' seeded SIDE rule.
        Dim lobjExisting As ColorInfo = New ColorController(UserId).GetInfo("frmListTrades").Cast(Of ColorInfo).First()
        Using lobjForm As New Form()
            Dim lobjPanel As New ColorSettingInfoTemp() With {.UserId = UserId, .CollectionCount = 2, .FormId_ForListViewColoring = 2,
                .SetColorController = lobjController, .ColorInfoCollection = New ColorController(UserId).GetInfo("frmListTrades")}
            lobjForm.Controls.Add(lobjPanel)
            ' Setting the columns fills cboColumnIdentifier and selects the first one, whose
            ' stored rule fills the panel.
            lobjPanel.ColumnArray = New String() {lobjExisting.ColumnIdentifier, "PRICE"}
            Dim lobjDescription As TextBox = CType(lobjPanel.Controls.Find("txtDescription", True).Single(), TextBox)
            Dim lobjColumn As ComboBox = CType(lobjPanel.Controls.Find("cboColumnIdentifier", True).Single(), ComboBox)
            ' The first column is selected and its stored rule shown.
            Assert.Equal(lobjExisting.Description, lobjDescription.Text)
            lobjColumn.SelectedIndex = 1
            ' PRICE has no stored rule, so the fields are cleared.
            Assert.Equal("", lobjDescription.Text)
            lobjDescription.Text = "Price alert"
            lobjPanel.SaveSettings()
        End Using
        Dim lobjRead As ColorInfo = New ColorController(UserId).GetInfo("frmListTrades").Cast(Of ColorInfo).Single(Function(x) x.ColumnIdentifier = "PRICE")
        Assert.Equal("PRICE ALERT", lobjRead.Description)
        ' The new rule got no colour in the panel and is stored with the WhiteSmoke back colour.
        Assert.Equal(Color.WhiteSmoke.ToArgb, lobjRead.BackColor.ToArgb)
    End Sub

    <Fact>
    Public Sub FirstRuleGoesIntoAnEmptyTableAndKeepsItsFont()
        ' A separate file keeps this table empty and apart from the shared user database.
        Dim lstrFile As String = Path.Combine(Application.StartupPath, "EmptyColorInfo.db")
        If File.Exists(lstrFile) Then File.Delete(lstrFile)
        Using lobjConnection As New SQLiteConnection("Data Source=" & lstrFile & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = "CREATE TABLE ColorInfo (Id INTEGER, FormId TEXT, Description TEXT, ColumnIdentifier TEXT, CompareValue TEXT, CompareCondition TEXT, BackColor TEXT, ForeColor TEXT, Font TEXT, ControlName TEXT, Priority INTEGER, ColumnId TEXT, ShowInfo TEXT, IsListView TEXT)"
            lobjCommand.ExecuteNonQuery()
            Dim lobjRule As ColorInfo = NewRule()
            lobjRule.Font = New Font("Arial", 12, FontStyle.Bold Or FontStyle.Italic)
            Assert.True(ColorInfo.AddInfo(lobjConnection, lobjRule, New ColorInfoCollection()))
            Dim lobjRead As ColorInfo = ColorInfo.GetColorInfo(lobjConnection).Cast(Of ColorInfo).Single()
            ' The first row in an empty table gets ID 1.
            Assert.Equal(1, lobjRead.ID)
            ' Style flags and point size come back unchanged from storage: bold italic at 12
            ' points.
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic, lobjRead.Font.Style)
            Assert.Equal(12.0F, lobjRead.Font.SizeInPoints)
        End Using
    End Sub

End Class
