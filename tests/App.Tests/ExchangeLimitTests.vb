Imports System.IO
Imports Xunit

''' <summary>Admin > Exchange Limit against the trading-server stand-in, opened from the main window's menu.</summary>
<Collection("TradingServer")>
Public Class ExchangeLimitTests

    Private Shared Function Find(Of T As Control)(ByVal pobjParent As Control, ByVal pstrName As String) As T
        Return CType(pobjParent.Controls.Find(pstrName, True)(0), T)
    End Function

    ''' <summary>Shows the button's tab (a button on a hidden tab takes no click) and clicks it.</summary>
    Private Shared Sub Click(ByVal pfrmForm As Form, ByVal pstrName As String)
        Dim lbtnButton As Button = Find(Of Button)(pfrmForm, pstrName)
        Dim lobjPage As Control = lbtnButton
        While Not TypeOf lobjPage Is TabPage
            lobjPage = lobjPage.Parent
        End While
        CType(lobjPage.Parent, TabControl).SelectedTab = CType(lobjPage, TabPage)
        lbtnButton.PerformClick()
    End Sub

    ''' <summary>
    ''' A clearing member's upload: the file's limits (in lakhs; a line with no numeric limit dropped) are previewed
    ''' beside the member's current figures, the checked member's limit is released, and the member list shows it.
    ''' Nothing in this installation sets the member type, so the test sets the clearing member's ("C").
    ''' </summary>
    <Fact>
    Public Sub UploadedLimitIsReleasedAndListed()
        Dim lstrFile As String = Path.Combine(Path.GetTempPath, "exchlimits.csv")
        File.WriteAllLines(lstrFile, {"TM Code,Limit", "TM9001,5", "TM9002,abc"})
        modMDI.gstrExchLimitMemType = "C"
        Try
            StartTests.InMainWindow("admin", "admin123",
                Sub(lfrmMain)
                    OrderEntryTests.Answered(Sub() lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "ExchangeLimit").PerformClick())
                    Dim lfrmLimit As frmCMExchangeLimit = Application.OpenForms.OfType(Of frmCMExchangeLimit).Single
                    Find(Of Label)(lfrmLimit, "lblFile").Text = lstrFile
                    Click(lfrmLimit, "btnUpload")
                    Click(lfrmLimit, "btnPreview")
                    Dim lctlPreview As ListView = Find(Of ListView)(lfrmLimit, "ctlPreview")
                    Assert.True(StartTests.WaitFor(Function() lctlPreview.Items.Count > 0 AndAlso lctlPreview.Columns.Count > 6, 5000))
                    Assert.Equal({"TM9001"}, lctlPreview.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                    Assert.Equal("500000", lctlPreview.Items(0).SubItems(3).Text)
                    Assert.Contains("Select Trading Member", OrderEntryTests.Answered(Sub() Click(lfrmLimit, "btnRelease")))
                    lctlPreview.Items(0).Checked = True
                    Assert.Contains("TM9001", OrderEntryTests.Answered(Sub() Click(lfrmLimit, "btnRelease")))
                    Click(lfrmLimit, "btnViewCmLimit")
                    Dim lobjRow As ListViewItem = Find(Of ListView)(lfrmLimit, "CtlTrdMemLimits").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "TM9001")
                    Assert.Equal("5.00", lobjRow.SubItems(4).Text)
                End Sub)
        Finally
            modMDI.gstrExchLimitMemType = ""
        End Try
    End Sub
End Class
