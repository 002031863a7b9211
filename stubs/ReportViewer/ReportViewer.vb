' A stand-in for Microsoft.Reporting.WinForms.ReportViewer: no report layout (.rdlc) is read or
' drawn; a refresh shows the rows of each data source in a read-only grid, one grid per source.
Imports System.Collections.ObjectModel
Imports System.Windows.Forms

Namespace Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local = 0
        Remote = 1
    End Enum

    Public Enum PageCountMode
        Estimate = 0
        Actual = 1
    End Enum

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal dataSourceValue As Object)
            Me.Name = name
            Me.Value = dataSourceValue
        End Sub
    End Class

    Public Class ReportDataSourceCollection
        Inherits Collection(Of ReportDataSource)
    End Class

    Public Class LocalReport
        Public Property ReportPath As String
        Public ReadOnly Property DataSources As New ReportDataSourceCollection
    End Class

    Public Class ReportViewer
        Inherits UserControl

        Private mobjLocalReport As New LocalReport
        Private ReadOnly mobjPages As New FlowLayoutPanel

        Public Property ProcessingMode As ProcessingMode = ProcessingMode.Local
        Public Property PageCountMode As PageCountMode = PageCountMode.Estimate

        Public Sub New()
            mobjPages.Dock = DockStyle.Fill
            mobjPages.FlowDirection = FlowDirection.TopDown
            mobjPages.WrapContents = False
            mobjPages.AutoScroll = True
            Controls.Add(mobjPages)
        End Sub

        Public ReadOnly Property LocalReport As LocalReport
            Get
                Return mobjLocalReport
            End Get
        End Property

        ''' <summary>Drops the report, its data sources and what is shown.</summary>
        Public Sub Reset()
            mobjLocalReport = New LocalReport
            mobjPages.Controls.Clear()
        End Sub

        ''' <summary>Shows the current rows of every data source, each in its own grid.</summary>
        Public Sub RefreshReport()
            ' Unlike the library's viewer, which processes and renders the report in the
            ' background and signals the end with its RenderingComplete event, this stub fills its
            ' grids before returning and declares no such event.
            mobjPages.SuspendLayout()
            mobjPages.Controls.Clear()
            For Each lobjSource As ReportDataSource In mobjLocalReport.DataSources
                Dim lobjGrid As New DataGridView
                lobjGrid.Name = lobjSource.Name
                lobjGrid.ReadOnly = True
                lobjGrid.AllowUserToAddRows = False
                lobjGrid.AllowUserToDeleteRows = False
                lobjGrid.RowHeadersVisible = False
                lobjGrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                lobjGrid.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                lobjGrid.Width = Math.Max(100, mobjPages.ClientSize.Width - 8)
                lobjGrid.Height = Math.Max(100, mobjPages.ClientSize.Height - 8)
                lobjGrid.DataSource = lobjSource.Value
                mobjPages.Controls.Add(lobjGrid)
                lobjGrid.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
            Next
            mobjPages.ResumeLayout()
        End Sub
    End Class

End Namespace
