' Downloads deposit transaction files from the server for an optional date range and saves each
' one under a Downloads folder beside the application. The click handler checks the two date
' pickers and fills the parallel parameter and value arrays. It then calls GetDataFromServer and
' reads the reply with RecordHelper. Record 0 carries a status flag and message, and each later
' record carries a file name in field 0 and file content in field 1. Load caps both pickers at the
' time the form opens.
Imports RecordSplitter
Imports System.IO

Partial Public Class frmDownloadDepositTransaction
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parallel arrays indexed by BankTransaction: slot n of the names pairs with slot n of the
    ''' values when sent to the server.
    ''' </summary>
    Private mstrBankTransParameters(0 To 4) As String
    Private mstrBankTransValues(0 To 4) As String
    ''' <summary>
    ''' 24-hour clock to the minute, so seconds are dropped; 2:05:59 PM is sent as 14:05.
    ''' </summary>
    Const BANK_TRANSACTION_DATE_FORMAT As String = "yyyy-MM-dd HH:mm"

    ''' <summary>
    ''' StartDate is 0 and EndDate is 1, used directly as array indices.
    ''' </summary>
    Public Enum BankTransaction
        StartDate
        EndDate
        SIZE
    End Enum

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        Const strSubDir As String = "Downloads"
        Dim StrDir As String = Application.StartupPath & "\" & strSubDir
        Dim objStreamWriter As StreamWriter
        Dim StrDepTransaction As String = ""

        Dim strDepTransactionFileName As String = ""
        Dim strResponse As String

        Dim rhHelper As RecordHelper

        'Validation
        If Not dtpStartDateTime.Checked And dtpEndDateTime.Checked Then
            ' An end date with no start date is rejected; a start alone, or neither date, is
            ' allowed through.
            CommonDialog.MyMessage.Show("Please specify the Start Date", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.customdialicon_EXCLAM)
            Exit Sub
        End If

        'Compare date
        If dtpStartDateTime.Checked And dtpEndDateTime.Checked Then
            ' Equal ticks pass, so the start and end may be the same moment.
            If dtpStartDateTime.Value.Ticks > dtpEndDateTime.Value.Ticks Then
                CommonDialog.MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.customdialicon_EXCLAM)
                Exit Sub
            End If
        ElseIf dtpStartDateTime.Checked And Not dtpEndDateTime.Checked Then
            ' With no end date, the start is compared against the current time instead.
            If dtpStartDateTime.Value.Ticks > Now.Ticks Then
                CommonDialog.MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.customdialicon_EXCLAM)
                Exit Sub
            End If
        End If

        Try
            ' Check if Download Dir exists
            If Not Directory.Exists(StrDir) Then
                Directory.CreateDirectory(StrDir)
            End If

            mstrBankTransParameters(BankTransaction.StartDate) = Constants.UserConstants.PARAMDEPOSITTRANSFERSTARTDATE
            If dtpStartDateTime.Checked Then
                mstrBankTransValues(BankTransaction.StartDate) = dtpStartDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT)
            Else
                ' An unchecked picker is sent as an empty string rather than left out.
                mstrBankTransValues(BankTransaction.StartDate) = ""
            End If

            mstrBankTransParameters(BankTransaction.EndDate) = Constants.UserConstants.PARAMDEPOSITTRANSFERENDDATE
            If dtpEndDateTime.Checked Then
                mstrBankTransValues(BankTransaction.EndDate) = dtpEndDateTime.Value.ToString(BANK_TRANSACTION_DATE_FORMAT)
            Else
                mstrBankTransValues(BankTransaction.EndDate) = ""
            End If

            Me.Cursor = Cursors.WaitCursor
            strResponse = GetDataFromServer("DownloadUserDepositTransactions", mstrBankTransParameters, mstrBankTransValues, False, Nothing, False, "")
            rhHelper = New RecordHelper(strResponse)
            If rhHelper IsNot Nothing Then
                ' Field 0 of record 0 is the status; on anything other than SUCCESS_FLAG, field 1
                ' of that record is shown as the error text.
                If rhHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    ' Starting at 1 skips the status record.
                    For i As Integer = 1 To rhHelper.numberOfRecords()
                        strDepTransactionFileName = rhHelper.getField(i, 0)
                        If strDepTransactionFileName <> "" Then
                            Try
                                ' The trailing separator keeps a sibling folder such as
                                ' "Downloads2" from passing the prefix test. A name like "..\x"
                                ' resolves outside the folder and throws, which the inner Catch
                                ' handles, so only that file is skipped.
                                Dim strBaseDir As String = Path.GetFullPath(StrDir).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
                                Dim strTargetPath As String = Path.GetFullPath(Path.Combine(StrDir, strDepTransactionFileName))
                                If Not strTargetPath.StartsWith(strBaseDir, StringComparison.OrdinalIgnoreCase) Then
                                    Throw New IOException("Invalid file name : " & strDepTransactionFileName)
                                End If
                                ' StreamWriter replaces any existing file with the same name.
                                objStreamWriter = New StreamWriter(strTargetPath)
                                objStreamWriter.Write(rhHelper.getField(i, 1))
                                objStreamWriter.Flush()
                                objStreamWriter.Close()
                                objStreamWriter = Nothing
                                ' The listed path is built from the raw name, not from the
                                ' resolved strTargetPath.
                                StrDepTransaction &= StrDir & "\" & strDepTransactionFileName & vbCrLf
                                strDepTransactionFileName = ""
                            Catch ex As Exception
                                ' A failure on one file is logged and the loop moves on to the
                                ' next record.
                                Infrastructure.Logger.WriteLog("Error in DownloadDepositTransaction : " & ex.Message)
                                If objStreamWriter IsNot Nothing Then
                                    Try
                                        objStreamWriter.Close()
                                    Catch
                                    End Try
                                End If
                                objStreamWriter = Nothing
                            End Try
                        End If
                    Next

                Else
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(rhHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.customdialIcon_CRITICAL)
                    Exit Sub
                End If
            End If

            ' Only files written without error reach this list, so a success reply whose files all
            ' fail shows "No file Downloaded".
            If StrDepTransaction <> "" Then
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show("Download Complete : " & vbCrLf & StrDepTransaction, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.customdialicon_EXCLAM)
            Else
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show("No file Downloaded", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.customdialicon_EXCLAM)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show("Error in Download Bank Transaction : " & ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.customdialIcon_CRITICAL)
        End Try

        ' Restores the cursor after the outer Catch; the early exits reset it themselves.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadDepositTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' MaxDate is fixed when the form loads, so a form left open does not allow later times.
        dtpStartDateTime.MaxDate = Now()
        dtpEndDateTime.MaxDate = Now()
    End Sub
End Class
