Imports GUI
Imports Infrastructure
Imports CommonDialog
Imports Constants

''' <summary>
''' Lists the brokers (servlet ListBrokers) and opens frmBroker to add or edit one; frmBroker
''' calls RefreshMe and Show on this list when it closes.
''' </summary>
Public Class frmListBrokers
    Inherits frmListScreen

    Public Sub New()
        MyBase.New()
        Me.MyText = "Brokers"
        Me.Name = "frmListBrokers"
        Me.Text = "Brokers"
        mstrItemName = "a Broker"
    End Sub

    Private Sub frmListBrokers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshMe()
    End Sub

    ''' <summary>
    ''' Fetches the broker list from the server and fills the list.
    ''' </summary>
    Public Overrides Sub RefreshMe()
        Dim lstrNames(1), lstrValues(1) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Try
            Cursor = Cursors.WaitCursor
            lobjRecordHelper = New RecordSplitter.RecordHelper(GetDataFromServer(Brokers.SERVLET_NAME_LIST_BROKERS, lstrNames, lstrValues, False, Nothing, False, ""))
            If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Else
                ctlInheritedList.SetMessage(lobjRecordHelper)
            End If
        Catch ex As Exception
            Logger.WriteLog("frmListBrokers.RefreshMe : " & ex.Message)
        End Try
        Cursor = Cursors.Default
    End Sub

    Protected Overrides Sub OpenItem(ByVal pstrId As String)
        Dim pintId As Integer = CInt(pstrId)
        Try
            Dim lobjBroker As New frmBroker
            lobjBroker.Id = pintId
            lobjBroker.GetFrmListBroker = Me
            If gblnMDIChild Then lobjBroker.MdiParent = Me.MdiParent
            lobjBroker.Show()
        Catch ex As Exception
            Logger.WriteLog("frmListBrokers.OpenBroker : " & ex.Message)
        End Try
    End Sub

End Class
