' Shows a searchable activity log of order and trade events in a list, first by querying the
' server and then, if auto refresh is on, by adding streamed records as they arrive.
' FindActivityLog reads the search control into two arrays. The first is a snapshot of the filter
' fields, used later to screen streamed records. The second is the set of query values that
' GetDataByCallingServlet sends, with RefreshForm as the callback. RefreshForm loads the reply
' into the list on the UI thread and clears mblnManualRefreshing. RunTimeUpdate checks that flag
' and skips streamed records while a query is in flight. RunTimeUpdate turns each order or trade
' record into a row through the two header-to-field maps built at load.
Imports System.ComponentModel
Imports InheritedList
Imports System.Reflection
Imports HTTPRequestHelper
Imports RecordSplitter
Imports Constants
Imports System.Web
Imports System.Timers
Imports Infrastructure
Imports Utilities.UtilitiesHelper
Imports GUI

''' <summary>
''' Instances outlive a user close, because the Closing handler cancels it and hides the form, so
''' every field below keeps its value until the form is shown again.
''' </summary>
Public Class frmListActivityLog
    Inherits cmpForm
    Implements IBaseForm

#Region "Member Variables"

    ''' <summary>
    ''' Parallel arrays of 27 slots, indexed by the ActivityLog enum: names are filled once at load
    ''' and values are rebuilt on every search, so a slot with a name but no value set in
    ''' FindActivityLog is sent as an empty string.
    ''' </summary>
    Dim mstrParameterNames(26), mstrParameterValues(26) As String
    ''' <summary>
    ''' Stays False until load has filled the parameter names and maps. RefreshForm and
    ''' RunTimeUpdate do nothing before then.
    ''' </summary>
    Dim mblnLoadCompleted As Boolean
    ''' <summary>
    ''' Passed to ShowHideSearchPnl and read by the F5 handler to choose where focus goes. Closing
    ''' resets it to False.
    ''' </summary>
    Dim mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Maps an upper-cased column header to the field index of that value in a trade stream record.
    ''' Its sibling below does the same for order stream records.
    ''' </summary>
    Dim mobjTradeNameLocationMap As Hashtable
    Dim mobjOrderNameLocationMap As Hashtable
    ''' <summary>
    ''' Slots 0 to 6 hold exchange, account, symbol, display expiry, display strike, segment and
    ''' market as they were at the last search. The two filter functions compare streamed records
    ''' against these, not against the live search control.
    ''' </summary>
    Dim mstrFilterParam(8) As String
    Private mobjLockObject As Object = New Object()
    ''' <summary>
    ''' True from sending a query until RefreshForm's Finally block, or until the send throws. While
    ''' it is set, RunTimeUpdate ignores streamed records so they are not mixed into a list that is
    ''' being reloaded.
    ''' </summary>
    Dim mblnManualRefreshing As Boolean
    ''' <summary>
    ''' Each member's position is its slot in mstrParameterNames and mstrParameterValues, so
    ''' reordering or inserting members moves which server parameter each value is sent under.
    ''' </summary>
    Public Enum ActivityLog
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        CompanyName
        Aggregate
        UserId
        Users
        ContractToken
        SecurityToken
        RejectedOrders
        ActivityLogTime
        ActivityLogToTime
        StrikePrice
        SIZE
    End Enum

    ''' <summary>
    ''' Signature shared by ClearList and the list's SetMessage, so RefreshForm can bind either by
    ''' name and invoke it with the parsed reply.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
#End Region

    ''' <summary>
    ''' The button passes False for pblnSetPrefix, so a manual search keeps whatever account the
    ''' user typed instead of overwriting it with the back-office prefix.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindActivityLog(Me.chkRejOrders.Checked, False)
    End Sub

    ''' <summary>
    ''' Overwrites the selected account only when a prefix exists and is non-blank after trimming.
    ''' With pblnSetPrefix False, or a blank prefix, the control is left untouched.
    ''' </summary>
    Public Sub SetPrefix(Optional pblnSetPrefix As Boolean = True)
        If pblnSetPrefix AndAlso LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
            Me.ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
        End If
    End Sub

#Region "Refresh On Partial Download"

    Private Delegate Sub RefreshBook()
    ''' <summary>
    ''' Handler for the MDI event raised after a partial download. BeginInvoke queues the reload on
    ''' the form's UI thread and returns at once, so the raising thread never waits for the query.
    ''' </summary>
    Private Sub HandleActivityLogRefreshAfterPartialDownload()
        Try
            Dim objRefreshBookHandler As RefreshBook = AddressOf RefreshActivityLog
            BeginInvoke(objRefreshBookHandler)
        Catch ex As Exception
            Logger.WriteLog("Error in HandleActivityLogRefreshAfterPartialDownload " + ex.Message)
            Logger.WriteLog("Error in HandleActivityLogRefreshAfterPartialDownload " + ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads with rejected orders off, whatever chkRejOrders shows, and with the default account
    ''' prefix applied.
    ''' </summary>
    Private Sub RefreshActivityLog()
        FindActivityLog(False)
    End Sub

#End Region

    ''' <summary>
    ''' Only runs the query; the list itself is replaced later when RefreshForm receives the reply.
    ''' </summary>
    Public Sub FindActivityLog(pblnShowRejectedOrders As Boolean, Optional pblnSetPrefix As Boolean = True)
        ' This snapshot is taken before SetPrefix runs. The streamed-record account filter
        ' therefore uses the account as it was before the prefix, while the server query below
        ' uses the prefixed value.
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
        mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
        mstrFilterParam(5) = ctlSearchControl.selectedSegment
        mstrFilterParam(6) = ctlSearchControl.selectedMarket

        Try
            SetPrefix(pblnSetPrefix)
            ' Blanks every slot so values from the previous search never leak. User, UserId, Users
            ' and slots without an enum member are therefore always sent empty.
            For i As Integer = 0 To mstrParameterValues.Length - 1
                mstrParameterValues(i) = ""
            Next
            mstrParameterValues(ActivityLog.Account) = ctlSearchControl.SelectedAccount
            mstrParameterValues(ActivityLog.BuySellIndicator) = ctlSearchControl.SelectedBuySell
            mstrParameterValues(ActivityLog.CompanyName) = ""
            mstrParameterValues(ActivityLog.ContractToken) = GetString(ctlSearchControl.SelectedContractTokens)
            mstrParameterValues(ActivityLog.Exchange) = ctlSearchControl.SelectedExchangeId
            mstrParameterValues(ActivityLog.InstrumentType) = ctlSearchControl.SelectedInstrumentName
            mstrParameterValues(ActivityLog.StrikePrice) = ctlSearchControl.SelectedStrikePrice
            mstrParameterValues(ActivityLog.OptionType) = ctlSearchControl.SelectedOptionType
            mstrParameterValues(ActivityLog.SecurityToken) = GetString(ctlSearchControl.SelectedSecurityTokens)
            mstrParameterValues(ActivityLog.Segment) = ctlSearchControl.SelectedSegmentId
            mstrParameterValues(ActivityLog.Series) = ctlSearchControl.SelectedSeries
            mstrParameterValues(ActivityLog.Symbol) = ctlSearchControl.SelectedSymbol
            mstrParameterValues(ActivityLog.Account) = ctlSearchControl.SelectedAccount
            mstrParameterValues(ActivityLog.IntraDay) = ctlSearchControl.SelectDay
            mstrParameterValues(ActivityLog.Market) = ctlSearchControl.SelectedMarketId
            mstrParameterValues(ActivityLog.Group) = ctlSearchControl.SelectedGroup
            mstrParameterValues(ActivityLog.Aggregate) = ctlSearchControl.SelectedAggregate
            ' An unchecked picker sends an empty string, and a checked one sends only the time
            ' part in the current culture's long time format, such as 09:15:00.
            mstrParameterValues(ActivityLog.ActivityLogTime) = IIf(dtpActivityLog.Checked(), dtpActivityLog.Value.ToLongTimeString, "")
            mstrParameterValues(ActivityLog.ActivityLogToTime) = IIf(dtActivityTimeLimit.Checked(), dtActivityTimeLimit.Value.ToLongTimeString, "")
            ' Sent as the text flag "1" or "0" under the literal parameter name RejectedOrders set
            ' at load.
            If pblnShowRejectedOrders Then
                mstrParameterValues(ActivityLog.RejectedOrders) = "1"
            Else
                mstrParameterValues(ActivityLog.RejectedOrders) = "0"
            End If
            GetDataByCallingServlet()
            ' Runs right after the request is issued, before any reply has been processed.
            Me.BringToFront()
        Catch excep As Exception
            ExceptionHandler(Me.Text, "btnFind_Click", excep)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once the request is handed off, not when data has arrived. False means the send
    ''' threw, and the flag is cleared at once because no callback will do it.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            ' Set before the call so a streamed record arriving during the round trip is already
            ' blocked in RunTimeUpdate.
            mblnManualRefreshing = True
            ' RefreshForm is passed as the response callback, and it is responsible for clearing
            ' mblnManualRefreshing again.
            GetDataFromServer(OrderConstants.URL_LIST_ACTIVITYLOG, mstrParameterNames, mstrParameterValues, False, New HTTPHelper.ResponseReturned(AddressOf RefreshForm), False, "")
            Return True
        Catch ex As Exception
            mblnManualRefreshing = False
            Logger.WriteLog("frmListActivityLog GetDataByCallingServlet Exception " + ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Runs on the thread that delivers the HTTP response. It parses the reply once and pushes it
    ''' onto the UI thread with blocking hand-offs, all under the same form lock that RunTimeUpdate
    ''' takes.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)
        If mblnLoadCompleted Then
            ' Holding the form lock keeps a streamed insert in RunTimeUpdate from running between
            ' clearing or loading the list and recolouring it.
            SyncLock Me
                Dim result As IAsyncResult
                Dim lobjResult As RecordHelper = Nothing
                Try
                    Dim lobjDelegate As SetDelegatedMessage
                    Dim lobjDel As [Delegate]
                    Try
                        lobjResult = New RecordHelper(pstrResult)
                        ' The first field of the first record is a status: any value above zero
                        ' means an error or no rows, and field 1 then holds the text shown to the
                        ' user. A non-numeric status makes CInt throw, which is logged and leaves
                        ' the list as it was.
                        If CInt(lobjResult.getField(0, 0)) > 0 Then       ' No record found / Error while retrieving the record
                            modMDI.MessageBox_Show(Me, lobjResult.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                            ' Bound by method name through reflection, so renaming ClearList, or
                            ' changing its parameter list away from SetDelegatedMessage, fails
                            ' only at run time.
                            lobjDel = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                            If Not lobjDel Is Nothing Then
                                lobjDelegate = CType(lobjDel, SetDelegatedMessage)
                                result = Me.BeginInvoke(lobjDelegate, New Object() {lobjResult})
                                ' Polls every 5 ms until the UI thread has run the delegate, so
                                ' the list is settled before the lock is released. EndInvoke then
                                ' rethrows anything the delegate raised, into the Catch below.
                                While Not result.IsCompleted
                                    System.Threading.Thread.Sleep(5)
                                End While
                                Me.EndInvoke(result)
                            End If
                        Else
                            ' The list's own SetMessage loads the rows from the parsed reply and
                            ' is bound by name like ClearList.
                            lobjDel = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
                            If Not lobjDel Is Nothing Then
                                lobjDelegate = CType(lobjDel, SetDelegatedMessage)
                                result = ctlInheritedList.BeginInvoke(lobjDelegate, New Object() {lobjResult})
                                While Not result.IsCompleted
                                    System.Threading.Thread.Sleep(5)
                                End While
                                ctlInheritedList.EndInvoke(result)
                            End If
                            ' Invoke blocks, so colours are applied to the freshly loaded rows
                            ' before the Finally clears the flag.
                            ctlInheritedList.Invoke(New Windows.Forms.MethodInvoker(AddressOf ApplyActivityColours))
                        End If
                        lobjDel = Nothing
                    Catch ex As Exception
                        Logger.WriteLog("frmListOrders RefreshForm Exception" + ex.Message)
                    End Try
                Finally
                    ' Runs on success, on a logged parse error and on an error status, so auto
                    ' refresh resumes after every reply that reaches this point.
                    mblnManualRefreshing = False
                    lobjResult = Nothing
                End Try
            End SyncLock
        End If
    End Sub
    ''' <summary>
    ''' The parameter exists only to match SetDelegatedMessage and is ignored.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub

    ''' <summary>
    ''' Runs only when colour reports are enabled and the list has rows. It sets black text on each
    ''' row whose Activity cell, upper-cased, equals CNXL CONF., and leaves every other row as the
    ''' list drew it.
    ''' </summary>
    Private Sub ApplyActivityColours()
        If ctlInheritedList.GetItemCount > 0 AndAlso gblnUSEColorReports Then
            Dim columnIndex As Short = ctlInheritedList.GetColumnIndex("Activity")
            ' GetColumnIndex signals a missing Activity column with -999, in which case no row is
            ' touched.
            If columnIndex <> -999 Then
                For rowIndex As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    If UCase(ctlInheritedList.GetItemAt(rowIndex, columnIndex)).ToString = "CNXL CONF." Then
                        ctlInheritedList.Items(rowIndex).ForeColor = Color.Black
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order of steps matters: the maps and parameter names must exist before mblnLoadCompleted
    ''' turns True, and that flag must be True before the first search or RefreshForm would ignore
    ''' its reply.
    ''' </summary>
    Private Sub frmListActivityLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Populate the OrderBook Location Map
        PopulateOrderNameLocationMapColl()
        'Populate the Trade Book Location Map
        PopulateTradeNameLocationMapColl()


        ' Subscribed on every load. Closing only hides the form, so the handler stays attached for
        ' the life of the instance.
        AddHandler gfrmMDIMain.RefreshActivityLogAfterPartialDownload, AddressOf HandleActivityLogRefreshAfterPartialDownload 'Register the activityLog refresh

        mstrParameterNames(ActivityLog.Account) = SearchConstants.PARAMACCOUNT
        mstrParameterNames(ActivityLog.BuySellIndicator) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrParameterNames(ActivityLog.CompanyName) = SearchConstants.PARAMCOMPANYNAME
        mstrParameterNames(ActivityLog.ContractToken) = SearchConstants.PARAMCONTRACTTOKENS
        mstrParameterNames(ActivityLog.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrParameterNames(ActivityLog.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrParameterNames(ActivityLog.OptionType) = SearchConstants.PARAMOPTIONTYPE
        mstrParameterNames(ActivityLog.SecurityToken) = SearchConstants.PARAMSECURITYTOKENS
        mstrParameterNames(ActivityLog.Segment) = SearchConstants.PARAMSEGMENT
        mstrParameterNames(ActivityLog.Series) = SearchConstants.PARAMSERIES
        mstrParameterNames(ActivityLog.Symbol) = SearchConstants.PARAMSYMBOL
        mstrParameterNames(ActivityLog.User) = SearchConstants.PARAMUSER
        mstrParameterNames(ActivityLog.UserId) = SearchConstants.PARAMUSERID
        mstrParameterNames(ActivityLog.Users) = SearchConstants.PARAMUSERS
        mstrParameterNames(ActivityLog.IntraDay) = SearchConstants.PARAMINTRADAY
        mstrParameterNames(ActivityLog.Market) = SearchConstants.PARAMMARKET
        mstrParameterNames(ActivityLog.Group) = SearchConstants.PARAMGROUP
        mstrParameterNames(ActivityLog.Aggregate) = SearchConstants.PARAMAGGREGATE
        ' This parameter name is a literal, unlike the others, which come from SearchConstants.
        mstrParameterNames(ActivityLog.RejectedOrders) = "RejectedOrders"
        mstrParameterNames(ActivityLog.ActivityLogTime) = SearchConstants.PARAMACTIVITYLOGTIME
        mstrParameterNames(ActivityLog.ActivityLogToTime) = SearchConstants.PARAMACTIVITYLOGTOTIME
        mstrParameterNames(ActivityLog.StrikePrice) = SearchConstants.PARAMSTRIKEPRICE

        ctlSearchControl.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(General.EX_NSE_VALUE, "")
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        ' Starts with no lower time bound, so the first search sends an empty ActivityLogTime.
        dtpActivityLog.Checked = False

        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_ACTIVITYLOG

        ShowDockableMsgPnl(Me, pnlSearch, "ActivityLog Search.", 3, pnlsearchResult, dockmanger)    'Show the left hand side Dockable Search Panel
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)

        ' Administrators and the login whose id equals the exchange limit member type followed by
        ' the trader code see rejected orders on the first search. Other users start with the box
        ' as designed.
        If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType & gstrExchLimitTrdCd Then
            chkRejOrders.Checked = True
        End If
        ' Set just before the first search so that search's reply is processed.
        mblnLoadCompleted = True
        FindActivityLog(chkRejOrders.Checked)

        ' Runs after the first search has been sent, so the checkbox visibility does not affect
        ' the initial load.
        EnableDisabledAutoRefresh()
    End Sub

    ''' <summary>
    ''' The checkbox stays hidden unless the AutoRefresh app setting reads as a non-zero integer. A
    ''' missing key or a non-integer value makes AppSettingsReader throw, which is swallowed and
    ''' leaves it hidden.
    ''' </summary>
    Private Sub EnableDisabledAutoRefresh()
        Try
            Me.chkAutoRefresh.Visible = False
            Dim reader As New System.Configuration.AppSettingsReader()
            Dim intValue As Integer = CType(reader.GetValue("AutoRefresh", GetType(Integer)), Integer)
            If intValue <> 0 Then
                Me.chkAutoRefresh.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' With auto refresh on, the Find button is hidden because streamed records keep the list
    ''' current. Unchecking brings the button back.
    ''' </summary>
    Private Sub chkAutoRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRefresh.Click
        Try
            If Me.chkAutoRefresh.Checked = True Then
                Me.btnFind.Visible = False
            Else
                Me.btnFind.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            CloseFormAndRefreshCollections()
        Catch excep As Exception
            ExceptionHandler(Me.Text, "cmd_Close", excep)
        End Try
    End Sub

    ''' <summary>
    ''' Re-runs the search after a column move or resize, because RunTimeUpdate builds streamed rows
    ''' in the list's current column order. PerformClick raises Click only when the button can be
    ''' selected, so this does nothing while auto refresh hides btnFind.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        Me.btnFind.PerformClick()
    End Sub

    ''' <summary>
    ''' Public entry for the same action as a double-click, but only when the list has rows and at
    ''' least one is selected.
    ''' </summary>
    Public Sub OpenUserDepositAndRightsRelatedWindows()
        'Populate the user deposit if Additional Deposit keyword exists in the message
        If ctlInheritedList.Items.Count > 0 AndAlso ctlInheritedList.SelectedIndices.Count > 0 Then
            OpenAppropriateWindowToTakeAction()
        End If
    End Sub

    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick

        'Open AddtionalDeposit/RightLimits based on the error message
        OpenAppropriateWindowToTakeAction()

    End Sub

    ''' <summary>
    ''' Only administrators, the exchange limit login, and normal users that have sub-users get any
    ''' action. The Error cell of the selected row decides whether the deposit window or the
    ''' rights-limit window opens, and any other text does nothing.
    ''' </summary>
    Private Sub OpenAppropriateWindowToTakeAction()
        'Open AddtionalDeposit/RightLimits based on the error message
        If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType & gstrExchLimitTrdCd OrElse (gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_NORMAL AndAlso gobjUtilityLoginDetails.HasSubUsers) Then
            Try
                Dim errorMsg As String = ctlInheritedList.GetSelectedValue("Error")
                If String.IsNullOrEmpty(errorMsg) = False Then
                    ' The ADDITIONAL DEPOSIT test ignores case, while the no-deposit message must
                    ' match exactly, case included.
                    If errorMsg.ToUpper.Contains("ADDITIONAL DEPOSIT") OrElse errorMsg.Contains("There is no deposit for the user") Then
                        Dim objRecordHelper As RecordSplitter.RecordHelper
                        Dim lstrReturnedValue As String = Nothing
                        Dim strParamNames(2) As String
                        Dim strParamValues(2) As String
                        strParamNames(0) = UserBean.f_BackOfficeId
                        ' Only the first of the three parameter slots is filled: the back-office
                        ' id taken from the selected row's User column.
                        strParamValues(0) = ctlInheritedList.GetSelectedValue("User")

                        Try
                            ' Synchronous call with no callback; the response string is returned
                            ' directly. A failure is logged and no window is opened.
                            lstrReturnedValue = GetDataFromServer(UserDepositBean.SERVLET_NAME_LIST_USER_DEPOSIT, strParamNames, strParamValues, False, Nothing, False, "")
                        Catch ex As Exception
                            Logger.WriteLog("Error in OpenAppropriateWindowToTakeAction : " + ex.Message)
                            Exit Sub
                        End Try

                        ' The deposit window opens only when the reply's status field equals
                        ' General.SUCCESS_FLAG. Any other reply closes nothing and shows nothing.
                        objRecordHelper = New RecordSplitter.RecordHelper(lstrReturnedValue)
                        If objRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                            Dim lstrId As String = objRecordHelper.getField(5, 0)
                            ' A blank id at getField(5, 0) falls back to General.ADD_MODE. Either
                            ' value is then converted to Long, and a non-numeric one throws into
                            ' the outer Catch and is logged.
                            If lstrId.Trim.Length = 0 Then lstrId = General.ADD_MODE
                            Dim lfrm_UserDeposit As New frmUserDeposit
                            lfrm_UserDeposit.BackOfficeId = strParamValues(0)
                            lfrm_UserDeposit.Id = CType(lstrId, Long)
                            lfrm_UserDeposit.ShowDialog()
                        End If
                    ElseIf errorMsg.ToUpper.Contains("EXCEEDS THE SET LIMIT") AndAlso Not gfrmMDIMain Is Nothing Then
                        ' The user name is the text between the first ( and the first ). For
                        ' example, with "Order exceeds the set limit (TRD01)" the ( is at index 28
                        ' and the ) at 34, giving Substring(29, 5), which is TRD01. Text without
                        ' parentheses gives a negative length, which throws and is logged.
                        Dim strUserName As String = errorMsg.Substring(errorMsg.IndexOf("(") + 1, errorMsg.IndexOf(")") - (errorMsg.IndexOf("(") + 1))
                        gfrmMDIMain.OpenRightLimits(Nothing, strUserName)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in ctlInheritedList_DoubleClick : " + ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Every close request is cancelled and turned into a hide, so the form and its list are
    ''' reused. The Hide is queued through the list's BeginInvoke rather than called inside the
    ''' closing event.
    ''' </summary>
    Private Sub frmListActivityLog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SyncLock ctlInheritedList
            mblnDockpnlstate = False
            ' Cancelling here is what keeps the instance alive for CloseFormAndRefreshCollections
            ' and the Escape key, which both end up in Close.
            e.Cancel = True
            ctlInheritedList.BeginInvoke(New Windows.Forms.MethodInvoker(AddressOf Me.Hide))
            ShiftBetweenPopupWindowsOnEscape(True)

        End SyncLock

    End Sub

    Private Sub frmListActivityLog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


        ' Delete is caught here and does nothing, so it is never forwarded to the MDI key map.
        ' Only Escape closes the form.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                CloseFormAndRefreshCollections()
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True) 'So that Carefully shift between only popupwindows.We should not get focus to MDI Parent else at that time we may loose the key capturing.
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the search panel. If the panel is now shown, focus goes to its exchange
            ' field; otherwise the form is activated so key handling continues.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            ' Marked handled so F5 is not processed again by another handler.
            e.Handled = True
        ElseIf e.Alt AndAlso e.KeyCode = Keys.Menu Then ' This if part should not be executed when solely Alt key is pressed.It shd be executed only when Alt + another key is pressed.
        Else
            ' Any key not matched above falls through to the MDI window's shortcut handling.
            gfrmMDIMain.CallKeyMappedFunction(e)
        End If

    End Sub

    ''' <summary>
    ''' Keys are column header texts in upper case, and values are field positions in an order
    ''' stream record. A header missing from the map yields an empty cell, and Hashtable.Add throws
    ''' on a duplicate key, so each header may be added only once.
    ''' </summary>
    Private Sub PopulateOrderNameLocationMapColl()
        Me.mobjOrderNameLocationMap = New Hashtable
        Me.mobjOrderNameLocationMap.Add("Exchange".ToUpper, 3)
        Me.mobjOrderNameLocationMap.Add("Symbol".ToUpper, 55)
        Me.mobjOrderNameLocationMap.Add("Series".ToUpper, 56)
        Me.mobjOrderNameLocationMap.Add("Order No".ToUpper, 8)
        Me.mobjOrderNameLocationMap.Add("Volume".ToUpper, 10)
        Me.mobjOrderNameLocationMap.Add("Price".ToUpper, 15)
        Me.mobjOrderNameLocationMap.Add("B/S".ToUpper, 60)
        Me.mobjOrderNameLocationMap.Add("Disclosed Volume Remaining".ToUpper, 13)
        Me.mobjOrderNameLocationMap.Add("Trig Price".ToUpper, 16)
        Me.mobjOrderNameLocationMap.Add("Time".ToUpper, 67)
        Me.mobjOrderNameLocationMap.Add("Intra/CNC".ToUpper, 70)
        Me.mobjOrderNameLocationMap.Add("User".ToUpper, 53)
        ' User and Account both read field 53, so both columns show the same value for order
        ' records.
        Me.mobjOrderNameLocationMap.Add("Account".ToUpper, 53)
        Me.mobjOrderNameLocationMap.Add("Error".ToUpper, 31)
        Me.mobjOrderNameLocationMap.Add("Admin".ToUpper, 30)
        Me.mobjOrderNameLocationMap.Add("Remaining Volume".ToUpper, 11)
        Me.mobjOrderNameLocationMap.Add("DiscQty".ToUpper, 12)
        Me.mobjOrderNameLocationMap.Add("Broker".ToUpper, 18)
        Me.mobjOrderNameLocationMap.Add("Trader".ToUpper, 19)
        Me.mobjOrderNameLocationMap.Add("Branch".ToUpper, 20)
        Me.mobjOrderNameLocationMap.Add("Last Update Time".ToUpper, 69)
        Me.mobjOrderNameLocationMap.Add("Reason Code".ToUpper, 26)

        Me.mobjOrderNameLocationMap.Add("Auction Number".ToUpper, 62)
        Me.mobjOrderNameLocationMap.Add("Good Till Date".ToUpper, 27)

        Me.mobjOrderNameLocationMap.Add("Segment".ToUpper, 4)
        Me.mobjOrderNameLocationMap.Add("Token".ToUpper, 5)
        Me.mobjOrderNameLocationMap.Add("Volume Filled Today".ToUpper, 14)

        'Contract fields
        Me.mobjOrderNameLocationMap.Add("Instrument Name".ToUpper, 54)
        Me.mobjOrderNameLocationMap.Add("Expiry Date".ToUpper, 57)
        Me.mobjOrderNameLocationMap.Add("Strike Price".ToUpper, 58)
        Me.mobjOrderNameLocationMap.Add("Option Type".ToUpper, 59)
    End Sub

    ''' <summary>
    ''' Same as the order map, but for trade stream records. The keys use the same header text as
    ''' the order map.
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()
        Me.mobjTradeNameLocationMap = New Hashtable
        Me.mobjTradeNameLocationMap.Add("Exchange".ToUpper, 3)
        Me.mobjTradeNameLocationMap.Add("Symbol".ToUpper, 36)
        Me.mobjTradeNameLocationMap.Add("Series".ToUpper, 37)
        Me.mobjTradeNameLocationMap.Add("Order No".ToUpper, 11)
        Me.mobjTradeNameLocationMap.Add("Volume".ToUpper, 9)
        Me.mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
        Me.mobjTradeNameLocationMap.Add("B/S".ToUpper, 41)
        Me.mobjTradeNameLocationMap.Add("Time".ToUpper, 45)
        Me.mobjTradeNameLocationMap.Add("Intra/CNC".ToUpper, 42)
        Me.mobjTradeNameLocationMap.Add("User".ToUpper, 32)
        Me.mobjTradeNameLocationMap.Add("Account".ToUpper, 32)
        Me.mobjTradeNameLocationMap.Add("Error".ToUpper, 29)
        Me.mobjTradeNameLocationMap.Add("Admin".ToUpper, 17)
        Me.mobjTradeNameLocationMap.Add("Last Update Time".ToUpper, 23)
        Me.mobjTradeNameLocationMap.Add("Segment".ToUpper, 4)
        Me.mobjTradeNameLocationMap.Add("Token".ToUpper, 5)
        'Contract info
        Me.mobjTradeNameLocationMap.Add("Instrument Name".ToUpper, 35)
        Me.mobjTradeNameLocationMap.Add("Expiry Date".ToUpper, 38)
        Me.mobjTradeNameLocationMap.Add("Strike Price".ToUpper, 39)
        Me.mobjTradeNameLocationMap.Add("Option Type".ToUpper, 40)
    End Sub

    ''' <summary>
    ''' Reads the checkbox from whatever thread asks. CheckForIllegalCrossThreadCalls is a shared
    ''' setting, so once this getter runs, cross-thread checks are off for every control in the
    ''' process.
    ''' </summary>
    Public ReadOnly Property RejectedOrdersOnly() As Boolean
        Get
            Control.CheckForIllegalCrossThreadCalls = False 'This is not used for form.Its used for Readonly property
            Try
                RejectedOrdersOnly = chkRejOrders.Checked()
            Catch ex As Exception   ' In case of a Sort, this is throwing an error. Hence resort to the default behavior.
                ' If reading the checkbox throws, the property reports True.
                RejectedOrdersOnly = True
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Called for each streamed record. Nothing happens unless load has finished, auto refresh is
    ''' checked, no query is in flight and a record was supplied. An empty list triggers a full
    ''' search instead of an insert, and all exceptions are swallowed.
    ''' </summary>
    Public Sub RunTimeUpdate(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Try
            If mblnLoadCompleted Then
                SyncLock Me
                    If chkAutoRefresh.Checked AndAlso Not mblnManualRefreshing AndAlso Not pobjRecordHelper Is Nothing Then
                        ' An empty list gets no incremental insert. The query's reply repopulates
                        ' it through RefreshForm instead.
                        If ctlInheritedList.GetItemCount > 0 Then
                            Try
                                ctlInheritedList.SuspendLayout()
                                ctlInheritedList.BeginUpdate()
                                Try
                                    Dim lstrStream() As String
                                    ' An empty array means the record was neither an order nor a
                                    ' trade stream, or it failed the saved filters, so nothing is
                                    ' inserted and the selection is left alone.
                                    lstrStream = CheckConvertToActivityLogStucture(pobjRecordHelper)
                                    If Not lstrStream Is Nothing AndAlso lstrStream.Length > 0 Then
                                        Try
                                            ctlInheritedList.insertItem(lstrStream)
                                        Catch ex As Exception
                                        End Try

                                        ' When rows are selected and the global option to move the
                                        ' selection on auto refresh is on, the helper is called
                                        ' with index 0. Otherwise it is called with one past
                                        ' SelectedIndex.
                                        If ctlInheritedList.SelectedIndices.Count > 0 AndAlso gblnRowSelectionChangeOnAutoRefresh Then
                                            ctlInheritedList.CheckSetNRemoveFocusNSelection(0, ctlInheritedList.SelectedIndices)
                                        Else
                                            ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(ctlInheritedList.SelectedIndex + 1, ctlInheritedList.SelectedIndices)
                                        End If
                                    End If
                                Catch ex As Exception
                                    Logger.WriteLog("Error while adding a record to the Activity Log Report." + ex.Message)
                                End Try
                            Catch excep As Exception
                            Finally
                                ' Runs whether or not the insert succeeded, so the list's freeze
                                ' and flicker settings are reset for the next update.
                                ctlInheritedList.ItemToFreeze = Nothing
                                ctlInheritedList.stopFlicker = False
                            End Try

                            ' Paired with BeginUpdate and SuspendLayout above. It sits after the
                            ' Try, so a failed insert still ends the update batch.
                            ctlInheritedList.EndUpdate()
                            ctlInheritedList.ResumeLayout(True)
                        Else
                            ' Passing False sends the query with rejected orders off, whatever the
                            ' checkbox shows.
                            FindActivityLog(False)
                        End If

                    End If
                End SyncLock
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds one cell per list column, in the list's current column order, so the row lines up
    ''' with the headers. For columns Exchange, Activity, Symbol, Foo and an order entry
    ''' confirmation, the result is field 3, " Ord.Conf.", field 55, "". A record of another message
    ''' type, or one the filter rejects, gives an empty array.
    ''' </summary>
    Private Function CheckConvertToActivityLogStucture(ByVal pobjRecordHelper As RecordHelper) As String()
        Dim lstrResultArrayList As New ArrayList
        Dim lstrTemp As String
        Dim lstrActualValue As String
        ' Field 0 of a streamed record is the message type and field 1 is the activity code, which
        ' becomes the Activity column's label.
        Dim lstrActivityDetails As String = pobjRecordHelper.getField(0, 1)
        If pobjRecordHelper.getField(0, 0) = MessageIdentifiers.MESSAGE_ORDER_STREAM Then
            'Apply filter
            If checkForFilter(pobjRecordHelper) Then
                'change and add to list
                For lintCount As Integer = 0 To Me.ctlInheritedList.Columns.Count - 1
                    ' The Activity column is matched by header text, ignoring case, and is filled
                    ' from the activity code rather than from the map.
                    If Not ctlInheritedList.Columns(lintCount).Text.ToUpper() = "Activity".ToUpper Then
                        lstrTemp = ""
                        ' A header not present in the map returns Nothing and produces an empty
                        ' cell below. The boxed Integer from the map becomes a String here and is
                        ' passed back to getField as the field position.
                        lstrTemp = mobjOrderNameLocationMap(ctlInheritedList.Columns(lintCount).Text.ToUpper)
                        If Not lstrTemp Is Nothing AndAlso lstrTemp.Trim.Length > 0 Then
                            lstrActualValue = ""
                            lstrActualValue = pobjRecordHelper.getField(0, lstrTemp)
                            If lstrActualValue Is Nothing Then
                                lstrActualValue = ""
                            End If
                            lstrResultArrayList.Add(lstrActualValue)
                        Else
                            ' Unmapped columns still get an empty cell, so later cells keep their
                            ' column positions.
                            lstrResultArrayList.Add("")
                        End If
                    Else
                        ' An activity code not listed here adds an empty cell, so later cells
                        ' keep their columns.
                        If lstrActivityDetails = StockConstants.ORDER_ENTRY_REJECTION Then
                            lstrResultArrayList.Add(" Ord.Rej. ")
                        ElseIf lstrActivityDetails = StockConstants.ORDER_ENTRY_CONFIRMATION Then
                            lstrResultArrayList.Add(" Ord.Conf.")
                        ElseIf lstrActivityDetails = StockConstants.ORDER_MODIFICATION_REJECTION Then
                            lstrResultArrayList.Add(" Ord.Mod. Rej. ")
                        ElseIf lstrActivityDetails = StockConstants.ORDER_MODIFICATION_CONFIRMATION Then
                            lstrResultArrayList.Add(" Ord.Mod. Conf. ")
                        ElseIf lstrActivityDetails = StockConstants.ORDER_CANCELLATION_REJECTION Then
                            lstrResultArrayList.Add(" Ord.Canc. Rej. ")
                        ElseIf lstrActivityDetails = StockConstants.ORDER_CANCELLATION_CONFIRMATION Then
                            lstrResultArrayList.Add(" Ord.Canc. Conf.")
                        ElseIf lstrActivityDetails = StockConstants.ORDER_PRICE_CONFIRMATION Then
                            lstrResultArrayList.Add(" Ord.Prc.Conf.")
                        Else
                            lstrResultArrayList.Add("")
                        End If
                    End If
                Next
            End If
        ElseIf pobjRecordHelper.getField(0, 0) = MessageIdentifiers.MESSAGE_TRADE_STREAM Then
            ' Trade records use their own filter and map because the same information sits at
            ' different field positions, for example Symbol at 36 instead of 55.
            If checkForFilterTradeBook(pobjRecordHelper) Then
                'change and add to list
                For lintCount As Integer = 0 To Me.ctlInheritedList.Columns.Count - 1
                    If Not ctlInheritedList.Columns(lintCount).Text.ToUpper() = "Activity".ToUpper Then
                        lstrTemp = ""
                        lstrTemp = mobjTradeNameLocationMap(ctlInheritedList.Columns(lintCount).Text.ToUpper)
                        If Not lstrTemp Is Nothing AndAlso lstrTemp.Trim.Length > 0 Then
                            lstrActualValue = ""
                            lstrActualValue = pobjRecordHelper.getField(0, lstrTemp)
                            If lstrActualValue Is Nothing Then
                                lstrActualValue = ""
                            End If
                            lstrResultArrayList.Add(lstrActualValue)
                        Else
                            lstrResultArrayList.Add("")
                        End If
                    Else
                        If lstrActivityDetails = StockConstants.TRADE_CONFIRMATION Then
                            lstrResultArrayList.Add(" Trd.Conf. ")
                        ElseIf lstrActivityDetails = StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                            lstrResultArrayList.Add(" Trd.Mod.Conf. ")
                        ElseIf lstrActivityDetails = StockConstants.TRADE_INTRADAY_TO_DELIVERY Then
                            lstrResultArrayList.Add(" Trd.Intr.ToDel. ")
                        ElseIf lstrActivityDetails = StockConstants.ON_STOP_NOTIFICATION Then
                            lstrResultArrayList.Add(" STLossNoti. ")
                        Else
                            lstrResultArrayList.Add("")
                        End If
                    End If
                Next
            End If
        End If
        ' Returns a String array even when empty, never Nothing, so callers can test Length.
        Return lstrResultArrayList.ToArray(GetType(String))
    End Function

    ''' <summary>
    ''' Starts from True and lets each failed criterion set it to False, so a record passes only if
    ''' it meets every criterion. A blank criterion is skipped, and so is ALL for exchange, segment
    ''' and market. Any exception drops the record.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim lblnFlag As Boolean
        lblnFlag = True
        Try
            'Order Book record format OR Trade Book record format
            If (Not mstrFilterParam(0) Is Nothing) AndAlso (mstrFilterParam(0).Trim.Length > 0) AndAlso (Not UCase(mstrFilterParam(0)) = "ALL") AndAlso (Not pobjRecordHelper.getField(0, 3).Trim.ToUpper = mstrFilterParam(0).Trim.ToUpper) Then
                lblnFlag = False
            End If
            If (Not mstrFilterParam(1) Is Nothing) AndAlso (mstrFilterParam(1).Trim.Length > 0) AndAlso (Not pobjRecordHelper.getField(0, 53).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper) Then
                lblnFlag = False
            End If

            ' Symbol is a substring match: filter INF passes INFY, and case is ignored.
            If (Not mstrFilterParam(2) Is Nothing) AndAlso (mstrFilterParam(2).Trim.Length > 0) AndAlso (pobjRecordHelper.getField(0, 55).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1) Then
                lblnFlag = False
            End If

            If (Not mstrFilterParam(3) Is Nothing) AndAlso (mstrFilterParam(3).Trim.Length > 0) AndAlso (Not pobjRecordHelper.getField(0, 57).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper) Then
                lblnFlag = False
            End If

            ' The market comes from the segment id of field 4 and the instrument name in field 54,
            ' turned into its display string, and is then compared with the market filter.
            Dim lstrSegment As String = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim())
            Dim lstrMarket As String = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegment, (pobjRecordHelper.getField(0, 54).Trim()))

            If (Not mstrFilterParam(6) Is Nothing) AndAlso (mstrFilterParam(6).Trim.Length > 0) AndAlso (Not UCase(mstrFilterParam(6)) = "ALL") AndAlso (Not gobjUtilityEMS.GetMarketString(lstrMarket).Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper) Then
                lblnFlag = False
            End If

            ' Segment only needs to be a prefix of field 4, so a short segment code passes every
            ' longer code that starts with it.
            If (Not mstrFilterParam(5) Is Nothing) AndAlso (mstrFilterParam(5).Trim.Length > 0) AndAlso (Not UCase(mstrFilterParam(5)) = "ALL") AndAlso (Not pobjRecordHelper.getField(0, 4).Trim.ToUpper.StartsWith(mstrFilterParam(5).Trim.ToUpper)) Then
                lblnFlag = False
            End If
            ' The strike filter applies only when field 58 is non-empty, numeric and above zero.
            ' Records with a blank or zero strike, such as non-option contracts, always pass it.
            If (Not mstrFilterParam(4) Is Nothing) AndAlso (mstrFilterParam(4).Trim.Length > 0) AndAlso pobjRecordHelper.getField(0, 58).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 58).Trim) AndAlso (pobjRecordHelper.getField(0, 58) > 0) AndAlso (Not pobjRecordHelper.getField(0, 58).Trim.ToUpper = mstrFilterParam(4).Trim.ToUpper) Then
                lblnFlag = False
            End If
            checkForFilter = lblnFlag
        Catch ex As Exception
            ' Any failure while reading fields ends in the label below and rejects the record.
            GoTo EndExceptionHandler
        End Try
        Exit Function
EndExceptionHandler:
        Return False
    End Function

    ''' <summary>
    ''' Same rules as checkForFilter, but with trade record field positions and a different account
    ''' rule.
    ''' </summary>
    Private Function checkForFilterTradeBook(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim lblnFlag As Boolean
        lblnFlag = True
        Try
            'Order Book record format OR Trade Book record format
            If (Not mstrFilterParam(0) Is Nothing) AndAlso (mstrFilterParam(0).Length > 0) AndAlso (Not UCase(mstrFilterParam(0)) = "ALL") AndAlso (Not pobjRecordHelper.getField(0, 3).Trim.ToUpper = mstrFilterParam(0).Trim.ToUpper) Then
                lblnFlag = False
            End If

            ' For OWN, BROKER and PRO records the account is read from field 17; for every other
            ' value in field 32, field 32 itself is the account.
            If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                If (Not mstrFilterParam(1) Is Nothing) AndAlso (mstrFilterParam(1).Trim.Length > 0) AndAlso (Not pobjRecordHelper.getField(0, 17).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper) Then
                    lblnFlag = False
                End If
            Else
                If (Not mstrFilterParam(1) Is Nothing) AndAlso (mstrFilterParam(1).Trim.Length > 0) AndAlso (Not pobjRecordHelper.getField(0, 32).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper) Then
                    lblnFlag = False
                End If
            End If

            ' Here the symbol must contain the filter text exactly as typed, case included and
            ' without trimming the filter.
            If (Not mstrFilterParam(2) Is Nothing) AndAlso (mstrFilterParam(2).Length > 0) AndAlso (pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) = -1) Then
                lblnFlag = False
            End If

            If (Not mstrFilterParam(3) Is Nothing) AndAlso (mstrFilterParam(3).Length > 0) AndAlso (Not pobjRecordHelper.getField(0, 38).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper) Then
                lblnFlag = False
            End If

            ' Strike at field 39 follows the same rule as the order check: blank, non-numeric or
            ' zero strikes always pass.
            If (Not mstrFilterParam(4) Is Nothing) AndAlso (mstrFilterParam(4).Trim.Length > 0) AndAlso pobjRecordHelper.getField(0, 39).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 39)) AndAlso (pobjRecordHelper.getField(0, 39) > 0) AndAlso (Not pobjRecordHelper.getField(0, 39).Trim.ToUpper = mstrFilterParam(4).Trim.ToUpper) Then
                lblnFlag = False
            End If

            If (Not mstrFilterParam(5) Is Nothing) AndAlso (mstrFilterParam(5).Trim.Length > 0) AndAlso (Not UCase(mstrFilterParam(5)) = "ALL") AndAlso (Not pobjRecordHelper.getField(0, 4).Trim.ToUpper.StartsWith(mstrFilterParam(5).Trim.ToUpper)) Then
                lblnFlag = False
            End If

            Dim lstrSegment As String = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim())
            Dim lstrMarket As String = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegment, (pobjRecordHelper.getField(0, 35).Trim()))

            If (Not mstrFilterParam(6) Is Nothing) AndAlso (mstrFilterParam(6).Trim.Length > 0) AndAlso (Not UCase(mstrFilterParam(6)) = "ALL") AndAlso (Not gobjUtilityEMS.GetMarketString(lstrMarket).Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper) Then
                lblnFlag = False
            End If
            checkForFilterTradeBook = lblnFlag
        Catch ex As Exception
            GoTo EndExceptionHandler
        End Try
        Exit Function
EndExceptionHandler:
        Return False
    End Function

    ''' <summary>
    ''' Removes the form from the popup rotation before closing. Close is then turned into a hide by
    ''' the Closing handler, and the top-most form state is reset.
    ''' </summary>
    Private Sub CloseFormAndRefreshCollections(Optional ByVal isFormClosing As Boolean = False)
        gfrmSwitchPopupWinColl.Remove(Me)
        ' Skips Close when the caller is already inside a closing path, so Close is not requested
        ' a second time.
        If isFormClosing = False Then Me.Close()
        modMDI.isTopmostFormVisible(False)
    End Sub

    ''' <summary>
    ''' Returns Nothing for any name, so callers of the interface get no values from this form.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function
End Class
