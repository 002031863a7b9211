' A form that checks two optional date pickers, sends the selected back-office id and date range
' to the server as a "DownloadPayout" request, and saves the reply as a text file under the
' application's Downloads folder. The click handler runs the whole flow: it validates the dates,
' fills the two class-level parameter and value arrays by enum index, builds the file name, calls
' the server and writes the reply.
Imports System.IO

Public Class frmDownloadUserPayoutTransaction
    Inherits GUI.cmpForm

#Region "Enum"

    ''' <summary>
    ''' Indexes into the parallel parameter and value arrays; SIZE is 3 and is not read here.
    ''' </summary>
    Enum UserPayoutTransParameters
        UserId
        StartTime
        EndTime
        SIZE
    End Enum


#End Region

#Region "  Private Variables  "

    ''' <summary>
    ''' Each array has seven elements, but only indexes 0 to 2 are assigned. The rest stay Nothing
    ''' and are passed to the server as they are.
    ''' </summary>
    Private mstrUserPayoutTransParameters(6) As String
    Private mstrUserPayoutTransValues(6) As String

#End Region

#Region "  Private Constants  "

    Private Const USER_PAYOUT_TRANSACTION_DATE_FORMAT As String = "yyyy-MM-dd HH:mm"

#End Region

#Region "  Form Events  "

    Private Sub frmDownloadUserPayoutTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' The pickers cannot go past the moment the form loaded, so a later "now" check only
        ' matters for a start date that is otherwise valid.
        Me.dtpStartDateTime.MaxDate = Now
        Me.dtpEndDateTime.MaxDate = Now
    End Sub

#End Region

#Region "  Button Events  "

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim strFilePath As String = Application.StartupPath + "\Downloads"
        Dim strFileName As String
        Dim strFullFileName As String
        Dim strUserPayoutTrans As String
        Dim strBackOfficeId As String
        Dim arstrLine() As String
        Dim iCounter As Integer
        Dim objStreamWriter As StreamWriter = Nothing

        ' Only one combination is refused for a missing value: an end date without a start date.
        ' If both are unchecked, the request goes ahead with empty time values.
        If Me.dtpStartDateTime.Checked = False And Me.dtpEndDateTime.Checked = True Then
            CommonDialog.MyMessage.Show("Please specify the Start Date", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        ElseIf Me.dtpStartDateTime.Checked = True And Me.dtpEndDateTime.Checked = True Then
            If Me.dtpStartDateTime.Value.Ticks > Me.dtpEndDateTime.Value.Ticks Then
                CommonDialog.MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub

            End If
        ElseIf Me.dtpStartDateTime.Checked = True And Me.dtpEndDateTime.Checked = False Then
            ' A start date without an end date is compared with the current time. The existing
            ' end-date message is reused for this case.
            If Me.dtpStartDateTime.Value.Ticks > Now.Ticks Then
                CommonDialog.MyMessage.Show("End Date should be greater than the Start Date", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub

            End If

        End If

        Try
            strBackOfficeId = Me.ctlBackOffice.SubUserBackOfficeId
            If strBackOfficeId = "" Then
                ' An empty selection is sent to the server as "ALL", but the file name below still
                ' uses the empty id, giving "UserPayout__".
                strBackOfficeId = "ALL"
            End If
            If System.IO.Directory.Exists(strFilePath) = False Then
                System.IO.Directory.CreateDirectory(strFilePath)
            End If

            ' The parameter name in this slot is the login id, and its value is the back-office id
            ' or "ALL".
            Me.mstrUserPayoutTransParameters(UserPayoutTransParameters.UserId) = Constants.UserBean.f_LoginId
            Me.mstrUserPayoutTransValues(UserPayoutTransParameters.UserId) = strBackOfficeId

            Me.mstrUserPayoutTransParameters(UserPayoutTransParameters.StartTime) = "PAYOUTSTARTDATETIME"
            If Me.dtpStartDateTime.Checked Then
                Me.mstrUserPayoutTransValues(UserPayoutTransParameters.StartTime) = Me.dtpStartDateTime.Value.ToString(USER_PAYOUT_TRANSACTION_DATE_FORMAT)
            Else
                Me.mstrUserPayoutTransValues(UserPayoutTransParameters.StartTime) = ""
            End If

            Me.mstrUserPayoutTransParameters(UserPayoutTransParameters.EndTime) = "PAYOUTENDDATETIME"
            If Me.dtpEndDateTime.Checked Then
                Me.mstrUserPayoutTransValues(UserPayoutTransParameters.EndTime) = Me.dtpEndDateTime.Value.ToString(USER_PAYOUT_TRANSACTION_DATE_FORMAT)
            Else
                Me.mstrUserPayoutTransValues(UserPayoutTransParameters.EndTime) = ""
            End If

            ' With id B01 and both pickers checked, the name becomes UserPayout_B01_<start
            ' ddMMyyyy>_<end ddMMyyyy>_ and ".txt" is added later. An unchecked picker puts
            ' today's date in the name, although the server receives an empty value for it.
            strFileName = Application.StartupPath + "\Downloads" + "\UserPayout_" + Me.ctlBackOffice.SubUserBackOfficeId + "_"
            If Me.dtpStartDateTime.Checked = True Then
                strFileName = strFileName + Format(Me.dtpStartDateTime.Value.ToString("ddMMyyyy"), "") + "_"
            Else
                strFileName = strFileName + Format(Now(), "ddMMyyyy") + "_"
            End If

            If Me.dtpEndDateTime.Checked = True Then
                strFileName = strFileName + Format(Me.dtpEndDateTime.Value.ToString("ddMMyyyy"), "") + "_"
            Else
                strFileName = strFileName + Format(Now(), "ddMMyyyy") + "_"
            End If

            Me.Cursor = Cursors.WaitCursor

            strUserPayoutTrans = GetDataFromServer("DownloadPayout", Me.mstrUserPayoutTransParameters, Me.mstrUserPayoutTransValues, _
                             False, Nothing, False, "")
            ' A reply starting with "1" is an error, and its text is the second "|" field. An
            ' empty reply, or one with no "|", throws and ends in the Catch block. Exit Try skips
            ' the file write, and the cursor is reset after the Try.
            If (strUserPayoutTrans.Substring(0, 1) = "1") Then
                Me.Cursor = Cursors.Default
                Dim strErr As String() = strUserPayoutTrans.Split("|"c)
                CommonDialog.MyMessage.Show(strErr(1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                Exit Try
            Else
                ' Each "~"-separated segment becomes one line of the output file.
                arstrLine = strUserPayoutTrans.Split("~"c)
            End If

            strFullFileName = strFileName + ".txt"
            ' The file is opened for overwrite, so an earlier download with the same name and
            ' dates is replaced.
            objStreamWriter = New StreamWriter(strFullFileName)

            For iCounter = 0 To arstrLine.Length - 1
                objStreamWriter.WriteLine(arstrLine(iCounter))
                objStreamWriter.Flush()
            Next

            objStreamWriter.Close()
            Me.Cursor = Cursors.Default
            ' The message shows the name without the ".txt" extension.
            CommonDialog.MyMessage.Show("Download Complete : " + strFileName, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' The writer is closed here only if the failure happened after it was opened.
            If (objStreamWriter IsNot Nothing) Then
                objStreamWriter.Close()
            End If

            CommonDialog.MyMessage.Show("Error in Download User Payout Transaction : " + ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

        ' This line resets the cursor on the Exit Try path and when a validation step fails.
        Me.Cursor = Cursors.Default

    End Sub
#End Region

End Class
