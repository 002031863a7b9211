' Shows and sets exchange trading limits for a clearing member ("C") or another member type, by
' sending name/value parameter arrays to server endpoints and filling list controls from
' record-formatted replies. The load handler picks tabs by gstrExchLimitMemType and starts the
' list refreshes. Each refresh fills a shared parameter array pair and calls GetDataFromServer,
' and a display routine reads row 0 as status and message before filling a list. A CSV upload
' builds a code-to-limit table that the preview request and then the release buttons send back,
' one /AddExchangeLimits call per row. The exchange query buttons share one flag, one lock and a 5
' second one-shot timer that re-enables them after each reply.
Imports CommonDialog
Imports System.Timers


Partial Public Class frmCMExchangeLimit
    Inherits GUI.cmpForm


    ''' <summary>
    ''' Name/value pairs for the exchange query requests, indexed by Refresh_Param. QueryToExchange
    ''' and QueryToExchangeMTM ReDim them afresh before each use, so no values carry over between
    ''' requests.
    ''' </summary>
    Private mstrRefreshNameParam(5) As String
    Private mstrRefreshValueParam(5) As String
    ''' <summary>
    ''' View request pairs, indexed by View_Param or by slot 0 alone in the collateral and MTM
    ''' refreshes. Every sender ReDims them first, which clears values left by the last request,
    ''' since all of these senders share this one pair.
    ''' </summary>
    Private mstrViewNameParam(7) As String
    Private mstrViewValueParam(7) As String
    ''' <summary>
    ''' Set-limit request pairs indexed by SetLimit_Param. Each sender ReDims them to ten slots and
    ''' fills only the five slots the enum names.
    ''' </summary>
    Private mstrLimitNameParam(9) As String
    Private mstrLimitValueParam(9) As String
    Private mobjDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    ''' <summary>
    ''' Code-to-new-limit table read from the uploaded CSV by btnUpload_Click. Values stay as the
    ''' file's text and are converted with CDbl only when the preview is drawn. It is Nothing until
    ''' the first upload, which is what previewUpload tests.
    ''' </summary>
    Private mobjUpdLimitColl As Hashtable
    ''' <summary>
    ''' Codes from the same file, each followed by a comma, sent as the tmcode value of the preview
    ''' request.
    ''' </summary>
    Private mobjupdTmcds As System.Text.StringBuilder
    ''' <summary>
    ''' Gate for QueryToExchange and QueryToExchangeMTM. The release loops clear it while they send
    ''' their limits and set it back afterwards, and each query button sets it to True before
    ''' calling.
    ''' </summary>
    Private mblnQueryToExchange As Boolean = True
    ''' <summary>
    ''' One-shot timer started by QueryToExchangeResp; when it fires, onElapsed re-enables the query
    ''' buttons.
    ''' </summary>
    Private mobjRefreshTimer As System.Timers.Timer

    ''' <summary>
    ''' Slot positions in the refresh arrays: COLLATERAL_QUERY_TYPE is 0 and VALUES_IN_LAKHS is 2.
    ''' </summary>
    Enum Refresh_Param
        COLLATERAL_QUERY_TYPE
        TOTAL
        VALUES_IN_LAKHS
    End Enum
    ''' <summary>
    ''' Slot positions 0 to 4 in the set-limit arrays; TOTAL is 5.
    ''' </summary>
    Enum SetLimit_Param
        LIMITVALUE
        TMGRPCODE
        MEMBER_TYPE
        CLEARING_LIMIT_VALUE
        CMELMMARGINFLAG
        TOTAL
    End Enum
    ''' <summary>
    ''' Slot positions in the view arrays: MEMTYPE 0, GROUPCODE 1, TMCODE 2, VALUES_IN_LAKHS 4. Slot
    ''' 3 (TOTAL) is not filled by any sender here.
    ''' </summary>
    Enum View_Param
        MEMTYPE
        GROUPCODE
        TMCODE
        TOTAL
        VALUES_IN_LAKHS
    End Enum

    Private Sub frmCMExchangeLimit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjRefreshTimer = New System.Timers.Timer
        mobjRefreshTimer.Interval = 5000
        ' With SynchronizingObject set to the form, Elapsed is raised through the form's thread,
        ' so onElapsed can touch controls directly.
        mobjRefreshTimer.SynchronizingObject = Me
        AddHandler mobjRefreshTimer.Elapsed, AddressOf onElapsed
        AddHandler txtLimit.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' Clearing members get the member limit list and collateral list loaded now and lose the
        ' group-limit tab. Any other member type loses the three member-level tabs instead.
        If gstrExchLimitMemType.Trim.ToUpper = "C" Then
            RefreshTrdMemLimits()
            RefreshColletralLimit()
            tabMain.TabPages.Remove(tpTrdMemGrpLimit)
        Else
            tabMain.TabPages.Remove(tpCMtrdMemLimits)
            tabMain.TabPages.Remove(tpColaterLimit)
            tabMain.TabPages.Remove(tpTrdMemLimitUpd)
            ' Mono shows no page once the selected first page is removed, until the tab changes.
            tabMain.SelectedTab.Show()
        End If
        ' Requested for both member types; its reply arrives later through DisplayTrdGrpLimit.
        RefreshTrdGrpLimit()
    End Sub

    ''' <summary>
    ''' Fires once, 5 s after a query reply, and undoes what the query buttons did: all five buttons
    ''' come back and all five waiting labels are hidden, whichever button was pressed.
    ''' </summary>
    Private Sub onElapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        SyncLock Me
            ' Stop and Enabled = False keep the timer from firing again until QueryToExchangeResp
            ' restarts it.
            mobjRefreshTimer.Stop()
            mobjRefreshTimer.Enabled = False
            btnQuery5.Enabled = True
            btnQuery4.Enabled = True
            btnQuery3.Enabled = True
            btnQuery2.Enabled = True
            btnQuery1.Enabled = True
            lblQuery5msg.Visible = False
            lblQuer4msg.Visible = False
            lblQuery2msg.Visible = False
            lblQuery1msg.Visible = False
            lblQuery3msg.Visible = False
        End SyncLock
    End Sub

    ''' <summary>
    ''' Loads the clearing member's own limits and its members' allocations. No callback is passed,
    ''' and the string returned by GetDataFromServer goes straight to DisplayRecords within this
    ''' call.
    ''' </summary>
    Public Sub RefreshTrdMemLimits()
        Try

            Dim lstrResponse As String

            ' ReDim to nine slots discards whatever the previous request left in the shared
            ' arrays.
            ReDim mstrViewNameParam(8)
            ReDim mstrViewValueParam(8)

            mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
            mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"
            mstrViewNameParam(View_Param.TMCODE) = "tmcode"
            mstrViewNameParam(View_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"

            mstrViewValueParam(View_Param.MEMTYPE) = "C"
            mstrViewValueParam(View_Param.GROUPCODE) = "1"
            ' Empty tmcode here; previewUpload sends the uploaded code list in this slot instead.
            mstrViewValueParam(View_Param.TMCODE) = ""
            If chkValuesInLakhs.Checked Then
                mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "Y"
            Else
                mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "N"
            End If

            lstrResponse = GetDataFromServer("/RptColateralFetch", mstrViewNameParam, mstrViewValueParam, False, Nothing, False, "")

            DisplayRecords(lstrResponse)
        Catch ex As Exception

        Finally
            ' Re-enables the view button that btnViewCmLimit_Click disabled, even when the reply
            ' fails to parse.
            btnViewCmLimit.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Requests the group-level limit list for member type T. The reply goes to DisplayTrdGrpLimit
    ''' through the delegate rather than through the return value.
    ''' </summary>
    Private Sub RefreshTrdGrpLimit()
        Dim objDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayTrdGrpLimit)
        ReDim mstrViewNameParam(8)
        ReDim mstrViewValueParam(8)
        mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
        mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"
        mstrViewNameParam(View_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"

        mstrViewValueParam(View_Param.MEMTYPE) = "T"
        mstrViewValueParam(View_Param.GROUPCODE) = "1"
        If chkShowELMValuesInLakhs.Checked Then
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "Y"
        Else
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "N"
        End If
        GetDataFromServer("/RptColateral", mstrViewNameParam, mstrViewValueParam, False, objDelegate, False, "")

    End Sub
    ''' <summary>
    ''' Fills ctlInheritedList from a group-limit reply, where row 0 column 0 is a status number and
    ''' column 1 its message.
    ''' </summary>
    Private Sub DisplayTrdGrpLimit(ByVal pstrResponse As String)
        ' The reply comes on the request's thread; the list is filled on the form's (Mono paints only there).
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayTrdGrpLimit), pstrResponse)
            Exit Sub
        End If
        Try
            Dim recHelper As New RecordSplitter.RecordHelper(pstrResponse)
            ' A status above zero is an error: its text is shown and the list keeps its old rows.
            ' Exit Sub still runs the Finally, so the view button comes back either way. A
            ' non-numeric status makes CInt throw into the empty Catch.
            If CInt(recHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(recHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
                Exit Sub
            End If


            ctlInheritedList.SetMessage(recHelper)

            Exit Sub
        Catch ex As Exception

        Finally
            btnViewTMLimit.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Collateral details need only the lakh flag, so the arrays shrink to four slots and slot 0
    ''' carries it.
    ''' </summary>
    Private Sub RefreshColletralLimit()
        Dim objDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayColletralLimit)
        ReDim mstrViewNameParam(3)
        ReDim mstrViewValueParam(3)
        mstrViewNameParam(0) = "VALUES_IN_LAKHS"

        If chkShowCollateralValueInLakh.Checked Then
            mstrViewValueParam(0) = "Y"
        Else
            mstrViewValueParam(0) = "N"
        End If
        GetDataFromServer("/RptColateralDetails", mstrViewNameParam, mstrViewValueParam, False, objDelegate, False, "")

    End Sub

    ''' <summary>
    ''' Same as the collateral refresh but for the MTM report, answered in DisplayMTM.
    ''' </summary>
    Private Sub RefreshMTM()
        Dim objDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayMTM)
        ReDim mstrViewNameParam(3)
        ReDim mstrViewValueParam(3)
        mstrViewNameParam(0) = "VALUES_IN_LAKHS"

        If chkShowMTMValueInLakh.Checked Then
            mstrViewValueParam(0) = "Y"
        Else
            mstrViewValueParam(0) = "N"
        End If
        GetDataFromServer("/RptUseMTMDetails", mstrViewNameParam, mstrViewValueParam, False, objDelegate, False, "")

    End Sub

    ''' <summary>
    ''' Same status check as DisplayTrdGrpLimit, filling ctlColletral and re-enabling
    ''' btnViewCollateral in the Finally.
    ''' </summary>
    Private Sub DisplayColletralLimit(ByVal pstrResponse As String)
        ' The reply comes on the request's thread; the list is filled on the form's (Mono paints only there).
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayColletralLimit), pstrResponse)
            Exit Sub
        End If
        Try
            Dim recHelper As New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(recHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(recHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
                Exit Sub
            End If


            ctlColletral.SetMessage(recHelper)

            Exit Sub
        Catch ex As Exception

        Finally
            btnViewCollateral.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Same status check again, filling ctlMTM and re-enabling btnViewMTM in the Finally.
    ''' </summary>
    Private Sub DisplayMTM(ByVal pstrResponse As String)
        ' The reply comes on the request's thread; the list is filled on the form's (Mono paints only there).
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayMTM), pstrResponse)
            Exit Sub
        End If
        Try
            Dim recHelper As New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(recHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(recHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
                Exit Sub
            End If


            ctlMTM.SetMessage(recHelper)

            Exit Sub
        Catch ex As Exception

        Finally
            btnViewMTM.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Fills the member-limit tab. Row 0 holds the total limit in column 5 and the used limit in
    ''' column 6. The list rows' columns 1 to 4 are what the double-click handler passes on as code,
    ''' name, used and total.
    ''' </summary>
    Private Sub DisplayRecords(ByVal pstrResponse As String)
        Try
            Dim recHelper As New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(recHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(recHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
                Exit Sub
            End If
            txtTotalLimit.Text = recHelper.getField(0, 5).Trim
            txtUsedLimit.Text = recHelper.getField(0, 6).Trim
            If CDbl(txtTotalLimit.Text.Trim) > 0 Then
                ' Remaining limit is total minus used, to four decimals, with thousands separators
                ' removed: total 500000 and used 125000.5 give "374999.5000". A total of zero or
                ' less shows "0.0000", whatever has been used.
                txtRemLimit.Text = FormatNumber(CDbl(txtTotalLimit.Text.Trim) - CDbl(txtUsedLimit.Text), 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
            Else
                txtRemLimit.Text = "0.0000"
            End If

            CtlTrdMemLimits.SetMessage(recHelper)
            Dim ldblTotAllocated As Double = 0
            If CtlTrdMemLimits.Items.Count > 0 Then
                ' The client map on frmExchTrdMemLimtMod is replaced only when the list has rows;
                ' an empty reply leaves the previous map in place. Keys are column 1 codes, values
                ' are column 2 names, and a repeated code keeps its first name.
                frmExchTrdMemLimtMod.mobjClientDtls = New Hashtable
                For Each lobjitem As ListViewItem In CtlTrdMemLimits.Items
                    If Not frmExchTrdMemLimtMod.mobjClientDtls.ContainsKey(lobjitem.SubItems(1).Text) Then
                        frmExchTrdMemLimtMod.mobjClientDtls.Add(lobjitem.SubItems(1).Text, lobjitem.SubItems(2).Text)
                    End If
                    ' Column 4 is summed for Total Allocated: rows of 100000 and 250000.5 give
                    ' "350000.5". A non-numeric cell throws and leaves the total box unchanged.
                    ldblTotAllocated = ldblTotAllocated + CDbl(lobjitem.SubItems(4).Text.Trim)
                Next
            End If
            txtTotalAllocated.Text = CStr(ldblTotAllocated)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the modify dialog modally for the first selected row. With nothing selected it does
    ''' nothing, which is what lets the form's Enter handler call it freely.
    ''' </summary>
    Private Sub CtlTrdMemLimits_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlTrdMemLimits.DoubleClick
        If CtlTrdMemLimits.SelectedItems.Count > 0 Then
            Dim lfrmLimitModify As New frmExchTrdMemLimtMod
            lfrmLimitModify.setParentForm = Me
            lfrmLimitModify.FillClientCodes()
            ' The unit flag comes from the group-limit tab's lakh box, not the chkValuesInLakhs
            ' box used to load this list.
            lfrmLimitModify.IsInLakhs = chkShowELMValuesInLakhs.Checked
            lfrmLimitModify.setClientCode = CtlTrdMemLimits.SelectedItems(0).SubItems(1).Text
            lfrmLimitModify.setClientName = CtlTrdMemLimits.SelectedItems(0).SubItems(2).Text
            lfrmLimitModify.setUsedLimit = CtlTrdMemLimits.SelectedItems(0).SubItems(3).Text
            lfrmLimitModify.setTotalLimit = CtlTrdMemLimits.SelectedItems(0).SubItems(4).Text
            ' setRemLimit takes total then used, in that order (columns 4 and 3).
            lfrmLimitModify.setRemLimit(CtlTrdMemLimits.SelectedItems(0).SubItems(4).Text, CtlTrdMemLimits.SelectedItems(0).SubItems(3).Text)
            lfrmLimitModify.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Only emptiness is checked here; a non-numeric entry fails at CDbl inside FetchDataFromServer
    ''' and is swallowed there.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        If txtLimit.Text.Length = 0 Then
            MyMessage.Show("Enter Limit value", gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
            txtLimit.Select()
            Exit Sub
        End If
        FetchDataFromServer(False)
    End Sub

    ''' <summary>
    ''' Sends one /AddExchangeLimits request for group code 1 and the logged-in member type,
    ''' answered in DisplayRefreshresult.
    ''' </summary>
    Private Sub FetchDataFromServer(Optional ByVal pblnCMGroupLimitPressed As Boolean = False)
        Try

            btnSet.Enabled = False

            Dim objDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayRefreshresult)
            ReDim mstrLimitNameParam(9)
            ReDim mstrLimitValueParam(9)
            mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
            mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
            mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
            mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
            mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
            If txtLimit.Text.Trim.Length > 0 Then
                If chkgrplimitinlacs.Checked Then
                    ' With the lakh box checked, the typed value is scaled to rupees: 2.5 becomes
                    ' 250000.
                    mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CStr(CDbl(txtLimit.Text.Trim) * 100000)
                Else
                    mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = txtLimit.Text.Trim
                End If
            End If
            ' Clearing members send the same amount again as the clearing limit, with the ELM
            ' margin flag Y. Other members send flag N and an empty clearing limit.
            If UCase(gstrExchLimitMemType) = "C" Then
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "Y"
                If chkgrplimitinlacs.Checked Then
                    mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = CStr(CDbl(txtLimit.Text.Trim) * 100000)
                Else
                    mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = txtLimit.Text.Trim
                End If
            Else
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
                mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
            End If

            mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = "1"
            mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType

            GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, objDelegate, False, "")


        Catch ex As Exception

        Finally
            ' btnSet comes back once GetDataFromServer returns or the parameters fail to build;
            ' the reply itself is handled in DisplayRefreshresult.
            btnSet.Enabled = True
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows column 1 of row 0 whatever the status in column 0, so success and error text both
    ''' reach the user through the same box.
    ''' </summary>
    Private Sub DisplayRefreshresult(ByVal pstrResult As String)
        Try
            Dim recHelper As New RecordSplitter.RecordHelper(pstrResult)
            MyMessage.Show(recHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The chosen path is kept only as lblFile's text, which btnUpload_Click reads as its input.
    ''' </summary>
    Private Sub btnSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click
        ofdUpdFile.Filter = "Comma Seperated file (*.csv)|*.csv|All files (*.*)|*.*"
        If ofdUpdFile.ShowDialog = DialogResult.OK Then
            lblFile.Text = ofdUpdFile.FileName
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The preview button stays disabled until previewDtls's Finally turns it back on.
        btnPreview.Enabled = False
        previewUpload()
    End Sub

    ''' <summary>
    ''' Asks for the current limits of just the uploaded members. Nothing is sent until
    ''' btnUpload_Click has built the table.
    ''' </summary>
    Private Sub previewUpload()
        If Not mobjUpdLimitColl Is Nothing Then
            Dim objDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf previewDtls)
            grpPreview.Visible = True

            ReDim mstrViewNameParam(8)
            ReDim mstrViewValueParam(8)
            mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
            mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"
            mstrViewNameParam(View_Param.TMCODE) = "tmcode"
            mstrViewNameParam(View_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"

            ' Member type TM with the code list, for example "A1,B2,", narrows the report to the
            ' file's members.
            mstrViewValueParam(View_Param.MEMTYPE) = "TM"
            mstrViewValueParam(View_Param.GROUPCODE) = "1"
            mstrViewValueParam(View_Param.TMCODE) = mobjupdTmcds.ToString
            If chkUploadValuesInLakhs.Checked Then
                mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "Y"
            Else
                mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "N"
            End If
            GetDataFromServer("/RptColateralFetch", mstrViewNameParam, mstrViewValueParam, False, objDelegate, False, "")

        End If
    End Sub

    ''' <summary>
    ''' Shows the fetched limits next to the uploaded ones and colours each matched row by whether
    ''' its limit goes down.
    ''' </summary>
    Private Sub previewDtls(ByVal pstrResult As String)
        Try
            chkUploadValuesInLakhs.Enabled = True
            Dim recHelper As New RecordSplitter.RecordHelper(pstrResult)
            If CInt(recHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(recHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
                Exit Sub
            End If

            ctlPreview.SetMessage(recHelper)
            ' Inserting the header at index 3, and below that a sub-item at index 3, shifts the
            ' fetched value to index 4 for matched rows. Rows whose code is not in the file get no
            ' new sub-item and keep the fetched value at index 3. The release handlers read these
            ' two indexes.
            ctlPreview.Columns.Insert(3, "New Margin Limit", 150, HorizontalAlignment.Right)
            Dim lstrTmCode As String = ""
            Dim ldblLimitVolue As Double = 0
            Dim ldblPrevLimitVolue As Double = 0
            For Each litem As ListViewItem In ctlPreview.Items
                lstrTmCode = litem.SubItems(1).Text.Trim
                If mobjUpdLimitColl.ContainsKey(lstrTmCode) Then
                    Dim lsubItem As New ListViewItem.ListViewSubItem
                    ' File values are read as lakhs when the upload box is checked: "2.5" becomes
                    ' 250000.
                    ldblLimitVolue = CDbl(mobjUpdLimitColl.Item(lstrTmCode))
                    If chkUploadValuesInLakhs.Checked Then
                        ldblLimitVolue = ldblLimitVolue * 100000
                    End If
                    lsubItem.Text = CStr(ldblLimitVolue)
                    litem.SubItems.Insert(3, lsubItem)

                    ldblPrevLimitVolue = CDbl(litem.SubItems(4).Text.Trim)
                    ' A new limit lower than the previous one paints the row red; equal or higher
                    ' paints it blue. For example, 200000 against 250000 is red.
                    If ldblLimitVolue < ldblPrevLimitVolue Then
                        litem.ForeColor = Color.Red
                    Else
                        litem.ForeColor = Color.Blue
                    End If
                End If


            Next

        Catch ex As Exception

        Finally
            chkUploadValuesInLakhs.Enabled = True
            btnViewUPload.Enabled = True
            btnPreview.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Reads the chosen CSV into the code table and code list, both rebuilt from empty on each
    ''' press, and shows the preview button once the file has been read to the end.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        mobjUpdLimitColl = New Hashtable
        mobjupdTmcds = New System.Text.StringBuilder
        chkUploadValuesInLakhs.Enabled = False
        'Value opens in lakh or rupees
        If lblFile.Text.Trim.Length > 0 Then
            Dim blnEror As Boolean
            Dim lobjStreamReader As IO.StreamReader = Nothing
            Dim larrData() As String
            Dim lstrData As String
            Try
                lobjStreamReader = New IO.StreamReader(lblFile.Text)
                lstrData = lobjStreamReader.ReadLine
                Do Until lstrData Is Nothing
                    ' Each line is code,limit. Lines with fewer than two fields, or with a blank
                    ' or non-numeric limit, are skipped, and a repeated code keeps its first
                    ' limit. Lines "A1, 10", "A1,20" and "B2,x" leave {A1: "10"} and the list
                    ' "A1,".
                    larrData = lstrData.Split(","c)
                    If larrData.Length >= 2 Then
                        If larrData(1).Trim.Length > 0 AndAlso IsNumeric(larrData(1)) Then
                            blnEror = False
                        Else
                            blnEror = True
                        End If
                        If Not blnEror AndAlso Not mobjUpdLimitColl.ContainsKey(larrData(0).Trim) Then
                            mobjUpdLimitColl.Add(larrData(0).Trim, larrData(1).Trim)
                            mobjupdTmcds.Append(larrData(0).Trim).Append(",")
                        End If
                    End If
                    blnEror = False
                    lstrData = lobjStreamReader.ReadLine
                Loop
                ' A read error jumps past this line, so the preview button appears only after a
                ' full read; the Finally closes the file either way.
                btnPreview.Visible = True
            Catch ex As Exception
            Finally
                If lobjStreamReader IsNot Nothing Then
                    lobjStreamReader.Close()
                End If

            End Try
        Else
            MyMessage.Show("Browse File", gstrMyTitle, Me.Text, CustomDialogIcons.ICON_NOTIFICATION)
        End If
    End Sub

    ''' <summary>
    ''' Sends each checked preview row's index 3 value as that member's new limit, one
    ''' /AddExchangeLimits call at a time, with a message per reply.
    ''' </summary>
    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelease.Click
        If ctlPreview.CheckedItems.Count = 0 Then
            MyMessage.Show("Select Trading Member ", gstrMyTitle, Me.Text, CustomDialogIcons.ICON_NOTIFICATION)
            Exit Sub
        End If
        Dim lstrResponse As String

        ' While this flag is False, QueryToExchange and QueryToExchangeMTM skip their requests, so
        ' no exchange query goes out in the middle of the release.
        mblnQueryToExchange = False
        For Each litem As ListViewItem In ctlPreview.CheckedItems

            ReDim mstrLimitNameParam(9)
            ReDim mstrLimitValueParam(9)
            mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
            mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
            mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
            mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
            mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
            mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = litem.SubItems(3).Text.Trim
            mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
            ' The member code goes in the TMGRPCODE slot, upper-cased, with flag N and no clearing
            ' limit even for clearing members.
            mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(litem.SubItems(1).Text.Trim)
            mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
            mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType
            lstrResponse = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")
            Dim recHelper As New RecordSplitter.RecordHelper(lstrResponse)
            Me.Cursor = Cursors.Default
            MyMessage.Show(recHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)

        Next
        mblnQueryToExchange = True

    End Sub

    Private Sub btnReleaseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReleaseAll.Click
        If ctlPreview.Items.Count > 0 Then
            Dim lstrResponse As String
            Dim lstrMsg As String
            lstrMsg = "Released"
            mblnQueryToExchange = False
            ' Every row is sent, checked or not, and the single message below reports whether any
            ' reply held an error status.
            For Each litem As ListViewItem In ctlPreview.Items

                ReDim mstrLimitNameParam(9)
                ReDim mstrLimitValueParam(9)
                mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
                mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
                mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
                mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
                mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = litem.SubItems(3).Text.Trim
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
                mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(litem.SubItems(1).Text.Trim)
                mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
                mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType
                lstrResponse = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")
                Dim recHelper As New RecordSplitter.RecordHelper(lstrResponse)
                Me.Cursor = Cursors.Default
                ' The non-numeric test comes first, so CInt is only reached with text it can
                ' convert.
                If Not IsNumeric(recHelper.getField(0, 0)) OrElse CInt(recHelper.getField(0, 0)) > 0 Then
                    lstrMsg = "Not all limits were released"
                End If

            Next
            MyMessage.Show(lstrMsg, gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
            mblnQueryToExchange = True
        End If
    End Sub

    ''' <summary>
    ''' Needs at least one checked row to proceed, but then walks every row. It sends only rows
    ''' whose index 3 value is greater than index 4: 300000 against 250000 is sent, while 250000
    ''' against 250000 is not.
    ''' </summary>
    Private Sub btnReleaseDisTm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReleaseDisTm.Click
        If ctlPreview.CheckedItems.Count > 0 Then
            Dim ldblLimit As Double = 0
            Dim ldblNewLimit As Double = 0
            Dim lstrMsg As String
            lstrMsg = "Released"
            mblnQueryToExchange = False
            For Each litem As ListViewItem In ctlPreview.Items
                ldblLimit = CDbl(litem.SubItems(3).Text.Trim)
                ldblNewLimit = CDbl(litem.SubItems(4).Text.Trim)
                If ldblLimit > ldblNewLimit Then

                    Dim lstrResponse As String

                    ReDim mstrLimitNameParam(9)
                    ReDim mstrLimitValueParam(9)
                    mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
                    mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
                    mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
                    mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
                    mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
                    ' The index 3 value is sent in its CDbl-then-CStr form, so "250000.00" goes
                    ' out as "250000".
                    mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CStr(ldblLimit)
                    mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
                    mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(litem.SubItems(1).Text.Trim)
                    mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
                    mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType
                    lstrResponse = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")
                    Dim recHelper As New RecordSplitter.RecordHelper(lstrResponse)
                    Me.Cursor = Cursors.Default


                End If
            Next
            ' The message is always "Released"; the replies are parsed, but their status is not
            ' read.
            MyMessage.Show(lstrMsg, gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
            mblnQueryToExchange = True
        Else
            MyMessage.Show("Select Trading Member ", gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Asks for a refresh of one limit type when the gate flag allows it; the reply starts the
    ''' timer in QueryToExchangeResp.
    ''' </summary>
    Public Sub QueryToExchange(Optional ByVal pstrLimitType As String = "")
        SyncLock Me
            If mblnQueryToExchange Then
                Try
                    Dim objDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf QueryToExchangeResp)
                    Dim lstrResponse As String

                    ReDim mstrRefreshNameParam(5)
                    ReDim mstrRefreshValueParam(5)

                    mstrRefreshNameParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = "COLLATERAL_QUERY_TYPE"
                    mstrRefreshNameParam(Refresh_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"
                    ' An empty type defaults to CM_LIMITS for clearing members and GRP_LIMITS for
                    ' others; a type passed in is sent unchanged.
                    If UCase(gstrExchLimitMemType) = "C" Then
                        If pstrLimitType = "" Then
                            pstrLimitType = "CM_LIMITS"
                        End If
                        mstrRefreshValueParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = pstrLimitType
                    Else
                        If pstrLimitType = "" Then
                            pstrLimitType = "GRP_LIMITS"
                        End If
                        mstrRefreshValueParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = pstrLimitType
                    End If

                    lstrResponse = GetDataFromServer("/GetCollaterals", mstrRefreshNameParam, mstrRefreshValueParam, False, objDelegate, False, "")
                Catch ex As Exception

                End Try
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Same as QueryToExchange but against /GetUSEMTM, sharing the same reply handler and therefore
    ''' the same timer.
    ''' </summary>
    Public Sub QueryToExchangeMTM(Optional ByVal pstrLimitType As String = "")
        SyncLock Me
            If mblnQueryToExchange Then
                Try
                    Dim objDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf QueryToExchangeResp)
                    Dim lstrResponse As String

                    ReDim mstrRefreshNameParam(5)
                    ReDim mstrRefreshValueParam(5)

                    mstrRefreshNameParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = "COLLATERAL_QUERY_TYPE"
                    mstrRefreshNameParam(Refresh_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"
                    If UCase(gstrExchLimitMemType) = "C" Then
                        If pstrLimitType = "" Then
                            pstrLimitType = "CM_LIMITS"
                        End If
                        mstrRefreshValueParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = pstrLimitType
                    Else
                        If pstrLimitType = "" Then
                            pstrLimitType = "GRP_LIMITS"
                        End If
                        mstrRefreshValueParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = pstrLimitType
                    End If

                    lstrResponse = GetDataFromServer("/GetUSEMTM", mstrRefreshNameParam, mstrRefreshValueParam, False, objDelegate, False, "")
                Catch ex As Exception

                End Try
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Only an error status is shown; success is silent. The Finally starts the timer whatever
    ''' happened, so the buttons come back 5 s after any reply that reaches here.
    ''' </summary>
    Private Sub QueryToExchangeResp(ByVal pstrResponse As String)
        Try
            Dim recHelper As New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(recHelper.getField(0, 0)) > 0 Then
                MyMessage.Show(recHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.ICON_INFORMATION)
            End If
        Catch ex As Exception
        Finally
            mobjRefreshTimer.Enabled = True
            mobjRefreshTimer.Start()

        End Try
    End Sub

    ''' <summary>
    ''' Each query button disables itself, shows its waiting label and forces the gate open before
    ''' asking. Buttons 1 and 4 send the same type.
    ''' </summary>
    Private Sub btnQuery1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery1.Click
        btnQuery1.Enabled = False
        lblQuery1msg.Visible = True
        mblnQueryToExchange = True
        QueryToExchange("CM_LIMITS")
    End Sub

    Private Sub btnQuery2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery2.Click
        btnQuery2.Enabled = False
        lblQuery2msg.Visible = True
        mblnQueryToExchange = True
        QueryToExchange("GRP_LIMITS")
    End Sub

    Private Sub btnQuery3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery3.Click
        btnQuery3.Enabled = False
        lblQuery3msg.Visible = True
        mblnQueryToExchange = True
        QueryToExchange("CM_DTLS")
    End Sub
    Private Sub btnQuery4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery4.Click
        btnQuery4.Enabled = False
        lblQuer4msg.Visible = True
        mblnQueryToExchange = True
        QueryToExchange("CM_LIMITS")
    End Sub
    Private Sub txcClientCdForSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txcClientCdForSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            searchClientCodeInList(txcClientCdForSearch.Text)
        End If
    End Sub

    ''' <summary>
    ''' Selects the first row whose column 1 matches the code, ignoring case and any spaces around
    ''' the typed text. No match leaves the selection as it was.
    ''' </summary>
    Private Sub searchClientCodeInList(ByVal pstrClientCode As String)
        If CtlTrdMemLimits.Items.Count > 0 Then
            For Each lobjItem As ListViewItem In CtlTrdMemLimits.Items
                If UCase(lobjItem.SubItems(1).Text) = UCase(pstrClientCode.Trim) Then
                    lobjItem.Selected = True
                    Exit Sub
                End If
            Next
        End If
    End Sub


    Private Sub txtTrdClCd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTrdClCd.KeyDown
        If e.KeyCode = Keys.Enter Then
            searchTrdCode(txtTrdClCd.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same search over ctlInheritedList, matching column 2 instead.
    ''' </summary>
    Private Sub searchTrdCode(ByVal pstrTrdCode As String)
        If ctlInheritedList.Items.Count > 0 Then
            For Each lobjItem As ListViewItem In ctlInheritedList.Items
                If UCase(lobjItem.SubItems(2).Text) = UCase(pstrTrdCode.Trim) Then
                    lobjItem.Selected = True
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enter on the form opens the modify dialog for the selected member row, if there is one.
    ''' </summary>
    Private Sub frmCMExchangeLimit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            CtlTrdMemLimits_DoubleClick(Nothing, Nothing)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Each view button disables itself, and the matching display routine's Finally re-enables it.
    ''' </summary>
    Private Sub btnViewCmLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewCmLimit.Click
        btnViewCmLimit.Enabled = False
        RefreshTrdMemLimits()
    End Sub

    Private Sub btnViewTMLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewTMLimit.Click
        btnViewTMLimit.Enabled = False
        RefreshTrdGrpLimit()
    End Sub

    Private Sub btnViewCollateral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewCollateral.Click
        btnViewCollateral.Enabled = False
        RefreshColletralLimit()
    End Sub

    ''' <summary>
    ''' Re-enabled by previewDtls's Finally once the preview reply is handled.
    ''' </summary>
    Private Sub btnViewUPload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewUPload.Click
        btnViewUPload.Enabled = False
        previewUpload()
    End Sub

    Private Sub btnViewMTM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewMTM.Click
        btnViewMTM.Enabled = False
        RefreshMTM()
    End Sub

    ''' <summary>
    ''' The MTM query passes CM_DTLS explicitly, so the member-type default in QueryToExchangeMTM is
    ''' not used here.
    ''' </summary>
    Private Sub btnQuery5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery5.Click
        btnQuery5.Enabled = False
        lblQuery5msg.Visible = True
        mblnQueryToExchange = True
        QueryToExchangeMTM("CM_DTLS")
    End Sub


End Class
