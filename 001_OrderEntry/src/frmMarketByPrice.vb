Imports System.Threading
Imports GUI
Imports Infrastructure
Imports RecordSplitter
Imports Constants

''' <summary>
''' Market depth (market by price) of one contract: the five best bids and offers with their
''' quantities and order counts, last trade and day figures. A contract is given as
''' "market||token||exchange"; the window subscribes it (OPENMBP), takes a snapshot from the
''' GetMarketByPrice servlet and then follows the market-by-price broadcasts (code 60) handed to
''' UpdateMBP.
''' </summary>
Public Class frmMarketByPrice

#Region "Declarations"

    ''' <summary>
    ''' Field positions in a market-by-price broadcast (code 60). Ten levels of quantity, price and
    ''' number of orders follow the last-trade figures: five bids, then five offers.
    ''' </summary>
    Private Enum MBPField
        MESSAGECODE = 0
        TIME = 1
        EXCHANGE = 2
        MARKET = 3
        TOKEN = 4
        VOLUME = 7
        LASTTRADEPRICE = 8
        NETCHANGEINDICATOR = 9
        NETCHANGE = 10
        NETCHANGEPERCENT = 11
        LASTTRADEQTY = 12
        LASTTRADETIME = 13
        AVERAGETRADEPRICE = 14
        FIRSTLEVEL = 15
        TOTALBUYQTY = 45
        TOTALSELLQTY = 46
        CLOSEPRICE = 47
        OPENPRICE = 48
        HIGHPRICE = 49
        LOWPRICE = 50
    End Enum

    Private Const LEVELS As Integer = 5
    ''' <summary>
    ''' A GetMarketByPrice snapshot row carries the broadcast's fields six places further on (last
    ''' traded price at 14, high and low at 55 and 56), in the first data record after the headers.
    ''' </summary>
    Private Const SNAPSHOT_OFFSET As Integer = 6
    Private Const SNAPSHOT_ROW As Integer = 5

    Private Delegate Sub DataUpdate(ByVal pstrFields() As String, ByVal pintOffset As Integer)

    ''' <summary>Shown without the day figures panel (user setting MBPConcise).</summary>
    Public Shared ShowConciseMBP As Boolean
    ''' <summary>The depth grid is drawn without lines (user setting MBPHideGridLines).</summary>
    Public Shared HideGridLines As Boolean

    ''' <summary>The contract shown, "market||token||exchange"; empty when none.</summary>
    Private mstrTokenString As String = ""
    Private mblnLoadCompleted As Boolean
    ''' <summary>A snapshot that arrived before the window had a handle; shown on Load.</summary>
    Private mstrPendingSnapshot() As String
    ''' <summary>The masters' entry of the contract shown (set with its title), which each depth hands to the grab analysis.</summary>
    Private mobjScript As Utilities.IScript

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        For lintLevel As Integer = 1 To LEVELS
            lvwDepth.Items.Add(New ListViewItem(New String() {"", "", "", "", "", ""}))
        Next
        lvwDepth.Items.Add(New ListViewItem(New String() {"Total", "", "", "", "", ""}))
    End Sub

#End Region

#Region "Properties"

    Public Property TokenString() As String
        Get
            Return mstrTokenString
        End Get
        Set(ByVal value As String)
            mstrTokenString = value
        End Set
    End Property

#End Region

#Region "Form Events"

    Private Sub frmMarketByPrice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gfrmPopupWinColl IsNot Nothing Then
            If gfrmPopupWinColl.Contains(Me.Name) Then gfrmPopupWinColl.Remove(Me.Name)
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If
        ApplySettings()
        If mstrPendingSnapshot IsNot Nothing Then
            ShowValues(mstrPendingSnapshot, SNAPSHOT_OFFSET)
            mstrPendingSnapshot = Nothing
        End If
        mblnLoadCompleted = True
    End Sub

    Private Sub frmMarketByPrice_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        gstrActivePopupWin = "frmMarketByPrice"
        ApplySettings()
    End Sub

    Private Sub frmMarketByPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the window; other keys go on to the main window's key map, as an owned window's keys don't reach its preview.
        If e.KeyCode = Keys.Escape Then Me.Close() Else gfrmMDIMain.frmMDI_KeyDown(sender, e)
    End Sub

    ''' <summary>
    ''' Closing unsubscribes the contract; a close by the user only hides the window, so the
    ''' shared instance can be shown again for another contract.
    ''' </summary>
    Private Sub frmMarketByPrice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If mstrTokenString.Length > 0 Then SendSubscription(False, mstrTokenString)
        Catch ex As Exception
            Logger.WriteLog("frmMarketByPrice.Closing : " & ex.Message)
        End Try
        mstrTokenString = ""
        mobjScript = Nothing
        ClearValues()
        If gfrmSwitchPopupWinColl IsNot Nothing Then gfrmSwitchPopupWinColl.Remove(Me)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Shows the contract of pstrTokenString ("market||token||exchange"; a second "~" part is
    ''' ignored): the previous contract is unsubscribed, the new one subscribed and a snapshot
    ''' fetched.
    ''' </summary>
    Public Sub UpdateMBPUsingTokenString(ByVal pstrTokenString As String, Optional ByVal pblnByPassToggle As Boolean = False, Optional ByVal pblnRightSideServletCall As Boolean = False, Optional ByVal pblnCalledByF6 As Boolean = False)
        Dim lstrParts() As String
        Dim lstrNewToken As String
        Try
            If String.IsNullOrEmpty(pstrTokenString) OrElse pstrTokenString.Trim.Length = 0 Then Exit Sub
            lstrNewToken = pstrTokenString.Split("~"c)(0).Trim
            lstrParts = lstrNewToken.Split("|"c)
            If lstrParts.Length < 5 OrElse lstrParts(0).Trim.Length = 0 OrElse lstrParts(2).Trim.Length = 0 OrElse lstrParts(4).Trim.Length = 0 Then Exit Sub
            If Not gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(lstrParts(4))) Then Exit Sub

            If lstrNewToken <> mstrTokenString Then
                If mstrTokenString.Length > 0 Then SendSubscription(False, mstrTokenString)
                ClearValues()
                mstrTokenString = lstrNewToken
                SendSubscription(True, mstrTokenString)
            End If
            Me.MyText = "Market Depth - " & GetTitle(lstrParts)
            GetSnapshot(lstrParts(0), gobjUtilityEMS.GetExchangeId(lstrParts(4)), lstrParts(2))
        Catch ex As Exception
            Logger.WriteLog("frmMarketByPrice.UpdateMBPUsingTokenString : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Applies a market-by-price broadcast (code 60) of the contract shown; others are ignored.
    ''' May be called from a receiving thread.
    ''' </summary>
    Public Sub UpdateMBP(ByVal pstrMBPmsg As String)
        If Not mblnLoadCompleted OrElse mstrTokenString.Length = 0 OrElse String.IsNullOrEmpty(pstrMBPmsg) Then Exit Sub
        Try
            Dim lstrFields() As String = pstrMBPmsg.Split("|"c)
            If lstrFields.Length <= MBPField.LOWPRICE OrElse lstrFields(MBPField.MESSAGECODE) <> MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then Exit Sub
            If Not Is_ScripPresent(CInt(Val(lstrFields(MBPField.EXCHANGE))), CInt(Val(lstrFields(MBPField.MARKET))), CInt(Val(lstrFields(MBPField.TOKEN)))) Then Exit Sub
            ShowFields(lstrFields, 0)
        Catch ex As Exception
            Logger.WriteLog("frmMarketByPrice.UpdateMBP : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True when the window shows the contract of this exchange, market and token.
    ''' </summary>
    Public Function Is_ScripPresent(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, ByVal pintToken As Integer) As Boolean
        If String.IsNullOrEmpty(mstrTokenString) Then Return False
        Dim lstrParts() As String = mstrTokenString.Split("|"c)
        If lstrParts.Length < 5 Then Return False
        Return lstrParts(0).Trim = CStr(pintMarketID) AndAlso lstrParts(2).Trim = CStr(pintToken) AndAlso gobjUtilityEMS.GetExchangeId(lstrParts(4)) = CStr(pintExchangeID)
    End Function

    ''' <summary>
    ''' The OPENMBP (or CLOSEMBP) message for the contract shown, or for pstrTokenString when one is
    ''' given; "" when there is none.
    ''' </summary>
    Public Function GetMessageString(ByVal pblnOpen As Boolean, ByVal pstrTokenString As String) As String
        If String.IsNullOrEmpty(pstrTokenString) Then pstrTokenString = mstrTokenString
        If String.IsNullOrEmpty(pstrTokenString) Then Return ""
        Return GetMBPMessageString(MBPMessageCalledFrom.MBP, pblnOpen, pstrTokenString)
    End Function

#End Region

#Region "Private Methods"

    Private Sub SendSubscription(ByVal pblnOpen As Boolean, ByVal pstrTokenString As String)
        Dim lstrMessage As String = GetMessageString(pblnOpen, pstrTokenString)
        If Not String.IsNullOrWhiteSpace(lstrMessage) Then SendMessagesOverSocket(lstrMessage)
    End Sub

    ''' <summary>
    ''' Fetches the current depth from the server on a worker thread; the reply is shown when it is
    ''' a success and the window still shows the same contract.
    ''' </summary>
    Private Sub GetSnapshot(ByVal pstrMarket As String, ByVal pstrExchange As String, ByVal pstrToken As String)
        Dim lstrTokenString As String = mstrTokenString
        Dim lobjThread As New Thread(Sub()
                                         Try
                                             Dim lstrNames(4), lstrValues(4) As String
                                             lstrNames(0) = "marketbypricesegment"
                                             lstrValues(0) = pstrMarket
                                             lstrNames(1) = "marketbypricesource"
                                             lstrValues(1) = pstrExchange
                                             lstrNames(2) = "marketbypricetoken"
                                             lstrValues(2) = pstrToken
                                             Dim lobjRH As New RecordHelper(GetDataFromServer("GetMarketByPrice", lstrNames, lstrValues, False, Nothing, False, ""))
                                             If lobjRH.getField(0, 0) <> General.SUCCESS_FLAG OrElse lobjRH.numberOfRecords <= SNAPSHOT_ROW Then Exit Sub
                                             If lstrTokenString <> mstrTokenString OrElse Me.IsDisposed Then Exit Sub
                                             If Me.IsHandleCreated Then
                                                 Me.BeginInvoke(New DataUpdate(AddressOf ShowValues), New Object() {lobjRH.getRecord(SNAPSHOT_ROW), SNAPSHOT_OFFSET})
                                             Else
                                                 mstrPendingSnapshot = lobjRH.getRecord(SNAPSHOT_ROW)
                                             End If
                                         Catch ex As Exception
                                             Logger.WriteLog("frmMarketByPrice.GetSnapshot : " & ex.Message)
                                         End Try
                                     End Sub)
        lobjThread.IsBackground = True
        lobjThread.Start()
    End Sub

    Private Sub ShowFields(ByVal pstrFields() As String, ByVal pintOffset As Integer)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New DataUpdate(AddressOf ShowValues), New Object() {pstrFields, pintOffset})
        Else
            ShowValues(pstrFields, pintOffset)
        End If
    End Sub

    ''' <summary>
    ''' Puts the depth levels and day figures of one record on screen; pintOffset is where the
    ''' broadcast's field 0 sits in the record.
    ''' </summary>
    Private Sub ShowValues(ByVal pstrFields() As String, ByVal pintOffset As Integer)
        Try
            Dim lfnField As Func(Of Integer, String) = Function(pintField As Integer) If(pintField + pintOffset < pstrFields.Length, pstrFields(pintField + pintOffset).Trim, "")
            ' Each level's quantity and price, for the grab analysis.
            Dim ldblBids(LEVELS - 1, 1), ldblAsks(LEVELS - 1, 1) As Double
            For lintLevel As Integer = 0 To LEVELS - 1
                Dim lintBid As Integer = MBPField.FIRSTLEVEL + lintLevel * 3
                Dim lintAsk As Integer = MBPField.FIRSTLEVEL + (LEVELS + lintLevel) * 3
                Dim lobjItem As ListViewItem = lvwDepth.Items(lintLevel)
                lobjItem.SubItems(0).Text = lfnField(lintBid + 2)
                lobjItem.SubItems(1).Text = lfnField(lintBid)
                lobjItem.SubItems(2).Text = lfnField(lintBid + 1)
                lobjItem.SubItems(3).Text = lfnField(lintAsk + 1)
                lobjItem.SubItems(4).Text = lfnField(lintAsk)
                lobjItem.SubItems(5).Text = lfnField(lintAsk + 2)
                ldblBids(lintLevel, 0) = Val(lfnField(lintBid)) : ldblBids(lintLevel, 1) = Val(lfnField(lintBid + 1))
                ldblAsks(lintLevel, 0) = Val(lfnField(lintAsk)) : ldblAsks(lintLevel, 1) = Val(lfnField(lintAsk + 1))
            Next
            If gfrmGabAnalysis IsNot Nothing AndAlso Not gfrmGabAnalysis.IsDisposed AndAlso gfrmGabAnalysis.Visible Then
                gfrmGabAnalysis.UpdateData(ldblBids, ldblAsks, mobjScript)
            End If
            lvwDepth.Items(LEVELS).SubItems(1).Text = lfnField(MBPField.TOTALBUYQTY)
            lvwDepth.Items(LEVELS).SubItems(4).Text = lfnField(MBPField.TOTALSELLQTY)
            lblLTPValue.Text = lfnField(MBPField.LASTTRADEPRICE)
            lblLTQValue.Text = lfnField(MBPField.LASTTRADEQTY)
            lblLTTValue.Text = lfnField(MBPField.LASTTRADETIME)
            lblATPValue.Text = lfnField(MBPField.AVERAGETRADEPRICE)
            lblVolumeValue.Text = lfnField(MBPField.VOLUME)
            lblChangeValue.Text = lfnField(MBPField.NETCHANGEINDICATOR) & lfnField(MBPField.NETCHANGE) & " (" & lfnField(MBPField.NETCHANGEPERCENT) & "%)"
            lblOpenValue.Text = lfnField(MBPField.OPENPRICE)
            lblHighValue.Text = lfnField(MBPField.HIGHPRICE)
            lblLowValue.Text = lfnField(MBPField.LOWPRICE)
            lblCloseValue.Text = lfnField(MBPField.CLOSEPRICE)
            If lfnField(MBPField.NETCHANGEINDICATOR) = "-" Then
                lblChangeValue.ForeColor = Color.Red
            Else
                lblChangeValue.ForeColor = Color.Blue
            End If
        Catch ex As Exception
            Logger.WriteLog("frmMarketByPrice.ShowValues : " & ex.Message)
        End Try
    End Sub

    Private Sub ClearValues()
        For Each lobjItem As ListViewItem In lvwDepth.Items
            For lintIndex As Integer = 0 To lobjItem.SubItems.Count - 1
                If lobjItem.Index < LEVELS OrElse lintIndex > 0 Then lobjItem.SubItems(lintIndex).Text = ""
            Next
        Next
        For Each lobjLabel As Label In New Label() {lblLTPValue, lblLTQValue, lblLTTValue, lblATPValue, lblVolumeValue, lblChangeValue, lblOpenValue, lblHighValue, lblLowValue, lblCloseValue}
            lobjLabel.Text = ""
        Next
    End Sub

    ''' <summary>The title of the contract shown, whose masters' entry it keeps in mobjScript.</summary>
    Private Function GetTitle(ByVal pstrParts() As String) As String
        mobjScript = Nothing
        Try
            mobjScript = gobjUtilityScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(pstrParts(4))), CLng(pstrParts(2)), CInt(pstrParts(0)))
            If mobjScript IsNot Nothing Then Return pstrParts(4) & " " & mobjScript.Symbol
        Catch ex As Exception
            Logger.WriteLog("frmMarketByPrice.GetTitle : " & ex.Message)
        End Try
        Return pstrParts(4) & " " & pstrParts(2)
    End Function

    Private Sub ApplySettings()
        pnlDetails.Visible = Not ShowConciseMBP
        lvwDepth.GridLines = Not HideGridLines
    End Sub

#End Region

End Class
