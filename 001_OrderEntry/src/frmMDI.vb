Imports CommonDialog
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports System.IO

''' <summary>
''' The main window: an MDI container with the program's menu, the indices strip, the message board
''' and broadcast line, the status bar and the trade ticker. It asks for the connection profile and
''' the login, then opens the session (local databases, settings, key map, threads).
''' </summary>
Public Class frmMDI
    Implements IMessageFilter

    ''' <summary>Raised after a partial (delta) download so the open books reload from the local database.</summary>
    Public Event RefreshTradeBookAfterPartialDownload()
    Public Event RefreshNetPositionBookAfterPartialDownload()
    Public Event RefreshActivityLogAfterPartialDownload()

    Private mobjTradeTickerController As TradeTickerController
    Private mdteLastActivity As Date = Date.Now
    Private mblnSessionStarted As Boolean
    Private mobjNetPosInsertQueue As Queue = Queue.Synchronized(New Queue)

    Public Sub New()
        InitializeComponent()
        Me.Text = gstrMyTitle
        ' Screens open as children of this window unless the user turns it off from the Window menu.
        gblnMDIChild = True
        BuildMenu()
        Application.AddMessageFilter(Me)
    End Sub

#Region "Start: connection settings, login, session"

    Private Sub ReadConnectionSettings()
        getCurrSettingsFile()
        ReadSettingsInGlobalVars()
        ReadPortsInGlobalVar()
    End Sub

    ''' <summary>Shows the connection settings and reads back what was saved.</summary>
    Public Sub ShowConnectionSettings(ByVal pobjOwner As IWin32Window)
        Using lfrmConnection As New frmSetConnection
            lfrmConnection.ShowDialog(pobjOwner)
        End Using
        ReadConnectionSettings()
    End Sub

    ''' <summary>
    ''' The connection profile (asked for when none is saved or a value is missing), then the login.
    ''' Returns False when the login is cancelled.
    ''' </summary>
    Public Function ShowLogin() As Boolean
        If Not File.Exists(CURRENT_SETTINGS_FILE) Then ShowConnectionSettings(Nothing)
        ReadConnectionSettings()
        Dim lstrMissing As String = CheckIfAllConnectionValuesAvaiable()
        If lstrMissing.Length > 0 Then
            MyMessage.Show(lstrMissing, gstrMyTitle, "Connection Settings", CustomDialogIcons.Exclamation)
            ShowConnectionSettings(Nothing)
        End If

        gobjMyCustomSetting.BeforeLogin(Me)
        Using lfrmLogin As New frmLogin
            If lfrmLogin.ShowDialog() <> DialogResult.OK Then Return False
        End Using
        StartSession()
        Return True
    End Function

    ''' <summary>Everything that follows a good login: menu rights, local databases, settings, key map, strips and threads.</summary>
    Public Sub StartSession()
        ' The session's threads report to this window through Invoke, which needs its handle before it is shown.
        If Not IsHandleCreated Then CreateHandle()
        gobjMyCustomSetting.AfterLogin(Me)
        Me.Text = gstrMyTitle & " - " & gobjUtilityLoginDetails.UserLoginId
        sbpUser.Text = gobjUtilityLoginDetails.UserLoginId
        InitializeValidEMS()
        gblnTerminalLocked = False
        mdteLastActivity = Date.Now

        ' Without the masters and screens databases nothing can be shown: they are downloaded first.
        Dim lstrMissing As String = ""
        If Not IsSQLiteWorking(lstrMissing) Then
            Logger.WriteLog("Local databases missing, downloading :" & lstrMissing)
            DownloadMasters(True)
        End If
        OpenLocalDatabases()
        ' The users file the client master download writes lies in the user's folder: the sub-users and the back office id search read it.
        LDB.User.FilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId
        LoginBackOfficeIdControl.User.FilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId
        InitializeAdminJunior()
        GetGlobalSettings()
        gstruserMWColorFile = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\MWColors.txt"
        GetUserSettings()
        SetDefaultExchange(gstrDefaultExchange)
        If gblnAutoShowExchangeTime Then ShowExchangeTime()
        Try
            gobjKeyMapController = New KeyMaps.KeyMapController(gobjUtilityLoginDetails.UserId, gstrMyTitle)
            GUI.cmpForm.FormsHash = gobjKeyMapController.FormHash
            GUI.cmpForm.FormColumnHash = gobjKeyMapController.FormColumnHash
        Catch ex As Exception
            gobjKeyMapController = Nothing
            Logger.WriteLog("Key map not loaded : " & ex.Message)
        End Try
        Try
            Dim lobjMenuData As New MenuDataAccess(gobjUtilityLoginDetails.UserId)
            lobjMenuData.AssignShortCuts()
        Catch ex As Exception
            Logger.WriteLog("Menu short cuts not loaded : " & ex.Message)
        End Try

        mobjTradeTickerController = New TradeTickerController(sbarTradeTicker)
        RefreshIndicesCollection()
        LoadIndicesStrip()
        SetLockTerminal()
        CheckAndStartDirectBcastProcess()
        InitializeServerSocket()
        StartThreads()
        mblnSessionStarted = True
    End Sub

    ''' <summary>The masters, screens, user settings, transaction and market-watch stores; a store that is missing is logged and left closed.</summary>
    Private Sub OpenLocalDatabases()
        ConnectToSQLLiteMasters()
        ConnectToSQLLiteScreens()
        Try
            Utilities.LocalDbUtility.OpenDatabase(gobjGlobalUserScreeFieldsConnection, DATABASE_USER_SCREEN_FIELDS, False)
            Utilities.LocalDbUtility.OpenUserSpecificDatabase(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, DATABASE_USER_SCREEN_FIELDS, False)
        Catch ex As Exception
            Logger.WriteLog("User screen fields database not opened : " & ex.Message)
        End Try
        Try
            Utilities.LocalDbUtility.OpenUserSpecificDatabase(gobjUserTransConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, False)
        Catch ex As Exception
            Logger.WriteLog("Transaction database not opened : " & ex.Message)
        End Try
        If gblnMarketWatchLocal Then
            gobjMarketWatchColl = LDB.LocalMarketWatch.MarketWatch.GetMarketWatches(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        Else
            gobjMarketWatchColl = GetServerMarketWatches()
        End If
        If gobjMarketWatchColl Is Nothing Then gobjMarketWatchColl = New LDB.LocalMarketWatch.MarketWatchCollection
        gintNumberOfMarketWatch = gobjMarketWatchColl.Count
        ' The index watches, which the index tiles' and the Indices Board's menus open by the index's name.
        gobjIndexMarketWatchColl = New LDB.LocalMarketWatch.MarketWatchCollection
        For Each lobjWatch As LDB.LocalMarketWatch.MarketWatch In gobjMarketWatchColl
            If Val(lobjWatch.Type) = LDB.LocalMarketWatch.MarketWatch.MWType.Index Then gobjIndexMarketWatchColl.Add(lobjWatch)
        Next
        For Each lstrStore As String In {DATABASE_MASTERS, DATABASE_SCREENS, DATABASE_USER_SCREEN_FIELDS, DATABASE_TRANSACTION}
            If Not mobjLDBSteps.ContainsKey(lstrStore) Then SetLDBStatus(lstrStore, "Opened")
        Next
    End Sub

    ''' <summary>The last step run on each local database (opened at the session's start, downloaded by Download Masters).</summary>
    Private ReadOnly mobjLDBSteps As New Dictionary(Of String, String)

    ''' <summary>
    ''' Records a step run on the local database pstrStore (none: only the summary is refreshed) and, while
    ''' Tools > LDB Summary is open, lists each table of the open local databases with its rows and its store's step.
    ''' </summary>
    Private Sub SetLDBStatus(Optional ByVal pstrStore As String = Nothing, Optional ByVal pstrStep As String = Nothing)
        If pstrStore IsNot Nothing Then mobjLDBSteps(pstrStore) = pstrStep & " " & Date.Now.ToString("HH:mm:ss")
        If gobjFrmLDBSummary Is Nothing OrElse gobjFrmLDBSummary.IsDisposed Then Return
        For Each lobjStore As KeyValuePair(Of String, Finisar.SQLite.SQLiteConnection) In New Dictionary(Of String, Finisar.SQLite.SQLiteConnection) From {
                {DATABASE_MASTERS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection}, {DATABASE_SCREENS, gobjSQLLiteScreensCon},
                {DATABASE_USER_SCREEN_FIELDS, gobjSQLLiteUserScreenFieldsCon}, {DATABASE_TRANSACTION, gobjUserTransConn}}
            Dim lstrStep As String = Nothing
            If Not mobjLDBSteps.TryGetValue(lobjStore.Key, lstrStep) Then Continue For
            If lobjStore.Value Is Nothing Then
                gobjFrmLDBSummary.SetStatus(lobjStore.Key, 0, "Not opened")
                Continue For
            End If
            Try
                If lobjStore.Value.State <> ConnectionState.Open Then lobjStore.Value.Open()
                Dim lobjTables As New List(Of String)
                Using lobjCommand As Finisar.SQLite.SQLiteCommand = lobjStore.Value.CreateCommand()
                    lobjCommand.CommandText = "SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name"
                    Using lobjReader As Finisar.SQLite.SQLiteDataReader = lobjCommand.ExecuteReader()
                        While lobjReader.Read
                            lobjTables.Add(CStr(lobjReader(0)))
                        End While
                    End Using
                    For Each lstrTable As String In lobjTables
                        lobjCommand.CommandText = "SELECT COUNT(*) FROM """ & lstrTable.Replace("""", """""") & """"
                        gobjFrmLDBSummary.SetStatus(lobjStore.Key & "." & lstrTable, CLng(lobjCommand.ExecuteScalar()), lstrStep)
                    Next
                End Using
            Catch ex As Exception
                Logger.WriteLog("LDB summary of " & lobjStore.Key & " : " & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>The user's market watches kept on the server (ListArbitrageMarketWatch without a watch id): a record each, id, name and type at 0, 2 and 14 as in a watch's own record.</summary>
    Private Function GetServerMarketWatches() As LDB.LocalMarketWatch.MarketWatchCollection
        Dim lobjWatches As New LDB.LocalMarketWatch.MarketWatchCollection
        Dim lobjReply As New RecordSplitter.RecordHelper(GetDataFromServer(Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH, {"marketwatchusid", "", ""}, {gobjUtilityLoginDetails.UserLoginId, "", ""}))
        If lobjReply.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then Return lobjWatches
        For lintRow As Integer = 1 To lobjReply.numberOfRecords - 1
            lobjWatches.Add(New LDB.LocalMarketWatch.MarketWatch With {.Id = CInt(lobjReply.getField(lintRow, 0)), .Name = lobjReply.getField(lintRow, 2), .Type = lobjReply.getField(lintRow, 14)})
        Next
        Return lobjWatches
    End Function

    ''' <summary>Ends the session: threads, sockets and helper processes stop, settings are saved, databases close.</summary>
    Public Sub EndSession()
        If Not mblnSessionStarted Then Return
        mblnSessionStarted = False
        StopThreads()
        If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.StopBroadcastPump = True
        gobjUserAlertController = Nothing
        If gobjServerSocket IsNot Nothing Then
            Try
                gobjServerSocket.DisconnectSocket()
            Catch ex As Exception
            End Try
        End If
        Try
            SaveUserSettings()
            saveLastLoggedUser()
        Catch ex As Exception
            Logger.WriteLog("Error saving settings on log out : " & ex.Message)
        End Try
        KillDirectBcastProcess()
        CloseChartExe()
        ' The session's screens close with it, its own windows too (the exchange clock, the message screens); the tabs of those
        ' that only hide on closing (the message screens, the books) go as well. One that queues its hide (the Auction MBP) hides
        ' at once: Log Out hides this window before the queue runs, and showing it again would show the screen.
        For Each lfrmChild As Form In Me.MdiChildren.Concat(Me.OwnedForms).ToArray
            lfrmChild.Close()
            If Not lfrmChild.IsDisposed Then lfrmChild.Hide()
        Next
        For Each lobjPage As TabPage In mobjTabForms.Keys.ToArray
            RemoveWindowTab(lobjPage)
        Next
        gfrmMarketWatch.Clear()
        pnlIndicesContainer.Controls.Clear()
        ' The user's order and trade messages leave with the user: broadcast line, message panel and trade ticker.
        txtBroadcast.Clear()
        lstMessageBoard.Items.Clear()
        sbarTradeTicker.Items.Clear()
        SetGlobalValuesToDefault()
        mobjLDBSteps.Clear()
        sbpUser.Text = ""
    End Sub

    ''' <summary>Logs out on the server and ends the session; then either asks for a new login or closes.</summary>
    Friend Sub LogOut(ByVal penmMode As LOG_OUT)
        If penmMode <> LOG_OUT.BEFORE_LOGIN AndAlso mblnSessionStarted Then
            Dim lstrNames() As String = {"", ""}
            Dim lstrValues() As String = {"", ""}
            GetDataFromServer("Logout", lstrNames, lstrValues)
        End If
        EndSession()
        If penmMode = LOG_OUT.AFTER_LOGIN_SHOW_LOGIN OrElse penmMode = LOG_OUT.AFTER_LOGIN_EXIT_ELSE_LOGIN Then
            Me.Hide()
            If ShowLogin() Then
                Me.Show()
                Return
            End If
        End If
        gblnMDIClosing = True
        Me.Close()
    End Sub

    Private Sub frmMDI_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Exit and the close box end the program: a screen that cancels its own close to hide (the message screens) does not keep it.
        e.Cancel = False
        gblnMDIClosing = True
        EndSession()
        ' A screen's reply thread can hold the screen's lock till this thread has shown the reply (the Activity Log's list): that
        ' runs now, as disposing the screen with this window waits for the lock.
        Application.DoEvents()
        Application.RemoveMessageFilter(Me)
    End Sub

#End Region

#Region "Lock terminal"

    ''' <summary>Any key or mouse press counts as activity for the lock and log-out intervals.</summary>
    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Select Case m.Msg
            Case &H100, &H104, &H201, &H204, &H207
                mdteLastActivity = Date.Now
        End Select
        Return False
    End Function

    ''' <summary>Applies the lock interval and log-out time of the connection settings.</summary>
    Public Sub SetLockTerminal()
        tmrLockTerminal.Enabled = mblnSessionStarted OrElse gobjUtilityLoginDetails IsNot Nothing
    End Sub

    Private Sub tmrLockTerminal_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrLockTerminal.Tick
        If Not mblnSessionStarted Then Return
        Dim ldblIdle As Double = (Date.Now - mdteLastActivity).TotalMilliseconds
        If glngLogOutInterval > 0 AndAlso ldblIdle >= glngLogOutInterval Then
            tmrLockTerminal.Enabled = False
            LogOut(LOG_OUT.AFTER_LOGIN_SHOW_LOGIN)
        ElseIf glngLockInterval > 0 AndAlso ldblIdle >= glngLockInterval AndAlso Not gblnTerminalLocked Then
            LockTerminal()
        End If
    End Sub

    ''' <summary>Locks the terminal until the user's password is given again.</summary>
    Public Sub LockTerminal()
        If gblnTerminalLocked OrElse Not mblnSessionStarted Then Return
        gblnTerminalLocked = True
        Try
            If Not gblnDoNotCloseMWonLock Then
                For Each lfrmChild As Form In Me.MdiChildren
                    lfrmChild.Hide()
                Next
            End If
            Using lfrmLock As New frmLockTerminal
                lfrmLock.ShowDialog(Me)
            End Using
        Finally
            gblnTerminalLocked = False
            mdteLastActivity = Date.Now
            For Each lfrmChild As Form In Me.MdiChildren
                lfrmChild.Show()
            Next
        End Try
    End Sub

#End Region

#Region "Messages: broadcast line, message board, message panel"

    ''' <summary>Shows an order message on the broadcast line in the side's colour and adds it to the message board.</summary>
    Public Sub OrderSentShowBroadCastMsg(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New System.Action(Of String, String)(AddressOf OrderSentShowBroadCastMsg), pstrMessage, pstrBuySellIndicator)
            Return
        End If
        txtBroadcast.Text = pstrMessage
        Dim lstrColor As String = Nothing
        If pstrBuySellIndicator = BUY_VALUE OrElse pstrBuySellIndicator = BUY Then
            lstrColor = gstrBUYConfirmMsgColor
        ElseIf pstrBuySellIndicator = SELL_VALUE OrElse pstrBuySellIndicator = SELL Then
            lstrColor = gstrSELLConfirmMsgColor
        End If
        txtBroadcast.ForeColor = SystemColors.WindowText
        If Not String.IsNullOrEmpty(lstrColor) Then
            Try
                txtBroadcast.ForeColor = ColorTranslator.FromHtml(lstrColor)
            Catch ex As Exception
                Try
                    txtBroadcast.ForeColor = Color.FromArgb(CInt(lstrColor))
                Catch
                End Try
            End Try
        End If
        AddMessageToMessageBoard(pstrMessage)
    End Sub

    Public Sub AddMessageToMessageBoard(ByVal pstrMessage As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New System.Action(Of String)(AddressOf AddMessageToMessageBoard), pstrMessage)
            Return
        End If
        lstMessageBoard.Items.Insert(0, Date.Now.ToString("HH:mm:ss") & "  " & pstrMessage)
        While lstMessageBoard.Items.Count > gMaxMessagesCount * 25
            lstMessageBoard.Items.RemoveAt(lstMessageBoard.Items.Count - 1)
        End While
    End Sub

    Public Sub ShowHideMsgPnl()
        pnlMessages.Visible = Not pnlMessages.Visible
    End Sub

    Public Sub setFocusToOrdFormParent()
        If Me.ActiveMdiChild IsNot Nothing Then
            Me.ActiveMdiChild.Activate()
        ElseIf gfrmActiveMarketWatch IsNot Nothing AndAlso Not gfrmActiveMarketWatch.IsDisposed Then
            gfrmActiveMarketWatch.Activate()
        Else
            Me.Activate()
        End If
    End Sub

#End Region

#Region "Indices strip"

    ''' <summary>The names of the masters' indices, sorted, for the strip's menus.</summary>
    Public Sub RefreshIndicesCollection()
        gobjSortedIndicesByName = New ArrayList
        If gobjUtilityScript Is Nothing OrElse gobjUtilityScript.gobjIndicesByName Is Nothing Then Return
        For Each lstrName As Object In gobjUtilityScript.gobjIndicesByName.Keys
            gobjSortedIndicesByName.Add(CStr(lstrName))
        Next
        gobjSortedIndicesByName.Sort()
    End Sub

    ''' <summary>
    ''' One tile for each index of the user's default indices (comma separated); a user who has
    ''' saved none gets one for each of the masters' indices.
    ''' </summary>
    Private Sub LoadIndicesStrip()
        pnlIndicesContainer.Controls.Clear()
        Dim lobjIndices As IEnumerable(Of String) = If(String.IsNullOrEmpty(gstrDefaultIndices), gobjSortedIndicesByName.Cast(Of String)(), gstrDefaultIndices.Split(","c))
        For Each lstrIndex As String In lobjIndices
            If lstrIndex.Trim.Length = 0 Then Continue For
            Dim lobjTile As New IndexInfoControl
            lobjTile.IndiceNameTag = lstrIndex.Trim.ToUpper
            pnlIndicesContainer.Controls.Add(lobjTile)
        Next
    End Sub

    ''' <summary>The indices shown in the strip, comma separated (saved as the default indices).</summary>
    Public Function GetIndicesByTag() As String
        Dim lobjNames As New List(Of String)
        For Each lobjControl As Control In pnlIndicesContainer.Controls
            If TypeOf lobjControl Is IndexInfoControl AndAlso Not String.IsNullOrEmpty(CType(lobjControl, IndexInfoControl).IndiceNameTag) Then
                lobjNames.Add(CType(lobjControl, IndexInfoControl).IndiceNameTag)
            End If
        Next
        Return String.Join(",", lobjNames.ToArray)
    End Function

    Public WriteOnly Property SetIndicesFont() As Font
        Set(ByVal value As Font)
            IndexInfoControl.IndicesFont = value
        End Set
    End Property

    ''' <summary>Docks the indices strip under the menu (False) or floats it in its own window (True).</summary>
    Public Sub ShowFloatingIndicesPnl(ByVal pblnFloating As Boolean)
        gblnFloatingIndices = pblnFloating
        Dim lfrmFloating As Form = TryCast(pnlIndicesContainer.Parent, Form)
        If pblnFloating Then
            If lfrmFloating IsNot Nothing AndAlso lfrmFloating IsNot Me Then Return
            Dim lfrmIndices As New Form With {.Text = "Indices", .FormBorderStyle = FormBorderStyle.SizableToolWindow, .Size = New Size(600, 80), .ShowInTaskbar = False}
            Me.Controls.Remove(pnlIndicesContainer)
            lfrmIndices.Controls.Add(pnlIndicesContainer)
            AddHandler lfrmIndices.FormClosing, Sub(s, ev) ShowFloatingIndicesPnl(False)
            Me.AddOwnedForm(lfrmIndices)
            lfrmIndices.Show()
        ElseIf lfrmFloating IsNot Nothing AndAlso lfrmFloating IsNot Me Then
            lfrmFloating.Controls.Remove(pnlIndicesContainer)
            Me.Controls.Add(pnlIndicesContainer)
            pnlIndicesContainer.SendToBack()
            If Not lfrmFloating.Disposing Then lfrmFloating.Dispose()
        End If
    End Sub

    ''' <summary>The concise-index subscriptions of the indices shown in the strip.</summary>
    Public Function GetConcizeIndexMessageString(ByVal pblnOpen As Boolean) As String()
        Dim lobjMessages As New List(Of String)
        If gobjUtilityScript Is Nothing OrElse gobjUtilityScript.gobjIndicesByName Is Nothing Then Return lobjMessages.ToArray
        Dim lobjKeys As New List(Of String)
        For Each lstrName As String In GetIndicesByTag().Split(","c)
            Dim lobjIndice As Utilities.UtilitiesHelper.Indices = TryCast(gobjUtilityScript.gobjIndicesByName(lstrName.Trim.ToUpper), Utilities.UtilitiesHelper.Indices)
            If lobjIndice IsNot Nothing Then lobjKeys.Add(lobjIndice.Key)
        Next
        If lobjKeys.Count > 0 Then
            lobjMessages.Add(If(pblnOpen, "OPENCONCISEINDEX", "CLOSECONCISEINDEX") & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & String.Join("~", lobjKeys.ToArray))
        End If
        Return lobjMessages.ToArray
    End Function

#End Region

#Region "Window tabs (TabMenu: one tab for each open screen, tagged 1)"

    Private mobjTabForms As New Dictionary(Of TabPage, Form)
    Private mblnSyncingTabs As Boolean

    Private Sub frmMDI_MdiChildActivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MdiChildActivate
        SyncWindowTabs()
    End Sub

    Private Sub SyncWindowTabs()
        mblnSyncingTabs = True
        Try
            ' A screen that only hides on closing stays a child, without its tab.
            For Each lfrmChild As Form In Me.MdiChildren
                If lfrmChild.Visible Then AddWindowTab(lfrmChild)
            Next
            For Each lobjPair As KeyValuePair(Of TabPage, Form) In mobjTabForms
                If lobjPair.Value Is Me.ActiveMdiChild Then TabMenu.SelectedTab = lobjPair.Key
            Next
            TabMenu.Visible = TabMenu.TabCount > 0
        Finally
            mblnSyncingTabs = False
        End Try
    End Sub

    Private Function AddWindowTab(ByVal pfrmScreen As Form) As TabPage
        For Each lobjPair As KeyValuePair(Of TabPage, Form) In mobjTabForms
            If lobjPair.Value Is pfrmScreen Then Return lobjPair.Key
        Next
        Dim lobjPage As New TabPage(pfrmScreen.Text) With {.Tag = "1"}
        mobjTabForms.Add(lobjPage, pfrmScreen)
        TabMenu.TabPages.Add(lobjPage)
        ' The tab follows its screen: it goes when the screen closes or hides (one that only hides on closing, a book at Log Out)
        ' and comes back when it shows again; the handlers are joined once, however often the tab is made again.
        RemoveHandler pfrmScreen.FormClosed, AddressOf WindowTabScreen_Changed : AddHandler pfrmScreen.FormClosed, AddressOf WindowTabScreen_Changed
        RemoveHandler pfrmScreen.VisibleChanged, AddressOf WindowTabScreen_Changed : AddHandler pfrmScreen.VisibleChanged, AddressOf WindowTabScreen_Changed
        RemoveHandler pfrmScreen.TextChanged, AddressOf WindowTabScreen_Changed : AddHandler pfrmScreen.TextChanged, AddressOf WindowTabScreen_Changed
        If pfrmScreen.IsMdiChild Then RemoveHandler pfrmScreen.Parent.Layout, AddressOf MdiArea_Layout : AddHandler pfrmScreen.Parent.Layout, AddressOf MdiArea_Layout
        Return lobjPage
    End Function

    ''' <summary>
    ''' The MDI area lays out a child that hides. An MDI child hiding raises no MdiChildActivate under Mono (the user search): its tab
    ''' goes here, if VisibleChanged has not taken it already.
    ''' </summary>
    Private Sub MdiArea_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs)
        If e.AffectedProperty = "Visible" AndAlso TypeOf e.AffectedComponent Is Form AndAlso Not CType(e.AffectedComponent, Form).Visible Then WindowTabScreen_Changed(e.AffectedComponent, e)
    End Sub

    Private Sub WindowTabScreen_Changed(ByVal sender As Object, ByVal e As EventArgs)
        Dim lfrmScreen As Form = CType(sender, Form)
        Dim lobjPage As TabPage = mobjTabForms.FirstOrDefault(Function(p) p.Value Is lfrmScreen).Key
        If TypeOf e Is FormClosedEventArgs OrElse Not lfrmScreen.Visible Then
            If lobjPage IsNot Nothing Then RemoveWindowTab(lobjPage)
        ElseIf lobjPage Is Nothing Then
            AddTabPage(lfrmScreen, False)
        Else
            lobjPage.Text = lfrmScreen.Text
        End If
    End Sub

    ''' <summary>
    ''' GUI.cmpForm calls this by reflection for a screen opened in a tab, or linked to a market
    ''' watch: the screen gets its tab like the MDI children, selected when pblnSelect is set.
    ''' </summary>
    Private Sub AddTabPage(ByVal pfrmScreen As Form, ByVal pblnSelect As Boolean)
        mblnSyncingTabs = True
        Try
            Dim lobjPage As TabPage = AddWindowTab(pfrmScreen)
            If pblnSelect Then TabMenu.SelectedTab = lobjPage
            TabMenu.Visible = True
        Finally
            mblnSyncingTabs = False
        End Try
    End Sub

    Private Sub RemoveWindowTab(ByVal pobjPage As TabPage)
        mblnSyncingTabs = True
        Try
            mobjTabForms.Remove(pobjPage)
            TabMenu.TabPages.Remove(pobjPage)
            TabMenu.Visible = TabMenu.TabCount > 0
        Finally
            mblnSyncingTabs = False
        End Try
    End Sub

    ''' <summary>
    ''' A tab clicked brings its screen forward, also when it is the selected one (a book's tab isn't selected when the book
    ''' opens).
    ''' </summary>
    Private Sub TabMenu_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabMenu.SelectedIndexChanged, TabMenu.Click
        If mblnSyncingTabs OrElse TabMenu.SelectedTab Is Nothing Then Return
        Dim lfrmChild As Form = Nothing
        If mobjTabForms.TryGetValue(TabMenu.SelectedTab, lfrmChild) AndAlso Not lfrmChild.IsDisposed Then BringScreenForward(lfrmChild)
    End Sub

    ''' <summary>
    ''' Brings a screen in front of the others. Activate raises no top-level window (a book) where no window manager does it;
    ''' BringToFront raises it. An MDI child shown again is put first in the MDI area's list before its window is mapped, so its
    ''' window stays behind and BringToFront, seeing it first, restacks nothing: SendToBack first makes BringToFront restack it.
    ''' </summary>
    Private Sub BringScreenForward(ByVal pfrmScreen As Form)
        pfrmScreen.Activate() : pfrmScreen.SendToBack() : pfrmScreen.BringToFront()
    End Sub

#End Region

#Region "Open screens"

    ''' <summary>
    ''' Whether a child of the type is open; with pblnActivate it is brought to the front, with
    ''' pblnRestore a minimised one is restored, with pblnClose it is closed.
    ''' </summary>
    Public Function IsFormAlreadyOpen(ByVal pobjType As Type, ByVal pblnActivate As Boolean, ByVal pblnRestore As Boolean, ByVal pblnClose As Boolean) As Boolean
        For Each lfrmOpen As Form In Me.MdiChildren.Concat(Me.OwnedForms)
            If lfrmOpen.GetType Is pobjType AndAlso Not lfrmOpen.IsDisposed Then
                If pblnClose Then
                    lfrmOpen.Close()
                Else
                    If pblnRestore AndAlso lfrmOpen.WindowState = FormWindowState.Minimized Then lfrmOpen.WindowState = FormWindowState.Normal
                    If pblnActivate Then lfrmOpen.Activate()
                End If
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Opens the screen of the named type the program's way (GetFormFromString: the open one, or a
    ''' new MDI child / owned window) and shows it.
    ''' </summary>
    Public Function OpenScreen(ByVal pstrFormTypeName As String) As Form
        Return ShowScreen(TryCast(GetFormFromString(pstrFormTypeName), Form), pstrFormTypeName)
    End Function

    ''' <summary>Shows a screen that GetFormFromString gave (OpenScreen's showing, for a caller that sets the screen up first).</summary>
    Private Function ShowScreen(ByVal lfrmScreen As Form, ByVal pstrFormTypeName As String) As Form
        If lfrmScreen Is Nothing Then Return Nothing
        If Not gblnMDIChild AndAlso lfrmScreen.MdiParent Is Nothing AndAlso lfrmScreen.Owner Is Nothing Then lfrmScreen.Owner = Me
        If TypeOf lfrmScreen Is GUI.cmpForm Then
            Try
                CType(lfrmScreen, GUI.cmpForm).SetFormDetails()
            Catch ex As Exception
                Logger.WriteLog("SetFormDetails of " & pstrFormTypeName & " : " & ex.Message)
            End Try
        End If
        lfrmScreen.Show()
        If lfrmScreen.WindowState = FormWindowState.Minimized Then lfrmScreen.WindowState = FormWindowState.Normal
        BringScreenForward(lfrmScreen)
        Return lfrmScreen
    End Function

    ''' <summary>Manual quote entry: the quote entry window, set to its manual layout before it first shows.</summary>
    Public Sub OpenManualQuoteEntry()
        Dim lfrmEntry As frmQuoteOrderEntry = TryCast(GetFormFromString("frmQuoteOrderEntry"), frmQuoteOrderEntry)
        If lfrmEntry IsNot Nothing AndAlso Not lfrmEntry.IsHandleCreated Then lfrmEntry.IsManulaEntry = True
        ShowScreen(lfrmEntry, "frmQuoteOrderEntry")
    End Sub

    ''' <summary>SLB New Trade Download: the trade download locked to the user's ZALVITRO lending trades in the new file format, as the screen takes it before it first shows.</summary>
    Public Sub OpenSLBTradeDownload()
        Dim lfrmDownload As frmDownloadTrades = TryCast(GetFormFromString("frmDownloadTrades"), frmDownloadTrades)
        If lfrmDownload IsNot Nothing AndAlso Not lfrmDownload.IsHandleCreated Then lfrmDownload.mblnIsSLBNEWTRADEFORMAT = True
        ShowScreen(lfrmDownload, "frmDownloadTrades")
    End Sub

    ''' <summary>
    ''' Exercise (NSE options) or Exercise Delivery NCDEX for the derivative of that exchange selected in the market watch, as the
    ''' screens take their contract from the token they are given (none: the screen's own prompt or choice).
    ''' </summary>
    Public Sub OpenExercise(ByVal pstrFormTypeName As String, ByVal pstrExchange As String)
        Dim lfrmScreen As Form = TryCast(GetFormFromString(pstrFormTypeName), Form)
        Dim llngToken As Long = If(gintCurrentSegment > SELRANEX_EQUITY_VALUE AndAlso gstrFNOExchange = pstrExchange, glngFNOToken, 0)
        ' A screen still open from a refusal (no contract given) takes the new contract with Submit enabled, as a new one does.
        If TypeOf lfrmScreen Is frmExercise Then CType(lfrmScreen, frmExercise).btnSubmit.Enabled = True : CType(lfrmScreen, frmExercise).Token = llngToken
        If TypeOf lfrmScreen Is frmExerciseNCDEX Then
            CType(lfrmScreen, frmExerciseNCDEX).btnSubmit.Enabled = True
            ' The contract decides the request, which the screen lays out by its Status (set before the token): an option is exercised, a future delivered.
            CType(lfrmScreen, frmExerciseNCDEX).Status = If(If(gstrFNOInstrumentName, "").StartsWith("OPT"), ORDER_TYPE_EXERCISE, ORDER_TYPE_DELIVERY)
            CType(lfrmScreen, frmExerciseNCDEX).Token = llngToken
        End If
        ShowScreen(lfrmScreen, pstrFormTypeName)
    End Sub

    ''' <summary>Shows a screen kept in a global: the existing one when it is still open, else the new one made by pNew, in front as its tab click brings it.</summary>
    Private Function ShowKept(Of T As Form)(ByRef pfrmKept As T, ByVal pNew As Func(Of T)) As T
        If pfrmKept Is Nothing OrElse pfrmKept.IsDisposed Then
            pfrmKept = pNew()
            If gblnMDIChild Then
                pfrmKept.MdiParent = Me
            Else
                pfrmKept.Owner = Me
            End If
        End If
        pfrmKept.Show()
        If pfrmKept.WindowState = FormWindowState.Minimized Then pfrmKept.WindowState = FormWindowState.Normal
        BringScreenForward(pfrmKept)
        Return pfrmKept
    End Function

    Public Sub OpenOrderList(ByVal e As KeyEventArgs)
        Dim lfrmBook As frmListOrders = TryCast(OpenBook("frmListOrders"), frmListOrders)
        If lfrmBook IsNot Nothing Then RemoveHandler lfrmBook.EditOrderEvent, AddressOf EditOrderFromBook : AddHandler lfrmBook.EditOrderEvent, AddressOf EditOrderFromBook
        If lfrmBook IsNot Nothing Then lfrmBook.OpenOrderList(e)
    End Sub

    Public Sub OpenTradeBook(ByVal e As KeyEventArgs)
        Dim lfrmBook As frmListTrades = TryCast(OpenBook("frmListTrades"), frmListTrades)
        If lfrmBook IsNot Nothing Then lfrmBook.OpenTradeBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    Public Sub OpenNetPosition(ByVal e As KeyEventArgs)
        Dim lfrmBook As frmListNetPosition = TryCast(OpenBook("frmListNetPosition"), frmListNetPosition)
        If lfrmBook IsNot Nothing Then lfrmBook.OpenNetPosition(e)
    End Sub

    ''' <summary>The books are kept in gfrmPopupWinColl by class name; an open one is brought forward, with its tab.</summary>
    Private Function OpenBook(ByVal pstrFormTypeName As String) As Form
        Dim lfrmOpen As Form = TryCast(gfrmPopupWinColl(pstrFormTypeName), Form)
        If lfrmOpen IsNot Nothing AndAlso Not lfrmOpen.IsDisposed Then
            lfrmOpen.Show()
            BringScreenForward(lfrmOpen)
            AddTabPage(lfrmOpen, True)
            Return lfrmOpen
        End If
        Return OpenScreen(pstrFormTypeName)
    End Function

    ''' <summary>The preferences; with pblnColorSettings the market-watch colour page is selected.</summary>
    Public Sub OpenUserSettings(ByVal e As KeyEventArgs, Optional ByVal pblnColorSettings As Boolean = False)
        Using lfrmSettings As New frmUserSettings
            lfrmSettings.IS_OpenedForMWColorSettings = pblnColorSettings
            lfrmSettings.ShowDialog(Me)
        End Using
        SetDefaultExchange(gstrDefaultExchange)
    End Sub

    ''' <summary>The user's key map; with pblnAddMapping (Add Mapping) editable through the session's key map controller, the new keys working once it closes.</summary>
    Public Sub OpenKeyMappings(ByVal e As KeyEventArgs, Optional ByVal pblnAddMapping As Boolean = False)
        Using lfrmKeys As New KeyMaps.frmListShortCutKeys(gobjUtilityLoginDetails.UserId)
            If pblnAddMapping Then
                lfrmKeys.KeyMapController = gobjKeyMapController
                lfrmKeys.Text = "Add Mapping"
            End If
            lfrmKeys.ShowDialog(Me)
        End Using
        Try
            gobjKeyMapController = New KeyMaps.KeyMapController(gobjUtilityLoginDetails.UserId, gstrMyTitle)
        Catch ex As Exception
            Logger.WriteLog("Key map not reloaded : " & ex.Message)
        End Try
    End Sub

    Public Sub OpenAdminUserAlertMessages(ByVal e As KeyEventArgs)
        Dim lfrmMessages As frmUserAlertMessages = CType(OpenScreen("frmUserAlertMessages"), frmUserAlertMessages)
        If lfrmMessages IsNot Nothing Then lfrmMessages.setFormForAdminMessages()
    End Sub

    ''' <summary>The rights and limits of a user (pstrUserName is the login id to show).</summary>
    Public Sub OpenRightLimits(ByVal e As KeyEventArgs, Optional ByVal pstrUserName As String = "")
        Dim lfrmLimits As frmListRightLimits = TryCast(OpenScreen("frmListRightLimits"), frmListRightLimits)
        If lfrmLimits IsNot Nothing AndAlso pstrUserName.Length > 0 Then
            lfrmLimits.Text = lfrmLimits.MyText & " - " & pstrUserName
            lfrmLimits.ctlListRightLimits.LoginId = pstrUserName
        End If
    End Sub

    Public Sub OpenUploadBulkOrders(ByVal e As KeyEventArgs)
        OpenScreen("frmUploadBulkOrders")
    End Sub

    ''' <summary>The market movement window; with a contract selected in the market watch, that contract's movement.</summary>
    Public Sub ShowMarketMovement(ByVal e As KeyEventArgs)
        Dim lfrmMovement As frmListMarketByMovement = TryCast(OpenScreen("frmListMarketByMovement"), frmListMarketByMovement)
        If lfrmMovement IsNot Nothing AndAlso ((gintCurrentSegment = SELRANEX_EQUITY_VALUE AndAlso glngCMToken > 0) OrElse (gintCurrentSegment > SELRANEX_EQUITY_VALUE AndAlso glngFNOToken > 0)) Then lfrmMovement.FillControlsUsingCurrentlySelectedScript()
    End Sub

    ''' <summary>The market depth window (owned by this window) for the contract selected in the market watch.</summary>
    Public Sub ShowMarketByPrice(ByVal e As KeyEventArgs)
        If gfrmMarketByPrice Is Nothing OrElse gfrmMarketByPrice.IsDisposed Then gfrmMarketByPrice = New frmMarketByPrice
        If gfrmMarketByPrice.Owner Is Nothing Then gfrmMarketByPrice.Owner = Me
        Dim lstrTokenString As String = ""
        If gintCurrentSegment = SELRANEX_EQUITY_VALUE AndAlso glngCMToken > 0 Then
            lstrTokenString = gintCurrentSegment & "||" & glngCMToken & "||" & gstrCMExchange
        ElseIf gintCurrentSegment > 0 AndAlso glngFNOToken > 0 Then
            lstrTokenString = gintCurrentSegment & "||" & glngFNOToken & "||" & gstrFNOExchange
        End If
        gfrmMarketByPrice.SetFormDetails()
        gfrmMarketByPrice.Show()
        gfrmMarketByPrice.Activate()
        If lstrTokenString.Length > 0 Then gfrmMarketByPrice.UpdateMBPUsingTokenString(lstrTokenString, False, False, True)
    End Sub

    ''' <summary>The auction depth window; with a security picked in the auction list (a ZALVITRO one), that security's auction depth.</summary>
    Public Sub ShowAuctionMarketByPrice(ByVal e As KeyEventArgs)
        ShowKept(gfrmAuctionMBP, Function() New frmAuctionMBP)
        If glngCMToken > 0 AndAlso gstrCMSymbol <> "" Then gfrmAuctionMBP.UpdateMBPUsingTokenString(SELRANEX_EQUITY_VALUE & "||" & glngCMToken & "||" & EX_ZALVITRO, True)
    End Sub

#End Region

#Region "Order entry from the selected contract"

    ''' <summary>
    ''' Buy Order CM (F1, and the market watch's Buy): the order of the row selected in the market
    ''' watch in that row's segment (the watch's Buy serves every row), else an empty cash order.
    ''' </summary>
    Public Sub CMBuyOrder(ByVal e As KeyEventArgs)
        OpenOrderEntry(Math.Max(gintCurrentSegment, CInt(SELRANEX_EQUITY_VALUE)), BUY_VALUE)
    End Sub

    Public Sub CMSellOrder(ByVal e As KeyEventArgs)
        OpenOrderEntry(Math.Max(gintCurrentSegment, CInt(SELRANEX_EQUITY_VALUE)), SELL_VALUE)
    End Sub

    Public Sub FNOBuyOrder(ByVal e As KeyEventArgs)
        OpenOrderEntry(SELRANEX_DERIVATIVE_VALUE, BUY_VALUE)
    End Sub

    Public Sub FNOSellOrder(ByVal e As KeyEventArgs)
        OpenOrderEntry(SELRANEX_DERIVATIVE_VALUE, SELL_VALUE)
    End Sub

    Public Sub CommoditiesBuyOrder(ByVal e As KeyEventArgs)
        OpenOrderEntry(SELRANEX_COMMODITIES_VALUE, BUY_VALUE)
    End Sub

    Public Sub CommoditiesSellOrder(ByVal e As KeyEventArgs)
        OpenOrderEntry(SELRANEX_COMMODITIES_VALUE, SELL_VALUE)
    End Sub

    Public Sub CurrencyBuyOrder(ByVal e As KeyEventArgs)
        OpenOrderEntry(SELRANEX_CURRENCY_VALUE, BUY_VALUE)
    End Sub

    Public Sub CurrencySellOrder(ByVal e As KeyEventArgs)
        OpenOrderEntry(SELRANEX_CURRENCY_VALUE, SELL_VALUE)
    End Sub

    ''' <summary>
    ''' Opens the floating order window (kept in gfrmFloatingOrder, owned by this window) with an
    ''' order for the contract selected in the market watch, or an empty one of the segment.
    ''' </summary>
    Private Sub OpenOrderEntry(ByVal pintSegment As Integer, ByVal pstrBuySell As String)
        Dim lobjOrders As ArrayList
        If pintSegment = SELRANEX_EQUITY_VALUE Then
            Dim lstrExchange As String = If(gobjUtilityEMS IsNot Nothing, gobjUtilityEMS.GetExchangeId(gstrCMExchange), gstrCMExchange)
            lobjOrders = GetCurrentlySelectedScript(glngCMToken & "^" & lstrExchange & "^" & pintSegment, If(pstrBuySell = BUY_VALUE, 1, 2), 0, True, "", False)
        Else
            Dim lstrExchange As String = If(gobjUtilityEMS IsNot Nothing, gobjUtilityEMS.GetExchangeId(gstrFNOExchange), gstrFNOExchange)
            lobjOrders = GetCurrentlySelectedScript(glngFNOToken & "^" & lstrExchange & "^" & pintSegment, If(pstrBuySell = BUY_VALUE, 1, 2), 0, False, "", False)
        End If
        If gfrmFloatingOrder Is Nothing OrElse gfrmFloatingOrder.IsDisposed Then
            gfrmFloatingOrder = New frmFloatingOrder
            Me.AddOwnedForm(gfrmFloatingOrder)
            gfrmFloatingOrder.SetMaxScreenBounds = gfrmFloatingOrder.ctlBuySellControl.Width
            gfrmFloatingOrder.Show()
        End If
        If lobjOrders.Count = 0 Then
            ' No contract picked: an empty row of the segment on the default exchange (Tools > Default Exchange).
            Dim lobjEmpty As OrderEntry.OrderInfo = If(pintSegment = SELRANEX_EQUITY_VALUE, New OrderEntry.CashOrderInfo, CType(New OrderEntry.DerivativesOrderInfo, OrderEntry.OrderInfo))
            lobjEmpty.Exchange = gstrDefaultExchange
            lobjEmpty.Market = CStr(pintSegment)
            lobjEmpty.BuySellIndicator = pstrBuySell
            lobjOrders.Add(lobjEmpty)
        End If
        gfrmFloatingOrder.Addorder(lobjOrders)
    End Sub

    ''' <summary>
    ''' The order of the contract named by the key ("token^exchangeId^marketId"): a cash order for
    ''' the equity market, a derivatives order otherwise; pintTransaction 1 is buy, 2 sell.
    ''' Returns an empty list when the contract isn't in the masters. The futures row's expiry
    ''' change passes its key again in place of a back-office id; that sets none.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(ByVal pstrKey As String, ByVal pintTransaction As Integer, ByVal plngVolume As Long, ByVal pblnCash As Boolean, ByVal pstrBackOfficeId As String, ByVal pblnSquareOff As Boolean) As ArrayList
        Dim lobjOrders As New ArrayList
        Try
            Dim lstrParts() As String = pstrKey.Split("^"c)
            If lstrParts.Length < 3 OrElse Not IsNumeric(lstrParts(0)) OrElse Not IsNumeric(lstrParts(1)) OrElse Not IsNumeric(lstrParts(2)) Then Return lobjOrders
            Dim lintExchange As Integer = CInt(lstrParts(1)), lintMarket As Integer = CInt(lstrParts(2))
            Dim llngToken As Long = CLng(lstrParts(0))
            Dim lstrBuySell As String = If(pintTransaction = 2, SELL_VALUE, BUY_VALUE)
            If lintMarket = SELRANEX_EQUITY_VALUE OrElse pblnCash Then
                Dim lobjScript As Utilities.SecurityBase = gobjBusinessLogic.ScriptDetails.GetScript(lintExchange, llngToken, lintMarket)
                If lobjScript Is Nothing Then Return lobjOrders
                Dim lobjOrder As New OrderEntry.CashOrderInfo
                lobjOrder.Exchange = CStr(lintExchange)
                lobjOrder.Market = CStr(lintMarket)
                lobjOrder.SecurityInfo = lobjScript
                lobjOrder.Token = lobjScript.Id
                lobjOrder.Symbol = lobjScript.Symbol
                lobjOrder.Series = lobjScript.Series
                lobjOrder.BuySellIndicator = lstrBuySell
                If plngVolume > 0 Then lobjOrder.Volume = CStr(plngVolume)
                If pstrBackOfficeId.Length > 0 Then lobjOrder.BackOfficeId = pstrBackOfficeId
                lobjOrders.Add(lobjOrder)
            Else
                Dim lobjContract As Utilities.ContractBase = gobjBusinessLogic.ScriptDetails.GetScript(lintExchange, llngToken, lintMarket)
                If lobjContract Is Nothing Then Return lobjOrders
                Dim lobjOrder As New OrderEntry.DerivativesOrderInfo
                lobjOrder.Exchange = CStr(lintExchange)
                lobjOrder.Market = CStr(lintMarket)
                lobjOrder.ContractInfo = lobjContract
                lobjOrder.Token = llngToken
                lobjOrder.BuySellIndicator = lstrBuySell
                If plngVolume > 0 Then lobjOrder.Volume = CStr(plngVolume)
                If pstrBackOfficeId.Length > 0 AndAlso pstrBackOfficeId <> pstrKey Then lobjOrder.BackOfficeId = pstrBackOfficeId
                lobjOrders.Add(lobjOrder)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetCurrentlySelectedScript : " & ex.Message)
        End Try
        Return lobjOrders
    End Function

    ''' <summary>The buy (1) or sell (2) price of the selected row of the active market watch.</summary>
    Public Function GetCurrentlySelectedScriptPrice(ByVal pstrKey As String, ByVal pintSide As Integer) As String
        If gfrmActiveMarketWatch Is Nothing OrElse gfrmActiveMarketWatch.IsDisposed Then Return "0"
        Return gfrmActiveMarketWatch.GetPrice(If(pintSide = 1, "BUY", "SELL"), "", pstrKey)
    End Function

    ''' <summary>The last traded price of the selected row of the active market watch, for the protection-percentage check.</summary>
    Public Function getLTPForProtectionPercn(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrLegId As String) As Double
        If gfrmActiveMarketWatch Is Nothing OrElse gfrmActiveMarketWatch.IsDisposed Then Return 0
        Dim lstrLTP As String = gfrmActiveMarketWatch.GetLTP("", pstrToken & "^" & pstrExchange & "^" & pstrMarket)
        Dim ldblLTP As Double
        Double.TryParse(lstrLTP, ldblLTP)
        Return ldblLTP
    End Function

#End Region

#Region "Keys"

    Public Sub frmMDI_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.Handled Then Return
        If Me.Menu Is Nothing AndAlso e.KeyCode = Keys.Menu Then
            Me.Menu = mnuMain
            e.Handled = True
        ElseIf CallKeyMappedFunction(e) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the menu command bound to the key in the user's key map (for the screen, else for this
    ''' window). Returns True when a command ran.
    ''' </summary>
    Public Function CallKeyMappedFunction(ByVal e As KeyEventArgs, Optional ByVal pfrmCalledFrom As Form = Nothing) As Boolean
        If gobjKeyMapController Is Nothing OrElse e Is Nothing Then Return False
        Dim lobjMapping As KeyMaps.FormKeyMapping = Nothing
        If pfrmCalledFrom IsNot Nothing Then lobjMapping = gobjKeyMapController.GetFormKeyCombination(pfrmCalledFrom.Name, CInt(e.KeyData))
        If lobjMapping Is Nothing Then lobjMapping = gobjKeyMapController.GetFormKeyCombination(Me.Name, CInt(e.KeyData))
        If lobjMapping Is Nothing Then Return False
        Dim lobjAction As KeyMaps.ActionMaster = gobjKeyMapController.ActionMasterCollection.Find(Function(a) a.ActionID = lobjMapping.ActionCode)
        If lobjAction Is Nothing Then Return False
        Dim lobjItem As MenuItem = FindMenuItem(mnuMain.MenuItems, lobjAction.Name)
        If lobjItem Is Nothing OrElse Not lobjItem.Enabled OrElse Not lobjItem.Visible Then Return False
        lobjItem.PerformClick()
        Return True
    End Function

#End Region

#Region "Local database (net position and books after a delta download)"

    ''' <summary>Writes a net-position row (message 82) to the transaction database and tells the open net-position books.</summary>
    Public Sub insertDataIntoTables(ByVal pstrData As String, ByVal pstrMessageCode As String)
        Try
            If gobjUserTransConn Is Nothing Then Return
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand = gobjUserTransConn.CreateCommand()
            lobjCommand.CommandText = "CREATE TABLE IF NOT EXISTS NetPositionMessages (MessageCode TEXT, Data TEXT, ReceivedAt TEXT)"
            lobjCommand.ExecuteNonQuery()
            lobjCommand.CommandText = "INSERT INTO NetPositionMessages (MessageCode, Data, ReceivedAt) VALUES (@Code, @Data, @ReceivedAt)"
            For Each lobjValue As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {{"@Code", pstrMessageCode}, {"@Data", pstrData}, {"@ReceivedAt", Date.Now.ToString("yyyy-MM-dd HH:mm:ss")}}
                Dim lobjParameter As Data.Common.DbParameter = lobjCommand.CreateParameter()
                lobjParameter.ParameterName = lobjValue.Key
                lobjParameter.Value = lobjValue.Value
                lobjCommand.Parameters.Add(lobjParameter)
            Next
            lobjCommand.ExecuteNonQuery()
        Catch ex As Exception
            Logger.WriteLog("Error in insertDataIntoTables : " & ex.Message)
        End Try
        RaiseEvent RefreshNetPositionBookAfterPartialDownload()
    End Sub

    ''' <summary>Queues a net-position row; the interactive pump writes the queue.</summary>
    Public Sub addDataIntoNetPosInsertQue(ByVal pstrData As String)
        mobjNetPosInsertQueue.Enqueue(pstrData)
    End Sub

    Private Sub WriteNetPosInsertQueue()
        While mobjNetPosInsertQueue.Count > 0
            insertDataIntoTables(CStr(mobjNetPosInsertQueue.Dequeue()), "82")
        End While
    End Sub

    Public Sub RaiseBooksRefreshAfterPartialDownload()
        RaiseEvent RefreshTradeBookAfterPartialDownload()
        RaiseEvent RefreshNetPositionBookAfterPartialDownload()
        RaiseEvent RefreshActivityLogAfterPartialDownload()
    End Sub

    ''' <summary>Copies the SQLite database of the user into the SQL Express one (where SQL Express is configured).</summary>
    Public Sub CopyDataBases(ByVal pstrExpressName As String, ByVal pstrSQLiteName As String, ByRef pobjExpressConn As SqlClient.SqlConnection, ByVal pblnGlobal As Boolean, ByVal plngUserId As Long, ByVal pblnOverwrite As Boolean)
        Try
            If pobjExpressConn Is Nothing Then Utilities.LocalDbUtilitySQL.OpenDatabase(pobjExpressConn, pstrExpressName, "")
            Dim lobjSource As Finisar.SQLite.SQLiteConnection = Nothing
            If pblnGlobal Then
                Utilities.LocalDbUtility.OpenDatabase(lobjSource, pstrSQLiteName, False)
            Else
                Utilities.LocalDbUtility.OpenUserSpecificDatabase(lobjSource, plngUserId, pstrSQLiteName, False)
            End If
            Dim lobjTables As New List(Of String)
            Dim lobjList As Finisar.SQLite.SQLiteCommand = lobjSource.CreateCommand()
            lobjList.CommandText = "SELECT name FROM sqlite_master WHERE type = 'table'"
            Dim lobjReader As Finisar.SQLite.SQLiteDataReader = lobjList.ExecuteReader()
            While lobjReader.Read()
                lobjTables.Add(lobjReader.GetString(0))
            End While
            lobjReader.Close()
            For Each lstrTable As String In lobjTables
                Dim lobjRows As New DataTable
                Dim lobjSelect As Finisar.SQLite.SQLiteCommand = lobjSource.CreateCommand()
                lobjSelect.CommandText = "SELECT * FROM [" & lstrTable.Replace("]", "]]") & "]"
                lobjRows.Load(lobjSelect.ExecuteReader())
                If pblnOverwrite Then
                    Using lobjDelete As New SqlClient.SqlCommand("DELETE FROM [" & lstrTable.Replace("]", "]]") & "]", pobjExpressConn)
                        lobjDelete.ExecuteNonQuery()
                    End Using
                End If
                Using lobjCopy As New SqlClient.SqlBulkCopy(pobjExpressConn)
                    lobjCopy.DestinationTableName = "[" & lstrTable.Replace("]", "]]") & "]"
                    lobjCopy.WriteToServer(lobjRows)
                End Using
            Next
            lobjSource.Close()
        Catch ex As Exception
            Logger.WriteLog("Error in CopyDataBases : " & ex.Message)
        End Try
    End Sub

#End Region

End Class
