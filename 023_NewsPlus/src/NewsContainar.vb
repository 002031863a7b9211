' The two public constructors fill NewsItems either from database rows or from a syndication feed,
' and each first runs the private constructor that builds the layout. The ItemsControls are bound
' to HeaderItems and NewsItems, so adding to those collections updates the column. Button clicks
' raise shared events that carry the container itself.
Imports System.Collections.ObjectModel
Imports System.ServiceModel.Syndication
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

''' <summary>
''' One feed in the horizontal view: a column with the feed's header, the Favorite and Delete
''' buttons, and its news items, newest first.
''' </summary>
Public Class NewsContainar
    Inherits UserControl

    ''' <summary>
    ''' Shared events reach every subscriber for all containers; the argument tells which column
    ''' acted.
    ''' </summary>
    Public Shared Event DeleteMe(ByRef pobjNewsContainar As NewsContainar)
    Public Shared Event AddToHome(ByVal pobjNewsContainar As NewsContainar)
    Public Shared Event DisplayAllNews(ByVal pobjNewsContainar As NewsContainar)

    Private Const NORMAL_WIDTH As Double = 320
    Private Const EXPANDED_WIDTH As Double = 900

    ''' <summary>
    ''' ID of the feed's RSSMaster row.
    ''' </summary>
    Public Property ID As Integer
    Public ReadOnly Property HeaderItems As New ObservableCollection(Of HeaderItem)
    Public ReadOnly Property NewsItems As New ObservableCollection(Of NewsItem)
    Public WithEvents btnAdd As New Button With {.Content = "Favorite", .ToolTip = "Add To Favorite", .Margin = New Thickness(1)}
    Public WithEvents btnDelete As New Button With {.Content = "Delete", .ToolTip = "Delete Feed", .Margin = New Thickness(1)}

    ''' <summary>
    ''' Items from ItemMaster rows (Title, URL, Details, LastUpdateTime, IsRead).
    ''' </summary>
    Public Sub New(ByVal pdtblItems As DataTable)
        ' Runs the layout constructor first, so the bound collections are in place before rows are
        ' added.
        Me.New()
        For Each lobjRow As DataRow In pdtblItems.Rows
            NewsItems.Add(NewsItem.FromRow(lobjRow))
        Next
    End Sub

    ''' <summary>
    ''' Items are added in the order the feed lists them.
    ''' </summary>
    Public Sub New(ByVal pobjFeed As SyndicationFeed)
        Me.New()
        For Each lobjItem As SyndicationItem In pobjFeed.Items
            NewsItems.Add(NewsItem.FromFeedItem(lobjItem))
        Next
    End Sub

    Private Sub New()
        Width = NORMAL_WIDTH
        Margin = New Thickness(2)
        Dim lobjButtons As New StackPanel With {.Orientation = Orientation.Horizontal}
        lobjButtons.Children.Add(btnAdd)
        lobjButtons.Children.Add(btnDelete)
        Dim lobjHeader As New DockPanel
        ' The buttons dock right and, as the last child, the header items fill the remaining
        ' width.
        DockPanel.SetDock(lobjButtons, Dock.Right)
        lobjHeader.Children.Add(lobjButtons)
        lobjHeader.Children.Add(New ItemsControl With {.ItemsSource = HeaderItems})
        Dim lobjPanel As New DockPanel
        ' The header docks at the top, and the scroll viewer, added last, fills the rest of the
        ' column.
        DockPanel.SetDock(lobjHeader, Dock.Top)
        lobjPanel.Children.Add(lobjHeader)
        lobjPanel.Children.Add(New ScrollViewer With {.VerticalScrollBarVisibility = ScrollBarVisibility.Auto, .Content = New ItemsControl With {.ItemsSource = NewsItems}})
        Content = New Border With {.BorderBrush = Brushes.Gray, .BorderThickness = New Thickness(1), .Child = lobjPanel}
    End Sub

    ''' <summary>
    ''' Switches the column between its normal and its wide width.
    ''' </summary>
    Public Sub CollapseExpand()
        ' Any width other than NORMAL_WIDTH, including one set from outside, goes back to
        ' NORMAL_WIDTH.
        If Width = NORMAL_WIDTH Then
            Width = EXPANDED_WIDTH
        Else
            Width = NORMAL_WIDTH
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnAdd.Click
        RaiseEvent AddToHome(Me)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnDelete.Click
        RaiseEvent DeleteMe(Me)
    End Sub

End Class
