' Stand-in for Excel automation (CreateObject("Excel.Application")): there is no COM here, so this
' keeps workbooks, sheets and cells in memory and, when the program hands the workbook to the user
' (Visible = True) or saves it, writes its first sheet as a CSV file this machine can read back.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Private mblnVisible As Boolean

        ''' <summary>Where a workbook shown to the user is written; by default Exports beside the program.</summary>
        Public Shared Property OutputFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Exports")

        Public ReadOnly Property Workbooks As New Workbooks
        Public ReadOnly Property WorksheetFunction As New WorksheetFunction
        Public ReadOnly Property AddIns As New AddIns
        Public Property UserControl As Boolean

        ''' <summary>The active sheet of the workbook added last (Excel's active workbook).</summary>
        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return Workbooks.Items(Workbooks.Items.Count - 1).ActiveSheet
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return mblnVisible
            End Get
            Set(ByVal value As Boolean)
                mblnVisible = value
                If value Then
                    For Each wb In Workbooks.Items
                        wb.WriteOut()
                    Next
                End If
            End Set
        End Property

        Public Sub Quit()
        End Sub
    End Class

    ''' <summary>The sheet functions the program calls, worked out here.</summary>
    Public Class WorksheetFunction
        ''' <summary>
        ''' The normal distribution with the given mean and standard deviation at x: the
        ''' cumulative probability when pblnCumulative, else the density.
        ''' </summary>
        Public Function NormDist(ByVal x As Double, ByVal mean As Double, ByVal standardDev As Double, ByVal pblnCumulative As Boolean) As Double
            If standardDev <= 0 Then Throw New ArgumentException("NormDist needs a standard deviation above 0.")
            Dim z As Double = (x - mean) / standardDev
            If Not pblnCumulative Then Return Math.Exp(-z * z / 2) / (standardDev * Math.Sqrt(2 * Math.PI))
            Return 0.5 * (1 + Erf(z / Math.Sqrt(2)))
        End Function

        ' Error function (Abramowitz and Stegun 7.1.26, absolute error below 1.5E-7).
        Private Shared Function Erf(ByVal x As Double) As Double
            Dim t As Double = 1 / (1 + 0.3275911 * Math.Abs(x))
            Dim y As Double = 1 - (((((1.061405429 * t - 1.453152027) * t) + 1.421413741) * t - 0.284496736) * t + 0.254829592) * t * Math.Exp(-x * x)
            Return If(x >= 0, y, -y)
        End Function
    End Class

    ''' <summary>
    ''' The add-ins Excel is told of: each is kept with its file and installed state. There is no
    ''' Excel here to load an add-in's functions into, so none is read.
    ''' </summary>
    Public Class AddIns
        Private ReadOnly mobjItems As New List(Of AddIn)

        Public Function Add(ByVal Filename As String, Optional ByVal CopyFile As Object = Nothing) As AddIn
            Dim lobjAddIn As AddIn = mobjItems.Find(Function(a) String.Equals(a.FullName, Filename, StringComparison.OrdinalIgnoreCase))
            If lobjAddIn Is Nothing Then
                lobjAddIn = New AddIn With {.FullName = Filename, .Name = Path.GetFileName(Filename.Replace("\"c, "/"c))}
                mobjItems.Add(lobjAddIn)
            End If
            Return lobjAddIn
        End Function
    End Class

    Public Class AddIn
        Public Property Name As String
        Public Property FullName As String
        Public Property Installed As Boolean
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)

        Public Function Add() As Workbook
            Dim wb As New Workbook("Book" & (Items.Count + 1).ToString())
            Items.Add(wb)
            Return wb
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    Public Class Window
        Public Property Caption As String
    End Class

    Public Class Workbook
        Private ReadOnly mobjWindows As New List(Of Window)

        Public Property Saved As Boolean
        Public Property FullName As String
        ''' <summary>The sheet last selected (the first at the start).</summary>
        Public Property ActiveSheet As Worksheet
        Public ReadOnly Property Sheets As Sheets

        Friend Sub New(ByVal name As String)
            mobjWindows.Add(New Window With {.Caption = name})
            Sheets = New Sheets(Me)
            ActiveSheet = Sheets.Add()
        End Sub

        Public ReadOnly Property Windows(ByVal index As Integer) As Window
            Get
                Return mobjWindows(index - 1)
            End Get
        End Property

        Public ReadOnly Property Worksheets(ByVal index As Integer) As Worksheet
            Get
                Return Sheets(index)
            End Get
        End Property

        ''' <summary>Saves the first sheet as CSV.</summary>
        Public Sub SaveAs(ByVal filename As String)
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(filename)))
            File.WriteAllText(filename, Sheets.Items(0).ToCsv(), Encoding.UTF8)
            FullName = filename
            Saved = True
        End Sub

        Public Sub Close(Optional ByVal saveChanges As Object = Nothing)
        End Sub

        Friend Sub WriteOut()
            Dim name As String = mobjWindows(0).Caption
            For Each c In Path.GetInvalidFileNameChars()
                name = name.Replace(c, "_"c)
            Next
            SaveAs(Path.Combine(Application.OutputFolder, name & "_" & DateTime.Now.ToString("yyyyMMddHHmmssfff") & ".csv"))
        End Sub
    End Class

    ''' <summary>A workbook's sheets, by position (from 1) or by name.</summary>
    Public Class Sheets
        Private ReadOnly mobjWorkbook As Workbook
        Friend ReadOnly Items As New List(Of Worksheet)

        Friend Sub New(ByVal workbook As Workbook)
            mobjWorkbook = workbook
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As Worksheet
            Get
                If TypeOf index Is String Then Return Items.Find(Function(w) String.Equals(w.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                Return Items(CInt(index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>A new sheet "SheetN", after the sheet given, else before the given or the active one.</summary>
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing) As Worksheet
            Dim lobjSheet As New Worksheet("Sheet" & (Items.Count + 1).ToString(), mobjWorkbook)
            If After IsNot Nothing Then
                Items.Insert(Items.IndexOf(CType(After, Worksheet)) + 1, lobjSheet)
            Else
                Items.Insert(Math.Max(0, Items.IndexOf(If(CType(Before, Worksheet), mobjWorkbook.ActiveSheet))), lobjSheet)
            End If
            Return lobjSheet
        End Function
    End Class

    Public Class Font
        Public Property Size As Object
        Public Property Name As Object
        Public Property Bold As Object
        Public Property Underline As Object
        Public Property Color As Object
    End Class

    Public Class Interior
        Public Property Color As Object
    End Class

    ''' <summary>A border's look; Borders(index) is one edge, Borders itself all of them.</summary>
    Public Class Border
        Public Property Color As Object
        Public Property Weight As Object
    End Class

    Public Class Borders
        Inherits Border
        Private ReadOnly mobjEdges As New Dictionary(Of Integer, Border)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Border
            Get
                If Not mobjEdges.ContainsKey(index) Then mobjEdges(index) = New Border
                Return mobjEdges(index)
            End Get
        End Property
    End Class

    ''' <summary>The look of a cell or range: kept as set, not written to the file.</summary>
    Public Class Formatted
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Interior As New Interior
        Public ReadOnly Property Borders As New Borders
        Public Property Locked As Object
        Public Property VerticalAlignment As Object
        Public Property HorizontalAlignment As Object
        Public Property ColumnWidth As Object
        Public Property RowHeight As Object
    End Class

    ''' <summary>One cell.</summary>
    Public Class Cell
        Inherits Formatted
        Private ReadOnly mobjSheet As Worksheet
        Private ReadOnly mintColumn As Integer

        Public Property Value As Object
        Public Property NumberFormat As String

        Friend Sub New(ByVal sheet As Worksheet, ByVal column As Integer)
            mobjSheet = sheet
            mintColumn = column
        End Sub

        Public ReadOnly Property EntireColumn As Range
            Get
                Return mobjSheet.Columns(mintColumn)
            End Get
        End Property

        Public Sub [Select]()
        End Sub

        ''' <summary>The text Excel shows: numbers through the cell's number format, which "@" (text) leaves as written.</summary>
        Friend Function Text() As String
            If Value Is Nothing Then Return ""
            Dim number As Double
            If Not String.IsNullOrEmpty(NumberFormat) AndAlso NumberFormat <> "@" AndAlso Double.TryParse(Value.ToString().Trim(), NumberStyles.Any, CultureInfo.CurrentCulture, number) Then
                Return number.ToString(NumberFormat, CultureInfo.CurrentCulture)
            End If
            Return Value.ToString()
        End Function
    End Class

    ''' <summary>
    ''' A whole row, column or the used range (formatting, selection, deletion and autofit), or an
    ''' area of cells such as "B2:C3", whose value goes to each cell, or to the first alone once merged.
    ''' </summary>
    Public Class Range
        Inherits Formatted
        Private ReadOnly mobjSheet As Worksheet
        Private ReadOnly mintColumn As Integer
        Private ReadOnly mobjCells As New List(Of Cell)

        Public Property MergeCells As Boolean

        Friend Sub New(ByVal sheet As Worksheet, ByVal column As Integer, Optional ByVal cells As IEnumerable(Of Cell) = Nothing)
            mobjSheet = sheet
            mintColumn = column
            If cells IsNot Nothing Then mobjCells.AddRange(cells)
        End Sub

        Public Property Value As Object
            Get
                Return If(mobjCells.Count > 0, mobjCells(0).Value, Nothing)
            End Get
            Set(ByVal value As Object)
                For Each c In If(MergeCells, mobjCells.Take(1), mobjCells)
                    c.Value = value
                Next
            End Set
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return If(mobjCells.Count > 0, mobjCells(0).EntireColumn, Me)
            End Get
        End Property

        Public Sub [Select]()
        End Sub

        Public Sub Autofit()
        End Sub

        ''' <summary>Deleting a column moves the columns to its right one place left.</summary>
        Public Sub Delete()
            If mintColumn > 0 Then mobjSheet.DeleteColumn(mintColumn)
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly mobjCells As New Dictionary(Of Tuple(Of Integer, Integer), Cell)
        Private ReadOnly mobjWorkbook As Workbook

        Public Property Name As String

        Friend Sub New(ByVal name As String, Optional ByVal workbook As Workbook = Nothing)
            Me.Name = name
            mobjWorkbook = workbook
        End Sub

        ''' <summary>Makes this the workbook's active sheet.</summary>
        Public Sub [Select]()
            If mobjWorkbook IsNot Nothing Then mobjWorkbook.ActiveSheet = Me
        End Sub

        ''' <summary>The cell at row and column (from 1); with neither, all the cells. Setting it sets the cell's value.</summary>
        Public Property Cells(Optional ByVal row As Integer = 0, Optional ByVal column As Integer = 0) As Object
            Get
                If row = 0 AndAlso column = 0 Then Return New Range(Me, 0)
                Return Cell(row, column)
            End Get
            Set(ByVal value As Object)
                Cell(row, column).Value = value
            End Set
        End Property

        Private Function Cell(ByVal row As Integer, ByVal column As Integer) As Cell
            Dim key = Tuple.Create(row, column)
            Dim c As Cell = Nothing
            If Not mobjCells.TryGetValue(key, c) Then
                c = New Cell(Me, column)
                mobjCells(key) = c
            End If
            Return c
        End Function

        ''' <summary>The area between two corners, each written as "B2", or given as one "B2:C3".</summary>
        Public Function Range(ByVal cell1 As String, Optional ByVal cell2 As String = Nothing) As Range
            Dim lstrCorners() As String = If(cell2 Is Nothing, cell1.Split(":"c), {cell1, cell2})
            Dim lobjFirst = Address(lstrCorners(0)), lobjLast = Address(lstrCorners(lstrCorners.Length - 1))
            Dim lobjArea As New List(Of Cell)
            For r As Integer = lobjFirst.Item1 To lobjLast.Item1
                For c As Integer = lobjFirst.Item2 To lobjLast.Item2
                    lobjArea.Add(Cell(r, c))
                Next
            Next
            Return New Range(Me, 0, lobjArea)
        End Function

        ''' <summary>"B12" as row 12, column 2.</summary>
        Private Shared Function Address(ByVal pstrCell As String) As Tuple(Of Integer, Integer)
            Dim lintColumn As Integer = 0, lintAt As Integer = 0
            While lintAt < pstrCell.Length AndAlso Char.IsLetter(pstrCell(lintAt))
                lintColumn = lintColumn * 26 + AscW(Char.ToUpperInvariant(pstrCell(lintAt))) - AscW("A"c) + 1
                lintAt += 1
            End While
            Return Tuple.Create(Integer.Parse(pstrCell.Substring(lintAt), CultureInfo.InvariantCulture), lintColumn)
        End Function

        Public ReadOnly Property Rows(ByVal row As Integer) As Range
            Get
                Return New Range(Me, 0)
            End Get
        End Property

        Public ReadOnly Property Columns(ByVal column As Integer) As Range
            Get
                Return New Range(Me, column)
            End Get
        End Property

        Public ReadOnly Property UsedRange As Range
            Get
                Return New Range(Me, 0)
            End Get
        End Property

        Friend Sub DeleteColumn(ByVal column As Integer)
            Dim moved = mobjCells.Where(Function(kv) kv.Key.Item2 >= column).ToList()
            For Each kv In moved
                mobjCells.Remove(kv.Key)
            Next
            For Each kv In moved
                If kv.Key.Item2 > column Then mobjCells(Tuple.Create(kv.Key.Item1, kv.Key.Item2 - 1)) = kv.Value
            Next
        End Sub

        ''' <summary>Rows 1 to the last used row, columns 1 to the last used column, comma separated.</summary>
        Friend Function ToCsv() As String
            Dim used = mobjCells.Where(Function(kv) kv.Value.Value IsNot Nothing).Select(Function(kv) kv.Key).ToList()
            Dim sb As New StringBuilder
            If used.Count = 0 Then Return ""
            Dim lastRow As Integer = used.Max(Function(k) k.Item1)
            Dim lastColumn As Integer = used.Max(Function(k) k.Item2)
            For r As Integer = 1 To lastRow
                Dim fields As New List(Of String)
                For c As Integer = 1 To lastColumn
                    Dim cell As Cell = Nothing
                    Dim text As String = If(mobjCells.TryGetValue(Tuple.Create(r, c), cell), cell.Text(), "")
                    If text.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then text = """" & text.Replace("""", """""") & """"
                    fields.Add(text)
                Next
                sb.AppendLine(String.Join(",", fields))
            Next
            Return sb.ToString()
        End Function
    End Class

End Namespace
