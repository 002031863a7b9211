' Tests the pin mailer report form of ElreLio. The view button sends the login id typed in
' txtLoginId to the server and turns each reply record into a row of DataSet1 for the
' ReportViewer. It empties the report when a reply fails or cannot be read. The local server hands
' out its replies in order, one per click.
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports Xunit

Public Class ElreLioTests


    ''' <summary>
    ''' Searches the whole control tree by name and returns Nothing when no control matches.
    ''' </summary>
    Private Shared Function FindNamed(ByVal pobjParent As Control, ByVal pstrName As String) As Control
        Return pobjParent.Controls.Find(pstrName, True).FirstOrDefault()
    End Function

    <Fact>
    Public Sub PinMailerReportShowsTheServerRowsAndEmptiesOnAFailedReply()
        ' The first reply succeeds with two records; the second has status 1, which must empty the
        ' report.
        Using lobjServer As New ReplyServer("0|2 users|2~JO BO|JB01|SECRET1|X|jb@example.com|MAIN ST| |  |TOWN|STATE|INDIA|12345~AL|AL02|SECRET2|X|al@example.com|||||||",
                                            "1|No users found|0")
            Dim lobjData As DataForStocks.GetDataForStocks = lobjServer.Connect()

            Using lobjForm As New ElreLio.frmreports(lobjData, Nothing)
                lobjForm.Show()
                FindNamed(lobjForm, "txtLoginId").Text = "JB"
                Dim lobjView As Button = DirectCast(FindNamed(lobjForm, "Cmpbtnview"), Button)
                Dim lobjViewer As ReportViewer = Find(Of ReportViewer)(lobjForm)

                lobjView.PerformClick()
                Dim lobjRows As DataTable = DirectCast(lobjViewer.LocalReport.DataSources.Single(Function(s) s.Name = "DataSet1").Value, DataTable)
                Dim lobjGrid As DataGridView = Find(Of DataGridView)(lobjViewer)

                Assert.Equal(2, lobjRows.Rows.Count)
                Assert.Equal("JB01", lobjRows.Rows(0)("Usloginid"))
                Assert.Equal("SECRET1", lobjRows.Rows(0)("Password"))
                Assert.Equal("jb@example.com", lobjRows.Rows(0)("MailID"))
                ' The name and address parts are joined one per line: the name, the street, then
                ' town with postcode and state with country, with the blank fields skipped; the
                ' second record's empty address leaves just its name.
                Assert.Equal("JO BO" & vbCrLf & "MAIN ST" & vbCrLf & "TOWN 12345" & vbCrLf & "STATE INDIA", lobjRows.Rows(0)("Firstname"))
                Assert.Equal("AL", lobjRows.Rows(1)("Firstname"))
                Assert.Equal(2, lobjGrid.Rows.Count)
                ' The request goes to UserPinDetails with the typed login id as USERLOGINID.
                Assert.StartsWith("/UserPinDetails?", lobjServer.Requests(0))
                Assert.Contains("USERLOGINID=JB", lobjServer.Requests(0))

                ' The failed second reply leaves no rows in the data source or in the viewer's
                ' grid.
                lobjView.PerformClick()
                lobjRows = DirectCast(lobjViewer.LocalReport.DataSources.Single().Value, DataTable)

                Assert.Equal(0, lobjRows.Rows.Count)
                Assert.Equal(0, Find(Of DataGridView)(lobjViewer).Rows.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PinMailerReportEmptiesAndTellsTheUserWhenAReplyCannotBeRead()
        Using lobjServer As New ReplyServer("0|1 user|1~AL|AL02|SECRET2|X|al@example.com|||||||",
                                            "0|2 users|2~JO BO|JB01|SECRET1|X|jb@example.com|MAIN ST| |  |TOWN|STATE|INDIA|12345~AL|AL02")
            Dim lobjData As DataForStocks.GetDataForStocks = lobjServer.Connect()

            Using lobjForm As New ElreLio.frmreports(lobjData, Nothing)
                lobjForm.Show()
                Dim lobjView As Button = DirectCast(FindNamed(lobjForm, "Cmpbtnview"), Button)
                Dim lobjViewer As ReportViewer = Find(Of ReportViewer)(lobjForm)
                lobjView.PerformClick()

                ' The second reply's last record is cut short, so reading it fails: no row of it,
                ' nor of the search before, may stay in the report, and the user is told.
                Dim lstrMessages As New List(Of String)
                ' A message box would block PerformClick, so a 100 ms form timer, which still
                ' ticks inside the modal loop, records and closes every modal form other than the
                ' report.
                Using lobjCloser As New Timer With {.Interval = 100}
                    AddHandler lobjCloser.Tick, Sub()
                                                    For Each lobjBox As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot lobjForm AndAlso f.Modal).ToArray()
                                                        lstrMessages.Add(lobjBox.Text)
                                                        lobjBox.Close()
                                                    Next
                                                End Sub
                    lobjCloser.Start()
                    lobjView.PerformClick()
                End Using

                ' Rows from neither reply stay in the report, and exactly one message was shown.
                Assert.Equal(0, DirectCast(lobjViewer.LocalReport.DataSources.Single().Value, DataTable).Rows.Count)
                Assert.Single(lstrMessages)
            End Using
        End Using
    End Sub
End Class
