' Builds a pin mailer report. The Load handler defines the columns of a shared DataTable. The view
' button sends login, status, owner and creation-date filters to the server, turns the reply into
' rows of that table, and then rebinds the ReportViewer through Refreshreport. The table's columns
' exist only after Load has run, so the view button relies on Load having happened first. With
' Option Compare Text, Select Case and the = operator compare strings without regard to case,
' while String.Equals stays ordinal.
Option Compare Text
Imports System.Windows.Forms
Imports GUI
Imports Constants
Imports DataForStocks
Imports Utilities

Public Class frmreports
    Inherits GUI.cmpForm
    Private mobjGetDataForStocks As GetDataForStocks
    Private mobjLoginDetails As UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' Created once with the form and reused for every view; its columns are added once in Load,
    ''' and its rows are replaced on each click.
    ''' </summary>
    Dim dt As New DataTable
    Public Sub New(ByRef pobjGetDataForStocks As GetDataForStocks, pobjLoginDetails As UtilitiesHelper.UtilityLoginDetails)
        Try
            InitializeComponent()
            mobjGetDataForStocks = pobjGetDataForStocks
            mobjLoginDetails = pobjLoginDetails
        Catch ex As Exception
            Trace.WriteLine("Error in initialization of pin mailer" & ex.Message)
        End Try

    End Sub

    Private Sub frmreports_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            dt.Columns.Add("Firstname")
            dt.Columns.Add("Lastname")
            dt.Columns.Add("Addressline1")
            dt.Columns.Add("Addressline2")
            dt.Columns.Add("Addressline3")
            dt.Columns.Add("City")
            dt.Columns.Add("State")
            dt.Columns.Add("Country")
            dt.Columns.Add("Password")
            dt.Columns.Add("MailID")
            dt.Columns.Add("Usloginid")
            dt.Columns.Add("Pincode")
        Catch ex As Exception
            Trace.WriteLine("Error in Load of pin mailer" & ex.Message)
        End Try
    End Sub
    Private Sub Refreshreport()
        Try
            ' Reset puts the viewer back to its default state, so the report path and data source
            ' are set again on every refresh.
            Me.ReportViewer1.Reset()
            Me.ReportViewer1.PageCountMode = Microsoft.Reporting.WinForms.PageCountMode.Estimate
            Me.ReportViewer1.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            Me.ReportViewer1.LocalReport.ReportPath = "Report1.rdlc"
            ' The name DataSet1 must match the dataset name declared in Report1.rdlc, or the
            ' report finds no data for its fields.
            Me.ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", dt))
            Me.ReportViewer1.RefreshReport()
        Catch ex As Exception
            Trace.WriteLine("Error in Refreshreport of pin mailer" & ex.Message)
        End Try
       
    End Sub
    ''' <summary>
    ''' Maps the combo text Active, Inactive or Suspended to 1, 2 or 3, and returns an empty string
    ''' for any other text, including a blank selection.
    ''' </summary>
    Private Shared Function GetStatusId(ByRef pobjtype As cmpCombobox) As String
        Dim strID As String = String.Empty
        Try
            Select Case pobjtype.Text.ToUpper
                Case "Active".ToUpper : strID = "1"
                Case "Inactive".ToUpper : strID = "2"
                Case "Suspended".ToUpper : strID = "3"
                Case Else : strID = ""
            End Select
        Catch ex As Exception
            Trace.WriteLine("Error in GetStatusId of pin mailer" & ex.Message)
        End Try
        Return strID
    End Function
    Private Sub Cmpbtnview_Click(sender As System.Object, e As System.EventArgs) Handles Cmpbtnview.Click
        ' A bound of 6 gives seven slots, but only indexes 0 to 4 are filled below, so the last
        ' two are passed as Nothing.
        Dim strNS(6) As String, strValue(6) As String
        Dim strRecord As String
        Dim rhHeader As RecordSplitter.RecordHelper
        Dim blnHeader As Boolean = False
        Dim blnDelete As Boolean = False
        Try

            strNS(0) = UserConstants.PARAMUSERLOGINID
            strValue(0) = txtLoginId.Text

            strNS(1) = "UserStatus"
            strValue(1) = GetStatusId(cboUserStatus)

            strNS(2) = UserConstants.PARAMUSEROWNERID
            strValue(2) = txtOwnerLoginId.Text


            strNS(3) = "FROMCREATEDAT"
            ' The date is sent as a three-letter month, a two-digit day and a four-digit year, and
            ' the time part is dropped.
            strValue(3) = dtpfrom.Value.Date.ToString("MMM dd yyyy")

            strNS(4) = "TOCREATEDAT"
            strValue(4) = dtpto.Value.Date.ToString("MMM dd yyyy")

            strRecord = mobjGetDataForStocks.GetDataFromServer("UserPinDetails", strNS, strValue, False, Nothing)
            rhHeader = New RecordSplitter.RecordHelper(strRecord)
            ' Rows are cleared after the server call returns. If that call or the parsing
            ' throws, the catch below clears the table instead.
            dt.Rows.Clear()
            ' Record 0 is a header whose first field carries the status flag; when it is not the
            ' success flag, the cleared table is shown empty.
            If rhHeader.getField(0, 0).Equals(General.SUCCESS_FLAG) Then
                ' Data records start at index 1 and run to numberOfRecords - 1; a reply holding
                ' only the header adds no rows.
                For i As Integer = 1 To rhHeader.numberOfRecords - 1
                    Dim row As DataRow = dt.NewRow()
                    row.Item("Usloginid") = rhHeader.getField(i, 1)
                    row.Item("Password") = rhHeader.getField(i, 2)
                    row.Item("MailID") = rhHeader.getField(i, 4)

                    ' Field 0 and the non-blank address fields are joined into one text block. For
                    ' example, 0 = A, 5 = L1, 8 = C, 11 = P, 9 = S and 10 = K, with 6 and 7 blank,
                    ' gives the lines A, L1, C P and S K.
                    Dim builtName As String = rhHeader.getField(i, 0)

                    If Not String.IsNullOrEmpty(rhHeader.getField(i, 5).Trim) Then
                        builtName = builtName & ControlChars.NewLine & rhHeader.getField(i, 5)
                    End If
                    If Not String.IsNullOrEmpty(rhHeader.getField(i, 6).Trim) Then
                        builtName = builtName & ControlChars.NewLine & rhHeader.getField(i, 6)
                    End If
                    If Not String.IsNullOrEmpty(rhHeader.getField(i, 7).Trim) Then
                        builtName = builtName & ControlChars.NewLine & rhHeader.getField(i, 7)
                    End If

                    If Not String.IsNullOrEmpty(rhHeader.getField(i, 8).Trim) Then
                        builtName = builtName & ControlChars.NewLine & rhHeader.getField(i, 8)
                    End If
                    ' Field 11 is added to the same line after a space; if field 8 is blank, it
                    ' joins the previous line instead.
                    If Not String.IsNullOrEmpty(rhHeader.getField(i, 11).Trim) Then
                        builtName = builtName & " " & rhHeader.getField(i, 11)
                    End If

                    If Not String.IsNullOrEmpty(rhHeader.getField(i, 9).Trim) Then
                        builtName = builtName & ControlChars.NewLine & rhHeader.getField(i, 9)
                    End If
                    If Not String.IsNullOrEmpty(rhHeader.getField(i, 10).Trim) Then
                        builtName = builtName & " " & rhHeader.getField(i, 10)
                    End If

                    ' The whole name-and-address block goes into Firstname, and the eight address
                    ' columns added in Load are left blank.
                    row.Item("Firstname") = builtName
                    dt.Rows.Add(row)
                Next
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in Cmpbtnview_Click of Pin mailer : " & ex.Message)
            dt.Rows.Clear()
            MessageBox.Show("Unable to retrieve pin details: " & ex.Message, "Pin mailer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after both success and failure, so the viewer always shows the current table, which
        ' is empty after an error.
        Refreshreport()
    End Sub
End Class
