' Downloads bank transaction records from the server for the selected back-office user and an
' optional date range, and saves them as a text file in a Downloads folder under the application's
' startup path. The Download click checks the two date pickers, fills the parallel name and value
' arrays at positions given by BankTransParameters, calls GetDataFromServer, and then either shows
' the server's message or writes each returned record as a line. Load supplies the login details
' and stops both pickers from going past the time the form opened.
Imports System.IO
Imports System.Enum
Imports Utilities.UtilitiesHelper
Imports GUI
Imports CommonDialog

Public Class frmDownloadBankTransaction
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Parallel to mstrBankTransValues: the name and value at the same BankTransParameters index
    ''' form one request parameter.
    ''' </summary>
    Dim mstrBankTransParameters(6) As String
    Dim mstrBankTransValues(6) As String
    Private Const BANK_TRANSACTION_DATE_FORMAT = "yyyy-MM-dd HH:mm"

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim strDownloadFolder As String = Application.StartupPath & "\Downloads"
        Dim strCommaSeparatedValue() As String
        Dim strTradeUserID As String
        Dim I As Integer
        Dim strFileName As String
        Dim strCommaSeparatedValues As String
        Dim objWriteFile As StreamWriter
        objWriteFile = Nothing
        ' Both pickers unchecked passes with no range. An end date without a start is rejected.
        ' Equal start and end ticks are accepted. A start alone must not be later than now.
        If dtpStartDateTime.Checked = False AndAlso dtpEndDateTime.Checked = True Then
            MyMessage.Show("Please specify the Start Date", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        ElseIf dtpStartDateTime.Checked = True AndAlso dtpEndDateTime.Checked = True Then
            If dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks Then
                MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        ElseIf dtpStartDateTime.Checked = True AndAlso dtpEndDateTime.Checked = False Then
            If dtpStartDateTime.Value.Ticks > Now.Ticks Then
                MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        End If
        Try
            strTradeUserID = ctlBackOffice.SubUserBackOfficeId
            ' An empty back-office id is sent to the server as "ALL", but the file name below
            ' still uses the raw id, giving "BankTransaction__...".
            If strTradeUserID = "" Then
                strTradeUserID = "ALL"
            End If
            If Directory.Exists(strDownloadFolder) = False Then
                Directory.CreateDirectory(strDownloadFolder)
            End If
            mstrBankTransParameters(BankTransParameters.UserId) = Constants.SearchConstants.PARAMTRADEUSERID
            mstrBankTransValues(BankTransParameters.UserId) = strTradeUserID

            mstrBankTransParameters(BankTransParameters.StartTime) = "STARTTIME"
            If dtpStartDateTime.Checked = True Then
                mstrBankTransValues(BankTransParameters.StartTime) = dtpStartDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT)
            Else
                ' An unchecked picker sends an empty string rather than leaving the previous
                ' call's value in the shared array.
                mstrBankTransValues(BankTransParameters.StartTime) = ""
            End If

            mstrBankTransParameters(BankTransParameters.EndTime) = "ENDTIME"
            If dtpEndDateTime.Checked = True Then
                mstrBankTransValues(BankTransParameters.EndTime) = dtpEndDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT)
            Else
                mstrBankTransValues(BankTransParameters.EndTime) = ""
            End If

            ' Name pattern is BankTransaction_<id>_<start ddMMyyyy>_<end ddMMyyyy>_ and ".txt" is
            ' added later. An unchecked picker contributes today's date instead.
            strFileName = Application.StartupPath & "\Downloads\BankTransaction_" & ctlBackOffice.SubUserBackOfficeId & "_"

            If dtpStartDateTime.Checked = True Then
                strFileName = strFileName & (Microsoft.VisualBasic.Format(dtpStartDateTime.Value.ToString("ddMMyyyy"), "") & "_")
            Else
                strFileName = strFileName & (Microsoft.VisualBasic.Format(Now, "ddMMyyyy") & "_")
            End If

            If dtpEndDateTime.Checked = True Then
                strFileName = strFileName & (Microsoft.VisualBasic.Format(dtpEndDateTime.Value.ToString("ddMMyyyy"), "") & "_")
            Else
                strFileName = strFileName & (Microsoft.VisualBasic.Format(Now, "ddMMyyyy") & "_")
            End If

            Me.Cursor = Cursors.WaitCursor
            strCommaSeparatedValues = GetDataFromServer("DownloadNetPayFile", mstrBankTransParameters, mstrBankTransValues, False, Nothing, False, "")
            ' A reply starting with "1" is treated as a failure, and the text after the first "|"
            ' is shown. An empty reply makes Substring throw, which the Catch reports.
            If strCommaSeparatedValues.Substring(0, 1) = "1" Then
                Me.Cursor = Cursors.Default
                strCommaSeparatedValue = strCommaSeparatedValues.Split("|"c)
                MyMessage.Show(strCommaSeparatedValue(1), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Exit Try
            End If

            ' The loop starts at 1, so the part before the first "~" is never written. For
            ' example, "0~a~b" writes the lines "a" and "b".
            strCommaSeparatedValue = strCommaSeparatedValues.Split("~"c)

            ' An existing file with the same name is overwritten, so repeating a download for the
            ' same user and dates replaces it.
            objWriteFile = New StreamWriter(strFileName & ".txt")

            For I = 1 To strCommaSeparatedValue.Length - 1
                objWriteFile.WriteLine(strCommaSeparatedValue(I))
                objWriteFile.Flush()
            Next
            objWriteFile.Close()
            Me.Cursor = Cursors.Default
            MyMessage.Show("Download Complete : " & strFileName, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Closes the writer if the failure happened after the file was opened, so the file is
            ' not left locked.
            If objWriteFile Is Nothing = False Then
                objWriteFile.Close()
            End If
            MyMessage.Show("Error in Download Bank Transaction : " & ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
        ' Also restores the cursor after Exit Try and after errors.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadBankTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' MaxDate is fixed when the form loads, so times after that moment cannot be picked while
        ' the form stays open.
        dtpStartDateTime.MaxDate = Now()
        dtpEndDateTime.MaxDate = Now()
    End Sub

    ''' <summary>
    ''' The members take the values 0, 1 and 2 as array indexes, and SIZE equals 3.
    ''' </summary>
    Public Enum BankTransParameters
        UserId
        StartTime
        EndTime
        SIZE
    End Enum

End Class
