Imports GUI
Imports Infrastructure
Imports CommonDialog
Imports Constants

''' <summary>
''' NSE auction watch: lists the NSE auctions (servlet ListAuction for exchange NSE) and, while
''' open, keeps the NSE auction feed subscribed (OPENNSEAUCTION, closed with CLOSENSEAUCTION, in
''' the form of the ZALVITRO auction messages).
''' </summary>
Public Class frmNSEAuctionMarketWatch

    Private Sub frmNSEAuctionMarketWatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshMe()
        Try
            SendMessagesOverSocket(GetMessageString(True))
        Catch ex As Exception
            Logger.WriteLog("frmNSEAuctionMarketWatch_Load : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The subscription message of the NSE auction feed: "OPENNSEAUCTION|user id|login key|" or,
    ''' with pblnOpen False, the CLOSENSEAUCTION one.
    ''' </summary>
    Public Function GetMessageString(ByVal pblnOpen As Boolean) As String
        Return If(pblnOpen, "OPENNSEAUCTION|", "CLOSENSEAUCTION|") & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|"
    End Function

    Public Sub RefreshMe()
        Dim lstrNames(4), lstrValues(4) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Try
            Cursor = Cursors.WaitCursor
            lstrNames(0) = SearchConstants.PARAMEXCHANGE
            lstrValues(0) = General.EX_NSE_VALUE
            lstrNames(1) = SearchConstants.PARAMSYMBOL
            lstrValues(1) = txtSymbol.Text.Trim.ToUpper
            lobjRecordHelper = New RecordSplitter.RecordHelper(GetDataFromServer(OrderConstants.URL_LIST_AUCTION, lstrNames, lstrValues, False, Nothing, False, ""))
            If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Else
                ctlInheritedList.SetMessage(lobjRecordHelper)
            End If
        Catch ex As Exception
            Logger.WriteLog("frmNSEAuctionMarketWatch.RefreshMe : " & ex.Message)
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshMe()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmNSEAuctionMarketWatch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            SendMessagesOverSocket(GetMessageString(False))
        Catch ex As Exception
            Logger.WriteLog("frmNSEAuctionMarketWatch closing : " & ex.Message)
        End Try
    End Sub

End Class
