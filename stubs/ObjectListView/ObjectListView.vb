' Stand-in for the FasTradeListview/ObjectListView list view library: a Windows Forms ListView in
' virtual mode that shows a list of model objects, one row per object and one column per aspect,
' with sorting on a column click, check boxes, groups, filtering and in-place cell editing.
Imports System.Drawing
Imports System.Windows.Forms

Namespace FasTradeListview

    Public Class ObjectListView
        Inherits ListView
        Implements System.ComponentModel.ISupportInitialize

        Public Enum CellEditActivateMode
            None = 0
            SingleClick = 1
            DoubleClick = 2
            F2Only = 3
        End Enum

        Public Enum ColumnSelectBehaviour
            None
            InlineMenu
            Submenu
            ModelDialog
        End Enum

        ''' <summary>Whether the lists draw the user's configured colours.</summary>
        Public Shared UseColor As Boolean
        ''' <summary>Set when the user changed the colour settings, so lists re-read them.</summary>
        Public Shared IsChangeColorSetting As Boolean
        ''' <summary>The colour configuration the lists and the colour settings screen share.</summary>
        Public Shared ListColorController As Object

        Public Event CellEditStarting As CellEditEventHandler
        Public Event CellEditValidating As CellEditEventHandler
        Public Event CellEditFinishing As CellEditEventHandler
        Public Shadows Event Scroll As ScrollEventHandler

        Public Property CellEditActivation As CellEditActivateMode = CellEditActivateMode.None
        ''' <summary>
        ''' Kept, not handed to the list view: cells are edited through CellEditActivation. Mono starts a label edit when a
        ''' selected row is clicked, and ends it pumping that click's mouse-up, which fails the click (ItemsMouseDown's
        ''' "Object reference not set") and leaves the row's first cell blank.
        ''' </summary>
        Public Shadows Property LabelEdit As Boolean
        Public Property SelectColumnsOnRightClickBehaviour As ColumnSelectBehaviour = ColumnSelectBehaviour.InlineMenu
        Public Property SelectColumnsOnRightClick As Boolean = True
        Public Property SelectColumnsMenuStaysOpen As Boolean = True
        Public Property ShowCommandMenuOnRightClick As Boolean
        Public Property ShowFilterMenuOnRightClick As Boolean = True
        Public Property ShowImagesOnSubItems As Boolean
        Public Property SelectAllOnControlA As Boolean = True
        Public Property UseFiltering As Boolean
        Public Property UseHotItem As Boolean
        Public Property UseTranslucentHotItem As Boolean
        Public Property IsCollapsed As Boolean
        Public Property IsSkipOverrideBackColor As Boolean
        ''' <summary>Unless set, the list's text takes its parent's fore colour, as the GUI part's controls take theirs.</summary>
        Public Property IsSkipOverrideForeColor As Boolean
        Public Property IsSkipOverrideFont As Boolean
        Public Property OverriddeFont As Font
        ''' <summary>The last object of the list is a totals row: sorting leaves it at the bottom.</summary>
        Public Property IsTotalIncluded As Boolean
        Public ReadOnly Property OverlayText As New TextAdornment
        ''' <summary>Column index to header text of the totals row's numeric columns, as the list fills it.</summary>
        Public ReadOnly Property ColumnIndexCollection As New Hashtable
        Public Property LastSortColumn As OLVColumn
        Public Property LastSortOrder As SortOrder = SortOrder.None
        Public Property ISScrolling As Boolean

        Private ReadOnly mobjDataSource As FastObjectListDataSource
        Private ReadOnly mobjDisplay As New ArrayList
        Private ReadOnly mobjChecked As New HashSet(Of Object)
        Private ReadOnly mobjGroups As New List(Of OLVGroup)
        Private mobjEditor As Control
        Private mobjItems As OLVItemCollection
        Private mobjEditArgs As CellEditEventArgs

        ' Item cache of the visible window: myListViewItemHash(i) shows row IndexOfFirstCachedItem + i.
        Protected myListViewItemHash As List(Of OLVListItem) = New List(Of OLVListItem)
        Protected lastRetrieveVirtualItemIndex As Integer = -1
        Protected lastRetrieveVirtualItem As OLVListItem
        Public Property IndexOfFirstCachedItem As Integer
        Public Property CacheLength As Integer

        Public Sub New()
            MyBase.New()
            mobjDataSource = New FastObjectListDataSource(Me)
            Me.View = View.Details
            Me.FullRowSelect = True
        End Sub

        Public ReadOnly Property VirtualListDataSource As FastObjectListDataSource
            Get
                Return mobjDataSource
            End Get
        End Property

        ''' <summary>The designer brackets its settings with these; layout waits until EndInit.</summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout()
        End Sub

#Region "Objects"

        Public ReadOnly Property Objects As IEnumerable
            Get
                Return mobjDataSource.FullList
            End Get
        End Property

        Public ReadOnly Property FilteredObjects As IEnumerable
            Get
                Return mobjDataSource.FilteredList
            End Get
        End Property

        Public Overridable Sub SetObjects(ByVal collection As IEnumerable)
            mobjDataSource.SetObjects(collection)
            mobjChecked.IntersectWith(mobjDataSource.FullList.Cast(Of Object)())
            SortModel()
            RebuildDisplay()
        End Sub

        Public Sub ClearObjects()
            SetObjects(Nothing)
        End Sub

        Public Overridable Sub AddObject(ByVal modelObject As Object)
            mobjDataSource.InsertObject(modelObject)
            RebuildDisplay()
        End Sub

        Public Sub AddObjects(ByVal modelObjects As ICollection)
            For Each o In modelObjects
                mobjDataSource.InsertObject(o)
            Next
            RebuildDisplay()
        End Sub

        Public Overridable Sub RemoveObject(ByVal modelObject As Object)
            mobjDataSource.RemoveObject(modelObject)
            mobjChecked.Remove(modelObject)
            RebuildDisplay()
        End Sub

        Public Sub RemoveObjectAt(ByVal index As Integer)
            Dim o As Object = GetModelObject(index)
            If o IsNot Nothing Then RemoveObject(o)
        End Sub

        ''' <summary>The model object shown at a row, or Nothing outside the list.</summary>
        Public Function GetModelObject(ByVal index As Integer) As Object
            If index < 0 OrElse index >= mobjDisplay.Count Then Return Nothing
            Return mobjDisplay(index)
        End Function

        Public Function IndexOf(ByVal modelObject As Object) As Integer
            Return mobjDisplay.IndexOf(modelObject)
        End Function

        ''' <summary>The rows. Clearing them is left to the model objects (ClearObjects), as a virtual list holds no items of its own.</summary>
        Public Shadows ReadOnly Property Items As OLVItemCollection
            Get
                If mobjItems Is Nothing Then mobjItems = New OLVItemCollection(Me)
                Return mobjItems
            End Get
        End Property

        ''' <summary>Removes the columns; the rows are the model objects'.</summary>
        Public Shadows Sub Clear()
            Items.Clear()
            Columns.Clear()
        End Sub

        Public Function GetItemCount() As Integer
            Return mobjDisplay.Count
        End Function

        Public Function GetFullListCount() As Integer
            Return mobjDataSource.FullList.Count
        End Function

        ''' <summary>Rebuilds one row from its model object.</summary>
        Public Sub RefreshObject(ByVal modelObject As Object)
            Dim index As Integer = IndexOf(modelObject)
            If index < 0 Then Return
            ClearCache()
            If IsHandleCreated AndAlso index < VirtualListSize Then RedrawItems(index, index, False)
        End Sub

        Public Sub UpdateColumnFiltering(ByVal filters As TextMatchFilter())
            mobjDataSource.Filters = filters
            mobjDataSource.ApplyFilters()
            RebuildDisplay()
        End Sub

#End Region

        Public Overrides Property ForeColor As Color
            Get
                Return MyBase.ForeColor
            End Get
            Set(ByVal value As Color)
                ' Before the list is shown its designer's colour stands (IsSkipOverrideForeColor may be set after it); OnCreateControl overrides it.
                MyBase.ForeColor = If(IsSkipOverrideForeColor OrElse Not Created OrElse Parent Is Nothing, value, Parent.ForeColor)
            End Set
        End Property

        ''' <summary>Once the list is shown in its parent, its text takes the parent's fore colour (unless IsSkipOverrideForeColor).</summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If Not IsSkipOverrideForeColor AndAlso Parent IsNot Nothing Then MyBase.ForeColor = Parent.ForeColor
        End Sub

#Region "Rows"

        ''' <summary>Builds the row for a model object: one sub item per column, the check box from the checked objects.</summary>
        Public Function MakeListViewItem(ByVal modelObject As Object) As OLVListItem
            Dim item As New OLVListItem(modelObject)
            For i As Integer = 0 To Columns.Count - 1
                Dim text As String = ""
                Dim col = TryCast(Columns(i), OLVColumn)
                If col IsNot Nothing Then text = col.GetStringValue(modelObject)
                If i = 0 Then item.Text = text Else item.SubItems.Add(text)
            Next
            ' Text that doesn't stand out from the background (white on white smoke) takes the window text colour.
            If Not IsSkipOverrideForeColor AndAlso Math.Abs(ForeColor.GetBrightness() - BackColor.GetBrightness()) < 0.1 Then item.ForeColor = SystemColors.WindowText
            item.Checked = mobjChecked.Contains(modelObject)
            Return item
        End Function

        Public Function MakeListViewItem(ByVal index As Integer) As OLVListItem
            Return MakeListViewItem(GetModelObject(index))
        End Function

        Public Sub InitializeCache()
            If myListViewItemHash Is Nothing Then myListViewItemHash = New List(Of OLVListItem)
        End Sub

        Public Sub ClearCache()
            InitializeCache()
            SyncLock myListViewItemHash
                myListViewItemHash.Clear()
            End SyncLock
            lastRetrieveVirtualItemIndex = -1
            lastRetrieveVirtualItem = Nothing
        End Sub

        Protected Overrides Sub OnCacheVirtualItems(ByVal e As CacheVirtualItemsEventArgs)
            MyBase.OnCacheVirtualItems(e)
            IndexOfFirstCachedItem = e.StartIndex
            CacheLength = e.EndIndex - e.StartIndex
            FillCache()
        End Sub

        ''' <summary>Builds the rows of the cache window (IndexOfFirstCachedItem to IndexOfFirstCachedItem + CacheLength) afresh.</summary>
        Private Sub FillCache()
            InitializeCache()
            SyncLock myListViewItemHash
                myListViewItemHash.Clear()
                For i As Integer = IndexOfFirstCachedItem To Math.Min(IndexOfFirstCachedItem + CacheLength, mobjDisplay.Count - 1)
                    myListViewItemHash.Add(MakeListViewItem(i))
                Next
            End SyncLock
        End Sub

        Protected Overrides Sub OnRetrieveVirtualItem(ByVal e As RetrieveVirtualItemEventArgs)
            MyBase.OnRetrieveVirtualItem(e)
            Dim modelObject As Object = GetModelObject(e.ItemIndex)
            Dim item As OLVListItem = Nothing
            If e.ItemIndex = lastRetrieveVirtualItemIndex AndAlso lastRetrieveVirtualItem IsNot Nothing AndAlso lastRetrieveVirtualItem.RowObject Is modelObject Then
                e.Item = lastRetrieveVirtualItem
                Return
            End If
            InitializeCache()
            Dim cacheIndex As Integer = e.ItemIndex - IndexOfFirstCachedItem
            If cacheIndex >= 0 AndAlso cacheIndex <= CacheLength Then
                ' A window row that is missing or shows another object (rows inserted or removed) refreshes the window.
                If cacheIndex >= myListViewItemHash.Count OrElse myListViewItemHash(cacheIndex) Is Nothing OrElse myListViewItemHash(cacheIndex).RowObject IsNot modelObject OrElse myListViewItemHash(cacheIndex).SubItems.Count <> Math.Max(1, Columns.Count) Then FillCache()
                SyncLock myListViewItemHash
                    If cacheIndex < myListViewItemHash.Count Then item = myListViewItemHash(cacheIndex)
                End SyncLock
            End If
            If item Is Nothing Then item = MakeListViewItem(modelObject)
            lastRetrieveVirtualItemIndex = e.ItemIndex
            lastRetrieveVirtualItem = item
            e.Item = item
        End Sub

        Protected Overrides Sub OnSearchForVirtualItem(ByVal e As SearchForVirtualItemEventArgs)
            MyBase.OnSearchForVirtualItem(e)
            If e.Index >= 0 OrElse e.Text Is Nothing Then Return
            Dim lastColumn As Integer = If(e.IncludeSubItemsInSearch, Columns.Count - 1, Math.Min(0, Columns.Count - 1))
            For i As Integer = Math.Max(0, e.StartIndex) To mobjDisplay.Count - 1
                For c As Integer = 0 To lastColumn
                    Dim text As String = CellText(i, c)
                    If (e.IsPrefixSearch AndAlso text.StartsWith(e.Text, StringComparison.CurrentCultureIgnoreCase)) OrElse String.Equals(text, e.Text, StringComparison.CurrentCultureIgnoreCase) Then
                        e.Index = i
                        Return
                    End If
                Next
            Next
        End Sub

        ''' <summary>An owner-drawn list (OwnerDraw) draws its headers, rows and cells the plain way, as the library's own renderers would.</summary>
        Protected Overrides Sub OnDrawColumnHeader(ByVal e As DrawListViewColumnHeaderEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawColumnHeader(e)
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawListViewItemEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawItem(e)
        End Sub

        Protected Overrides Sub OnDrawSubItem(ByVal e As DrawListViewSubItemEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawSubItem(e)
        End Sub

        Private Function CellText(ByVal index As Integer, ByVal column As Integer) As String
            Dim col = TryCast(Columns(column), OLVColumn)
            If col Is Nothing Then Return ""
            Return col.GetStringValue(GetModelObject(index))
        End Function

        ''' <summary>The first row from first to last whose text in the column equals the text (case and outer spaces ignored), or -1.</summary>
        Public Function FindMatchInRange(ByVal text As String, ByVal first As Integer, ByVal last As Integer, ByVal column As OLVColumn) As Integer
            Dim found = FindMatchsInRange(text, first, last, column)
            If found.Length = 0 Then Return -1
            Return found(0)
        End Function

        ''' <summary>Every row from first to last whose text in the column equals the text.</summary>
        Public Function FindMatchsInRange(ByVal text As String, ByVal first As Integer, ByVal last As Integer, ByVal column As OLVColumn) As Integer()
            Dim result As New List(Of Integer)
            If column Is Nothing OrElse text Is Nothing Then Return result.ToArray()
            For i As Integer = Math.Max(0, first) To Math.Min(last, mobjDisplay.Count - 1)
                If String.Equals(column.GetStringValue(mobjDisplay(i)).Trim(), text.Trim(), StringComparison.CurrentCultureIgnoreCase) Then result.Add(i)
            Next
            Return result.ToArray()
        End Function

#End Region

#Region "Selection and check boxes"

        Public Property SelectedObject As Object
            Get
                If SelectedIndices.Count = 0 Then Return Nothing
                Return GetModelObject(SelectedIndices(0))
            End Get
            Set(ByVal value As Object)
                SelectedIndex = IndexOf(value)
            End Set
        End Property

        Public ReadOnly Property SelectedObjects As IList
            Get
                Dim result As New ArrayList
                For Each i As Integer In SelectedIndices
                    If GetModelObject(i) IsNot Nothing Then result.Add(GetModelObject(i))
                Next
                Return result
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                If SelectedIndices.Count = 0 Then Return -1
                Return SelectedIndices(0)
            End Get
            Set(ByVal value As Integer)
                SelectedIndices.Clear()
                If value >= 0 AndAlso value < GetItemCount() Then SelectedIndices.Add(value)
            End Set
        End Property

        Public Property SelectedItem As OLVListItem
            Get
                If SelectedIndices.Count = 0 Then Return Nothing
                Return CType(Items(SelectedIndices(0)), OLVListItem)
            End Get
            Set(ByVal value As OLVListItem)
                If value Is Nothing Then SelectedIndex = -1 Else SelectedIndex = IndexOf(value.RowObject)
            End Set
        End Property

        ''' <summary>The checked objects, in list order.</summary>
        Public ReadOnly Property CheckedObjects As IList
            Get
                Dim result As New ArrayList
                For Each o In mobjDisplay
                    If mobjChecked.Contains(o) Then result.Add(o)
                Next
                Return result
            End Get
        End Property

        ''' <summary>The rows whose check box is ticked.</summary>
        Public Shadows ReadOnly Property CheckedIndices As List(Of Integer)
            Get
                Dim result As New List(Of Integer)
                For i As Integer = 0 To mobjDisplay.Count - 1
                    If mobjChecked.Contains(mobjDisplay(i)) Then result.Add(i)
                Next
                Return result
            End Get
        End Property

        Public Function IsChecked(ByVal modelObject As Object) As Boolean
            Return mobjChecked.Contains(modelObject)
        End Function

        Public Sub CheckObject(ByVal modelObject As Object)
            SetObjectCheck(modelObject, True)
        End Sub

        Public Sub UncheckObject(ByVal modelObject As Object)
            SetObjectCheck(modelObject, False)
        End Sub

        ''' <summary>Checks or unchecks a row through the ItemCheck event, so handlers can refuse the change.</summary>
        Private Sub SetObjectCheck(ByVal modelObject As Object, ByVal value As Boolean)
            Dim index As Integer = IndexOf(modelObject)
            If index < 0 OrElse mobjChecked.Contains(modelObject) = value Then Return
            Dim e As New ItemCheckEventArgs(index, If(value, CheckState.Checked, CheckState.Unchecked), If(value, CheckState.Unchecked, CheckState.Checked))
            OnItemCheck(e)
        End Sub

        Protected Overrides Sub OnItemCheck(ByVal ice As ItemCheckEventArgs)
            MyBase.OnItemCheck(ice)
            Dim modelObject As Object = GetModelObject(ice.Index)
            If modelObject Is Nothing Then Return
            If ice.NewValue = CheckState.Checked Then mobjChecked.Add(modelObject) Else mobjChecked.Remove(modelObject)
            RefreshObject(modelObject)
        End Sub

#End Region

#Region "Sorting and groups"

        Protected Overrides Sub OnColumnClick(ByVal e As ColumnClickEventArgs)
            MyBase.OnColumnClick(e)
            Dim col = TryCast(Columns(e.Column), OLVColumn)
            If col Is Nothing Then Return
            If col Is LastSortColumn AndAlso LastSortOrder = SortOrder.Ascending Then
                Sort(col, SortOrder.Descending)
            Else
                Sort(col, SortOrder.Ascending)
            End If
        End Sub

        Public Overloads Sub Sort(ByVal column As OLVColumn, ByVal order As SortOrder)
            LastSortColumn = column
            LastSortOrder = order
            SortModel()
            RebuildDisplay()
        End Sub

        Private Sub SortModel()
            If LastSortColumn Is Nothing OrElse LastSortOrder = SortOrder.None Then Return
            Dim list As ArrayList = mobjDataSource.FullList
            Dim total As Object = Nothing
            If IsTotalIncluded AndAlso list.Count > 0 Then
                total = list(list.Count - 1)
                list.RemoveAt(list.Count - 1)
            End If
            Dim col As OLVColumn = LastSortColumn
            Dim sorted = list.Cast(Of Object)().OrderBy(Function(o) o, Comparer(Of Object).Create(Function(a, b) CompareValues(col.GetValue(a), col.GetValue(b)))).ToList()
            If LastSortOrder = SortOrder.Descending Then sorted.Reverse()
            list.Clear()
            list.AddRange(sorted)
            If total IsNot Nothing Then list.Add(total)
            mobjDataSource.ApplyFilters()
        End Sub

        Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            If a Is Nothing AndAlso b Is Nothing Then Return 0
            If a Is Nothing Then Return -1
            If b Is Nothing Then Return 1
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
        End Function

        ''' <summary>The groups of the list, one per value of the sort column (or the first column).</summary>
        Public ReadOnly Property OLVGroups As IList(Of OLVGroup)
            Get
                Return mobjGroups
            End Get
        End Property

        Public Sub BuildList(ByVal shouldPreserveState As Boolean)
            RebuildDisplay()
        End Sub

        ''' <summary>Lays the filtered objects out as rows: grouped when ShowGroups is on, collapsed groups left out.</summary>
        Friend Sub RebuildDisplay()
            mobjDisplay.Clear()
            If ShowGroups AndAlso Columns.Count > 0 Then
                Dim groupColumn As OLVColumn = If(LastSortColumn, TryCast(Columns(0), OLVColumn))
                Dim collapsed As New HashSet(Of String)(mobjGroups.Where(Function(g) g.Collapsed).Select(Function(g) g.Header))
                mobjGroups.Clear()
                Dim objects As New ArrayList(mobjDataSource.FilteredList)
                Dim total As Object = Nothing
                If IsTotalIncluded AndAlso objects.Count > 0 Then
                    total = objects(objects.Count - 1)
                    objects.RemoveAt(objects.Count - 1)
                End If
                For Each o In objects
                    Dim header As String = If(groupColumn Is Nothing, "", groupColumn.GetStringValue(o))
                    Dim group As OLVGroup = mobjGroups.FirstOrDefault(Function(g) g.Header = header)
                    If group Is Nothing Then
                        group = New OLVGroup(Me, header, header)
                        mobjGroups.Add(group)
                    End If
                    group.Contents.Add(o)
                Next
                For Each g In mobjGroups
                    If collapsed.Contains(g.Header) Then g.SetCollapsedQuietly()
                    If Not g.Collapsed Then mobjDisplay.AddRange(g.Contents)
                Next
                If total IsNot Nothing Then mobjDisplay.Add(total)
            Else
                mobjGroups.Clear()
                mobjDisplay.AddRange(mobjDataSource.FilteredList)
            End If
            ClearCache()
            FillCache()
            ' Mono's ListView cannot size an auto-width column of an empty virtual list (it walks Items, which a
            ' virtual list refuses), so the list is virtual only while it has rows; the size is set while it is not.
            If mobjDisplay.Count = 0 Then VirtualMode = False
            If VirtualListSize <> mobjDisplay.Count Then VirtualListSize = mobjDisplay.Count
            If mobjDisplay.Count > 0 Then VirtualMode = True
            Invalidate()
        End Sub

#End Region

#Region "Cell editing"

        Public ReadOnly Property ColumnsInDisplayOrder As List(Of OLVColumn)
            Get
                Return Columns.OfType(Of OLVColumn)().OrderBy(Function(c) c.DisplayIndex).ToList()
            End Get
        End Property

        Public ReadOnly Property IsCellEditing As Boolean
            Get
                Return mobjEditor IsNot Nothing
            End Get
        End Property

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If CellEditActivation <> CellEditActivateMode.DoubleClick Then Return
            Dim hit As ListViewHitTestInfo = HitTest(e.Location)
            If hit.Item Is Nothing OrElse hit.SubItem Is Nothing Then Return
            EditSubItem(CType(hit.Item, OLVListItem), hit.Item.SubItems.IndexOf(hit.SubItem))
        End Sub

        ''' <summary>Opens a text box over a cell. CellEditStarting may cancel; Enter or leaving the box ends the edit, Escape drops it.</summary>
        Public Sub EditSubItem(ByVal item As OLVListItem, ByVal subItemIndex As Integer)
            If item Is Nothing OrElse subItemIndex < 0 OrElse subItemIndex >= Columns.Count Then Return
            CancelCellEdit()
            Dim editor As New TextBox With {.Text = item.SubItems(subItemIndex).Text}
            Dim bounds As Rectangle = Rectangle.Empty
            Try
                bounds = item.SubItems(subItemIndex).Bounds
            Catch ex As Exception
            End Try
            Dim args As New CellEditEventArgs(TryCast(Columns(subItemIndex), OLVColumn), editor, bounds, item, subItemIndex)
            RaiseEvent CellEditStarting(Me, args)
            If args.Cancel Then
                editor.Dispose()
                Return
            End If
            mobjEditArgs = args
            mobjEditor = args.Control
            mobjEditor.Bounds = bounds
            AddHandler mobjEditor.KeyDown, AddressOf HandleEditorKeyDown
            AddHandler mobjEditor.Leave, AddressOf HandleEditorLeave
            Controls.Add(mobjEditor)
            mobjEditor.Focus()
        End Sub

        Private Sub HandleEditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                FinishCellEdit()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Escape Then
                CancelCellEdit()
                e.Handled = True
            End If
        End Sub

        Private Sub HandleEditorLeave(ByVal sender As Object, ByVal e As EventArgs)
            FinishCellEdit()
        End Sub

        ''' <summary>Ends the edit: CellEditValidating may keep the editor open; unless CellEditFinishing cancels, the value goes into the model object.</summary>
        Public Function FinishCellEdit() As Boolean
            If mobjEditor Is Nothing Then Return True
            Dim args As CellEditEventArgs = mobjEditArgs
            args.NewValue = mobjEditor.Text
            args.Cancel = False
            RaiseEvent CellEditValidating(Me, args)
            If args.Cancel Then Return False
            RaiseEvent CellEditFinishing(Me, args)
            If Not args.Cancel AndAlso args.Column IsNot Nothing Then
                Try
                    args.Column.PutValue(args.RowObject, args.NewValue)
                Catch ex As Exception
                End Try
            End If
            RemoveEditor()
            RefreshObject(args.RowObject)
            Return True
        End Function

        Public Sub CancelCellEdit()
            If mobjEditor Is Nothing Then Return
            RemoveEditor()
        End Sub

        Private Sub RemoveEditor()
            Dim editor As Control = mobjEditor
            mobjEditor = Nothing
            mobjEditArgs = Nothing
            RemoveHandler editor.KeyDown, AddressOf HandleEditorKeyDown
            RemoveHandler editor.Leave, AddressOf HandleEditorLeave
            Controls.Remove(editor)
            editor.Dispose()
        End Sub

#End Region

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            ISScrolling = True
            Try
                RaiseEvent Scroll(Me, New ScrollEventArgs(If(e.Delta > 0, ScrollEventType.SmallDecrement, ScrollEventType.SmallIncrement), 0))
            Finally
                ISScrolling = False
            End Try
        End Sub

    End Class

    ''' <summary>The rows of an object list view; in virtual mode Clear leaves the rows to the model objects.</summary>
    Public Class OLVItemCollection
        Inherits ListView.ListViewItemCollection

        Private ReadOnly mobjOwner As ListView

        Public Sub New(ByVal owner As ListView)
            MyBase.New(owner)
            mobjOwner = owner
        End Sub

        Public Overrides Sub Clear()
            If Not mobjOwner.VirtualMode Then MyBase.Clear()
        End Sub
    End Class

    ''' <summary>An object list view whose rows are built on demand (virtual mode).</summary>
    Public Class VirtualObjectListView
        Inherits ObjectListView
    End Class

    ''' <summary>A virtual object list view over an in-memory list of objects.</summary>
    Public Class FastObjectListView
        Inherits VirtualObjectListView
    End Class

End Namespace
