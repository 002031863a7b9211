' Stand-in for the FasTradeListview/ObjectListView list view library: the column, row, group,
' overlay, cell-edit and filter types the program uses, written from its callers.
Imports System.Drawing
Imports System.Windows.Forms

Namespace FasTradeListview

    ''' <summary>A column that reads its cell value from the row object's field or property named AspectName.</summary>
    Public Class OLVColumn
        Inherits ColumnHeader

        Public Property AspectName As String
        Public Property AspectToStringFormat As String
        Public Property AutoCompleteEditor As Boolean = True
        Public Property IsEditable As Boolean = True

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal title As String, ByVal aspect As String)
            MyBase.New()
            Me.Text = title
            Me.AspectName = aspect
        End Sub

        Public Function GetValue(ByVal rowObject As Object) As Object
            If rowObject Is Nothing OrElse String.IsNullOrEmpty(AspectName) Then Return Nothing
            Dim t As Type = rowObject.GetType()
            Dim f = t.GetField(AspectName)
            If f IsNot Nothing Then Return f.GetValue(rowObject)
            Dim p = t.GetProperty(AspectName)
            If p IsNot Nothing Then Return p.GetValue(rowObject, Nothing)
            Return Nothing
        End Function

        Public Function GetStringValue(ByVal rowObject As Object) As String
            Dim value As Object = GetValue(rowObject)
            If value Is Nothing Then Return ""
            If Not String.IsNullOrEmpty(AspectToStringFormat) Then Return String.Format(AspectToStringFormat, value)
            Return value.ToString()
        End Function

        ''' <summary>Writes a value into the row object, converted to the aspect's type.</summary>
        Public Sub PutValue(ByVal rowObject As Object, ByVal value As Object)
            If rowObject Is Nothing OrElse String.IsNullOrEmpty(AspectName) Then Return
            Dim t As Type = rowObject.GetType()
            Dim f = t.GetField(AspectName)
            If f IsNot Nothing Then
                f.SetValue(rowObject, Convert.ChangeType(value, f.FieldType))
                Return
            End If
            Dim p = t.GetProperty(AspectName)
            If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(rowObject, Convert.ChangeType(value, p.PropertyType), Nothing)
        End Sub
    End Class

    ''' <summary>A row of the list; RowObject is the model object it shows.</summary>
    Public Class OLVListItem
        Inherits ListViewItem

        Public Property RowObject As Object

        Public Sub New(ByVal rowObject As Object)
            MyBase.New()
            Me.RowObject = rowObject
        End Sub

        ''' <summary>The sub item of the given column, or Nothing past the last one.</summary>
        Public Function GetSubItem(ByVal index As Integer) As ListViewSubItem
            If index >= 0 AndAlso index < SubItems.Count Then Return SubItems(index)
            Return Nothing
        End Function
    End Class

    ''' <summary>A group of rows sharing one value of the grouping column. A collapsed group hides its rows.</summary>
    Public Class OLVGroup
        Private ReadOnly mobjOwner As ObjectListView
        Private mblnCollapsed As Boolean

        Public Property Key As Object
        Public Property Header As String
        Public ReadOnly Property Contents As New ArrayList

        Friend Sub New(ByVal owner As ObjectListView, ByVal key As Object, ByVal header As String)
            mobjOwner = owner
            Me.Key = key
            Me.Header = header
        End Sub

        Public Property Collapsed As Boolean
            Get
                Return mblnCollapsed
            End Get
            Set(ByVal value As Boolean)
                If mblnCollapsed = value Then Return
                mblnCollapsed = value
                mobjOwner.RebuildDisplay()
            End Set
        End Property

        Friend Sub SetCollapsedQuietly()
            mblnCollapsed = True
        End Sub
    End Class

    ''' <summary>Text drawn over the list (shown while the list is empty).</summary>
    Public Class TextAdornment
        Public Property Text As String = ""
        Public Property TextColor As Color = Color.DarkBlue
        Public Property Font As Font
    End Class

    Public Delegate Sub CellEditEventHandler(ByVal sender As Object, ByVal e As CellEditEventArgs)

    ''' <summary>Arguments of the cell edit events. Setting Cancel stops the edit.</summary>
    Public Class CellEditEventArgs
        Inherits EventArgs

        Public Property Cancel As Boolean
        Public ReadOnly Property Column As OLVColumn
        Public Property Control As Control
        Public ReadOnly Property CellBounds As Rectangle
        Public ReadOnly Property ListViewItem As OLVListItem
        Public ReadOnly Property SubItemIndex As Integer
        Public ReadOnly Property RowObject As Object
        Public ReadOnly Property Value As Object
        Public Property NewValue As Object

        Public Sub New(ByVal column As OLVColumn, ByVal control As Control, ByVal cellBounds As Rectangle, ByVal item As OLVListItem, ByVal subItemIndex As Integer)
            Me.Column = column
            Me.Control = control
            Me.CellBounds = cellBounds
            Me.ListViewItem = item
            Me.SubItemIndex = subItemIndex
            If item IsNot Nothing Then
                RowObject = item.RowObject
                If column IsNot Nothing Then Value = column.GetValue(item.RowObject)
            End If
            NewValue = Value
        End Sub
    End Class

    ''' <summary>Keeps the rows whose text in any (or the given) columns contains the text, ignoring case.</summary>
    Public Class TextMatchFilter
        Private ReadOnly mobjListView As ObjectListView
        Private ReadOnly mobjColumns As OLVColumn()

        Public ReadOnly Property Text As String

        Public Sub New(ByVal olv As ObjectListView, ByVal text As String)
            Me.New(olv, text, Nothing)
        End Sub

        Public Sub New(ByVal olv As ObjectListView, ByVal text As String, ByVal columns As OLVColumn())
            mobjListView = olv
            Me.Text = If(text, "")
            mobjColumns = columns
        End Sub

        Public Function Filter(ByVal modelObject As Object) As Boolean
            If Text.Length = 0 Then Return True
            Dim cols As IEnumerable(Of OLVColumn) = mobjColumns
            If cols Is Nothing Then cols = mobjListView.Columns.OfType(Of OLVColumn)()
            For Each col In cols
                If col.GetStringValue(modelObject).IndexOf(Text, StringComparison.CurrentCultureIgnoreCase) >= 0 Then Return True
            Next
            Return False
        End Function
    End Class

End Namespace
