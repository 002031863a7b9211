' Lists user alert messages of four kinds (interactive, broadcast, admin, alert) fetched from the
' server, and lets privileged users recall selected ones. Choosing a type in cboMessageTypes sets
' MessageType, which sets the window title, and the same handler decides which filter controls are
' enabled. RefreshForm then packs the filters into parallel name/value arrays and requests the
' list, with RefreshBook as the response callback. RefreshBook moves the reply onto the UI thread
' and either shows the server's error text or loads the records into the list. Closing only hides
' the form, so the same instance can be shown again.
Option Explicit On 

Imports System.Text
Imports CommonDialog
Imports GUI
Imports Constants
Imports Constants.General
Imports Infrastructure

Public Class frmUserAlertMessages

    ''' <summary>
    ''' Current message type, 1 to 4 once a type is chosen; RefreshForm does nothing while it is
    ''' zero or less.
    ''' </summary>
    Private mlngMessageType As Long
    ''' <summary>
    ''' Holds the parsed reply of the last recall request.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Recall request arrays; only slot 0 is filled, with the name RECALLIDS and the comma-joined
    ''' ids of the selected rows.
    ''' </summary>
    Private mstrReCallParameterNames(2) As String
    Private mstrReCallParameterValues(2) As String
    ''' <summary>
    ''' Whether the search panel is shown; ShowHideSearchPnl toggles it on F5, and it is reset to
    ''' False when the form is hidden.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Callback handed to GetDataFromServer so list replies arrive in RefreshBook; RefreshBook also
    ''' uses it to re-run itself on the UI thread.
    ''' </summary>
    Private mobjDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshBook)

    ''' <summary>
    ''' Slots in RefreshForm's name/value arrays; each filter's field name and value sit at the same
    ''' index in both arrays.
    ''' </summary>
    Enum Parameters
        MessageType = 0
        BuySell
        ExchangeId
        MarketId
        SegmentId
        BackOfficeId
        SendBy
        SIZE
    End Enum

    Public Property MessageType() As Long
        Get
            Return mlngMessageType
        End Get
        Set(ByVal Value As Long)
            Dim lStrText As String = ""
            mlngMessageType = Value
            ' Values outside 1 to 4 leave the title empty. When set from the type combo, the value
            ' is the selected index plus one, so the first entry gives 1 and the interactive
            ' title.
            Select Case Value
                Case 1
                    lStrText = " User Alert (Interactive) Messages "
                Case 2
                    lStrText = " User Alert (Broadcast) Messages "
                Case 3
                    lStrText = " User Alert (Admin) Messages "
                Case 4
                    lStrText = " User Alert (Alert) Messages "
                Case Else
            End Select
            Me.Text = lStrText
        End Set
    End Property

    ''' <summary>
    ''' Gives the user picker the shared login details, as the Load handler also does.
    ''' </summary>
    Public Sub setLoginDetails()
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
    End Sub

    ''' <summary>
    ''' Clears the user filter and selects the Broadcast entry. Setting a combo's text to a listed
    ''' item selects that item, so the selection-changed handler then sets MessageType and enables
    ''' the matching controls.
    ''' </summary>
    Public Sub setFormForBroadcastMessages()
        ctlBackOffice.SetTxtBackOfficeId = ""
        cboMessageTypes.Text = "Broadcast"
    End Sub

    ''' <summary>
    ''' Logins with sub-users get their own login id prefilled as the user filter; all others start
    ''' with it blank.
    ''' </summary>
    Public Sub setFormForInteractiveMessages()
        If Not gobjUtilityLoginDetails.HasSubUsers Then
            ctlBackOffice.SetTxtBackOfficeId = ""
        Else
            ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.LoginDetails.UserLoginId
        End If
        cboMessageTypes.Text = "Interactive"
    End Sub

    Public Sub setFormForAdminMessages()
        If Not gobjUtilityLoginDetails.HasSubUsers Then
            ctlBackOffice.SetTxtBackOfficeId = ""
        Else
            ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.LoginDetails.UserLoginId
        End If
        cboMessageTypes.Text = "Admin"
    End Sub

    Private Sub btnGetMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetMessages.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' The return value of the request is not read here; the reply is delivered to RefreshBook
    ''' through mobjDelegate.
    ''' </summary>
    Public Sub RefreshForm()
        ' Only positions 0 to 6, as numbered by Parameters, are filled below.
        Dim lStrParameterNames(9) As String
        Dim lStrParameterValues(9) As String
        Dim lStrBackOfficeId As String
        Dim lStrBuySell As String = ""

        Dim lStrResult As String = ""
        Dim lStrExchangeId As String
        Dim lStrMarketId As String
        Dim lStrSegmentId As String

        Cursor.Current = Cursors.WaitCursor

        ' No type has been chosen yet, so there is nothing to request.
        If mlngMessageType <= 0 Then Exit Sub
        Try
            ' The buy/sell text is compared case-insensitively against BUY and SELL. Any other
            ' choice, such as All, sends an empty value.
            If cboBuySell.Text.Trim.ToUpper = BUY.Trim.ToUpper Then
                lStrBuySell = BUY_VALUE
            End If
            If cboBuySell.Text.Trim.ToUpper = SELL.Trim.ToUpper Then
                lStrBuySell = SELL_VALUE
            End If

            lStrBackOfficeId = ctlBackOffice.SubUserBackOfficeId
            ' Admin and Alert need a user or a sender to filter on, Interactive needs a user, and
            ' Broadcast needs neither. A failed check focuses the user picker and sends nothing.
            If cboMessageTypes.Text = "Admin" OrElse cboMessageTypes.Text = "Alert" Then
                If lStrBackOfficeId.Length = 0 AndAlso ctlSendBy.SubUserBackOfficeId.Length = 0 Then
                    MyMessage.Show("Select either user or sender", gstrMyTitle, Me.Text, CustomDialogIcons.MSG_INFORMATION)
                    ctlBackOffice.Focus()
                    Exit Sub
                End If
            ElseIf cboMessageTypes.Text = "Interactive" Then
                If lStrBackOfficeId.Length = 0 Then
                    MyMessage.Show("Select user", gstrMyTitle, Me.Text, CustomDialogIcons.MSG_INFORMATION)
                    ctlBackOffice.Focus()
                    Exit Sub
                End If
            End If

            lStrParameterNames(Parameters.MessageType) = UserAlertMessageBean.f_MessageType
            lStrParameterValues(Parameters.MessageType) = CStr(mlngMessageType)
            lStrParameterNames(Parameters.BuySell) = UserAlertMessageBean.f_BuySell
            lStrParameterValues(Parameters.BuySell) = lStrBuySell
            lStrParameterNames(Parameters.ExchangeId) = UserAlertMessageBean.f_ExchangeId
            lStrExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
            ' An empty id or "0" from the combo is sent as an empty value. For example, "0"
            ' becomes "", while "3" is sent as "3". Market and segment below follow the same rule.
            If lStrExchangeId <> "" AndAlso Not lStrExchangeId.Equals("0") Then
                lStrParameterValues(Parameters.ExchangeId) = lStrExchangeId
            Else
                lStrParameterValues(Parameters.ExchangeId) = ""
            End If
            lStrParameterNames(Parameters.MarketId) = UserAlertMessageBean.f_MarketId
            lStrMarketId = gobjUtilityEMS.GetMarketId(cboMarket)
            If lStrMarketId <> "" AndAlso Not lStrMarketId.Equals("0") Then
                lStrParameterValues(Parameters.MarketId) = lStrMarketId
            Else
                lStrParameterValues(Parameters.MarketId) = ""
            End If
            lStrParameterNames(Parameters.SegmentId) = UserAlertMessageBean.f_SegmentId
            lStrSegmentId = gobjUtilityEMS.GetSegmentId(cboSegment)
            If lStrSegmentId <> "" AndAlso Not lStrSegmentId.Equals("0") Then
                lStrParameterValues(Parameters.SegmentId) = lStrSegmentId
            Else
                lStrParameterValues(Parameters.SegmentId) = ""
            End If
            lStrParameterNames(Parameters.BackOfficeId) = UserBean.f_BackOfficeId
            lStrParameterValues(Parameters.BackOfficeId) = lStrBackOfficeId

            lStrParameterNames(Parameters.SendBy) = UserAlertMessageBean.f_CreatedBy
            lStrParameterValues(Parameters.SendBy) = ctlSendBy.SubUserBackOfficeId
            ' This inner handler reports a failure of the request itself; the outer one covers
            ' errors raised while building the parameters.
            Try
                GetDataFromServer(AlertsConstants.URL_LIST_USER_ALERT_MESSAGE, _
                                  lStrParameterNames, _
                                  lStrParameterValues, False, _
                                  mobjDelegate, False, "")

            Catch ex As Exception
                MyMessage.Show(ex.Message,
                                                             gstrMyTitle,
                                                             Me.Text,
                                                             CustomDialogIcons.MSG_ERROR)
            End Try
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message,
                                                         gstrMyTitle,
                                                         Me.Text,
                                                         CustomDialogIcons.MSG_ERROR)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Receives the raw reply string, possibly on a worker thread. Off the UI thread it posts
    ''' itself back through BeginInvoke and polls every 5 ms until that run finishes, so the caller
    ''' waits for the list update. On the UI thread, the first field of the first record is an error
    ''' code. A value above zero shows the second field as a message and leaves the list unchanged;
    ''' otherwise the whole reply is loaded into the list. Parse errors are logged, not shown.
    ''' </summary>
    Private Sub RefreshBook(ByVal pstrResult As String)

        If InvokeRequired Then
            Dim lResult As IAsyncResult
            lResult = BeginInvoke(mobjDelegate, New Object() {pstrResult})
            While Not lResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            EndInvoke(lResult)
        Else
            SyncLock Me ' Locks the object to prevent re-entry.
                Try
                    Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                    If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
                        Return
                    End If
                    ctlInheritedList.ColumnsChanged = True
                    ctlInheritedList.SetMessage(lobjRecordHelper)
                Catch ex As Exception
                    Logger.WriteLog("frmUserAlertMessages RefreshBook Exception" & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Maps a stored side id back to its label: BUY_VALUE gives BUY, SELL_VALUE gives SELL, and
    ''' Nothing or any other id gives an empty string.
    ''' </summary>
    Private Function GetBuySellString(ByVal pstrBuySellId As String) As String
        Try
            If pstrBuySellId Is Nothing Then Return ("")
            If pstrBuySellId = BUY_VALUE Then Return (BUY)
            If pstrBuySellId = SELL_VALUE Then Return (SELL)
            Return (String.Empty)
        Catch ex As Exception
            Return (String.Empty)
        End Try
    End Function

    ''' <summary>
    ''' Joins the column 8 value of each selected row with commas, so rows holding 12 and 15 give
    ''' "12,15". These are sent as RECALLIDS in a request with no callback, and its returned string
    ''' is parsed here. A first field equal to SUCCESS_FLAG confirms the recall and refreshes the
    ''' list by clicking Get Messages; otherwise the second field is shown as the error.
    ''' </summary>
    Private Sub btnReCallMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReCallMsg.Click
        If ctlInheritedList.SelectedIndices.Count > 0 Then
            Dim lstrBuilder As New System.Text.StringBuilder

            Dim lstrResult As String

            mstrReCallParameterValues(0) = ""
            lstrBuilder.Append(ctlInheritedList.GetItemAt(ctlInheritedList.SelectedIndices(0), 8))

            For lintCnt As Integer = 1 To ctlInheritedList.SelectedIndices.Count - 1
                lstrBuilder.Append(",")
                lstrBuilder.Append(ctlInheritedList.GetItemAt(ctlInheritedList.SelectedIndices(lintCnt), 8))

            Next


            mstrReCallParameterNames(0) = "RECALLIDS"
            mstrReCallParameterValues(0) = lstrBuilder.ToString()

            lstrResult = GetDataFromServer(AlertsConstants.URL_LIST_USER_ALERT_MESSAGE, mstrReCallParameterNames, mstrReCallParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)


            If mobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                MyMessage.Show("Successfully ReCalled ",
                                                             gstrMyTitle,
                                                             Me.Text,
                                                             CustomDialogIcons.MSG_INFORMATION)
                btnGetMessages.PerformClick()
            Else
                MyMessage.Show(mobjRecordHelper.getField(0, 1),
                                                             gstrMyTitle,
                                                             Me.Text,
                                                             CustomDialogIcons.MSG_ERROR)
            End If
        Else
            MyMessage.Show("Please Select a Message to Re-Call.",
                                                             gstrMyTitle,
                                                             Me.Text,
                                                             CustomDialogIcons.MSG_INFORMATION)
        End If
    End Sub

    ''' <summary>
    ''' Admin and Alert lock the exchange, market, segment and side filters and enable the sender
    ''' filter and recall. Broadcast and Interactive enable the exchange filters but disable sender
    ''' and recall, and only Interactive enables the side filter. The list is cleared so that rows
    ''' of the old type do not appear under the new title.
    ''' </summary>
    Private Sub cboMessageTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMessageTypes.SelectedIndexChanged
        MessageType = cboMessageTypes.SelectedIndex + 1
        cboBuySell.SelectedIndex = 0
        If cboMessageTypes.Text.Trim.ToUpper = "Admin".Trim.ToUpper OrElse cboMessageTypes.Text.Trim().ToUpper = "Alert".Trim.ToUpper Then
            FillComboWithValues()
            cboExchange.Enabled = False
            cboMarket.Enabled = False
            cboSegment.Enabled = False
            cboBuySell.Enabled = False
            cboBuySell.SelectedIndex = 0
            ctlSendBy.Enabled = True
            btnReCallMsg.Enabled = True
        ElseIf cboMessageTypes.Text.Trim = "Broadcast" Then
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = True
            cboBuySell.Enabled = False
            ctlSendBy.Enabled = False
            btnReCallMsg.Enabled = False
            FillComboWithValues()
        Else
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = True
            cboBuySell.Enabled = True
            ctlBackOffice.Enabled = True
            ctlSendBy.Enabled = False
            btnReCallMsg.Enabled = False
            FillComboWithValues()
        End If
        ctlInheritedList.Clear()
    End Sub

    Private Sub frmUserAlertMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        cboBuySell.Items.Add("All")
        cboBuySell.Items.Add("Buy")
        cboBuySell.Items.Add("Sell")
        ' Sorting keeps All at index 0, ahead of Buy and Sell, so index 0 is the choice
        ' RefreshForm sends as an empty side.
        cboBuySell.Sorted = True
        cboBuySell.SelectedIndex = 0
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_USER_ALERT_MESSAGE
        ' Each finished column resize in the list triggers a fresh fetch through ListViewResized.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf ListViewResized

        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails

        ' Administrators, employees and normal users with sub-users get the sender filter and the
        ' recall button. Every other login jumps past that setup straight to filling the combos.
        If Not (gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR _
            OrElse gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_EMPLOYEE) Then
            If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_NORMAL AndAlso gobjUtilityLoginDetails.HasSubUsers Then
            Else
                GoTo FillExchComboWithValues
            End If
        End If

        mstrReCallParameterNames(0) = "RECALLIDS"

        lblSendBy.Visible = True
        btnReCallMsg.Visible = True
        btnReCallMsg.Visible = True
        ctlSendBy.Visible = True

        ctlSendBy.LoginDetails = gobjUtilityLoginDetails
FillExchComboWithValues:
        ' Both paths join here. The first message type is selected after the search panel is
        ' docked; when this changes the index, the type handler runs, sets MessageType to 1 and
        ' clears the list.
        FillComboWithValues()

        ' ''Format Search Criteria Panel.......
        ShowDockableMsgPnl(Me, pnlSearch, "User Alert Messages", 3, ctlInheritedList, dockmanger)
        InitializeComboBoxValues()
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
    End Sub

    ''' <summary>
    ''' Refetches whenever a column resize finishes; RefreshForm returns at once if no type is
    ''' chosen.
    ''' </summary>
    Private Sub ListViewResized()
        RefreshForm()
    End Sub

    Public Sub FillComboWithValues()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
    End Sub

    Public Sub InitializeComboBoxValues()
        cboMessageTypes.SelectedIndex = 0
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    ''' <summary>
    ''' A segment change clears the listed rows, since they were fetched under the previous filter.
    ''' </summary>
    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSegment.SelectedIndexChanged
        ctlInheritedList.Clear()
    End Sub

    Private Sub frmUserAlertMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form, which the Closing handler turns into a hide, then moves to
        ' another popup; Delete is caught here and ignored. Ctrl+Tab switches popups. F5 toggles
        ' the search panel and focuses the type combo when the panel opens. Any other key goes to
        ' the main MDI window's handler.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                Me.Close()
                ShiftBetweenPopupWindows(True)
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                cboMessageTypes.Focus()
            Else
                Activate()
            End If
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding the form keeps this instance and its filters for reuse, and
    ''' the panel flag is reset to False.
    ''' </summary>
    Private Sub frmUserAlertMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Hide()
        mblnDockpnlstate = False
        e.Cancel = True
    End Sub
End Class
