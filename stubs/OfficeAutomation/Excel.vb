' Stand-in for Excel automation (CreateObject("Excel.Application")): there is no COM here, so this
' keeps workbooks, sheets and cells in memory and, when the program hands the workbook to the user
' (Visible = True) or saves it, writes each sheet as a CSV file this machine can read back.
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
        Public Property UserControl As Boolean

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
        Private ReadOnly mobjSheets As New List(Of Worksheet)

        Public Property Saved As Boolean
        Public Property FullName As String

        Friend Sub New(ByVal name As String)
            mobjWindows.Add(New Window With {.Caption = name})
            mobjSheets.Add(New Worksheet("Sheet1"))
        End Sub

        Public ReadOnly Property Windows(ByVal index As Integer) As Window
            Get
                Return mobjWindows(index - 1)
            End Get
        End Property

        Public ReadOnly Property Worksheets(ByVal index As Integer) As Worksheet
            Get
                Return mobjSheets(index - 1)
            End Get
        End Property

        ''' <summary>Saves the first sheet as CSV.</summary>
        Public Sub SaveAs(ByVal filename As String)
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(filename)))
            File.WriteAllText(filename, mobjSheets(0).ToCsv(), Encoding.UTF8)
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

    ''' <summary>One cell.</summary>
    Public Class Cell
        Public Property Value As Object
        Public Property NumberFormat As String

        Public Sub [Select]()
        End Sub

        ''' <summary>The text Excel shows: numbers through the cell's number format.</summary>
        Friend Function Text() As String
            If Value Is Nothing Then Return ""
            Dim number As Double
            If Not String.IsNullOrEmpty(NumberFormat) AndAlso Double.TryParse(Value.ToString().Trim(), NumberStyles.Any, CultureInfo.CurrentCulture, number) Then
                Return number.ToString(NumberFormat, CultureInfo.CurrentCulture)
            End If
            Return Value.ToString()
        End Function
    End Class

    ''' <summary>A whole row, column or the used range: formatting, selection, deletion and autofit.</summary>
    Public Class Range
        Private ReadOnly mobjSheet As Worksheet
        Private ReadOnly mintColumn As Integer

        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Interior As New Interior

        Friend Sub New(ByVal sheet As Worksheet, ByVal column As Integer)
            mobjSheet = sheet
            mintColumn = column
        End Sub

        Public ReadOnly Property EntireColumn As Range
            Get
                Return Me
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

        Public Property Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Dim key = Tuple.Create(row, column)
                Dim c As Cell = Nothing
                If Not mobjCells.TryGetValue(key, c) Then
                    c = New Cell
                    mobjCells(key) = c
                End If
                Return c
            End Get
        End Property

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
