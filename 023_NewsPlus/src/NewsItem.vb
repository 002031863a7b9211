Imports System.ServiceModel.Syndication
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

''' <summary>
''' One news headline in a news container. Its colour tells new, read and old items apart; a click
''' marks it read and shows its details in the window.
''' </summary>
Public Class NewsItem
    Inherits UserControl

    Public Const BRUSH_OLD As Integer = 0
    Public Const BRUSH_READ As Integer = 1
    Public Const BRUSH_NEW As Integer = 2

    ''' <summary>
    ''' Set by MainWindow before any item is built.
    ''' </summary>
    Public Shared NewBrush As Brush
    Public Shared OLDBrush As Brush
    Public Shared ReadBrush As Brush

    ''' <summary>
    ''' Raised when the user opens an item, so that its ItemMaster row is marked read.
    ''' </summary>
    Public Shared Event ReadNews(ByVal IDURL As String)

    Public ReadOnly Property Title As String
    Public ReadOnly Property URL As String
    Public ReadOnly Property Summary As String
    Public ReadOnly Property Time As Date
    Public ReadOnly Property BrushType As Integer

    Public Sub New(ByVal pstrTitle As String, ByVal pstrUrl As String, ByVal pstrSummary As String, ByVal pPublishedTime As Date)
        Title = pstrTitle
        URL = pstrUrl
        Summary = pstrSummary
        Time = pPublishedTime
        Foreground = Brushes.White
        Cursor = Cursors.Hand
        Margin = New Thickness(1)
        ToolTip = pPublishedTime.ToString("dd-MMM-yyyy HH:mm")
        Content = New TextBlock With {.Text = pstrTitle, .TextWrapping = TextWrapping.Wrap, .Margin = New Thickness(4, 2, 4, 2)}
        SetBrush(BRUSH_OLD)
    End Sub

    ''' <summary>
    ''' 0 old, 1 read, 2 new.
    ''' </summary>
    Public Sub SetBrush(ByVal pintBrushType As Integer)
        _BrushType = pintBrushType
        Select Case pintBrushType
            Case BRUSH_NEW
                Background = NewBrush
            Case BRUSH_READ
                Background = ReadBrush
            Case Else
                Background = OLDBrush
        End Select
    End Sub

    Private Sub NewsItem_MouseLeftButtonUp(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles Me.MouseLeftButtonUp
        Open()
    End Sub

    ''' <summary>
    ''' Marks the item read and shows its details in the window.
    ''' </summary>
    Public Sub Open()
        SetBrush(BRUSH_READ)
        RaiseEvent ReadNews(URL)
        BlackCrystal.ShowDetails(Summary, URL)
    End Sub

    ''' <summary>
    ''' A stored item: read if IsRead is 1, new if unread and from today, else old.
    ''' </summary>
    Public Shared Function FromRow(ByVal pobjRow As DataRow) As NewsItem
        Dim lobjItem As New NewsItem(pobjRow("Title").ToString, pobjRow("URL").ToString, pobjRow("Details").ToString, CDate(pobjRow("LastUpdateTime")))
        lobjItem.SetBrush(BrushTypeFor(Val(pobjRow("IsRead").ToString) = 1, lobjItem.Time))
        Return lobjItem
    End Function

    ''' <summary>
    ''' An item of a feed read just now (search, market watch): new if from today, else old.
    ''' </summary>
    Public Shared Function FromFeedItem(ByVal pobjItem As SyndicationItem) As NewsItem
        Dim lobjItem As New NewsItem(RSSReadClass.ItemTitle(pobjItem), RSSReadClass.ItemLink(pobjItem), RSSReadClass.ItemSummary(pobjItem), RSSReadClass.ItemTime(pobjItem))
        lobjItem.SetBrush(BrushTypeFor(False, lobjItem.Time))
        Return lobjItem
    End Function

    Public Shared Function BrushTypeFor(ByVal pblnIsRead As Boolean, ByVal pTime As Date) As Integer
        If pblnIsRead Then
            Return BRUSH_READ
        ElseIf pTime >= Date.Today Then
            Return BRUSH_NEW
        End If
        Return BRUSH_OLD
    End Function

End Class

''' <summary>
''' A headline in the scrolling list beside the news area; Time decides when it leaves the list.
''' </summary>
Public Class NewNewsItem
    Inherits NewsItem

    Public Sub New(ByVal pstrTitle As String, ByVal pstrUrl As String, ByVal pstrSummary As String, ByVal pPublishedTime As Date)
        MyBase.New(pstrTitle, pstrUrl, pstrSummary, pPublishedTime)
        SetBrush(BrushTypeFor(False, pPublishedTime))
    End Sub

End Class
