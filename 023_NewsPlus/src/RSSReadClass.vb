Imports System.IO
Imports System.Net
Imports System.Runtime.CompilerServices
Imports System.ServiceModel.Syndication
Imports System.Xml

''' <summary>
''' Reads an RSS or Atom feed from a web address or a file (a relative path is taken beside the
''' program), and stores the items of a feed listed in RSSMaster that ItemMaster lacks.
''' </summary>
Public Class RSSReadClass

    ''' <summary>
    ''' The user name, password and domain are for the proxy. Returns Nothing when the feed cannot
    ''' be read; a proxy that refuses the credentials also sets MainWindow.IsCredentialErrorOccured.
    ''' </summary>
    Public Shared Function ReadRssFile(ByVal pstrUrl As String, ByVal pstrUserName As String, ByVal pstrPassword As String, ByVal pstrDomain As String) As SyndicationFeed
        Dim lobjFeed As SyndicationFeed
        Try
            Dim lobjRequest As WebRequest = WebRequest.Create(FeedUri(pstrUrl))
            If Not String.IsNullOrEmpty(pstrUserName) AndAlso lobjRequest.Proxy IsNot Nothing Then
                lobjRequest.Proxy.Credentials = New NetworkCredential(pstrUserName, pstrPassword, pstrDomain)
            End If
            Using lobjResponse As WebResponse = lobjRequest.GetResponse(), lobjReader As XmlReader = XmlReader.Create(lobjResponse.GetResponseStream(), New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Ignore})
                lobjFeed = SyndicationFeed.Load(lobjReader)
            End Using
        Catch ex As WebException When TypeOf ex.Response Is HttpWebResponse AndAlso CType(ex.Response, HttpWebResponse).StatusCode = HttpStatusCode.ProxyAuthenticationRequired
            Trace.WriteLine(DateTime.Now.TimeOfDay.ToString + "---->ReadRssFile " + pstrUrl + " --> " + ex.Message)
            SetCredentialError()
            Return Nothing
        Catch ex As Exception
            Trace.WriteLine(DateTime.Now.TimeOfDay.ToString + "---->ReadRssFile " + pstrUrl + " --> " + ex.Message)
            Return Nothing
        End Try
        Try
            StoreNewItems(pstrUrl, lobjFeed)
        Catch ex As Exception
            Trace.WriteLine(DateTime.Now.TimeOfDay.ToString + "---->StoreNewItems " + pstrUrl + " --> " + ex.Message)
        End Try
        Return lobjFeed
    End Function

    Private Shared Function FeedUri(ByVal pstrUrl As String) As Uri
        Dim lobjUri As Uri = Nothing
        If Uri.TryCreate(pstrUrl.Trim, UriKind.Absolute, lobjUri) Then
            Return lobjUri
        End If
        Return New Uri(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, pstrUrl.Trim))
    End Function

    ''' <summary>
    ''' Kept apart so that only a refused proxy touches the WPF window class.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Shared Sub SetCredentialError()
        MainWindow.IsCredentialErrorOccured = True
    End Sub

    ''' <summary>
    ''' Adds each item of the feed to ItemMaster under every RSSMaster row with this URL, unless that
    ''' feed already holds an item with the same link. New items are unread.
    ''' </summary>
    Public Shared Sub StoreNewItems(ByVal pstrUrl As String, ByVal pobjFeed As SyndicationFeed)
        RSSDataAccessLayer.ChangeData(Function(pobjData)
                                          Dim lobjItems As DataTable = pobjData.Tables("ItemMaster")
                                          Dim lintNextID As Integer = RSSDataAccessLayer.MaxID(lobjItems, "ID") + 1
                                          Dim lblnChanged As Boolean = False
                                          For Each lobjSource As DataRow In pobjData.Tables("RSSMaster").Rows
                                              If lobjSource("URL").ToString.Trim <> pstrUrl.Trim Then
                                                  Continue For
                                              End If
                                              For Each lobjFeedItem As SyndicationItem In pobjFeed.Items
                                                  Dim lstrLink As String = ItemLink(lobjFeedItem)
                                                  Dim lblnKnown As Boolean = False
                                                  For Each lobjItem As DataRow In lobjItems.Rows
                                                      If CInt(lobjItem("SourceID")) = CInt(lobjSource("ID")) AndAlso lobjItem("URL").ToString = lstrLink Then
                                                          lblnKnown = True
                                                          Exit For
                                                      End If
                                                  Next
                                                  If Not lblnKnown Then
                                                      lobjItems.Rows.Add(lintNextID, lobjSource("ID"), ItemTitle(lobjFeedItem), lstrLink, ItemSummary(lobjFeedItem), ItemTime(lobjFeedItem), 0)
                                                      lintNextID += 1
                                                      lblnChanged = True
                                                  End If
                                              Next
                                          Next
                                          Return lblnChanged
                                      End Function)
    End Sub

    Public Shared Function ItemTitle(ByVal pobjItem As SyndicationItem) As String
        If pobjItem.Title Is Nothing Then
            Return ""
        End If
        Return pobjItem.Title.Text.Trim
    End Function

    ''' <summary>
    ''' The item's first link, else its id.
    ''' </summary>
    Public Shared Function ItemLink(ByVal pobjItem As SyndicationItem) As String
        If pobjItem.Links.Count > 0 Then
            Return pobjItem.Links(0).Uri.ToString.Trim
        End If
        Return If(pobjItem.Id, "")
    End Function

    Public Shared Function ItemSummary(ByVal pobjItem As SyndicationItem) As String
        If pobjItem.Summary IsNot Nothing Then
            Return pobjItem.Summary.Text
        ElseIf TypeOf pobjItem.Content Is TextSyndicationContent Then
            Return CType(pobjItem.Content, TextSyndicationContent).Text
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The publishing time in local time; an item without one counts as published now.
    ''' </summary>
    Public Shared Function ItemTime(ByVal pobjItem As SyndicationItem) As Date
        If pobjItem.PublishDate <> DateTimeOffset.MinValue Then
            Return pobjItem.PublishDate.LocalDateTime
        End If
        Return DateTime.Now
    End Function

End Class
