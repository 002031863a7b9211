Imports System.IO
Imports System.Windows.Forms
Imports ExportData
Imports Xunit

''' <summary>
''' The export screen: a list's rows to Excel or Word through automation, written to a file
''' (CSV for Excel, text for Word) that is read back.
''' </summary>
Public Class ExportTests
    Implements IDisposable

    Private ReadOnly mstrFolder As String = Path.Combine(Path.GetTempPath(), "exporttest_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Excel.Application.OutputFolder = mstrFolder
        Word.Application.OutputFolder = mstrFolder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(mstrFolder) Then Directory.Delete(mstrFolder, True)
    End Sub

    ''' <summary>Fills a list as a book screen does, runs the export and returns the file written.</summary>
    Private Function Export(ByVal pblnWord As Boolean, Optional ByVal pstrMessage As String = "0||2|3|-1~Symbol|Qty|Id~SLA0|SRN0|HLA0~80|60|40~1|2|3~TCS|10|7~INFY,LTD|12.5|8", Optional ByVal pstrShortRow As String = Nothing) As String
        Dim lobjOwner As New Form
        Dim lobjList As New Global.InheritedList.InheritedList With {.Title = "Orders"}
        lobjOwner.Controls.Add(lobjList)
        lobjOwner.Show()
        lobjList.SetMessage(pstrMessage)
        If pstrShortRow IsNot Nothing Then lobjList.AddRow(pstrShortRow)
        frmExport.FormName = "Orders"
        frmExport.UserName = "trader1"
        frmExport.ListViewCtl1 = lobjList
        frmExport.ListViewCtl2 = Nothing
        Dim lobjExport As New frmExport
        ' A failed export tells so in a modal box; this closes it so the test goes on.
        Dim lobjCloser As New Timer With {.Interval = 100}
        AddHandler lobjCloser.Tick, Sub() Array.ForEach(Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "frmMyMessage").ToArray(), Sub(f) f.Close())
        lobjCloser.Start()
        Try
            lobjExport.Show()
            CType(lobjExport.Controls.Find(If(pblnWord, "rbWord", "rbExcel"), True)(0), RadioButton).Checked = True
            CType(lobjExport.Controls.Find("btnExport", True)(0), Button).PerformClick()
            Dim lobjUntil As DateTime = DateTime.Now.AddSeconds(30)
            While Not lobjExport.IsDisposed AndAlso DateTime.Now < lobjUntil
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
            Assert.True(lobjExport.IsDisposed, "the export screen closes when done")
        Finally
            lobjCloser.Dispose()
            DisposeForm(lobjExport)
            DisposeForm(lobjOwner)
        End Try
        Return Directory.GetFiles(mstrFolder).Single()
    End Function

    <Fact>
    Public Sub ExcelExportWritesTheVisibleColumnsUnderTheTitle()
        Dim lstrLines() As String = File.ReadAllLines(Export(False))
        Assert.StartsWith("Orders,User: trader1,Export Time: ", lstrLines(0))
        ' The hidden Id column is deleted; the title row's third cell keeps three columns in the sheet.
        Assert.Equal("Symbol,Qty,", lstrLines(1))
        Assert.Equal("TCS,10,", lstrLines(2))
        Assert.Equal("""INFY,LTD"",12.5000,", lstrLines(3))
        Assert.Equal(4, lstrLines.Length)
    End Sub

    <Fact>
    Public Sub WordExportWritesTheTitleAndTheTable()
        Dim lstrLines() As String = File.ReadAllLines(Export(True)).Where(Function(l) l.Length > 0).ToArray()
        Assert.StartsWith("ORDERS  User: trader1  Export Time: ", lstrLines(0))
        Assert.Equal({"Symbol" & vbTab & "Qty", "TCS" & vbTab & "10", "INFY,LTD" & vbTab & "12.5"}, lstrLines.Skip(1).ToArray())
    End Sub

    <Fact>
    Public Sub ARowShorterThanTheListIsExportedWithItsZero()
        Dim lstrLines() As String = File.ReadAllLines(Export(False, "0||1|3|-1~Symbol|Qty|Id~SLA0|SRN0|SRN0~80|60|40~1|2|3~TCS|10|7", "ACC|0"))
        Assert.Equal({"TCS,10,7", "ACC,0,"}, lstrLines.Skip(2).ToArray())
    End Sub

    <Fact>
    Public Sub ARowShorterThanTheListIsWrittenToWord()
        Dim lstrLines() As String = File.ReadAllLines(Export(True, "0||1|3|-1~Symbol|Qty|Id~SLA0|SRN0|SRN0~80|60|40~1|2|3~TCS|10|7", "ACC|0")).Where(Function(l) l.Length > 0).ToArray()
        Assert.Equal({"TCS" & vbTab & "10" & vbTab & "7", "ACC" & vbTab & "0" & vbTab}, lstrLines.Skip(2).ToArray())
    End Sub

End Class
