' Tests MyToolTipController, which reads balloon-tip rows from a SQLite database of the given name
' in the startup folder. It hooks the named controls so the help character pops up the tip and is
' kept out of the text. Each test creates a database with a unique name and deletes it in Finally.
' frmTipScreen is wired up by calling SetBalloonToolTip, while frmTipBase receives its tips from
' the shared controller cmpForm uses when it loads.
Imports System.IO
Imports Finisar.SQLite
Imports MyToolTip
Imports Xunit

''' <summary>A screen with one text box, found by the tooltip service through its designer field.</summary>
Public Class frmTipScreen
    Inherits Form
    Friend WithEvents txtQty As New TextBox() With {.Name = "txtQty"}
    Public Sub New()
        Me.Name = "frmTipScreen"
        Me.Controls.Add(txtQty)
    End Sub
    ''' <summary>
    ''' Control.OnKeyPress is protected and the TextBox is not subclassed, so it is reached by
    ''' reflection.
    ''' </summary>
    Public Function Press(ByVal pchrKey As Char) As Boolean
        Dim e As New KeyPressEventArgs(pchrKey)
        ' The service listens on the text box's KeyPress, as a key typed into it would raise.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(txtQty, New Object() {e})
        Return e.Handled
    End Function
End Class

''' <summary>A cmpForm screen with one text box.</summary>
Public Class frmTipBase
    Inherits GUI.cmpForm
    Friend WithEvents txtQty As New TextBox() With {.Name = "txtQty"}
    Public Sub New()
        Me.Name = "frmTipScreen"
        Me.Controls.Add(txtQty)
    End Sub
End Class

Public Class ToolTipTests

    ''' <summary>
    ''' Creates the file (New=True) with one row for txtQty on frmTipScreen, using "?" as the help
    ''' character. The Exclude column takes the caller's value.
    ''' </summary>
    Private Shared Sub MakeTipDatabase(ByVal pstrName As String, ByVal pstrExclude As String)
        Using lobjConnection As New SQLiteConnection("Data Source=" & Path.Combine(Application.StartupPath, pstrName & ".db") & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = "CREATE TABLE BalloonToolTip (ProjectName TEXT, FormName TEXT, ControlName TEXT, Title TEXT, TipText TEXT, IconType INTEGER, Style INTEGER, Centered TEXT, Width INTEGER, ForeColor INTEGER, BackColor INTEGER, Font TEXT, VisibleTime INTEGER, DelayTime INTEGER, PopupOnDemand TEXT, HelpChar TEXT, Exclude TEXT)"
            lobjCommand.ExecuteNonQuery()
            lobjCommand.CommandText = "INSERT INTO BalloonToolTip VALUES ('GUI.Tests', 'frmTipScreen', 'txtQty', 'Quantity', 'Lots to buy', 1, 1, 'False', 200, 0, 16777215, 'Arial,9', 3000, 500, 'True', '?', '" & pstrExclude & "')"
            lobjCommand.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub HelpKeyPopsTheTipUpAndIsKeptOutOfTheText()
        Dim lstrName As String = "TipTest" & Guid.NewGuid().ToString("N")
        MakeTipDatabase(lstrName, "False")
        Try
            Dim lobjController As New MyToolTipController(lstrName, "BalloonToolTip")
            Using lobjForm As New frmTipScreen()
                lobjForm.Show()
                lobjController.SetBalloonToolTip(lobjForm)
                ' A digit is left unhandled, but the help character "?" is handled.
                Assert.False(lobjForm.Press("5"c))
                Assert.True(lobjForm.Press("?"c))
                lobjController.DestroyPopupWindow(lobjForm.txtQty, EventArgs.Empty)
            End Using
        Finally
            File.Delete(Path.Combine(Application.StartupPath, lstrName & ".db"))
        End Try
    End Sub

    <Fact>
    Public Sub ARowWithoutAFontLeavesTheRowsBeforeItWorking()
        Dim lstrName As String = "TipTest" & Guid.NewGuid().ToString("N")
        MakeTipDatabase(lstrName, "False")
        Try
            Using lobjConnection As New SQLiteConnection("Data Source=" & Path.Combine(Application.StartupPath, lstrName & ".db") & ";New=False")
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                ' Adds a row with a NULL font for a txtRate control, which the screen does not
                ' have. The txtQty tip loaded before it must still respond.
                lobjCommand.CommandText = "INSERT INTO BalloonToolTip VALUES ('GUI.Tests', 'frmTipScreen', 'txtRate', 'Rate', 'Price', 1, 1, 'False', 200, 0, 16777215, NULL, 3000, 500, 'True', '?', 'False')"
                lobjCommand.ExecuteNonQuery()
            End Using
            Dim lobjController As New MyToolTipController(lstrName, "BalloonToolTip")
            Using lobjForm As New frmTipScreen()
                lobjForm.Show()
                lobjController.SetBalloonToolTip(lobjForm)
                Assert.True(lobjForm.Press("?"c))
                lobjController.DestroyPopupWindow(lobjForm.txtQty, EventArgs.Empty)
            End Using
        Finally
            File.Delete(Path.Combine(Application.StartupPath, lstrName & ".db"))
        End Try
    End Sub

    <Fact>
    Public Sub EveryScreenGetsItsTipsWhenItLoads()
        Dim lstrName As String = "TipTest" & Guid.NewGuid().ToString("N")
        MakeTipDatabase(lstrName, "False")
        ' The shared controller is saved so Finally can put it back for other tests.
        Dim lobjShared As MyToolTipController = GUI.cmpForm.gobjToolTipController
        Try
            GUI.cmpForm.gobjToolTipController = New MyToolTipController(lstrName, "BalloonToolTip")
            Using lobjForm As New frmTipBase()
                lobjForm.Show()
                Dim e As New KeyPressEventArgs("?"c)
                ' SetBalloonToolTip is never called here. Showing the cmpForm is enough to hook
                ' the text box.
                GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjForm.txtQty, New Object() {e})
                Assert.True(e.Handled)
            End Using
        Finally
            GUI.cmpForm.gobjToolTipController = lobjShared
            File.Delete(Path.Combine(Application.StartupPath, lstrName & ".db"))
        End Try
    End Sub

    <Fact>
    Public Sub ExcludedRowsAndAMissingDatabaseGiveNoTip()
        Dim lstrName As String = "TipTest" & Guid.NewGuid().ToString("N")
        ' The only row is marked excluded, so "?" is expected to pass unhandled.
        MakeTipDatabase(lstrName, "True")
        Try
            Using lobjForm As New frmTipScreen()
                Call New MyToolTipController(lstrName, "BalloonToolTip").SetBalloonToolTip(lobjForm)
                Assert.False(lobjForm.Press("?"c))
            End Using
        Finally
            File.Delete(Path.Combine(Application.StartupPath, lstrName & ".db"))
        End Try
        Using lobjForm As New frmTipScreen()
            ' New=False does not create the file: the load fails, is logged, and the form is left as is.
            Call New MyToolTipController("NoSuchTips" & Guid.NewGuid().ToString("N"), "BalloonToolTip").SetBalloonToolTip(lobjForm)
            Assert.False(lobjForm.Press("?"c))
        End Using
    End Sub

End Class
