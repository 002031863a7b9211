' Lets the user pick a back office, exchange and market, fetches the matching order files from the
' server, and saves each one where the user chooses in a save dialog. On load the exchange and
' market combos are filled and the default exchange is selected. Changing the exchange refreshes
' the markets and selects the first one. The download click fills the two shared parameter arrays,
' calls GetDataFromServer and parses its reply into files. Escape or the Close button closes the
' form.
Imports System.IO
Imports Utilities.clsLogging
Imports Utilities.Library
Imports Utilities.Validation
Imports Constants.DownloadFilesConstants
Imports Constants
Imports CommonDialog

Partial Public Class frmDownloadOrders
    Inherits GUI.cmpForm

    ' Declaration of the variables
    Private mstrListOrderParameters(6) As String
    Private mstrListOrderValues(6) As String

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim blnOrdersDwnld As Boolean
        Dim intCount As Integer
        Dim inIndex As Integer
        Dim strFileName As String
        Dim objMyStream As StreamWriter
        Dim strData As String
        Dim strStartUpPath As String = Application.StartupPath & "\Downloads"
        Dim arrDwnLdFile As String()
        Dim strValue As String
        Dim strFileNameDownloaded As String = ""
        Dim strResultData As String
        Dim strBackOfficeId As String
        Try
            ' Creates the Downloads folder so the save dialog can open in it.
            If Not System.IO.Directory.Exists(strStartUpPath) Then
                System.IO.Directory.CreateDirectory(strStartUpPath)
            End If
            ' Assigning the Parameters
            strBackOfficeId = ctlBackOffice.SubUserBackOfficeId
            mstrListOrderParameters(0) = SearchConstants.PARAMUSERID
            mstrListOrderValues(0) = strBackOfficeId
            mstrListOrderParameters(1) = OrderConstants.PARAMORDERSOURCE
            mstrListOrderValues(1) = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
            mstrListOrderParameters(2) = OrderConstants.PARAMORDERMARKET
            mstrListOrderValues(2) = gobjUtilityEMS.GetMarketId(cboMarket.Text)
            Cursor = Cursors.WaitCursor
            strResultData = GetDataFromServer("DownloadOrderFile", mstrListOrderParameters, mstrListOrderValues, False, Nothing, False, "")
            ' The first character of the reply is a status digit, and anything above zero is an
            ' error whose text is the second "|"-separated field, so "1|No data" shows "No data".
            ' A non-digit first character or an empty reply throws, and the Catch handles it.
            If Convert.ToInt16(strResultData.Substring(0, 1)) > 0 Then
                Cursor = Cursors.Default
                arrDwnLdFile = strResultData.Split("|"c)
                MyMessage.Show(arrDwnLdFile(1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            Else
                ' On success, everything after the first "~" is the payload, and each
                ' "~"-separated entry is "name|content". For example, "0~a.txt|X~b.txt|Y" yields
                ' "a.txt|X" and "b.txt|Y".
                If strResultData.IndexOf("~") <> -1 Then
                    strData = strResultData.Substring(strResultData.IndexOf("~") + 1)
                    arrDwnLdFile = strData.Split("~"c)
                    If arrDwnLdFile.Length > 0 Then
                        For intCount = 0 To arrDwnLdFile.Length - 1
                            strValue = ""
                            strFileName = ""
                            inIndex = arrDwnLdFile(intCount).IndexOf("|")
                            ' Only the first "|" splits an entry. A result greater than zero needs
                            ' a name before it, so entries with no "|" or a leading "|" are
                            ' skipped.
                            If inIndex > 0 Then
                                strValue = arrDwnLdFile(intCount).Substring(0, inIndex)
                                If strValue.Trim() <> "" Then
                                    strFileName = arrDwnLdFile(intCount).Substring(inIndex + 1)
                                    SaveDwnldOrders.InitialDirectory = strStartUpPath
                                    SaveDwnldOrders.FileName = strValue
                                    SaveDwnldOrders.Filter = "All files (*.*)|*.*"
                                    ' Cancelling any dialog ends the whole download with no
                                    ' summary, even when earlier files were already saved. The
                                    ' cursor is reset first because the final reset is never
                                    ' reached.
                                    If SaveDwnldOrders.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                        ' An entry with blank content is neither written nor
                                        ' listed, even after the user clicks OK.
                                        If Not strFileName Is Nothing AndAlso strFileName.Trim <> "" Then
                                            ' Writes the content as a single line plus a newline,
                                            ' and StreamWriter replaces any existing file at that
                                            ' path.
                                            objMyStream = New StreamWriter(SaveDwnldOrders.FileName)
                                            objMyStream.WriteLine(strFileName)
                                            objMyStream.Flush()
                                            objMyStream.Close()
                                            objMyStream = Nothing
                                            blnOrdersDwnld = True
                                            strFileNameDownloaded = strFileNameDownloaded & strValue & vbCrLf
                                        End If
                                    Else
                                        Cursor = Cursors.Default
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
            ' Lists each saved name on its own line, or shows the generic message if nothing was
            ' written.
            If blnOrdersDwnld = True Then
                MyMessage.Show("Downloaded the follwing Order file/files : " & vbCrLf & strFileNameDownloaded, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                MyMessage.Show("Unable to Download data for selected parameters", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            ' Any failure, including a bad status character or a file write error, resets the
            ' cursor and reports the exception text.
            Cursor = Cursors.Default
            MyMessage.Show("Error in Download Orders : " & ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadOrders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the backoffice whenever the form is loaded With the login details object
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ' The combos are filled before the default exchange is selected so that the selection has
        ' entries to match.
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    Private Sub frmDownloadOrders_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Compares the key's character code with the Escape key value. KeyDown below also closes
        ' the form on Escape.
        If Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        ' This assumes the refreshed market list has at least one entry, because setting index 0
        ' on an empty list throws.
        cboMarket.SelectedIndex = 0
    End Sub

    Private Sub frmDownloadOrders_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
