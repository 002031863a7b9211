' Lets the user pick a back-office user, an exchange and a market, asks the server for trade files
' with those choices, and saves each returned file through a save dialog. Load fills the combos
' first. When the public flag has been set before the form is shown, Load also fixes the request.
' The download handler puts the choices into two field arrays, which are matched by index, and
' passes both to GetDataFromServer. It then splits the reply into a status part and a series of
' name and data entries. Pressing Escape closes the form, and both key handlers do this.
Imports Utilities.StringOperations
Imports System.IO
Imports Constants
Imports CommonDialog

Public Class frmDownloadTrades

    ''' <summary>
    ''' Slots 0 to 2 are filled on every download and slot 3 only for ZALVITRO with VELROREN; the remaining
    ''' slots are never assigned here.
    ''' </summary>
    Dim mstrListTradeParameters(7) As String
    ''' <summary>
    ''' Each entry pairs by index with the same slot of mstrListTradeParameters, so slot 2 here is
    ''' the value sent for the market parameter.
    ''' </summary>
    Dim mstrListTradeValues(7) As String
    ''' <summary>
    ''' Read only in Load, so it must be set before the form is shown. When True, the dialog is
    ''' locked to ZALVITRO, VELROREN, the new format and the logged-in user.
    ''' </summary>
    Public mblnIsSLBNEWTRADEFORMAT As Boolean

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        ' The Downloads folder under the startup path is created if needed and is only used as the
        ' save dialog's starting folder.
        Dim strLocalDownload As String = Application.StartupPath & "\Downloads", _
                    strBackOfficeId As String, _
                    lngRecordCount As Integer, _
                    strReply As String, _
                    strData As String, _
                    i As Integer, _
                    sw As System.IO.StreamWriter, _
                    strTradeFileName As String, _
                    strTradeFileData As String, _
                    arrSplitValues() As String, _
                    blnFileDownloaded As Boolean, _
                    strFinalStringToBeDownloaded As String = ""
        Try
            If Not Directory.Exists(strLocalDownload) Then
                Directory.CreateDirectory(strLocalDownload)
            End If

            strBackOfficeId = ctlBackOffice.SubUserBackOfficeId

            mstrListTradeParameters(0) = SearchConstants.PARAMTRADEUSERID
            mstrListTradeValues(0) = strBackOfficeId
            mstrListTradeParameters(1) = OrderConstants.PARAMTRADESOURCE
            mstrListTradeValues(1) = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
            mstrListTradeParameters(2) = OrderConstants.PARAMTRADEMARKET
            mstrListTradeValues(2) = gobjUtilityEMS.GetMarketId(cboMarket.Text)
            ' The file-format parameter is sent only for the ZALVITRO and VELROREN combination.
            If cboExchange.Text.Trim = General.EX_ZALVITRO AndAlso cboMarket.Text.Trim = General.SELRANEX_VELROREN Then
                If chkIsNewFormat.Checked Then
                    mstrListTradeParameters(3) = OrderConstants.PARAMDWDNEWTRADEFILEFORMAT
                    mstrListTradeValues(3) = "1"
                Else
                    mstrListTradeParameters(3) = OrderConstants.PARAMDWDNEWTRADEFILEFORMAT
                    mstrListTradeValues(3) = "0"
                End If
            Else
                ' The arrays are fields, so they keep their contents between clicks. Clearing slot
                ' 3 stops a format flag from an earlier ZALVITRO and VELROREN request from being
                ' sent with another exchange.
                mstrListTradeParameters(3) = Nothing
                mstrListTradeValues(3) = Nothing
            End If
            Me.Cursor = Cursors.WaitCursor
            strReply = GetDataFromServer("DownloadTradeFileNew", mstrListTradeParameters, _
                                         mstrListTradeValues, False, Nothing, False, "")
            ' The reply's first character is read as a status number, and anything above zero is
            ' an error whose text follows the first "|". For example, "1|No trades" shows "No
            ' trades". A reply that is empty or starts with a non-digit throws and is reported by
            ' the Catch block.
            If Convert.ToInt16(strReply.Substring(0, 1)) > 0 Then
                Me.Cursor = Cursors.Default
                arrSplitValues = strReply.Split("|")
                MyMessage.Show(arrSplitValues(1), gstrMyTitle, Me.Text, CustomDialogIcons.siError)
                Exit Sub
            End If

            ' Everything after the first "~" is the file list, with entries separated by "~". For
            ' example, "0~a.txt|r1~b.txt|r2" yields two entries, one named a.txt and one named
            ' b.txt.
            If strReply.IndexOf("~") <> -1 Then
                strData = strReply.Substring(strReply.IndexOf("~") + 1)
                arrSplitValues = strData.Split("~")
                If arrSplitValues.Length > 0 Then
                    For i = 0 To arrSplitValues.Length - 1
                        strTradeFileName = ""
                        strTradeFileData = ""
                        ' This holds the position of the first "|" in the entry, not a count. A
                        ' value of 0 (empty name) or -1 (no separator) skips the entry, and the
                        ' name is whatever comes before the "|".
                        lngRecordCount = arrSplitValues(i).IndexOf("|")
                        If lngRecordCount > 0 Then
                            strTradeFileName = arrSplitValues(i).Substring(0, lngRecordCount)
                            If strTradeFileName.Trim <> "" Then
                                strTradeFileData = arrSplitValues(i).Substring(lngRecordCount + 1)
                                SaveDownLoadTrade.InitialDirectory = strLocalDownload
                                SaveDownLoadTrade.FileName = strTradeFileName
                                SaveDownLoadTrade.Filter = "All files (*.*)|*.*"
                                ' Each named entry opens its own save dialog, starting from the
                                ' suggested name.
                                If SaveDownLoadTrade.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                    ' An entry whose data is blank is neither written nor listed,
                                    ' even when the user clicks OK.
                                    If strTradeFileData IsNot Nothing AndAlso strTradeFileData.Trim <> "" Then
                                        ' StreamWriter replaces any existing file at the chosen
                                        ' path, and WriteLine adds a line break after the data.
                                        sw = New StreamWriter(SaveDownLoadTrade.FileName)
                                        sw.WriteLine(strTradeFileData)
                                        sw.Flush()
                                        sw.Close()
                                        sw = Nothing
                                        blnFileDownloaded = True
                                        strFinalStringToBeDownloaded = strFinalStringToBeDownloaded & SaveDownLoadTrade.FileName & vbCrLf
                                    End If
                                Else
                                    ' Cancelling any dialog ends the whole download. Later entries
                                    ' are not offered, and files already saved in this click are
                                    ' not reported because the summary below is skipped.
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                End If
            End If

            ' The summary lists every path saved in this click, one per line, in reply order.
            If blnFileDownloaded Then
                MyMessage.Show("Downloaded the follwing Trade file/files : " & vbCrLf & _
                                            strFinalStringToBeDownloaded, gstrMyTitle, Me.Text, _
                                CustomDialogIcons.siExclamation)
            Else
                MyMessage.Show("Unable to Download data for selected parameters", gstrMyTitle, Me.Text, _
                                             CustomDialogIcons.siExclamation)

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error in Download Trades : " & ex.Message, gstrMyTitle, Me.Text, _
            CustomDialogIcons.siError)
        End Try
        ' This restores the cursor after both a normal finish and a handled exception; the early
        ' exits reset it themselves.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadTrades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The back-office control needs the login details before any other setup.
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

        ' Locking the controls keeps the user from changing the preset ZALVITRO and VELROREN request.
        If mblnIsSLBNEWTRADEFORMAT = False Then
            chkIsNewFormat.Visible = False
        Else
            chkIsNewFormat.Visible = True
            chkIsNewFormat.Checked = True
            chkIsNewFormat.Enabled = False
            cboExchange.Text = General.EX_ZALVITRO
            cboMarket.Text = General.SELRANEX_VELROREN
            cboExchange.Enabled = False
            cboMarket.Enabled = False
            ' The logged-in user's id is placed in the back-office control before it is disabled,
            ' so the user cannot change it.
            ctlBackOffice.SetTxtBackOfficeId = gobjUtilityLoginDetails.UserLoginId
            ctlBackOffice.Enabled = False
        End If
    End Sub


    Private Sub frmDownloadTrades_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marking the key handled stops Escape from being processed further once the form starts
        ' closing.
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        ' After OnExchangesChanged refills the market list for the new exchange, the first market
        ' is selected so the market box never shows a value from the old list.
        cboMarket.SelectedIndex = 0
    End Sub

    Private Sub frmDownloadTrades_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
