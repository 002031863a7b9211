''' <summary>
''' Part 001 imports this class (frmListOrders) for the export of a list; the export itself is
''' frmExport's (Excel or Word through automation). The callers use no member of it yet.
''' </summary>
Public NotInheritable Class ExportHelper
    Private Sub New()
    End Sub
End Class

''' <summary>
''' Part 001 imports this class (frmListNetPosition) for the export of a screen's data; the export
''' itself is frmExport's. The callers use no member of it yet.
''' </summary>
Public NotInheritable Class ExportDataForClass
    Private Sub New()
    End Sub
End Class
