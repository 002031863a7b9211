' Stand-in for Word automation (CreateObject("Word.Application")): there is no COM here, so this
' keeps documents in memory (typed text and tables) and, when the program hands the document to
' the user (Visible = True) or saves it, writes it as a plain text file, table cells tab separated.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Word

    <ProgId("Word.Application")>
    Public Class Application
        Private mblnVisible As Boolean
        Private ReadOnly mobjDocuments As New Documents(Me)
        Friend ActiveDocument As Document

        ''' <summary>Where a document shown to the user is written; by default Exports beside the program.</summary>
        Public Shared Property OutputFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Exports")

        Public Property Caption As String = "Document"

        Public ReadOnly Property Documents As Documents
            Get
                Return mobjDocuments
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return New Selection(ActiveDocument)
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return mblnVisible
            End Get
            Set(ByVal value As Boolean)
                mblnVisible = value
                If value Then
                    For Each d In mobjDocuments.Items
                        Dim name As String = Caption
                        For Each c In Path.GetInvalidFileNameChars()
                            name = name.Replace(c, "_"c)
                        Next
                        d.SaveAs(Path.Combine(OutputFolder, name & "_" & DateTime.Now.ToString("yyyyMMddHHmmssfff") & ".txt"))
                    Next
                End If
            End Set
        End Property

        Public Sub Activate()
        End Sub

        Public Sub Quit()
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly mobjApplication As Application
        Friend ReadOnly Items As New List(Of Document)

        Friend Sub New(ByVal app As Application)
            mobjApplication = app
        End Sub

        Public Function Add() As Document
            Dim d As New Document
            Items.Add(d)
            mobjApplication.ActiveDocument = d
            Return d
        End Function
    End Class

    Public Class Font
        Public Property Name As Object
        Public Property Size As Object
        Public Property Bold As Object
        Public Property Underline As Object
        Public Property Color As Object
    End Class

    ''' <summary>A document: a sequence of text and tables.</summary>
    Public Class Document
        Friend ReadOnly Blocks As New List(Of Object)
        Public ReadOnly Property Tables As New Tables(Me)
        Public Property FullName As String

        ''' <summary>The text typed so far (tables not counted).</summary>
        Friend ReadOnly Property TextLength As Integer
            Get
                Return Blocks.OfType(Of StringBuilder)().Sum(Function(b) b.Length)
            End Get
        End Property

        Public ReadOnly Property Range(Optional ByVal start As Object = Nothing, Optional ByVal [end] As Object = Nothing) As Range
            Get
                Return New Range(Me, If(start Is Nothing, 0, CInt(start)), If([end] Is Nothing, TextLength, CInt([end])))
            End Get
        End Property

        Friend Sub TypeText(ByVal text As String)
            Dim last = TryCast(If(Blocks.Count = 0, Nothing, Blocks(Blocks.Count - 1)), StringBuilder)
            If last Is Nothing Then
                last = New StringBuilder
                Blocks.Add(last)
            End If
            last.Append(text)
        End Sub

        Public Sub SaveAs(ByVal filename As String)
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(filename)))
            Dim sb As New StringBuilder
            For Each b In Blocks
                If TypeOf b Is Table Then sb.Append(CType(b, Table).ToText()) Else sb.Append(b.ToString())
            Next
            File.WriteAllText(filename, sb.ToString(), Encoding.UTF8)
            FullName = filename
        End Sub

        ''' <summary>
        ''' Close does nothing here, so the document stays in Documents and is written again each
        ''' time Visible is set to True; Word removes a closed document.
        ''' </summary>
        Public Sub Close(Optional ByVal saveChanges As Object = Nothing)
        End Sub
    End Class

    ''' <summary>A stretch of a document; on the whole document Delete empties it, on a cell Text is the cell's text.</summary>
    Public Class Range
        Private ReadOnly mobjDocument As Document
        Private ReadOnly mobjCell As Cell

        Public ReadOnly Property Start As Integer
        Public ReadOnly Property [End] As Integer
        ''' <summary>
        ''' Each range gets a fresh Font that no text reads, so setting it formats nothing, unlike
        ''' Word, where a range's font applies to its text.
        ''' </summary>
        Public ReadOnly Property Font As New Font

        Friend Sub New(ByVal document As Document, ByVal start As Integer, ByVal [end] As Integer)
            mobjDocument = document
            Me.Start = start
            Me.End = [end]
        End Sub

        Friend Sub New(ByVal cell As Cell)
            mobjCell = cell
        End Sub

        Public Property Text As String
            Get
                ' A document range reads as empty text here and ignores text set on it, unlike
                ' Word, which reads and replaces the range's text.
                Return If(mobjCell IsNot Nothing, mobjCell.Text, "")
            End Get
            Set(ByVal value As String)
                If mobjCell IsNot Nothing Then mobjCell.Text = value
            End Set
        End Property

        Public Sub Delete()
            ' Only a range from 0 to the end of the typed text deletes anything, and then tables
            ' go too; Word deletes whatever range is given.
            If mobjDocument IsNot Nothing AndAlso Start = 0 AndAlso [End] >= mobjDocument.TextLength Then mobjDocument.Blocks.Clear()
        End Sub
    End Class

    ''' <summary>The insertion point, always at the end of the document.</summary>
    Public Class Selection
        Private ReadOnly mobjDocument As Document
        Private Shared ReadOnly mobjFonts As New Dictionary(Of Document, Font)

        Friend Sub New(ByVal document As Document)
            mobjDocument = document
        End Sub

        Public ReadOnly Property Font As Font
            Get
                SyncLock mobjFonts
                    If Not mobjFonts.ContainsKey(mobjDocument) Then mobjFonts(mobjDocument) = New Font
                    Return mobjFonts(mobjDocument)
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Range As Range
            Get
                Return New Range(mobjDocument, mobjDocument.TextLength, mobjDocument.TextLength)
            End Get
        End Property

        Public Sub TypeText(ByVal text As String)
            mobjDocument.TypeText(text)
        End Sub

        Public Sub TypeParagraph()
            mobjDocument.TypeText(vbCrLf)
        End Sub

        Public Sub EndKey(Optional ByVal unit As Object = Nothing, Optional ByVal extend As Object = Nothing)
        End Sub
    End Class

    Public Class Tables
        Private ReadOnly mobjDocument As Document

        Friend Sub New(ByVal document As Document)
            mobjDocument = document
        End Sub

        ''' <summary>Adds a table of the given size at the insertion point (the end of the document).</summary>
        Public Function Add(ByVal Range As Range, ByVal NumRows As Integer, ByVal NumColumns As Integer, Optional ByVal DefaultTableBehavior As Object = Nothing, Optional ByVal AutoFitBehavior As Object = Nothing) As Table
            ' The Range and both behaviour arguments are ignored and the table always goes at the
            ' end, where Word inserts it at the given range.
            Dim t As New Table(NumRows, NumColumns)
            mobjDocument.Blocks.Add(t)
            Return t
        End Function
    End Class

    Public Class Cell
        Public Property Text As String = ""

        Public ReadOnly Property Range As Range
            Get
                Return New Range(Me)
            End Get
        End Property
    End Class

    Public Class TableRow
        ''' <summary>
        ''' Each row's range covers an empty document of its own, so formatting it changes nothing
        ''' in the table, unlike Word's row range.
        ''' </summary>
        Public ReadOnly Property Range As New Range(New Document, 0, 0)
    End Class

    Public Class TableColumn
        Private ReadOnly mobjTable As Table
        Private ReadOnly mintIndex As Integer

        Friend Sub New(ByVal table As Table, ByVal index As Integer)
            mobjTable = table
            mintIndex = index
        End Sub

        ''' <summary>Removes the column; the columns to its right move one place left.</summary>
        Public Sub Delete()
            For Each row In mobjTable.CellRows
                row.RemoveAt(mintIndex - 1)
            Next
        End Sub
    End Class

    Public Class Table
        Friend ReadOnly CellRows As New List(Of List(Of Cell))
        Private ReadOnly mobjRows As New List(Of TableRow)

        Friend Sub New(ByVal rowCount As Integer, ByVal columnCount As Integer)
            For r As Integer = 1 To rowCount
                CellRows.Add(Enumerable.Range(1, columnCount).Select(Function(i) New Cell).ToList())
                mobjRows.Add(New TableRow)
            Next
        End Sub

        Public Function Cell(ByVal row As Integer, ByVal column As Integer) As Cell
            Return CellRows(row - 1)(column - 1)
        End Function

        Public ReadOnly Property Rows(ByVal index As Integer) As TableRow
            Get
                Return mobjRows(index - 1)
            End Get
        End Property

        Public ReadOnly Property Columns(ByVal index As Integer) As TableColumn
            Get
                Return New TableColumn(Me, index)
            End Get
        End Property

        ''' <summary>One line per row, cells separated by tabs.</summary>
        Friend Function ToText() As String
            Dim sb As New StringBuilder
            For Each row In CellRows
                sb.AppendLine(String.Join(vbTab, row.Select(Function(c) c.Text)))
            Next
            Return sb.ToString()
        End Function
    End Class

End Namespace
