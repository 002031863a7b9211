' Each public constructor first runs the private one, which builds the layout and hooks
' NewsItems.CollectionChanged, and only then fills NewsItems, so every item gets a card through
' the handler. The cards are kept in a separate collection, shown in a wrapping ItemsControl
' inside a ScrollViewer whose height CollapseExpand toggles. The Favorite and Delete buttons only
' raise shared events carrying this container, and the subscriber does the work.
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.ServiceModel.Syndication
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

''' <summary>
''' One feed in the vertical view: a row with the feed's header, the Favorite and Delete buttons,
''' and its news items as cards (DisplayContent), newest first.
''' </summary>
Public Class NewsContainerVerti
    Inherits UserControl

    ''' <summary>
    ''' These events are Shared, so one class-level handler hears every container and tells them
    ''' apart by the argument.
    ''' </summary>
    Public Shared Event DeleteMe(ByVal pobjNewsContainar As NewsContainerVerti)
    Public Shared Event AddToHome(ByVal pobjNewsContainar As NewsContainerVerti)

    ''' <summary>
    ''' This is both the collapsed MaxHeight and the value CollapseExpand compares against.
    ''' </summary>
    Private Const NORMAL_HEIGHT As Double = 170

    ''' <summary>
    ''' ID of the feed's RSSMaster row.
    ''' </summary>
    Public Property ID As Integer
    Public ReadOnly Property HeaderItems As New ObservableCollection(Of HeaderItem)
    Public ReadOnly Property NewsItems As New ObservableCollection(Of NewsItem)
    Public WithEvents btnAdd As New Button With {.Content = "Favorite", .ToolTip = "Add To Favorite", .Margin = New Thickness(1)}
    Public WithEvents btnDelete As New Button With {.Content = "Delete", .ToolTip = "Delete Feed", .Margin = New Thickness(1)}
    ''' <summary>
    ''' This mirrors NewsItems one card per item at the same index, and only
    ''' NewsItems_CollectionChanged should change it, or removals by index would drop the wrong
    ''' cards.
    ''' </summary>
    Private ReadOnly mobjCards As New ObservableCollection(Of DisplayContent)
    Private ReadOnly mobjScroller As ScrollViewer

    Public Sub New(ByVal pdtblItems As DataTable)
        ' Me.New() must come first so the CollectionChanged handler is attached before these Adds.
        Me.New()
        For Each lobjRow As DataRow In pdtblItems.Rows
            NewsItems.Add(NewsItem.FromRow(lobjRow))
        Next
    End Sub

    Public Sub New(ByVal pobjFeed As SyndicationFeed)
        Me.New()
        For Each lobjItem As SyndicationItem In pobjFeed.Items
            NewsItems.Add(NewsItem.FromFeedItem(lobjItem))
        Next
    End Sub

    Private Sub New()
        Margin = New Thickness(2)
        AddHandler NewsItems.CollectionChanged, AddressOf NewsItems_CollectionChanged
        Dim lobjButtons As New StackPanel With {.Orientation = Orientation.Horizontal}
        lobjButtons.Children.Add(btnAdd)
        lobjButtons.Children.Add(btnDelete)
        Dim lobjHeader As New DockPanel
        DockPanel.SetDock(lobjButtons, Dock.Right)
        lobjHeader.Children.Add(lobjButtons)
        lobjHeader.Children.Add(New ItemsControl With {.ItemsSource = HeaderItems})
        Dim lobjCards As New ItemsControl With {.ItemsSource = mobjCards}
        lobjCards.ItemsPanel = New ItemsPanelTemplate(New FrameworkElementFactory(GetType(WrapPanel)))
        mobjScroller = New ScrollViewer With {.VerticalScrollBarVisibility = ScrollBarVisibility.Auto, .MaxHeight = NORMAL_HEIGHT, .Content = lobjCards}
        Dim lobjPanel As New DockPanel
        DockPanel.SetDock(lobjHeader, Dock.Top)
        lobjPanel.Children.Add(lobjHeader)
        lobjPanel.Children.Add(mobjScroller)
        Content = New Border With {.BorderBrush = Brushes.Gray, .BorderThickness = New Thickness(1), .Child = lobjPanel}
    End Sub

    ''' <summary>
    ''' Keeps one card per news item, in the same order.
    ''' </summary>
    Private Sub NewsItems_CollectionChanged(ByVal sender As Object, ByVal e As NotifyCollectionChangedEventArgs)
        Select Case e.Action
            Case NotifyCollectionChangedAction.Add
                For lintIndex = 0 To e.NewItems.Count - 1
                    ' Cards go in at the items' own positions, so two items added at index 3
                    ' become cards 3 and 4.
                    mobjCards.Insert(e.NewStartingIndex + lintIndex, New DisplayContent(CType(e.NewItems(lintIndex), NewsItem)))
                Next
            Case NotifyCollectionChangedAction.Remove
                For lintIndex = 0 To e.OldItems.Count - 1
                    ' Each RemoveAt shifts the next card of the block into the same index, so
                    ' removing two items starting at 5 calls RemoveAt(5) twice.
                    mobjCards.RemoveAt(e.OldStartingIndex)
                Next
            ' Reset, Replace and Move all rebuild every card from NewsItems.
            Case Else
                mobjCards.Clear()
                For Each lobjItem In NewsItems
                    mobjCards.Add(New DisplayContent(lobjItem))
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Switches the row between a few cards in height and all of its cards.
    ''' </summary>
    Public Sub CollapseExpand()
        ' Exact equality is reliable because this class only ever sets MaxHeight to NORMAL_HEIGHT
        ' or PositiveInfinity.
        If mobjScroller.MaxHeight = NORMAL_HEIGHT Then
            mobjScroller.MaxHeight = Double.PositiveInfinity
        Else
            mobjScroller.MaxHeight = NORMAL_HEIGHT
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnAdd.Click
        RaiseEvent AddToHome(Me)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnDelete.Click
        RaiseEvent DeleteMe(Me)
    End Sub

End Class
