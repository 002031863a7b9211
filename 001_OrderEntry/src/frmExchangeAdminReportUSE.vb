' Lets an administrator fetch order, trade, net-position and mark-to-market lists from the server,
' and send order cancellations and square-offs from those lists. On load it reads the browser flag
' from the application config and builds a report URL from the current server and the login
' details; OpenReport uses that URL only while the flag is True. btnFind maps the active tab to a
' servlet and sends the request with RefreshForm as the callback, and RefreshForm fills the list
' for the tab recorded at request time. The cancel and square-off buttons use SelectedNodes to
' turn list rows into one comma-separated ID string that is sent with no callback.
Option Strict Off
Option Explicit On
Imports CommonDialog
Imports Infrastructure

Public Class frmExchangeAdminReportUSE
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Set by GenerateUrl during load and read only by OpenReport.
    ''' </summary>
    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean
    ''' <summary>
    ''' Reads appSettings keys from the application config file, and is shared by the load handler
    ''' and GenerateUrl.
    ''' </summary>
    Private lobjAppReader As New System.Configuration.AppSettingsReader


#End Region

    Private Sub frmReportsClient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'try to set on configuration to open report in same window or not
        Try
            ' If the key is missing or cannot be read as a Boolean, the catch only logs it, and
            ' the flag keeps its default of False.
            mblnOpenReportsInBrowser = lobjAppReader.GetValue("OpenReportsInBrowser", GetType(Boolean))
            'forcebley opened in same window
            mblnOpenReportsInBrowser = False
        Catch ex As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" & ex.Message)
        End Try

        'generate report url
        GenerateUrl()

        modMDI.ShowDockableMsgPnl(Me, Me.pnlSearch, "Report", 3, Nothing, dockmanger)
    End Sub

    ''' <summary>
    ''' Process.Start passes the URL to the system's default handler, and the form then closes;
    ''' while the flag is False the call does nothing.
    ''' </summary>
    Public Sub OpenReport()
        'here we will open report in a browser only
        If mblnOpenReportsInBrowser Then
            Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub



    Private Sub GenerateUrl()
        Try
            Dim lstrLoginSuffix As String = ""
            Dim lstrUserIdParam As String = ""
            'client website
            lstrLoginSuffix = lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM1", GetType(String))
            lstrUserIdParam = lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM2", GetType(String))
            'get url for server
            If gblnSecureConnection Then
                mstrReportUrl = "https://" & HTTPRequestHelper.HTTPHelper.ServerCurrent
            Else
                mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent
            End If

            If lstrLoginSuffix.Trim() <> "" Then
                mstrReportUrl = mstrReportUrl & lstrLoginSuffix
                mstrReportUrl = mstrReportUrl & gobjUtilityLoginDetails.LoginKeyValue
            End If
            If lstrUserIdParam.Trim() <> "" Then
                mstrReportUrl = mstrReportUrl & lstrUserIdParam
                mstrReportUrl = mstrReportUrl & gobjUtilityLoginDetails.UserLoginId
            End If
        Catch ex As Exception
            ' On failure nothing is logged, and mstrReportUrl keeps whatever it held before the
            ' call.
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmReportsClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape does the same as btnClose.
        If (e.KeyCode = Windows.Forms.Keys.Escape) Then Me.Close()
    End Sub

    ''' <summary>
    ''' Indices into the request parameter arrays. Because of the +2 in btnFind, Size 3 gives arrays
    ''' of six slots (0 to 5), and only slots 0 and 1 are ever filled.
    ''' </summary>
    Public Enum Parameters
        MemberID = 0
        TraderID = 1
        Size = 3
    End Enum
    ''' <summary>
    ''' Records which tab sent the request, so RefreshForm fills the matching list even if the user
    ''' switches tabs before the reply arrives.
    ''' </summary>
    Dim mintSelectedIndex As Integer
    Dim o As Object = Nothing
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' Find stays disabled until RefreshForm or the request's error path turns it back on,
        ' which blocks overlapping requests.
        btnFind.Enabled = False
        mintSelectedIndex = tabcontol.SelectedIndex
        Dim arrParaName(Parameters.Size + 2) As String
        Dim arrParavalue(Parameters.Size + 2) As String

        If txtmemberID.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please Enter The Member Id", gstrMyTitle, Text, CustomDialogIcons.Information)
            btnFind.Enabled = True
            Exit Sub
        End If
        ' Each tab has its own servlet and its own names for the member and trader parameters; a
        ' blank trader ID is sent as "ALL".
        Select Case tabcontol.SelectedIndex
            Case 0
                arrParaName(Parameters.MemberID) = "OEMEMBERID1"
                arrParaName(Parameters.TraderID) = "OETRADERID1"
                If txtmemberID.Text.Trim.Length = 0 Then
                    arrParavalue(Parameters.MemberID) = "ALL"
                Else
                    arrParavalue(Parameters.MemberID) = txtmemberID.Text
                End If
                If txttraderID.Text.Trim.Length = 0 Then
                    arrParavalue(Parameters.TraderID) = "ALL"
                Else
                    arrParavalue(Parameters.TraderID) = txttraderID.Text
                End If

                GetDataByCallingServlet("ListAdminOrder", arrParaName, arrParavalue)
            Case 1
                arrParaName(Parameters.MemberID) = "TRMemberId1"
                arrParaName(Parameters.TraderID) = "TRTraderId1"
                If txtmemberID.Text.Trim.Length = 0 Then
                    arrParavalue(Parameters.MemberID) = "ALL"
                Else
                    arrParavalue(Parameters.MemberID) = txtmemberID.Text
                End If
                If txttraderID.Text.Trim.Length = 0 Then
                    arrParavalue(Parameters.TraderID) = "ALL"
                Else
                    arrParavalue(Parameters.TraderID) = txttraderID.Text
                End If

                GetDataByCallingServlet("ListAdminTrade", arrParaName, arrParavalue)
            Case 2
                arrParaName(Parameters.MemberID) = "APMemberId"
                arrParaName(Parameters.TraderID) = "APTraderId"
                If txtmemberID.Text.Trim.Length = 0 Then
                    arrParavalue(Parameters.MemberID) = "ALL"
                Else
                    arrParavalue(Parameters.MemberID) = txtmemberID.Text
                End If
                If txttraderID.Text.Trim.Length = 0 Then
                    arrParavalue(Parameters.TraderID) = "ALL"
                Else
                    arrParavalue(Parameters.TraderID) = txttraderID.Text
                End If
                GetDataByCallingServlet("ListAdminPosition", arrParaName, arrParavalue)

            Case 3
                ' Mark-to-market sends the arrays with every slot still Nothing, so no member or
                ' trader filter is passed.
                GetDataByCallingServlet("ListMarkToMarket", arrParaName, arrParavalue)
        End Select
    End Sub

    ''' <summary>
    ''' Wraps RefreshForm in a ResponseReturned delegate and hands it to GetDataFromServer, so the
    ''' reply comes back through RefreshForm and not through this return value. It returns True once
    ''' the request is handed off. On an exception it logs, resets the cursor, re-enables Find and
    ''' returns False.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal parrParaName As String(), ByVal parrParavalue As String()) As Boolean
        Try
            Dim lobjResponseAsync As Object = Nothing
            lobjResponseAsync = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)

            If Not lobjResponseAsync Is Nothing Then
                GetDataFromServer(pstrServletName, parrParaName, parrParavalue, False, lobjResponseAsync, False, "")
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            Logger.WriteLog("There was some error sending the request from frmExchangeAdminReportUSE" & ex.Message)
            Me.Cursor = Cursors.Default
            btnFind.Enabled = True
            Return False
        End Try

    End Function

    Private Sub RefreshForm(ByVal pstrResult As String)
        ' The reply can arrive on a non-UI thread. In that case the method re-posts itself to the
        ' form's thread with BeginInvoke and returns, and the second call does the work.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm), New Object() {pstrResult})
            Return
        End If
        Try
            Dim lobjHelper As New RecordSplitter.RecordHelper(pstrResult)
            Const PARAM_MSGCODE As Byte = 0
            Const PARAM_MSGDESC As Byte = 1
            'define behaviour when there is error message
            If Convert.ToInt16(lobjHelper.getField(PARAM_MSGCODE, 0)) = 0 Then
                Select Case mintSelectedIndex
                    Case 0
                        ctlInheritedListOrder.ClearObjects()
                        ' The whole raw reply goes to the list, which parses its own rows;
                        ' ClearObjects first drops the results of the last search.
                        ctlInheritedListOrder.SetMessage((pstrResult))
                    Case 1
                        ctlInheritedListTrade.ClearObjects()
                        ctlInheritedListTrade.SetMessage((pstrResult))
                    Case 2
                        ctlInheritedListNetPosition.ClearObjects()
                        ctlInheritedListNetPosition.SetMessage((pstrResult))
                    Case 3
                        ctlInheritedListM2M.ClearObjects()
                        ctlInheritedListM2M.SetMessage((pstrResult))

                End Select

            Else
                ' A non-zero code means the server sent an error, and its text is in field (0,1).
                CommonDialog.MyMessage.Show(lobjHelper.getField(PARAM_MSGCODE, PARAM_MSGDESC), gstrMyTitle, Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("There was some error reading the server reply in frmExchangeAdminReportUSE" & ex.Message)
            CommonDialog.MyMessage.Show("There was some error reading the server reply", gstrMyTitle, Text, CustomDialogIcons.Information)
        End Try
        ' Runs after success, server error and parse failure alike, so Find is always usable again
        ' once a reply has been handled.
        Me.Cursor = Cursors.Default

        btnFind.Enabled = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The check uses SelectedItems, but SelectedNodes reads CheckedItems when the list shows
        ' checkboxes.
        If ctlInheritedListOrder.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("First Select The Order", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If CommonDialog.MyMessage.Show("Are you Sure you want to Cancel selected Order?", gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) <> CustomDialogResults.Yes Then Exit Sub
        Dim lstrParaName(3) As String
        Dim lstrParaValue(3) As String

        lstrParaName(0) = "UOEID"
        lstrParaValue(0) = SelectedNodes(False, False)
        ' With no callback given, the server's reply to the cancel is not shown or handled on this
        ' form.
        modMDI.GetDataFromServer("DeleteAdminOrder", lstrParaName, lstrParaValue, False, Nothing, False, "")
    End Sub

    Private Sub btnCancelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelAll.Click
        If CommonDialog.MyMessage.Show("Are you Sure you want to Cancel All Order?", gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) <> CustomDialogResults.Yes Then Exit Sub
        Dim lstrParaName(3) As String
        Dim lstrParaValue(3) As String

        lstrParaName(0) = "UOEID"
        ' pblnAll makes SelectedNodes take the OEID of every row in the order list, whatever is
        ' selected.
        lstrParaValue(0) = SelectedNodes(True, False)
        modMDI.GetDataFromServer("DeleteAdminOrder", lstrParaName, lstrParaValue, False, Nothing, False, "")
    End Sub

    Private Sub btnSquareoff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareoff.Click

        If ctlInheritedListNetPosition.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("First Select Script For SquareOff", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If CommonDialog.MyMessage.Show("Are you Sure you want to Squareoff?", gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) <> CustomDialogResults.Yes Then Exit Sub
        Dim lstrParaName(3) As String
        Dim lstrParaValue(3) As String

        lstrParaName(0) = "PositionId"
        ' pblnIsSquareOff makes SelectedNodes read the PositionId column of the net-position list.
        lstrParaValue(0) = SelectedNodes(False, True)
        modMDI.GetDataFromServer("USEAdminSquareOff", lstrParaName, lstrParaValue, False, Nothing, False, "")

    End Sub

    ''' <summary>
    ''' Picks the order list and its "OEID" column, or the net-position list and its "PositionId"
    ''' column. It reads checked rows when checkboxes are shown, and selected rows otherwise. The
    ''' result is the chosen column's values joined with commas, or "" when no rows are selected or
    ''' the column index is still -999.
    ''' </summary>
    Private Function SelectedNodes(ByVal pblnAll As Boolean, ByVal pblnIsSquareOff As Boolean) As String
        Dim i As Integer
        Dim j As ListViewItem
        Dim OrderID As Short = -999

        Dim intCount As Integer
        Dim objCollctions As Collections.IList
        If Not pblnIsSquareOff Then
            OrderID = ctlInheritedListOrder.GetColumnIndex("OEID")
            If ctlInheritedListOrder.CheckBoxes = True Then
                intCount = ctlInheritedListOrder.CheckedItems.Count
                objCollctions = ctlInheritedListOrder.CheckedItems
            Else
                intCount = ctlInheritedListOrder.SelectedItems.Count
                objCollctions = ctlInheritedListOrder.SelectedItems
            End If

        Else
            OrderID = ctlInheritedListNetPosition.GetColumnIndex("PositionId")
            If ctlInheritedListNetPosition.CheckBoxes = True Then
                intCount = ctlInheritedListNetPosition.CheckedItems.Count
                objCollctions = ctlInheritedListNetPosition.CheckedItems
            Else
                intCount = ctlInheritedListNetPosition.SelectedItems.Count
                objCollctions = ctlInheritedListNetPosition.SelectedItems
            End If

        End If


        ' The array has intCount+1 slots, so its last slot stays empty. The join loop runs from 1
        ' to length-2, which covers exactly the filled entries.
        Dim arrOrderID(intCount) As String
        i = 0
        Dim IDs As String = ""
        If OrderID <> -999 Then
            If Not pblnAll Then
                If intCount = 0 Then Return ""
                For Each j In objCollctions
                    arrOrderID(i) = (j.SubItems(OrderID).Text).Trim
                    i = i + 1
                Next
                IDs = arrOrderID(0)

                ' Example: three rows "a", "b", "c" give an array of length 4, and the loop runs i
                ' = 1 to 2, giving "a,b,c". With one row the loop runs from 1 to 0, so it does
                ' nothing and the result is "a".
                For i = 1 To arrOrderID.GetLength(0) - 2
                    IDs = IDs & "," & arrOrderID(i)

                Next
                Return IDs
            ElseIf pblnAll Then
                ' This path always reads the order list, even when pblnIsSquareOff is True. For an
                ' empty list the single slot stays Nothing, so the result is empty.
                Dim arrAllOrderID(ctlInheritedListOrder.GetItemCount) As String
                Dim l As Integer

                For l = 0 To ctlInheritedListOrder.GetItemCount - 1
                    arrAllOrderID(i) = ctlInheritedListOrder.GetItemAt(l, OrderID)
                    i = i + 1
                Next
                IDs = arrAllOrderID(0)

                For i = 1 To arrAllOrderID.GetLength(0) - 2
                    IDs = IDs & "," & arrAllOrderID(i)
                Next
                Return IDs
            End If
        End If
        Return ""
    End Function


End Class
