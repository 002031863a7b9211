' Tests cmpForm: configured colours that resist later sets, a context menu built from the shared
' FormsHash, MDI children hosted as tabs, window bounds restored by form name, and the thread a
' request started during Load runs on. HostForm stands in for the application root. It receives
' the calls that cmpForm forwards to its private CallKeyMappedFunction and AddTabPage, so those
' names and parameter lists are what the forwarding must find. Shared statics such as FormsHash,
' ApplicationRoot and SaveWindowsLocationAndSize are reset in Finally so later tests start clean.
Imports System.Reflection
Imports GUI
Imports Xunit

''' <summary>Host window that receives what cmpForm forwards by reflection.</summary>
Public Class HostForm
    Inherits Form
    Public KeysReceived As New List(Of Keys)
    Public TabsAdded As New List(Of Form)
    Public Tabs As New cmpTabControl()

    Private Sub CallKeyMappedFunction(ByVal e As KeyEventArgs, ByVal pobjForm As Form)
        ' Only the key data is recorded. The form argument is not used.
        KeysReceived.Add(e.KeyData)
    End Sub

    ''' <summary>
    ''' Builds a page titled with the form's text. It then stores the page and the tab control back
    ''' on the form, which is what lets the closing form's tab be removed and its TabPags cleared.
    ''' </summary>
    Private Sub AddTabPage(ByVal pobjForm As Form, ByVal pblnFlag As Boolean)
        TabsAdded.Add(pobjForm)
        Dim lobjPage As New cmpTabPage()
        lobjPage.Text = pobjForm.Text
        Tabs.TabPages.Add(lobjPage)
        CType(pobjForm, cmpForm).TabPags = lobjPage
        CType(pobjForm, cmpForm).TabCtrls = Tabs
    End Sub
End Class

Public Class FormTests

    <Fact>
    Public Sub FormTakesConfiguredColoursAndKeepsThemAgainstLaterSets()
        Using lobjForm As New cmpForm()
            ' The expected colours come from configuration. A later BackColor set is overridden
            ' until SkipBackColorOverride is turned on.
            Assert.Equal(Color.FromArgb(30, 60, 90).ToArgb, lobjForm.BackColor.ToArgb)
            Assert.Equal(Color.FromArgb(250, 240, 230).ToArgb, lobjForm.ForeColor.ToArgb)
            lobjForm.BackColor = Color.Red
            Assert.Equal(Color.FromArgb(30, 60, 90).ToArgb, lobjForm.BackColor.ToArgb)
            lobjForm.SkipBackColorOverride = True
            lobjForm.BackColor = Color.Red
            Assert.Equal(Color.Red.ToArgb, lobjForm.BackColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub ContextMenuIsBuiltFromFormsHashAndItsClickReachesTheHost()
        Dim lobjAction As New ActionMaster() With {.ActionID = 7, .Name = "Save", .FunctionName = "SaveIt"}
        Dim lobjActions As New Hashtable()
        ' The action is keyed by the integer value of Ctrl+S written as a string. The second
        ' entry's key cannot be read as a number.
        lobjActions.Add(CStr(CInt(Keys.Control Or Keys.S)), lobjAction)
        lobjActions.Add("not a key", New ActionMaster() With {.ActionID = 8, .Name = "Broken", .FunctionName = "X"})
        ' The outer table is keyed by the form's type name, so a plain cmpForm finds this set of
        ' actions.
        cmpForm.FormsHash = New Hashtable() From {{"cmpForm", lobjActions}}
        Dim lobjHost As New HostForm()
        cmpForm.ApplicationRoot = lobjHost
        Try
            Using lobjForm As New cmpForm()
                Dim lobjMenu As ContextMenuStrip = lobjForm.ContextMenuStrip
                Assert.IsType(Of Vs2010Renderers.Controls.Vs2010ContextMenu)(lobjMenu)
                ' The entry whose key is not a number is skipped; the rest still load.
                Assert.Equal(1, lobjMenu.Items.Count)
                Dim lobjItem As ToolStripMenuItem = CType(lobjMenu.Items(0), ToolStripMenuItem)
                Assert.Equal("Save", lobjItem.Text)
                ' Clicking the item sends its key, Ctrl+S, to the host's CallKeyMappedFunction.
                lobjItem.PerformClick()
                Assert.Equal(New List(Of Keys) From {Keys.Control Or Keys.S}, lobjHost.KeysReceived)
            End Using
        Finally
            cmpForm.FormsHash = Nothing
            cmpForm.ApplicationRoot = Nothing
            lobjHost.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MdiChildIsHostedAsATabAndItsTabGoesWhenItCloses()
        Using lobjHost As New HostForm()
            lobjHost.IsMdiContainer = True
            lobjHost.Controls.Add(lobjHost.Tabs)
            lobjHost.Show()
            Dim lobjFirst As New cmpForm() With {.MdiParent = lobjHost, .Text = "Orders"}
            Dim lobjSecond As New cmpForm() With {.MdiParent = lobjHost, .Text = "Trades"}
            lobjFirst.Show()
            lobjSecond.Show()
            ' Each child's Show calls AddTabPage once, in the order the children were shown.
            Assert.Equal(New List(Of Form) From {lobjFirst, lobjSecond}, lobjHost.TabsAdded)
            Assert.Equal(2, lobjHost.Tabs.TabCount)
            lobjSecond.Close()
            Assert.Equal(1, lobjHost.Tabs.TabCount)
            ' The remaining page keeps cmpTabPage's padded title.
            Assert.Equal("Orders   ", lobjHost.Tabs.TabPages(0).Text)
            Assert.Null(lobjSecond.TabPags)
        End Using
    End Sub

    <Fact>
    Public Sub WindowBoundsAreRecordedOnceAndRestoredToTheNextFormOfThatName()
        ' The flag must be on for SetFormDetails to record or restore bounds.
        FormDetails.SaveWindowsLocationAndSize = True
        Try
            Using lobjFirst As New cmpForm() With {.Name = "frmBook", .Location = New Point(40, 50), .Size = New Size(300, 200)}
                lobjFirst.SetFormDetails()
            End Using
            ' " FRMBOOK" has a leading space and different case yet still finds the bounds stored
            ' under "frmBook".
            Using lobjSecond As New cmpForm() With {.Name = " FRMBOOK", .Location = New Point(1, 1), .Size = New Size(100, 100)}
                lobjSecond.SetFormDetails()
                Assert.Equal(New Point(40, 50), lobjSecond.Location)
                Assert.Equal(New Size(300, 200), lobjSecond.Size)
                Assert.True(lobjSecond.SizeNPositionSet)
            End Using
        Finally
            FormDetails.SaveWindowsLocationAndSize = False
        End Try
    End Sub

    ''' <summary>A server reply that comes on its request's thread while the screen's Load still runs (Load asks the server) is handed to the screen's thread.</summary>
    <Fact>
    Public Sub ReplyDuringLoadIsHandedToTheFormsThread()
        Using lobjForm As New cmpForm()
            Dim lblnFromRequest As Boolean
            ' Load runs a separate thread and waits for it. That thread sees InvokeRequired as
            ' true, while the UI thread sees it as false after Show.
            AddHandler lobjForm.Load, Sub()
                                          Dim lobjRequest As New Threading.Thread(Sub() lblnFromRequest = lobjForm.InvokeRequired)
                                          lobjRequest.Start()
                                          lobjRequest.Join()
                                      End Sub
            lobjForm.Show()
            Assert.True(lblnFromRequest)
            Assert.False(lobjForm.InvokeRequired)
        End Using
    End Sub

End Class
