' Lets the user pick and open market watches from tabs: user-defined lists, index and industry
' lists filtered by exchange, server-built predefined lists such as top gainers, and option chains
' built from a symbol plus an expiry or a strike. User-defined lists come from a local
' MarketWatchController when gblnMarketWatchLocal is set, or else from server calls through
' GetDataFromServer. Those calls take parallel name and value arrays and return a record that
' RecordHelper reads, where ResponseCode 0 means success. Saved lists open through
' OpenMarketWatch, which reuses or creates frmMultiLegMW windows tracked in the shared
' gfrmMarketWatch list, while predefined lists and option chains fill mobjScripColl and hand it to
' a TemporaryMW. Create, delete and import keep gobjMarketWatchColl and gintNumberOfMarketWatch in
' step and refill the combos of any open frmMasters or frmMultipleMW.
Imports RecordSplitter
Imports RecordSplitter.RecordHelper
Imports Utilities.UtilitiesHelper
Imports LDB.LocalMarketWatch
Imports Infrastructure
Imports Constants
Imports Constants.General
Imports CommonDialog
Imports cmpMessageBox = CommonDialog

''' <summary>
''' Most open, edit and create paths close this form once they hand off to another window, so it
''' does not stay open as a launcher.
''' </summary>
Public Class frmListMarketWatch

#Region "private variables"

    ''' <summary>
    ''' Positions of the exchange and market entries in the request arrays built by
    ''' OpenPreDefinedMarketWatch.
    ''' </summary>
    Private Enum Parameters
        ExchangeId
        Market
        SIZE
    End Enum

    ''' <summary>
    ''' Positions of the back-office and login entries for the My Stocks request; they share slots 0
    ''' and 1 with Parameters.
    ''' </summary>
    Public Enum UserStock
        BackOfficeId
        LoginId
        SIZE
    End Enum

    ''' <summary>
    ''' Only BackOfficeId and size are read in this form. BackOfficeId is slot 0 of the delete
    ''' request, and size (6) sizes the formula arrays in GetFormulaIdForUser: size - 2 gives
    ''' ReDim(4), five slots, and size gives ReDim(6), seven slots.
    ''' </summary>
    Public Enum SaveParameters
        BackOfficeId
        FormulaName
        Formula
        NoOfLegs
        Rowstate
        FormulaId
        size
    End Enum

    ''' <summary>
    ''' Created only by FillMarketWatchCombo in local mode; cmdDelete's local branch calls it
    ''' directly and relies on the fill at load having created it.
    ''' </summary>
    Private mobjMWController As MarketWatchController
    ''' <summary>
    ''' Exchange and market ids for the option-chain tab. mintExchangeId is set by
    ''' cboOExchange_SelectedIndexChanged and mintMarketId by cboOMarket_SelectedIndexChanged, and
    ''' the symbol, expiry, strike and open handlers all read both.
    ''' </summary>
    Private mintExchangeId As Integer
    Private mintMarketId As Integer
    ''' <summary>
    ''' Holds the TemporaryMW created by the last successful predefined or option-chain open.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Scripts for the temporary market watch; PopulateScripColl replaces it with a new collection,
    ''' and the feed and option-chain paths assign it directly.
    ''' </summary>
    Private mobjScripColl As Utilities.ScriptCollection
    ''' <summary>
    ''' Set from the add response in ImportMarketWatch; the import's own checks use a separate local
    ''' RecordHelper.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
#End Region

    ''' <summary>
    ''' Fills every exchange and market combo before Load runs, so the handlers raised by later
    ''' selections in FillMarketWatchCombo find items to work on.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillExchangeCombo(cboOExchange, False)
        ' ZALVITRO is always added and NSE only when valid, so index 0 always exists for
        ' FillMarketWatchCombo.
        cboIndicesExchange.Items.Add("ZALVITRO")

        ' The second entry is added only when EX_NSE_VALUE passes IsValidExchange; the same check
        ' guards the industries combo below.
        If gobjUtilityEMS.IsValidExchange(EX_NSE_VALUE) = True Then
            cboIndicesExchange.Items.Add("NSE")
        End If
        cboIndustriesExchange.Items.Add("ZALVITRO")

        If gobjUtilityEMS.IsValidExchange(EX_NSE_VALUE) = True Then
            cboIndustriesExchange.Items.Add("NSE")
        End If

        ' Both market combos get the full market list; the option tab's list is trimmed later in
        ' cboOExchange_SelectedIndexChanged.
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.FillMarketCombo(cboOMarket, False)
        ' Indices offer only the equity market; cboIndicesMarket_SelectedIndexChanged filters
        ' against SELRANEX_EQUITY_VALUE whatever this combo shows.
        cboIndicesMarket.Items.Add("Equity")

        ' Both exchange combos start on gstrDefaultExchange, which the predefined lists and the
        ' option tab use until the user changes it.
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        gobjUtilityEMS.SetExchangeId(cboOExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    Private Sub frmListMarketWatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmListMarketWatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Open and save-default start disabled; FillMarketWatchCombo enables Open when user lists
        ' exist, and chkSetDefault_CheckedChanged enables save.
        cmdOpen.Enabled = False
        btnSaveDefaultMW.Enabled = False
        chkSetDefault.Checked = False
        Dim blnNowModel As Boolean

        Dim appSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        ' AppSettingsReader.GetValue throws when the NowModel key is missing, so the configuration
        ' must define it; here its value only shows or hides the feed button.
        blnNowModel = CType(appSettings.GetValue("NowModel", GetType(System.Boolean)), Boolean)

        btnReaturesFeed.Visible = blnNowModel
        ' Called directly with Nothing arguments to size the form and show or hide the default
        ' controls for the tab selected at start.
        tbMarketwatch_SelectedIndexChanged(Nothing, Nothing)

        ' A tab is removed only when its collection exists and is empty; a Nothing collection
        ' leaves the tab in place. FillMarketWatchCombo runs after this because it fills only the
        ' tabs still present.
        If gobjIndexMarketWatchColl IsNot Nothing AndAlso gobjIndexMarketWatchColl.Count = 0 Then
            tbMarketwatch.Controls.Remove(tapIndex)
        End If

        If gobjIndustrialMarketWatchColl IsNot Nothing AndAlso gobjIndustrialMarketWatchColl.Count = 0 Then
            tbMarketwatch.Controls.Remove(tapIndustries)
        End If

        FillMarketWatchCombo()
    End Sub

    ''' <summary>
    ''' Rebuilds every list on the form and selects first items. It runs at load and again after a
    ''' delete, and each list is cleared first so a second call does not duplicate items.
    ''' </summary>
    Private Sub FillMarketWatchCombo()

        Dim count As Integer
        If Not IsNothing(cmbMarketWatch) Then
            cmbMarketWatch.Items.Clear()
        End If

        ' Local mode builds a fresh controller on each call, so mobjMWController reflects the
        ' store as of the last fill.
        If gblnMarketWatchLocal Then
            mobjMWController = New MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, 0)
            GetLDBMarketWatchDetails()
        Else
            cmbMarketWatch.Items.Clear()

            ' count advances for every entry, not only user-defined ones, so only the first
            ' gintNumberOfMarketWatch entries are considered. With a limit of 3 and entries typed
            ' fixed, user, user, user, the fourth entry is never reached and two items appear.
            For Each objMarketWatch As MarketWatch In gobjMarketWatchColl
                count += 1
                If count <= gintNumberOfMarketWatch Then
                    If objMarketWatch.Type = MarketWatch.MWType.UserDefined Then
                        cmbMarketWatch.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))

                    End If
                End If
            Next

            ' Sorting reorders the items, so the index 0 selected below is the alphabetically
            ' first name, not the first entry in the collection.
            cmbMarketWatch.Sorted = True

        End If

        ' This unfiltered fill is replaced when cboIndicesExchange.SelectedIndex changes below.
        If tbMarketwatch.Controls.Contains(tapIndex) = True Then
            cboIndices.Items.Clear()
            If gobjIndexMarketWatchColl IsNot Nothing Then
                For Each objMarketWatch As MarketWatch In gobjIndexMarketWatchColl
                    cboIndices.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                Next
            End If

            cboIndices.Sorted = True

        End If

        If tbMarketwatch.Controls.Contains(tapIndustries) = True Then
            cboIndustries.Items.Clear()
            ' Calling the exchange handler refills cboIndustriesMarket and then the industries
            ' list for the exchange currently selected.
            cboIndustriesExchange_SelectedIndexChanged(Nothing, Nothing)
        End If

        If cmbMarketWatch.Items.Count > 0 Then
            cmdOpen.Enabled = True
        End If

        ' cboIndicesExchange always holds "ZALVITRO", so index 0 exists. When the index changes, as on
        ' first load, SelectedIndexChanged rebuilds cboIndices with only that exchange's equity
        ' lists, replacing the unfiltered list filled above.
        cboIndicesExchange.SelectedIndex = 0
        ' Setting the industries exchange to 0 rebuilds cboIndustries through its handler when the
        ' index changes, the same way as for indices above.
        cboIndustriesExchange.SelectedIndex = 0
        If cmbMarketWatch.Items.Count > 0 Then
            ' Selecting an item raises ComboBoxes_SelectedIndexChanged, which ticks chkSetDefault
            ' when that item is the stored default.
            cmbMarketWatch.SelectedIndex = 0
        End If
        If cboIndices.Items.Count > 0 Then
            cboIndices.SelectedIndex = 0
        End If


        If cboIndustries.Items.Count > 0 Then
            cboIndustries.SelectedIndex = 0
        End If


    End Sub

    ''' <summary>
    ''' Passes the selected id to the editor and subscribes MarketWatchUpdated so the open window
    ''' for that id refreshes after edits. This form closes before the editor is shown modally; the
    ''' handler only reads the shared gfrmMarketWatch list, so it does not depend on this form being
    ''' open.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim objMaintainArbMW As frmMaintainArbritrageMarketWatch
        Dim objProgramSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        If cmbMarketWatch.SelectedIndex >= 0 Then
            objMaintainArbMW = New frmMaintainArbritrageMarketWatch
            objMaintainArbMW.MarketWatchId = CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId
            AddHandler objMaintainArbMW.MarketWatchUpdated, AddressOf MarketWatchUpdated
            Me.Close()
            objMaintainArbMW.ShowDialog()
        Else
            cmpMessageBox.MyMessage.Show("Please select the MarketWatch to be edited", gstrMyTitle, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes only the first live window whose MarketWatchId matches; Nothing and disposed
    ''' entries are skipped, and no match does nothing.
    ''' </summary>
    Private Sub MarketWatchUpdated(ByVal pintMarketWatchId As Integer)
        Dim count As Integer
        For count = 0 To gfrmMarketWatch.Count - 1
            If Not (gfrmMarketWatch(count) Is Nothing) Then

                If Not (gfrmMarketWatch(count).IsDisposed) Then
                    If gfrmMarketWatch(count).MarketWatchId = pintMarketWatchId Then
                        gfrmMarketWatch(count).RefreshMe()
                        Exit For
                    End If
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Confirms, then deletes through the local controller or the server, closes the matching
    ''' window, removes the entry from gobjMarketWatchColl, lowers the count and refills the combos.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim count As Integer
        Dim objRecordHelper As RecordHelper
        Dim objCBItem As ComboBoxItem = CType(cmbMarketWatch.SelectedItem, ComboBoxItem)
        ' A selected item with a negative id is handled like no selection.
        If objCBItem IsNot Nothing AndAlso objCBItem.MarketWatchId >= 0 Then
            If (cmpMessageBox.MyMessage.Show("Are you sure you want to delete MarketWatch " & objCBItem.MarketWatchName, gstrMyTitle, Me.Text, cmpMessageBox.CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes) Then
                If (gblnMarketWatchLocal) Then
                    ' The local branch reads no result from the delete; it goes straight on to
                    ' close the window and update the shared state.
                    mobjMWController.DeleteMarketWatch(CInt(objCBItem.MarketWatchId))

                    ' Here the matching window is closed and also removed from gfrmMarketWatch;
                    ' the Exit For right after RemoveAt keeps the shifted indices from being read.
                    For count = 0 To gfrmMarketWatch.Count - 1
                        If Not (gfrmMarketWatch(count) Is Nothing) Then
                            If Not (gfrmMarketWatch(count).IsDisposed) Then
                                If gfrmMarketWatch(count).MarketWatchId = objCBItem.MarketWatchId Then
                                    gfrmMarketWatch(count).Close()
                                    gfrmMarketWatch(count) = Nothing
                                    gfrmMarketWatch.RemoveAt(count)
                                    Exit For
                                End If
                            End If
                        End If
                    Next

                    gobjMarketWatchColl.Remove(CInt(objCBItem.MarketWatchId))
                    ' The count drops so cmdNew's limit check and FillMarketWatchCombo's cap both
                    ' see one list fewer.
                    gintNumberOfMarketWatch -= 1
                    FillMarketWatchCombo()
                Else
                    ' Bounds of 3 give four slots; only slot 0 carries the id.
                    Dim lstrUserSaveParameters(3) As String
                    Dim lstrUserSaveParameterValue(3) As String
                    lstrUserSaveParameters(SaveParameters.BackOfficeId) = Constants.MarketWatchBean.f_Id
                    lstrUserSaveParameterValue(SaveParameters.BackOfficeId) = objCBItem.MarketWatchId
                    objRecordHelper = New RecordHelper(GetDataFromServer(Constants.MarketwatchConstants.URL_DELETE_MARKET_WATCH, lstrUserSaveParameters, lstrUserSaveParameterValue))
                    ' ResponseCode 0 is success; any other code shows the server's ResponseMessage
                    ' and leaves the shared state unchanged.
                    If objRecordHelper.getField(0, RecordIndex.ResponseCode) = 0 Then
                        If gobjUtilityLoginDetails.DefaultMWID = objCBItem.MarketWatchId Then
                            ' This runs only after the delete succeeds, so the default is
                            ' cleared only for a deleted market watch.
                            SetDefaultMW(cmbMarketWatch, 0)
                            ' DefaultMWID is cleared here whatever SetDefaultMW reported, since
                            ' SetDefaultMW shows its outcome but returns nothing.
                            gobjUtilityLoginDetails.DefaultMWID = 0
                        End If
                        cmpMessageBox.MyMessage.Show("MarketWatch is successfully deleted", gstrMyTitle, Me.Text)
                        ' In server mode the window is closed but left in gfrmMarketWatch; the
                        ' other loops skip it once IsDisposed is true.
                        For count = 0 To gfrmMarketWatch.Count - 1
                            If Not (gfrmMarketWatch(count) Is Nothing) Then
                                If Not (gfrmMarketWatch(count).IsDisposed) Then
                                    If gfrmMarketWatch(count).MarketWatchId = objCBItem.MarketWatchId Then
                                        gfrmMarketWatch(count).Close()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        gobjMarketWatchColl.Remove(CInt(objCBItem.MarketWatchId))
                        gintNumberOfMarketWatch -= 1
                        FillMarketWatchCombo()
                    Else
                        cmpMessageBox.MyMessage.Show(objRecordHelper.getField(0, RecordIndex.ResponseMessage), gstrMyTitle, Me.Text)
                    End If
                End If
            End If
            ' Runs after the confirmation whether the user answered Yes or No. It refreshes the
            ' market-watch combos of an open frmMasters or frmMultipleMW, and any error there is
            ' ignored.
            Try
                Dim objMasterFS As frmMasters, objMWFS As frmMultipleMW
                objMasterFS = CType(GetHandleFormAlreadyOpen(GetType(frmMasters)), frmMasters)
                objMWFS = CType(GetHandleFormAlreadyOpen(GetType(frmMultipleMW)), frmMultipleMW)
                If objMasterFS IsNot Nothing Then
                    objMasterFS.FillMarketWatchCombo()
                End If
                If objMWFS IsNot Nothing Then
                    objMWFS.FillMarketWatchCombo()
                End If
                objMasterFS = Nothing
                objMWFS = Nothing
            Catch ex As Exception

            End Try
        Else
            cmpMessageBox.MyMessage.Show("Please select the MarketWatch to Delete.", gstrMyTitle, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Blocks creation at the limit: with gintMaxNoOfMWsCreatable 10 and gintNumberOfMarketWatch 10
    ''' the message shows, while at 9 the editor opens. This form closes before the editor is shown
    ''' modally.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim objMaintainArbMW As frmMaintainArbritrageMarketWatch
        Dim objProgramSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        If gintNumberOfMarketWatch >= gintMaxNoOfMWsCreatable Then
            cmpMessageBox.MyMessage.Show("User cannot create more than " & gintMaxNoOfMWsCreatable & " MarketWatchs", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        objMaintainArbMW = New frmMaintainArbritrageMarketWatch
        Me.Close()
        objMaintainArbMW.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens a saved list by id. A standalone window already showing it is activated. A window
    ''' embedded in frmMasters or frmMultipleMW, found through SetMultiFrmOnwer, is closed there and
    ''' reopened as a new standalone window. IS_FixedMW is passed on only to a newly created window.
    ''' </summary>
    Public Sub OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String, Optional ByVal IS_FixedMW As Boolean = False)
        Dim blnNewWindow As Boolean = True
        Dim lobjFrmMyMarket As frmMultiLegMW = Nothing
        ' Disposed entries are set to Nothing rather than removed, so indices stay valid during
        ' the scan; Nothing entries are skipped.
        For count As Integer = 0 To gfrmMarketWatch.Count - 1
            If Not (gfrmMarketWatch(count) Is Nothing) Then

                If Not (gfrmMarketWatch(count).IsDisposed) Then
                    If gfrmMarketWatch(count).MarketWatchId = pintNewMarketwatchId Then
                        If Not (gfrmMarketWatch(count).SetMultiFrmOnwer Is Nothing) Then
                            Try

                                Dim objFrmType As Type
                                Dim objFrm As Form
                                objFrmType = gfrmMarketWatch(count).SetMultiFrmOnwer.GetType
                                objFrm = GetHandleFormAlreadyOpen(objFrmType)
                                ' For frmMasters the combo is reset only when that form is still
                                ' open; GoTo CloseMW then skips the frmMultipleMW check.
                                If (objFrmType Is GetType(frmMasters) AndAlso objFrm IsNot Nothing) Then
                                    CType(objFrm, frmMasters).ResetMWComboSelInd()
                                    objFrmType = Nothing
                                    objFrm = Nothing
                                    GoTo CloseMW
                                End If
                                ' For frmMultipleMW the cast uses objFrm as looked up. If that
                                ' lookup returned Nothing the call throws, the error is logged,
                                ' and CloseMW below still runs.
                                If (objFrmType Is GetType(frmMultipleMW)) Then
                                    CType(objFrm, frmMultipleMW).ResetMWComboSelInd(gfrmMarketWatch(count).MarketWatchId)
                                    objFrmType = Nothing
                                    objFrm = Nothing
                                End If

                            Catch ex As Exception
                                Logger.WriteLog("Error while Closing MW opened in MyHomepage or in MultiMW screen " & ex.Message.ToString)
                            End Try
' Reached by every embedded-window path, including after a logged exception. Exit For leaves
' blnNewWindow True, so a fresh standalone window is created below.
CloseMW:
                            gfrmMarketWatch(count).CloseMW()
                            Exit For
                        End If

                        ' A match with no owner form is reused instead of opening a second window
                        ' for the same id.
                        lobjFrmMyMarket = gfrmMarketWatch(count)
                        gfrmMarketWatch(count).Activate()
                        blnNewWindow = False
                        Exit For
                    End If
                Else
                    gfrmMarketWatch(count) = Nothing
                End If
            End If
        Next

        If blnNewWindow Then

            ' The open-window limit is checked only for new windows; reusing an existing one never
            ' hits it.
            If IsMaxNoOfOpenMWsLimitReached() Then
                cmpMessageBox.MyMessage.Show("Cannot open more than " & MAX_NO_OF_MARKET_WATCHES_OPEN & " MarketWatches", gstrMyTitle, Me.Text)
                Exit Sub
            End If
            ' The new window is a borderless MDI child of gfrmMDIMain. It is shown before
            ' LoadMultiLegMW fills it, and it is added to gfrmMarketWatch only after loading.
            lobjFrmMyMarket = New frmMultiLegMW()
            lobjFrmMyMarket.MdiParent = gfrmMDIMain
            lobjFrmMyMarket.MarketWatchId = pintNewMarketwatchId
            lobjFrmMyMarket.FormBorderStyle = FormBorderStyle.None
            lobjFrmMyMarket.ISFixedMW = IS_FixedMW
            lobjFrmMyMarket.Text = pstrNewMarketName
            lobjFrmMyMarket.Show()
            lobjFrmMyMarket.LoadMultiLegMW(pintNewMarketwatchId)
            gfrmMarketWatch.Add(lobjFrmMyMarket)
        End If
        ' This form closes before the target is activated, so focus ends on the market-watch
        ' window.
        Me.Close()
        If lobjFrmMyMarket IsNot Nothing Then lobjFrmMyMarket.Activate()
    End Sub

    ''' <summary>
    ''' The cursor is reset on both paths; on success OpenMarketWatch has already closed this form.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        Me.Cursor = Cursors.WaitCursor
        If cmbMarketWatch.SelectedIndex >= 0 Then
            OpenMarketWatch(CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId, cmbMarketWatch.Text)
        Else
            Me.Cursor = Cursors.Default
            cmpMessageBox.MyMessage.Show("Please select the MarketWatch to Open", gstrMyTitle, Me.Text)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Index lists open as fixed market watches, with IS_FixedMW True, as do industry lists.
    ''' </summary>
    Private Sub btnIndexOpen_Click(sender As Object, e As EventArgs) Handles btnIndexOpen.Click
        Me.Cursor = Cursors.WaitCursor
        If cboIndices.SelectedIndex >= 0 Then
            OpenMarketWatch(CType(cboIndices.SelectedItem, ComboBoxItem).MarketWatchId, cboIndices.Text, True)
        Else
            Me.Cursor = Cursors.Default
            cmpMessageBox.MyMessage.Show("Please select the MarketWatch to Open", gstrMyTitle, Me.Text)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnIndustries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIndustries.Click
        Me.Cursor = Cursors.WaitCursor
        If cboIndustries.SelectedIndex >= 0 Then
            OpenMarketWatch(CType(cboIndustries.SelectedItem, ComboBoxItem).MarketWatchId, cboIndustries.Text, True)
        Else
            Me.Cursor = Cursors.Default
            cmpMessageBox.MyMessage.Show("Please select the MarketWatch to Open", gstrMyTitle, Me.Text)
        End If
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Requires visible text in the combo; SetDefaultMW then reads the selected item's id.
    ''' </summary>
    Private Sub btnSaveDefaultMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDefaultMW.Click
        If cmbMarketWatch.Text.Trim = "" Then
            cmpMessageBox.MyMessage.Show("Please select MarketWatch to make it your default MarketWatch", gstrMyTitle, Me.Text)
        Else
            SetDefaultMW(cmbMarketWatch)
        End If
    End Sub

    ''' <summary>
    ''' Save is enabled only while the box is ticked; ComboBoxes_SelectedIndexChanged ticks it
    ''' automatically when the selection is already the default.
    ''' </summary>
    Private Sub chkSetDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSetDefault.CheckedChanged
        If chkSetDefault.Checked = True Then
            btnSaveDefaultMW.Enabled = True
        Else
            btnSaveDefaultMW.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Stores a default market watch id. The default -1 means use the combo's selected item; any
    ''' other value, such as 0 from cmdDelete, is sent as given. Server mode shows the server's
    ''' message and updates DefaultMWID only on ResponseCode 0. Local mode calls SaveUserSettings
    ''' and updates DefaultMWID only when it returns True. Exceptions are shown as messages, not
    ''' rethrown.
    ''' </summary>
    Private Shared Sub SetDefaultMW(ByRef pcmbMW As GUI.cmpCombobox, Optional ByVal pintMarketWatchId As Integer = -1)

        Dim objRecordhelper As RecordHelper

        Dim strMarketWatchId As String
        Dim strSaveUserDefaultVariblesName As String()
        Dim strSaveUserDefaultVariblesValue As String()

        ' Bounds of 3 give four slots; only slot 0 is filled, with the id.
        ReDim strSaveUserDefaultVariblesValue(3)
        ReDim strSaveUserDefaultVariblesName(3)
        If pintMarketWatchId = -1 Then
            ' The id is held as a string because both the request value and DefaultMWID are
            ' strings; the Integer parameter is converted on assignment.
            strMarketWatchId = CType(pcmbMW.SelectedItem, ComboBoxItem).MarketWatchId
        Else
            strMarketWatchId = pintMarketWatchId
        End If
        strSaveUserDefaultVariblesName(0) = MarketwatchConstants.MARKETWATCHID
        strSaveUserDefaultVariblesValue(0) = strMarketWatchId
        Try

            If Not (gblnMarketWatchLocal) Then
                Dim strResponse As String = GetDataFromServer(MarketwatchConstants.URL_SAVE_DEFAULT_MARKET_WATCH, strSaveUserDefaultVariblesName, strSaveUserDefaultVariblesValue)

                objRecordhelper = New RecordHelper(strResponse)
                ' The server message is shown on success and on failure alike.
                cmpMessageBox.MyMessage.Show(objRecordhelper.getField(0, RecordIndex.ResponseMessage), gstrMyTitle, GUI.Constants.MY_TITLE)
                If objRecordhelper.getField(0, RecordIndex.ResponseCode) = 0 Then
                    gobjUtilityLoginDetails.DefaultMWID = strMarketWatchId
                End If
            Else

                Dim blnDefaultMarketWatch As Boolean = False
                blnDefaultMarketWatch = SaveUserSettings()
                If blnDefaultMarketWatch = True Then
                    cmpMessageBox.MyMessage.Show("Default MarketWatch Set Successfully.", gstrMyTitle, GUI.Constants.MY_TITLE)
                    gobjUtilityLoginDetails.DefaultMWID = strMarketWatchId
                Else
                    cmpMessageBox.MyMessage.Show(" There was a problem while saving Default MarketWatch. ", gstrMyTitle, GUI.Constants.MY_TITLE)
                End If

            End If


        Catch ex As Exception
            cmpMessageBox.MyMessage.Show(ex.Message, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Unticks the box, then ticks it again when the selected id equals the stored default.
    ''' Example: DefaultMWID "12" and a selected item with id 12 tick the box. An empty DefaultMWID
    ''' stops the AndAlso before CLng runs.
    ''' </summary>
    Private Sub ComboBoxes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarketWatch.SelectedIndexChanged
        chkSetDefault.Checked = False
        If gobjUtilityLoginDetails.DefaultMWID.Trim <> "" AndAlso CType(CType(sender, ComboBox).SelectedItem, ComboBoxItem).MarketWatchId = CLng(gobjUtilityLoginDetails.DefaultMWID) Then
            chkSetDefault.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Clicking any of the first three tabs unticks the default box, so a later save needs a fresh
    ''' tick.
    ''' </summary>
    Private Sub tbMarketwatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMarketwatch.Click
        If tbMarketwatch.SelectedIndex = 0 Or tbMarketwatch.SelectedIndex = 1 Or tbMarketwatch.SelectedIndex = 2 Then
            chkSetDefault.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Counts entries that are neither Nothing nor disposed. On any exception it logs and returns
    ''' 0, which IsMaxNoOfOpenMWsLimitReached reads as under the limit.
    ''' </summary>
    Private Shared Function GetNumberOfOpenMWs() As Integer
        Dim intNumberOfOpenMRWatches As Integer = 0
        Try
            For count As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not (gfrmMarketWatch(count) Is Nothing) Then
                    If Not (gfrmMarketWatch(count).IsDisposed) Then
                        intNumberOfOpenMRWatches += 1
                    End If
                End If
            Next
            Return intNumberOfOpenMRWatches
        Catch ex As Exception
            Logger.WriteLog(" Error in GetNumberOfOpenMWs : " & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' A MAX_NO_OF_MARKET_WATCHES_OPEN of 0 or less means no limit. Otherwise the limit is reached
    ''' when the live count equals or exceeds it: with a maximum of 8, seven open windows return
    ''' False and eight return True.
    ''' </summary>
    Private Function IsMaxNoOfOpenMWsLimitReached() As Boolean
        Dim intNoOfOpenMWs As Integer
        intNoOfOpenMWs = GetNumberOfOpenMWs()
        If MAX_NO_OF_MARKET_WATCHES_OPEN <= 0 Then
            Return False
        End If
        If intNoOfOpenMWs < MAX_NO_OF_MARKET_WATCHES_OPEN Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Local-mode fill: adds every user-defined entry from the controller, without the count cap
    ''' the server branch applies and without setting Sorted.
    ''' </summary>
    Private Sub GetLDBMarketWatchDetails()
        If Not mobjMWController Is Nothing Then
            If Not mobjMWController.MarketWatchCollection Is Nothing Then
                For Each objMarketWatch As MarketWatch In mobjMWController.MarketWatchCollection
                    If (objMarketWatch.Type = MarketWatch.MWType.UserDefined) Then
                        cmbMarketWatch.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each activation selects the first user list again, which also re-evaluates the default tick
    ''' box.
    ''' </summary>
    Private Sub frmListMarketWatch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If cmbMarketWatch.Items.Count > 0 Then
            cmbMarketWatch.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' cboExchange and cboMarket supply the exchange and market ids for the ranked-list buttons and
    ''' the exchange for My Stocks.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket)
    End Sub

    ''' <summary>
    ''' Sets mintMarketId from the market text and reloads the option symbols for that exchange and
    ''' market; a failure is logged and the earlier symbol choices stay.
    ''' </summary>
    Private Sub cboOMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOMarket.SelectedIndexChanged

        mintMarketId = gobjUtilityEMS.GetMarketId(cboOMarket.Text)
        Try
            ' Uses the mintExchangeId set in cboOExchange_SelectedIndexChanged. The ZALVITRO derivative
            ' case passes True as the last argument, and the expiry and strike lookups make the
            ' same split.
            If (mintExchangeId = EX_ZALVITRO_VALUE AndAlso mintMarketId = SELRANEX_DERIVATIVE_VALUE) Then
                cboOSymbol.Choices = gobjUtilityScript.GetScriptSymbols(mintExchangeId, mintMarketId, "OPT", "", True)
            Else
                cboOSymbol.Choices = gobjUtilityScript.GetScriptSymbols(mintExchangeId, mintMarketId, "OPT", "", False)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Setting Distinct Symbols in  cboOMarket_SelectedIndexChanged : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' A blank symbol leaves the expiry and strike lists as they were. Otherwise both are reloaded
    ''' for the symbol, with the same ZALVITRO derivative split as the symbol lookup.
    ''' </summary>
    Private Sub cboOSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOSymbol.SelectedIndexChanged
        Dim lstrAlias As String = cboOSymbol.Text
        If Not String.IsNullOrWhiteSpace(lstrAlias) Then
            Try

                If (mintExchangeId = EX_ZALVITRO_VALUE AndAlso mintMarketId = SELRANEX_DERIVATIVE_VALUE) Then
                    cboOExpiry.DataSource = gobjUtilityScript.GetExpiryDates(mintExchangeId, mintMarketId, lstrAlias, , , True)
                    cboOStrikePrice.DataSource = gobjUtilityScript.GetStrikePrices(mintExchangeId, lstrAlias, , , mintMarketId, True)
                Else
                    cboOExpiry.DataSource = gobjUtilityScript.GetExpiryDates(mintExchangeId, mintMarketId, lstrAlias)
                    cboOStrikePrice.DataSource = gobjUtilityScript.GetStrikePrices(mintExchangeId, lstrAlias, , , mintMarketId)
                End If
            Catch ex As Exception
                Logger.WriteLog("Error While SetExpiry on Symbol Selection : " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Calls the market handler directly so the index list is rebuilt for the new exchange even
    ''' when the market combo's index does not change.
    ''' </summary>
    Private Sub cboIndicesExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndicesExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboIndicesExchange, cboIndicesMarket)
        cboIndicesMarket_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Calls the market handler directly so the industries list follows the new exchange even when
    ''' the market index stays the same.
    ''' </summary>
    Private Sub cboIndustriesExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndustriesExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboIndustriesExchange, cboIndustriesMarket)
        cboIndustriesMarket_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Fetches one predefined list by name, compared without regard to case, turns the returned
    ''' rows into a script collection, wraps it in a TemporaryMW and closes. pintMimDtRowCnt is the
    ''' row count the response must exceed: My Stocks passes 1, so a one-row reply shows "No data is
    ''' available", while the others pass 0 and accept one row.
    ''' </summary>
    Private Sub OpenPreDefinedMarketWatch(ByVal pstrMWName As String, Optional ByVal pintMimDtRowCnt As Int16 = 0)
        Dim strSelVariable As String()
        Dim strSelVariableValue As String()
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strResponse As String = ""
        Dim strFormName As String = ""
        ' ReDim(4) gives five slots; only slots 0 and 1 are filled, at the Parameters or UserStock
        ' positions.
        ReDim strSelVariable(4)
        ReDim strSelVariableValue(4)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' My Stocks is keyed by the user's back-office and login ids; the other lists by the
            ' exchange and market selected on the first tab.
            If UCase(pstrMWName) = "MY STOCKS" Then
                strSelVariable(UserStock.BackOfficeId) = Constants.UserBean.f_BackOfficeId
                strSelVariable(UserStock.LoginId) = Constants.UserBean.f_LoginId

                strSelVariableValue(UserStock.BackOfficeId) = gobjUtilityLoginDetails.UserBackOfficeId
                strSelVariableValue(UserStock.LoginId) = gobjUtilityLoginDetails.UserLoginId
                strResponse = GetDataFromServer(Constants.UserConstants.URL_LIST_USER_STOCKS, strSelVariable, strSelVariableValue)
                strFormName = "frmUserStocks"

            ElseIf UCase(pstrMWName) = "MOST ACTIVE BY VOLUME" Then
                strSelVariable(Parameters.ExchangeId) = MostActiveByVolumeBean.f_ExId
                strSelVariable(Parameters.Market) = MostActiveByVolumeBean.f_Market
                strSelVariableValue(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)
                strSelVariableValue(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
                strResponse = GetDataFromServer(MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME, strSelVariable, strSelVariableValue)
                strFormName = "frmListMostActiveByVolume"

            ElseIf UCase(pstrMWName) = "TOP GAINERS" Then
                strSelVariable(Parameters.ExchangeId) = TopGainerBean.f_ExId
                strSelVariable(Parameters.Market) = TopGainerBean.f_Market
                strSelVariableValue(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)
                strSelVariableValue(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
                strResponse = GetDataFromServer(TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS, strSelVariable, strSelVariableValue)
                strFormName = "frmListTopGainers"

            ElseIf UCase(pstrMWName) = "MOST ACTIVE BY VALUE" Then
                strSelVariable(Parameters.ExchangeId) = MostActiveByValueBean.f_ExId
                strSelVariable(Parameters.Market) = MostActiveByValueBean.f_Market
                strSelVariableValue(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)
                strSelVariableValue(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
                strResponse = GetDataFromServer(MostActiveByValueBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE, strSelVariable, strSelVariableValue)
                strFormName = "frmListMostActiveByValue"

            ElseIf UCase(pstrMWName) = "TOP LOSERS" Then
                strSelVariable(Parameters.ExchangeId) = TopLoserBean.f_ExId
                strSelVariable(Parameters.Market) = TopLoserBean.f_Market
                strSelVariableValue(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)
                strSelVariableValue(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
                strResponse = GetDataFromServer(TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS, strSelVariable, strSelVariableValue)
                strFormName = "frmListTopLosers"

            ElseIf UCase(pstrMWName) = "REUTERS/NEWSWIRE FEED" Then
                ' The feed list makes no server request: it loads contracts directly and returns
                ' at once, skipping the response handling below.
                mobjScripColl = gobjBusinessLogic.ScriptDetails.GetContracts(EX_ZALVITRO_VALUE, SELRANEX_CURRENCY_VALUE, "31 Dec 1969", 10000000L)
                If Not (mobjScripColl Is Nothing) AndAlso mobjScripColl.Count > 0 Then
                    mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                    mobjTempMW = New TemporaryMW(pstrMWName, mobjSearchEventArg)
                    Me.Close()
                    Exit Sub
                Else
                    Me.Cursor = Cursors.Default
                    cmpMessageBox.MyMessage.Show("Unable to open MarketWatch", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If

            End If

            ' Reached by the My Stocks and ranked-list branches; the feed branch has already
            ' returned.
            objRecordHelper = New RecordSplitter.RecordHelper(strResponse)

            ' ResponseCode 0 means success; the row count must then exceed pintMimDtRowCnt before
            ' any rows are read.
            If (Convert.ToInt16(objRecordHelper.getField(0, RecordHelper.RecordIndex.ResponseCode)) = 0) Then
                If (CInt(objRecordHelper.getField(0, RecordIndex.ResponseRowCount))) > pintMimDtRowCnt Then
                    PopulateScripColl(objRecordHelper, strFormName)
                    ' PopulateScripColl drops rows whose scripts cannot be resolved, so an empty
                    ' collection means no row matched a known script.
                    If Not (mobjScripColl Is Nothing) AndAlso mobjScripColl.Count > 0 Then
                        mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                        mobjTempMW = New TemporaryMW(pstrMWName, mobjSearchEventArg)
                        Me.Close()
                    Else
                        cmpMessageBox.MyMessage.Show("Invalid data ", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    End If
                Else
                    cmpMessageBox.MyMessage.Show("No data is available", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                End If
            Else
                cmpMessageBox.MyMessage.Show(objRecordHelper.getField(0, RecordIndex.ResponseMessage), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
            objRecordHelper = Nothing
            strSelVariable = Nothing
            strSelVariableValue = Nothing

        Catch ex As Exception
            ' Errors are only logged; the cursor is still reset below.
            Logger.WriteLog("Error while creating " & pstrMWName & " MW from MyMarketWatch " & ex.Message.ToString)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns response rows into scripts. Data rows start at record 5, so a row count of 3 reads
    ''' records 5, 6 and 7. For the ranked lists the column names come from the KeyMaps entry for
    ''' pstrFormName; for user stocks only the Token column is read. A row is skipped when any id is
    ''' Nothing or GetScript finds no script.
    ''' </summary>
    Private Sub PopulateScripColl(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrFormName As String)
        Dim lintRowCount As Integer
        Dim lstrExchangeId As String, lstrMarketId As String, lstrInstrumentName As String
        Dim lintRowslen As Integer
        Dim lobjScript As Utilities.IScript, lstrSnapShotKey As String
        Dim lstrSegmentId As String, lstrToken As String
        lintRowCount = pobjRecordHelper.getField(0, RecordIndex.ResponseRowCount)
        lintRowslen = 5
        ' The previous collection is cleared and replaced, so a later failure leaves the new,
        ' possibly partial, collection.
        If Not (mobjScripColl Is Nothing) Then
            mobjScripColl.Clear()
            mobjScripColl = Nothing
        End If
        mobjScripColl = New Utilities.ScriptCollection
        Try
            For i As Integer = 0 To lintRowCount - 1
                If (Not UCase(pstrFormName) = "FRMUSERSTOCKS") Then 'Rows start from 5th row
                    lstrExchangeId = pobjRecordHelper.getFieldByName(lintRowslen + i, CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, pstrFormName), KeyMaps.FormColumnMap).ActualColumnName, 1)
                    ' Exchange and segment arrive as names and are converted to ids here; the
                    ' market id depends on both the segment and the instrument name.
                    lstrExchangeId = gobjUtilityEMS.GetExchangeId(lstrExchangeId)
                    lstrSegmentId = pobjRecordHelper.getFieldByName(lintRowslen + i, CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, pstrFormName), KeyMaps.FormColumnMap).ActualColumnName, 1)
                    lstrSegmentId = gobjUtilityEMS.GetSegmentId(lstrSegmentId)
                    lstrInstrumentName = pobjRecordHelper.getFieldByName(lintRowslen + i, CType(MyBase.GetValue(KeyMaps.KeyMapConstants.INSTRUMENT, pstrFormName), KeyMaps.FormColumnMap).ActualColumnName, 1)
                    lstrMarketId = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentId, lstrInstrumentName)
                    lstrToken = pobjRecordHelper.getFieldByName(lintRowslen + i, CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, pstrFormName), KeyMaps.FormColumnMap).ActualColumnName, 1)
                Else
                    ' User stock rows carry only a token, so every row takes the exchange shown in
                    ' cboExchange and the equity segment id.
                    lstrExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
                    lstrMarketId = gobjUtilityEMS.GetSegmentId(SELRANEX_EQUITY)
                    lstrToken = pobjRecordHelper.getFieldByName(lintRowslen + i, "Token", 1)
                End If
                ' OrElse stops at the first Nothing, so GetScript runs only when all three ids are
                ' present.
                If Not (lstrExchangeId Is Nothing OrElse lstrMarketId Is Nothing OrElse lstrToken Is Nothing) Then
                    lstrSnapShotKey = lstrToken & "^" & lstrExchangeId & "^" & lstrMarketId
                    lobjScript = gobjUtilityScript.GetScript(lstrExchangeId, lstrToken, lstrMarketId)
                    If Not (lobjScript Is Nothing) Then
                        mobjScripColl.Add(lobjScript)
                    End If
                End If
            Next
            lobjScript = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error in PopulateScripColl in MyMarketWatch for " & pstrFormName & ex.Message.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Sets which controls show and the form height for each tab. The tab at position 1 is checked
    ''' first, the option-chain tab is found by its text, then positions 0 and 2; any other tab
    ''' shows the default controls and only changes the form height.
    ''' </summary>
    Private Sub tbMarketwatch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMarketwatch.SelectedIndexChanged
        If tbMarketwatch.SelectedIndex = 1 Then
            chkSetDefault.Visible = False
            btnSaveDefaultMW.Visible = False
            tbMarketwatch.Height = 140
            Me.Height = 190
        ElseIf tbMarketwatch.SelectedTab.Text.Contains("OptionChain") Then
            chkSetDefault.Visible = False
            btnSaveDefaultMW.Visible = False
            tbMarketwatch.Height = 150
            Me.Height = 190
        ElseIf tbMarketwatch.SelectedIndex = 0 Then

            chkSetDefault.Visible = True
            btnSaveDefaultMW.Visible = True
            tbMarketwatch.Height = 145
            Me.Height = 200
        ElseIf tbMarketwatch.SelectedIndex = 2 Then
            chkSetDefault.Visible = True
            btnSaveDefaultMW.Visible = True
            tbMarketwatch.Height = 125
            Me.Height = 180
        Else
            chkSetDefault.Visible = True
            btnSaveDefaultMW.Visible = True

            Me.Height = 180
        End If
    End Sub

    ''' <summary>
    ''' Each predefined button clears the last temporary result before opening, so a failed open
    ''' leaves both fields Nothing.
    ''' </summary>
    Private Sub btnTopLosers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopLosers.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenPreDefinedMarketWatch("Top Losers")
    End Sub

    Private Sub btnTopGainers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopGainers.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenPreDefinedMarketWatch("Top Gainers")
    End Sub

    Private Sub btnActiveByVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActiveByVal.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenPreDefinedMarketWatch("Most Active By Value")
    End Sub

    Private Sub btnActiveByVol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActiveByVol.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenPreDefinedMarketWatch("Most Active By Volume")
    End Sub

    Private Sub btnMyStocks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMyStocks.Click
        ' My Stocks is offered only for ZALVITRO and NSE; other exchanges do nothing and show no
        ' message.
        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE Then
            mobjTempMW = Nothing
            mobjSearchEventArg = Nothing
            ' A minimum row count of 1 means the reply must hold at least two rows before the list
            ' opens.
            OpenPreDefinedMarketWatch("My Stocks", 1)
        End If
    End Sub

    ''' <summary>
    ''' This button can be clicked only when the NowModel setting has made it visible.
    ''' </summary>
    Private Sub btnReaturesFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReaturesFeed.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenPreDefinedMarketWatch("REUTERS/NEWSWIRE FEED")
    End Sub

    ''' <summary>
    ''' Rebuilds the index list for the chosen exchange. Each ArbitrageMWType is split on commas and
    ''' only the first entry is used; that entry is split on '^', and fields 1 and 2 are the
    ''' exchange and segment. Example: "A^7^3,B^7^3" gives exchange "7" and segment "3", kept only
    ''' if the selected exchange id is "7" and SELRANEX_EQUITY_VALUE is "3".
    ''' </summary>
    Private Sub cboIndicesMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndicesMarket.SelectedIndexChanged

        cboIndices.Items.Clear()
        If Not gobjIndexMarketWatchColl Is Nothing Then
            Dim strMarketWatchType As String
            Dim lstrType() As String
            Dim strArbitrageParameters() As String
            Dim strArbitrageExchange As String
            Dim strArbitrageSegment As String
            Dim strTempExch As String = gobjUtilityEMS.GetExchangeId(cboIndicesExchange)
            Dim strTempSeg As String = SELRANEX_EQUITY_VALUE

            For Each objMarketWatch As MarketWatch In gobjIndexMarketWatchColl

                strMarketWatchType = objMarketWatch.ArbitrageMWType
                If Not strMarketWatchType Is Nothing AndAlso strMarketWatchType.Trim.Length <> 0 Then
                    lstrType = (strMarketWatchType).Split(","c)
                    If lstrType.Length > 0 Then
                        strArbitrageParameters = lstrType(0).Split("^"c)
                        strArbitrageExchange = strArbitrageParameters(1).Trim
                        strArbitrageSegment = strArbitrageParameters(2).Trim

                        If strArbitrageExchange = strTempExch AndAlso strArbitrageSegment = strTempSeg Then
                            cboIndices.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                        End If
                    End If


                End If
            Next
            ' Unlike the industries list this one is not sorted, so index 0 is the first match in
            ' collection order.
            If cboIndices.Items.Count > 0 Then
                cboIndices.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same first-entry exchange and segment filter as the index list to the industrial
    ''' collection. A Nothing collection leaves the combo empty, and matches are sorted before index
    ''' 0 is selected.
    ''' </summary>
    Private Sub cboIndustriesMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndustriesMarket.SelectedIndexChanged

        Dim strTempExch As String
        Dim strTempSeg As String
        Dim strMarketWatchType As String
        Dim lstrType() As String
        Dim strArbitrageParameters() As String
        Dim strArbitrageExchange As String
        Dim strArbitrageSegment As String

        cboIndustries.Items.Clear()

        strTempExch = gobjUtilityEMS.GetExchangeId(cboIndustriesExchange)
        strTempSeg = SELRANEX_EQUITY_VALUE
        If gobjIndustrialMarketWatchColl Is Nothing Then Exit Sub

        For Each objMarketWatch As MarketWatch In gobjIndustrialMarketWatchColl

            strMarketWatchType = objMarketWatch.ArbitrageMWType
            If Not strMarketWatchType Is Nothing AndAlso strMarketWatchType.Trim.Length <> 0 Then
                lstrType = (strMarketWatchType).Split(","c)
                If lstrType.Length > 0 Then
                    strArbitrageParameters = lstrType(0).Split("^"c)
                    strArbitrageExchange = strArbitrageParameters(1).Trim
                    strArbitrageSegment = strArbitrageParameters(2).Trim
                    If strArbitrageExchange = strTempExch AndAlso strArbitrageSegment = strTempSeg Then
                        cboIndustries.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                    End If
                End If
            End If
        Next

        If cboIndustries.Items.Count > 0 Then
            cboIndustries.Sorted = True
            cboIndustries.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnImportMw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportMw.Click
        ImportMarketWatch()
    End Sub

    ''' <summary>
    ''' Imports a market watch from an XML file in two server calls: the header and fields are
    ''' posted to create the list and get its id, then the tokens are posted under that id. If the
    ''' name already exists and the user agrees, the header is rebuilt with a random suffix and
    ''' posted again. On full success the new list opens and this form closes.
    ''' </summary>
    Private Sub ImportMarketWatch()

        Dim strMarketWatchParameterList As ArrayList
        Dim strMarketWatchParameterValue As ArrayList
        Dim strMarketWatchTokenParameterList As ArrayList
        Dim strMarketWatchTokenParameterValue As ArrayList
        Dim msg As String
        Dim count As Integer
        Dim FoundMW As Boolean
        Dim lngId As Long
        Dim filename As String
        Dim strNameSuffix As String = ""
        Dim Openfd As New OpenFileDialog
        Openfd.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        If Openfd.ShowDialog = DialogResult.OK Then
            Dim filinfo As New System.IO.FileInfo(Openfd.FileName)
            filename = Openfd.FileName
            Dim xmldoc As Xml.XmlDocument = Nothing
            xmldoc = New System.Xml.XmlDocument
            ' With no resolver the loaded file cannot pull in external DTDs or entities.
            xmldoc.XmlResolver = Nothing
            ' Only an XmlException becomes a message here; other load errors are not caught by
            ' this block.
            Try
                xmldoc.Load(filename)
            Catch ex As Xml.XmlException
                Logger.WriteLog("Error while loading MarketWatch file : " & ex.Message)
                cmpMessageBox.MyMessage.Show("The selected file is not a valid MarketWatch file", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End Try
            Dim MWNodes As Xml.XmlNodeList

' Rename retries jump back here and rebuild all four lists from the document already in memory.
NEW_ID:
            strMarketWatchParameterList = New ArrayList
            strMarketWatchParameterValue = New ArrayList
            strMarketWatchTokenParameterList = New ArrayList
            strMarketWatchTokenParameterValue = New ArrayList
            Try

                MWNodes = xmldoc.SelectNodes("/MarketWatch")
                For Each mwnode As Xml.XmlNode In MWNodes
                    ' The root's last two child nodes are not sent as header parameters; each
                    ' remaining child becomes one name and value pair named after its element.
                    For count = 0 To mwnode.ChildNodes.Count - 3
                        strMarketWatchParameterList.Add(mwnode.ChildNodes.Item(count).Name)
                        ' The user id in the file is replaced by the current user's id, so the
                        ' list is created for whoever imports it.
                        If mwnode.ChildNodes.Item(count).Name.Contains("MWUSID") Then
                            strMarketWatchParameterValue.Add(gobjUtilityLoginDetails.UserId.ToString)
                        ElseIf mwnode.ChildNodes.Item(count).Name.Contains("MWName") Then
                            ' strNameSuffix is non-empty only on a rename retry. It is appended once and
                            ' then cleared. Example: name "Banks" with strNameSuffix "412" is sent as
                            ' "Banks_412".
                            If strNameSuffix <> "" Then
                                strMarketWatchParameterValue.Add(mwnode.ChildNodes.Item(count).InnerText & "_" & strNameSuffix)
                                strNameSuffix = ""
                            Else
                                strMarketWatchParameterValue.Add(mwnode.ChildNodes.Item(count).InnerText)
                            End If
                        Else
                            strMarketWatchParameterValue.Add(mwnode.ChildNodes.Item(count).InnerText)
                        End If
                        Console.Write(mwnode.ChildNodes.Item(count).Name & ":" & mwnode.ChildNodes.Item(count).InnerText)
                        Console.Write(vbCrLf)
                    Next
                Next

                ' Field parameters get the field's position appended to each child name, so the
                ' second field's MWFFMId is sent as MWFFMId1.
                MWNodes = xmldoc.SelectNodes("/MarketWatch/MarketFields/MarketField")
                count = 0
                For Each mwnode As Xml.XmlNode In MWNodes
                    For i As Integer = 0 To mwnode.ChildNodes.Count - 1
                        strMarketWatchParameterList.Add(mwnode.ChildNodes.Item(i).Name & count.ToString)
                        ' A non-zero formula id is swapped for the id of a copy made for this user
                        ' by GetFormulaIdForUser and written back into the document, so a rename
                        ' retry sees the swapped id. If the copy fails the node gets "0".
                        If (mwnode.ChildNodes.Item(i).Name.Contains("MWFFMId")) AndAlso (CInt(mwnode.ChildNodes.Item(i).InnerText.ToString) <> 0) Then
                            mwnode.ChildNodes.Item(i).InnerText = GetFormulaIdForUser(mwnode.ChildNodes.Item(i).InnerText)
                        End If
                        strMarketWatchParameterValue.Add(mwnode.ChildNodes.Item(i).InnerText)
                        Console.Write(mwnode.ChildNodes.Item(i).Name & count.ToString & ":" & mwnode.ChildNodes.Item(i).InnerText)
                        Console.Write(vbCrLf)
                    Next
                    count += 1
                Next
            Catch ex As Exception
                Logger.WriteLog(ex.ToString)
                cmpMessageBox.MyMessage.Show("Unable to read the MarketWatch details from the selected file", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End Try


            ' Two empty pairs end both lists, keeping the names and values at equal length for
            ' GetDataFromServer.
            strMarketWatchParameterList.Add("")
            strMarketWatchParameterValue.Add("")
            strMarketWatchParameterList.Add("")
            strMarketWatchParameterValue.Add("")

            msg = GetDataFromServer(MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH, strMarketWatchParameterList.ToArray(GetType(String)), strMarketWatchParameterValue.ToArray(GetType(String)))


            mobjRecordHelper = New RecordSplitter.RecordHelper(msg)
            Dim objRecordHelper As New RecordSplitter.RecordHelper(msg)
            ' On success record 1 holds the new id in field 0 and the stored name in field 2.
            If objRecordHelper.getField(0, RecordHelper.RecordIndex.ResponseCode) = 0 Then
                FoundMW = False
                ' An id already in gobjMarketWatchColl only gets its name updated; a new id is
                ' added as user-defined and raises the count.
                For Each objMarketWatch As MarketWatch In gobjMarketWatchColl
                    If objMarketWatch.Id = objRecordHelper.getField(1, 0) Then
                        FoundMW = True
                        objMarketWatch.Name = objRecordHelper.getField(1, 2)
                        lngId = objRecordHelper.getField(1, 0)
                        Exit For
                    End If
                Next

                If Not FoundMW Then
                    Dim objMWTemp As New MarketWatch
                    objMWTemp.Id = CInt(objRecordHelper.getField(1, 0))
                    objMWTemp.Name = objRecordHelper.getField(1, 2)
                    objMWTemp.Type = MarketWatch.MWType.UserDefined
                    gobjMarketWatchColl.Add(objMWTemp)
                    lngId = objRecordHelper.getField(1, 0)
                    gintNumberOfMarketWatch = gintNumberOfMarketWatch + 1
                End If

                Try
                    Dim objMasterFS As frmMasters, objMWFS As frmMultipleMW
                    objMasterFS = CType(GetHandleFormAlreadyOpen(GetType(frmMasters)), frmMasters)
                    objMWFS = CType(GetHandleFormAlreadyOpen(GetType(frmMultipleMW)), frmMultipleMW)
                    If objMasterFS IsNot Nothing Then
                        objMasterFS.FillMarketWatchCombo()
                    End If
                    If objMWFS IsNot Nothing Then
                        objMWFS.FillMarketWatchCombo()
                    End If
                    objMWFS = Nothing
                    objMasterFS = Nothing
                Catch ex As Exception

                End Try
                ' Refreshes an open window with this id, if any, before its tokens are sent.
                MarketWatchUpdated(lngId)
                Try
                    If xmldoc Is Nothing Then
                        xmldoc = New System.Xml.XmlDocument
                        xmldoc.XmlResolver = Nothing
                        xmldoc.Load(filename)
                    End If
                    MWNodes = xmldoc.SelectNodes("/MarketWatch/MarketWatchTokens/MarketWatchToken")
                    count = 0
                    ' The token request starts with rowcount, the number of token nodes, and
                    ' MultiSelect "Y"; each token's children follow with the token's position
                    ' appended, as for fields.
                    strMarketWatchTokenParameterList.Add("rowcount")
                    strMarketWatchTokenParameterValue.Add(MWNodes.Count.ToString)
                    strMarketWatchTokenParameterList.Add("MultiSelect")
                    strMarketWatchTokenParameterValue.Add("Y")

                    For Each mwnode As Xml.XmlNode In MWNodes
                        For i As Integer = 0 To mwnode.ChildNodes.Count - 1
                            strMarketWatchTokenParameterList.Add(mwnode.ChildNodes.Item(i).Name & count.ToString)
                            ' The list id in each token is replaced by the id the server just
                            ' returned.
                            If mwnode.ChildNodes.Item(i).Name.Contains("MWTMWID") Then
                                strMarketWatchTokenParameterValue.Add(lngId.ToString)
                            Else
                                strMarketWatchTokenParameterValue.Add(mwnode.ChildNodes.Item(i).InnerText)
                            End If
                            Console.Write(mwnode.ChildNodes.Item(i).Name & count.ToString & ":" & mwnode.ChildNodes.Item(i).InnerText)
                            Console.Write(vbCrLf)
                        Next
                        count += 1
                    Next
                Catch ex As Exception
                    ' Reaching here means the header was already created on the server; only the
                    ' tokens are left unsent.
                    Logger.WriteLog("Error in Generating Token Collection : " & ex.Message)
                    cmpMessageBox.MyMessage.Show("Unable to read the MarketWatch tokens from the selected file", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End Try

                strMarketWatchTokenParameterList.Add("")
                strMarketWatchTokenParameterValue.Add("")
                strMarketWatchTokenParameterList.Add("")
                strMarketWatchTokenParameterValue.Add("")

                ' Only ResponseCode 0 opens the list; any other code ends the import without a
                ' message.
                msg = GetDataFromServer("/AddArbitrageMarketWatchTokens", strMarketWatchTokenParameterList.ToArray(GetType(String)), strMarketWatchTokenParameterValue.ToArray(GetType(String)))

                objRecordHelper = New RecordSplitter.RecordHelper(msg)
                If objRecordHelper.getField(0, RecordHelper.RecordIndex.ResponseCode) = 0 Then
                    ' A fresh instance runs OpenMarketWatch so that its Me.Close acts on that
                    ' never-shown instance, and this form is then closed itself. The name is the
                    ' value sent under MWName, including any rename suffix.
                    Dim FrmMarketWatch As New frmListMarketWatch
                    FrmMarketWatch.OpenMarketWatch(lngId, strMarketWatchParameterValue(strMarketWatchParameterList.IndexOf("MWName")))
                    FrmMarketWatch = Nothing
                    Me.Close()
                End If
            Else
                ' Only the "already exists" reply offers a rename; other failures show the server
                ' message below.
                If objRecordHelper.getField(0, RecordHelper.RecordIndex.ResponseMessage).Contains("MarketWatch already exists") Then
                    Dim result As CustomDialogResults = cmpMessageBox.MyMessage.Show("This MarketWatch Name Is already exist Do you want rename it???", gstrMyTitle, Me.Text, cmpMessageBox.CustomDialogButtons.YesNo, CustomDialogIcons.Question)
                    If result = CustomDialogResults.Yes Then
                        Dim ran As New Random
                        ' Random.Next(999) yields 0 through 998; the suffix is used once by the
                        ' next header pass and then cleared.
                        strNameSuffix = (ran.Next(999))
                        GoTo NEW_ID
                    Else
                        Exit Sub
                    End If

                End If
                cmpMessageBox.MyMessage.Show(objRecordHelper.getField(0, RecordHelper.RecordIndex.ResponseMessage), gstrMyTitle, Me.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a formula to the current user and returns the copy's id. It lists the formula by its
    ''' id, adds a formula with the same name, URL-encoded text and leg count under the user's login
    ''' id, then lists formulas by that name and reads ID from record 5. A failed step or exception
    ''' falls through to Return Nothing, which for an Integer is 0.
    ''' </summary>
    Private Function GetFormulaIdForUser(ByVal pstrFormulaID As String) As Integer

        Dim lStrSelectList As String()
        Dim strSelectListValues As String()
        Dim strResponse As String = ""
        ' size - 2 is 4, so ReDim gives five slots; only slot 0 is filled for the lookup by id.
        ReDim lStrSelectList(SaveParameters.size - 2)
        ReDim strSelectListValues(SaveParameters.size - 2)
        Try
            lStrSelectList(0) = Constants.Formula.f_Id
            strSelectListValues(0) = pstrFormulaID

            Dim strResult As String = GetDataFromServer(UserConstants.URL_LIST_Formula, lStrSelectList, strSelectListValues)
            strResponse = strResult

            Dim objRecordHelper As New RecordHelper(strResult)

            If (Convert.ToInt16(objRecordHelper.getField(0, RecordIndex.ResponseCode)) = 0) Then
                ' size is 6, giving seven slots; slots 0 to 3 carry the login id, name, formula
                ' and leg count.
                ReDim lStrSelectList(SaveParameters.size)
                ReDim strSelectListValues(SaveParameters.size)
                lStrSelectList(0) = Constants.UserConstants.PARAMUSERBACKOFFICEID
                strSelectListValues(0) = gobjUtilityLoginDetails.UserLoginId
                lStrSelectList(1) = Constants.Formula.f_Name
                ' Record 5 is the first data row of the list response.
                strSelectListValues(1) = objRecordHelper.getFieldByName(5, "Name", 1)

                lStrSelectList(2) = Constants.Formula.f_FormuLa
                ' The formula text is URL-encoded before sending; the name and leg count are sent
                ' as read.
                strSelectListValues(2) = System.Web.HttpUtility.UrlEncode(objRecordHelper.getFieldByName(5, "Formula", 1))

                lStrSelectList(3) = Constants.Formula.f_NoofleGs
                strSelectListValues(3) = objRecordHelper.getFieldByName(5, "No of Legs", 1)

                strResult = GetDataFromServer(UserConstants.URL_ADD_Formula, lStrSelectList, strSelectListValues)
                objRecordHelper = New RecordSplitter.RecordHelper(strResult)
                If (Convert.ToInt16(objRecordHelper.getField(0, RecordIndex.ResponseCode)) = 0) Then
                    ReDim lStrSelectList(SaveParameters.size - 2)
                    ReDim strSelectListValues(SaveParameters.size - 2)
                    ' The first list response is parsed again to reread the name for the final
                    ' lookup.
                    objRecordHelper = New RecordHelper(strResponse)

                    ' This lookup puts the login id in slot 1 and the name in slot 0.
                    lStrSelectList(1) = Constants.UserConstants.PARAMUSERBACKOFFICEID
                    strSelectListValues(1) = gobjUtilityLoginDetails.UserLoginId
                    lStrSelectList(0) = Constants.Formula.f_Name
                    strSelectListValues(0) = objRecordHelper.getFieldByName(5, "Name", 1)

                    strResult = GetDataFromServer(UserConstants.URL_LIST_Formula, lStrSelectList, strSelectListValues)
                    objRecordHelper = New RecordSplitter.RecordHelper(strResult)
                    If (objRecordHelper.getField(0, RecordIndex.ResponseCode) = 0) Then
                        Return CInt(objRecordHelper.getFieldByName(5, "ID", 1))
                    End If
                End If

            End If


        Catch ex As Exception
            Logger.WriteLog("Error in GetFormulaCollection . " & ex.Message)
        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' Strike-price mode shows only the strike selector; otherwise only the expiry selector is
    ''' shown.
    ''' </summary>
    Private Sub cboBasedOnStrikePrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radBasedOnStrikePrice.CheckedChanged
        If radBasedOnStrikePrice.Checked = True Then
            pnlExpiryDateSelector.Visible = False
            pnlStrikePriceSelector.Visible = True
        Else
            pnlExpiryDateSelector.Visible = True
            pnlStrikePriceSelector.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' mintExchangeId is set before the market list changes, because selecting index 0 below raises
    ''' cboOMarket_SelectedIndexChanged when the index changes, and that handler reads
    ''' mintExchangeId. Equity and commodities are removed so only the remaining markets can be
    ''' chosen for option chains.
    ''' </summary>
    Private Sub cboOExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOExchange.SelectedIndexChanged
        mintExchangeId = gobjUtilityEMS.GetExchangeId(cboOExchange.Text)
        gobjUtilityEMS.OnExchangesChanged(cboOExchange, cboOMarket)
        cboOMarket.Items.Remove(SELRANEX_EQUITY)
        cboOMarket.Items.Remove(SELRANEX_COMMODITIES)
        If cboOMarket.Items.Count > 0 Then
            cboOMarket.SelectedIndex = 0
        End If
    End Sub


#Region " BUTTON_CLICK "
    ''' <summary>
    ''' Builds an option chain from the symbol plus either the expiry with a strike of 0, or the
    ''' actual strike from GetActualStrikePrice with no expiry. It then wraps the result in a
    ''' TemporaryMW titled by the symbol and the chosen value, passing True for strike-based chains.
    ''' Example: symbol "ABC" with strike "100" gives "Option Chain (ABC) 100". Missing input shows
    ''' a message and focuses the combo.
    ''' </summary>
    Private Sub btnOpenOptionChainMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenOptionChainMW.Click

        Dim lstrAlias As String = cboOSymbol.Text
        Dim lstrExpiryDate As String = cboOExpiry.Text
        Dim lstrStrikePrice As String = cboOStrikePrice.Text
        If Not String.IsNullOrWhiteSpace(lstrAlias) Then
            'Option Chain Based On Expiry Date
            If radBasedOnExpiryDate.Checked = True Then
                If Not String.IsNullOrWhiteSpace(lstrExpiryDate) Then
                    mobjScripColl = gobjUtilityScript.GetOptionContracts(mintExchangeId, mintMarketId, _
                                                                           lstrAlias, cboOExpiry.Text, 0)
                Else
                    cmpMessageBox.MyMessage.Show("Please select the ExpiryDate for which your want to view the Option Chain.", "", "Mandatory Parameter Missing", cmpMessageBox.CustomDialogButtons.OK, cmpMessageBox.CustomDialogIcons.Information)
                    cboOExpiry.Focus()
                    Exit Sub
                End If
            Else
                If Not String.IsNullOrWhiteSpace(lstrStrikePrice) Then
                    mobjScripColl = gobjUtilityScript.GetOptionContracts(mintExchangeId, mintMarketId, _
                                                                           lstrAlias, , UtilityScript.GetActualStrikePrice(lstrStrikePrice, mintMarketId))
                Else
                    cmpMessageBox.MyMessage.Show("Please select the StrikePrice for which your want to view the Option Chain.", "", "Mandatory Parameter Missing", cmpMessageBox.CustomDialogButtons.OK, cmpMessageBox.CustomDialogIcons.Information)
                    cboOStrikePrice.Focus()
                    Exit Sub
                End If
            End If
            ' Each GetOptionContracts call replaces mobjScripColl, so this test sees only this
            ' request's result; an empty result shows "Invalid Scrip.".
            If Not (mobjScripColl Is Nothing) AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                If radBasedOnStrikePrice.Checked = True Then

                    mobjTempMW = New TemporaryMW("Option Chain (" & lstrAlias & ") " & lstrStrikePrice, mobjSearchEventArg, "OPTIONCHAIN", True)
                Else
                    mobjTempMW = New TemporaryMW("Option Chain (" & lstrAlias & ") " & lstrExpiryDate, mobjSearchEventArg, "OPTIONCHAIN", False)
                End If
                Me.Close()
            Else
                cmpMessageBox.MyMessage.Show("Invalid Scrip.", "", "Contract Not Found", cmpMessageBox.CustomDialogButtons.OK, cmpMessageBox.CustomDialogIcons.Information)
            End If
        Else
            cmpMessageBox.MyMessage.Show("Please select the Symbol for which you want to view the Option Chain.", "", "Mandatory Parameter Missing", cmpMessageBox.CustomDialogButtons.OK, cmpMessageBox.CustomDialogIcons.Information)
            cboOSymbol.Focus()
        End If

    End Sub
#End Region

End Class
