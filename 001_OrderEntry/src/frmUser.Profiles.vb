' Holds the user form's permission and profile logic. Permissions travel as one decimal string
' holding a bitmask: GetPermissionFromControls encodes the checked boxes into it and
' SetPermissionsControls decodes it back, using each control's Tag as its bit number. The profiles
' tab runs in a fixed order: LoadUserProfiles fetches the records into mobjUserProfileRecords, and
' DisplayUserProfiles builds one row of controls per record. Edit, Save and Cancel then move the
' rows between editable and read-only. A shared search form fills the profile name of the row
' whose button opened it, and the checkbox handlers keep the local-database options dependent on
' thick-client login.
Imports GUI
Imports Search
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports CommonDialog

Partial Public Class frmUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Number of key/value slots given to each profile in the save request; profile i uses slots
    ''' i*17 plus its UserProfileMessage field index.
    ''' </summary>
    Private Const ROW_COUNT As Int32 = 17


    ''' <summary>
    ''' Sums 2^Tag for every checked top-level checkbox and for every checked radio button with a
    ''' non-blank Tag inside a top-level group box. For example, checked boxes tagged 0 and 3 give 1
    ''' + 8 = "9". Controls are matched by exact runtime type name, so a subclass of CheckBox is
    ''' skipped.
    ''' </summary>
    Private Shared Function GetPermissionFromControls(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection) As String

        Dim objcontrols As System.Windows.Forms.Control
        Dim lngValue As Int64 = 0
        Dim objContentControl As System.Windows.Forms.Control
        Try
            For Each objcontrols In pobjControls
                If (objcontrols.GetType.ToString = TYPE_CHECK_BOX) Then
                    If (CType(objcontrols, System.Windows.Forms.CheckBox).Checked = True) Then
                        ' Math.Pow returns a Double, so the sum passes through Double before it is
                        ' stored back in the Int64.
                        lngValue = lngValue + Math.Pow(2, CType(objcontrols.Tag, Long))
                    End If
                End If
                If (objcontrols.GetType.ToString = TYPE_GROUP_BOX) Then
                    For Each objContentControl In objcontrols.Controls
                        ' Every child of a group box is cast to RadioButton before its Tag is
                        ' tested, so any other kind of child throws. The Catch below then returns
                        ' the sum built so far.
                        If CType(objContentControl, RadioButton).Checked AndAlso Not String.IsNullOrWhiteSpace(CType(objContentControl.Tag, String)) Then
                            lngValue = lngValue + Math.Pow(2, CType(objContentControl.Tag, Long))
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in GetPermissionFromControls : " + ex.Message)
        End Try

        ' On an exception the partial sum is returned, never an error value, so callers can't tell
        ' a failure from a genuine mask.
        Return lngValue.ToString
    End Function

    ''' <summary>
    ''' Inverse of GetPermissionFromControls. The top-level checkboxes and radio buttons are cleared
    ''' first and rdoUserMarginDer becomes the default; then each bit in the mask turns its control
    ''' back on.
    ''' </summary>
    Private Sub SetPermissionsControls(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection, ByVal pstrPermission As String)
        Dim objcontrols As System.Windows.Forms.Control
        Dim objContentControl As System.Windows.Forms.Control
        For Each objcontrols In pobjControls
            If (objcontrols.GetType.ToString = TYPE_CHECK_BOX) Then
                CType(objcontrols, System.Windows.Forms.CheckBox).Checked = False
            End If
            If (objcontrols.GetType.ToString = TYPE_RADIO_BUTTON) Then
                CType(objcontrols, System.Windows.Forms.RadioButton).Checked = False
            End If
        Next
        ' The default is set before decoding, so a radio whose bit is set in the mask can still
        ' take over from it.
        rdoUserMarginDer.Checked = True
        Try
            ' An empty string skips decoding and leaves the cleared state plus the default radio.
            ' A non-numeric string throws on the Int64 conversion and is logged the same way.
            If pstrPermission <> "" Then
                For Each objcontrols In pobjControls
                    If (objcontrols.GetType.ToString = TYPE_CHECK_BOX) Then
                        ' With the mask "9", tags 0 and 3 test nonzero and become checked, while
                        ' tag 1 gives 9 And 2 = 0 and stays cleared.
                        If (CType(pstrPermission, Int64) And (Math.Pow(2, CType(objcontrols.Tag, Int64)))) Then
                            CType(objcontrols, System.Windows.Forms.CheckBox).Checked = True
                        End If
                    End If
                    If (objcontrols.GetType.ToString = TYPE_GROUP_BOX) Then
                        ' Radios inside group boxes were not cleared in the first loop; they are
                        ' only ever switched on here.
                        For Each objContentControl In objcontrols.Controls
                            If Not String.IsNullOrWhiteSpace(CType(objContentControl.Tag, String)) Then
                                If (CType(pstrPermission, Int64) And (Math.Pow(2, CType(objContentControl.Tag, Int64)))) Then
                                    CType(objContentControl, RadioButton).Checked = True
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SetPermissionsControls : " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Resets all 18 entries, indexes 0 through 17, to 0. marrIds must already be allocated.
    ''' </summary>
    Private Function FillIdArray() As Boolean
        Dim ind As Int32
        For ind = 0 To 17
            marrIds(ind) = 0
        Next
        Return True
    End Function
    ''' <summary>
    ''' Allocates and zeroes marrIds when it is Nothing, so this check doubles as the array's lazy
    ''' initialiser. It returns False as soon as any of the 18 entries differs from "0".
    ''' </summary>
    Private Function IsIdArrayEmpty() As Boolean
        Dim ind As Int32
        If marrIds Is Nothing Then
            ReDim marrIds(17)
            For ind = 0 To 17
                marrIds(ind) = 0
            Next
        End If
        For ind = 0 To 17
            If (marrIds(ind) <> "0") Then
                Return False
            End If
        Next
        Return True
    End Function


    Private Function UpdateRightsSavedDataAtFrontEnd(ByVal pstrUpdate As String) As Boolean

        Dim objRecords As RecordSplitter.RecordHelper

        Try
            objRecords = New RecordSplitter.RecordHelper(pstrUpdate)
            ' A response that splits into fewer than 9 records, or that throws while being split,
            ' is rejected with False before marrIds is touched.
            If objRecords.getRecords.Length < 9 Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Dim ind As Int32
        ' Replaces empty ids with 0 so that IsIdArrayEmpty counts them as unset.
        For ind = 0 To 17
            If marrIds(ind) = "" Then
                marrIds(ind) = 0
            End If
        Next
        Return True

    End Function

    Private Sub ComboBox_Custom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cboCustomComboBox As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
        Dim txtBoxticketsAlert As System.Windows.Forms.TextBox = Nothing

        ' Both sides are upper-cased, so the match ignores case. Only "Percentage" maps to
        ' PERCENTAGE_TAG; both amount texts and any other text map to AMOUNT_TAG.
        Select Case cboCustomComboBox.Text.ToUpper
            Case ("Amount/Board Lot".ToUpper)
                txtBoxticketsAlert.Tag = AMOUNT_TAG
            Case ("Amount for Single Security".ToUpper)
                txtBoxticketsAlert.Tag = AMOUNT_TAG
            Case ("Percentage".ToUpper)
                txtBoxticketsAlert.Tag = PERCENTAGE_TAG
            Case Else
                txtBoxticketsAlert.Tag = AMOUNT_TAG

        End Select

    End Sub
    ''' <summary>
    ''' Treats a top-level text box as blank when its trimmed text is empty or its exact text is
    ''' "-1" or "0". It returns False at the first other value and True when there are no text boxes
    ''' at all.
    ''' </summary>
    Private Shared Function AreTextBoxesBlank(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection) As Boolean
        Dim objcontrols As System.Windows.Forms.Control
        For Each objcontrols In pobjControls
            If (objcontrols.GetType.ToString = TYPE_TEXT_BOX) Then
                ' Only the empty test trims, so " 0" is not blank. Or evaluates all three
                ' comparisons even when the first one already holds.
                If ((objcontrols.Text.Trim = "") Or (objcontrols.Text = "-1") Or (objcontrols.Text = "0")) Then
                    Continue For
                Else
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Fills blank text boxes with the given value. When that value is empty, every text box is
    ''' cleared, filled ones included.
    ''' </summary>
    Private Shared Sub FillTextBoxesWithDefaultsIfBlank(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection, ByVal pstrValueToInsert As String)
        Dim objcontrols As System.Windows.Forms.Control
        For Each objcontrols In pobjControls
            If (objcontrols.GetType.ToString = TYPE_TEXT_BOX) Then
                If (objcontrols.Text.Trim = "") Then
                    objcontrols.Text = pstrValueToInsert
                End If
                If (pstrValueToInsert = "") Then
                    objcontrols.Text = ""
                End If
            End If
        Next
    End Sub

    Private Shared Function ValidateEmail(ByVal pValue As String) As Boolean
        If (pValue.IndexOf("@") = -1) Then
            Return False
        End If
        If (pValue.IndexOf("@") = 0) Then
            Return False
        End If
        If (pValue.IndexOf(".") = -1) Then
            Return False
        End If
        ' Passing this check proves at least one character follows '@', so the one-character
        ' Substring below cannot run past the end.
        If (pValue.IndexOf(".", pValue.IndexOf("@")) = -1) Then
            Return False
        End If
        If (pValue.Substring(pValue.IndexOf("@") + 1, 1) = ".") Then
            Return False
        End If
        ' This test uses the first '.' in the whole string: "a@b." fails because nothing follows
        ' its only dot.
        If (pValue.Substring(pValue.IndexOf(".") + 1) = "") Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Must run before DisplayUserProfiles, which reads the profile count from header field 2 and
    ''' the profile rows from record 1 on.
    ''' </summary>
    Private Sub LoadUserProfiles()
        Dim strRecords As String
        ' Six slots are allocated, but only the login and back-office ids are filled; the rest
        ' stay Nothing.
        Dim astrKeys(5) As String
        Dim astrValues(5) As String
        astrKeys(0) = UserBean.f_LoginId
        astrKeys(1) = UserBean.f_BackOfficeId
        astrValues(0) = mstrUSLOGINID
        astrValues(1) = mstrUSBackofficeId
        strRecords = gobjGetDataForStocks.GetDataFromServer(UserConstants.URL_PRE_EDIT_USER_PROFILES, astrKeys, astrValues, False, Nothing)

        ' The response is cached before its status is checked, so on failure
        ' mobjUserProfileRecords holds the error reply.
        mobjUserProfileRecords = New RecordSplitter.RecordHelper(strRecords)

        ' Header field 0 equal to 1 marks a server error, and field 1 carries the message shown to
        ' the user.
        If CInt(mobjUserProfileRecords.getField(0, 0)) = 1 Then
            MyMessage.Show(mobjUserProfileRecords.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Builds or refreshes one label, text box and search button per profile, then returns the tab
    ''' to read-only mode. Both Cancel and a successful Save reuse it to reset the names from the
    ''' cached records.
    ''' </summary>
    Private Sub DisplayUserProfiles()

        Dim lintProfilesCount As Int32 = CInt(mobjUserProfileRecords.getField(0, 2))

        ' ReDim Preserve keeps controls made by an earlier call, so a repeat display reuses them
        ' and creates new ones only for empty slots. A count of 0 gives empty arrays and no rows.
        ReDim Preserve mlblProfileType(lintProfilesCount - 1)
        ReDim Preserve mtxtProfileName(lintProfilesCount - 1)
        ReDim Preserve mbtnProfileSearch(lintProfilesCount - 1)

        Dim intLoopIndex As Integer

        For intLoopIndex = 0 To lintProfilesCount - 1

            ' Rows sit 30 pixels apart from y = 100, so the third row (index 2) lands at y = 160.
            If mlblProfileType(intLoopIndex) Is Nothing Then
                mlblProfileType(intLoopIndex) = New cmpLabel(components)
                tapUserProfiles.Controls.Add(mlblProfileType(intLoopIndex))
                mlblProfileType(intLoopIndex).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mlblProfileType(intLoopIndex).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mlblProfileType(intLoopIndex).Size = New System.Drawing.Size(200, 23)
            End If
            mlblProfileType(intLoopIndex).Location = New System.Drawing.Point(200, 100 + intLoopIndex * 30)
            mlblProfileType(intLoopIndex).Name = "lblProfileType" + CStr(intLoopIndex)
            mlblProfileType(intLoopIndex).TabIndex = 0
            mlblProfileType(intLoopIndex).Text = mobjUserProfileRecords.getField(intLoopIndex + 1, UserProfileMessage.ProfileTypeDescription)


            If mtxtProfileName(intLoopIndex) Is Nothing Then
                mtxtProfileName(intLoopIndex) = New cmpTextbox(components)
                tapUserProfiles.Controls.Add(mtxtProfileName(intLoopIndex))
                mtxtProfileName(intLoopIndex).BackColor = System.Drawing.Color.White
                mtxtProfileName(intLoopIndex).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                mtxtProfileName(intLoopIndex).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mtxtProfileName(intLoopIndex).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mtxtProfileName(intLoopIndex).Size = New System.Drawing.Size(120, 20)
            End If
            mtxtProfileName(intLoopIndex).Location = New System.Drawing.Point(400, 100 + intLoopIndex * 30)
            mtxtProfileName(intLoopIndex).Name = "txtProfileName" + CStr(intLoopIndex)
            ' Each row takes two tab stops: row 0 gets 2 for the text box and 3 for the button,
            ' row 1 gets 4 and 5.
            mtxtProfileName(intLoopIndex).TabIndex = 2 * (intLoopIndex + 1)
            mtxtProfileName(intLoopIndex).Text = mobjUserProfileRecords.getField(intLoopIndex + 1, UserProfileMessage.ProfileName)
            mtxtProfileName(intLoopIndex).Enabled = False

            If mbtnProfileSearch(intLoopIndex) Is Nothing Then
                mbtnProfileSearch(intLoopIndex) = New cmpButton(components)
                tapUserProfiles.Controls.Add(mbtnProfileSearch(intLoopIndex))
                mbtnProfileSearch(intLoopIndex).FlatStyle = System.Windows.Forms.FlatStyle.Popup
                mbtnProfileSearch(intLoopIndex).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                mbtnProfileSearch(intLoopIndex).Text = "..."
                mbtnProfileSearch(intLoopIndex).Size = New System.Drawing.Size(24, 20)
                ' The handler is attached only when the button is created, so redisplaying never
                ' subscribes the same button twice.
                AddHandler mbtnProfileSearch(intLoopIndex).Click, AddressOf btnProfileSearch_Click
            End If
            mbtnProfileSearch(intLoopIndex).Location = New System.Drawing.Point(540, 100 + intLoopIndex * 30)
            mbtnProfileSearch(intLoopIndex).Name = "btnProfileSearch" + CStr(intLoopIndex)
            mbtnProfileSearch(intLoopIndex).TabIndex = 2 * (intLoopIndex + 1) + 1
            mbtnProfileSearch(intLoopIndex).Enabled = False
            ' The row index stored here is how btnProfileSearch_Click knows which text box the
            ' chosen profile goes into.
            mbtnProfileSearch(intLoopIndex).Tag = intLoopIndex

        Next

        ' The action buttons sit one row below the last profile; with 3 profiles they land at y =
        ' 190.
        btnSaveUserProfiles.Location = New System.Drawing.Point(btnSaveUserProfiles.Location.X, 100 + lintProfilesCount * 30)
        btnEditUserProfiles.Location = New System.Drawing.Point(btnEditUserProfiles.Location.X, 100 + lintProfilesCount * 30)
        btnCancelUserProfiles.Location = New System.Drawing.Point(btnCancelUserProfiles.Location.X, 100 + lintProfilesCount * 30)

        btnSaveUserProfiles.Enabled = False
        btnEditUserProfiles.Enabled = True
        btnCancelUserProfiles.Enabled = False
    End Sub

    ''' <summary>
    ''' Sends every profile back in one request, with each key suffixed by its row index. All fields
    ''' come from the cached records except the name, which is read from the text box.
    ''' </summary>
    Private Sub btnSaveUserProfiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveUserProfiles.Click
        Dim lintLoopIndex As Integer
        Dim lintOffset As Integer
        Dim lstrIndex As String
        Dim lintProfilesCount As Int32 = CInt(mobjUserProfileRecords.getField(0, 2))

        ' The upper bound is ROW_COUNT*n+3, so each array holds ROW_COUNT*n+4 slots. Any slot that
        ' no field index maps to is sent as Nothing.
        Dim astrKeys(ROW_COUNT * lintProfilesCount + 3) As String
        Dim strRecords As String
        Dim astrValues(ROW_COUNT * lintProfilesCount + 3) As String

        For lintLoopIndex = 0 To lintProfilesCount - 1

            ' Row 1 starts at offset 17, so its Id goes to slot 17 + UserProfileMessage.Id with
            ' the key f_Id + "1".
            lintOffset = lintLoopIndex * ROW_COUNT
            lstrIndex = CStr(lintLoopIndex)

            astrKeys(lintOffset + UserProfileMessage.Id) = UserProfileBean.f_Id + lstrIndex
            astrValues(lintOffset + UserProfileMessage.Id) = mobjUserProfileRecords.getField(lintLoopIndex + 1, UserProfileMessage.Id)

            astrKeys(lintOffset + UserProfileMessage.UsId) = UserProfileBean.f_UsId + lstrIndex
            astrValues(lintOffset + UserProfileMessage.UsId) = mobjUserProfileRecords.getField(lintLoopIndex + 1, UserProfileMessage.UsId)

            astrKeys(lintOffset + UserProfileMessage.ProfileTypeId) = UserProfileBean.f_ProfileTypeId + lstrIndex
            astrValues(lintOffset + UserProfileMessage.ProfileTypeId) = mobjUserProfileRecords.getField(lintLoopIndex + 1, UserProfileMessage.ProfileTypeId)

            astrKeys(lintOffset + UserProfileMessage.Field1) = UserProfileBean.f_Field1 + lstrIndex
            astrValues(lintOffset + UserProfileMessage.Field1) = mobjUserProfileRecords.getField(lintLoopIndex + 1, UserProfileMessage.Field1)

            astrKeys(lintOffset + UserProfileMessage.Field2) = UserProfileBean.f_Field2 + lstrIndex
            astrValues(lintOffset + UserProfileMessage.Field2) = mobjUserProfileRecords.getField(lintLoopIndex + 1, UserProfileMessage.Field2)

            astrKeys(lintOffset + UserProfileMessage.Field3) = UserProfileBean.f_Field3 + lstrIndex
            astrValues(lintOffset + UserProfileMessage.Field3) = mobjUserProfileRecords.getField(lintLoopIndex + 1, UserProfileMessage.Field3)

            astrKeys(lintOffset + UserProfileMessage.Field4) = UserProfileBean.f_Field4 + lstrIndex
            astrValues(lintOffset + UserProfileMessage.Field4) = mobjUserProfileRecords.getField(lintLoopIndex + 1, UserProfileMessage.Field4)

            astrKeys(lintOffset + UserProfileMessage.RowState) = UserProfileBean.f_RowState + lstrIndex
            astrValues(lintOffset + UserProfileMessage.RowState) = mobjUserProfileRecords.getField(lintLoopIndex + 1, UserProfileMessage.RowState)

            'Profile Name has been modified.
            astrKeys(lintOffset + UserProfileMessage.ProfileName) = UserProfileBean.f_ProfileName + lstrIndex
            ' The edited name is sent as typed; the cached records keep the saved name until the
            ' server reports success.
            astrValues(lintOffset + UserProfileMessage.ProfileName) = mtxtProfileName(lintLoopIndex).Text

            astrKeys(lintOffset + UserProfileMessage.USLoginId) = UserBean.f_LoginId + lstrIndex
            astrValues(lintOffset + UserProfileMessage.USLoginId) = mstrUSLOGINID

            astrKeys(lintOffset + UserProfileMessage.USBackOfficeId) = UserBean.f_BackOfficeId + lstrIndex
            astrValues(lintOffset + UserProfileMessage.USBackOfficeId) = mstrUSBackofficeId

        Next
        strRecords = gobjGetDataForStocks.GetDataFromServer(UserConstants.URL_EDIT_USER_PROFILES, astrKeys, astrValues, False, Nothing)

        Dim mobjUserTempRecords As RecordSplitter.RecordHelper
        mobjUserTempRecords = New RecordSplitter.RecordHelper(strRecords)

        ' On error the cache and the editable controls are left as they are, so the user can
        ' correct the names and save again.
        If CInt(mobjUserTempRecords.getField(0, 0)) = 1 Then
            MyMessage.Show(mobjUserTempRecords.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End If

        MyMessage.Show(mobjUserTempRecords.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        ' The reply replaces the cache and is redisplayed. It must therefore have the same layout
        ' as the pre-edit response: the count in header field 2 and the profile rows after it.
        mobjUserProfileRecords = mobjUserTempRecords
        DisplayUserProfiles()

    End Sub

    ''' <summary>
    ''' Redisplaying resets every text box from the cached records, which discards unsaved edits and
    ''' disables the rows.
    ''' </summary>
    Private Sub btnCancelUserProfiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelUserProfiles.Click
        DisplayUserProfiles()
    End Sub

    ''' <summary>
    ''' Iterates the arrays built by DisplayUserProfiles, so that method must have run at least once
    ''' before Edit is clicked.
    ''' </summary>
    Private Sub btnEditUserProfiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditUserProfiles.Click
        Dim clsUserProfileTextBox As cmpTextbox
        For Each clsUserProfileTextBox In mtxtProfileName
            clsUserProfileTextBox.Enabled = True
        Next

        Dim clsUserProfileButton As cmpButton
        For Each clsUserProfileButton In mbtnProfileSearch
            clsUserProfileButton.Enabled = True
        Next

        btnSaveUserProfiles.Enabled = True
        btnEditUserProfiles.Enabled = False
        btnCancelUserProfiles.Enabled = True
    End Sub

    ''' <summary>
    ''' One search form is shared by every row. It is created and wired on first use only, so
    ''' ReceiveSelectedProfile is subscribed once.
    ''' </summary>
    Private Sub btnProfileSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)


        If mobjFrmProfileSearch Is Nothing Then
            mobjFrmProfileSearch = New frmProfileSearch
            AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
            mobjFrmProfileSearch.MultiSelect = False
        End If

        If gblnMDIChild Then
            mobjFrmProfileSearch.MdiParent = Me.MdiParent
        End If

        ' The form is cleared on each opening so that results from a previous row do not carry
        ' over.
        mobjFrmProfileSearch.Clear()

        ' Set before Show, so that the selection event writes into the row whose button was
        ' clicked.
        mintSelectedProfileIndex = CInt(CType(sender, cmpButton).Tag)

        mobjFrmProfileSearch.Show()
        mobjFrmProfileSearch.Focus()

    End Sub

    ''' <summary>
    ''' Writes only into the text box; nothing is saved until Save is clicked. The search form is
    ''' hidden whether or not anything was chosen.
    ''' </summary>
    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
        If e IsNot Nothing AndAlso e.Profiles IsNot Nothing Then
            Dim lcolProfiles As Collection = e.Profiles
            If lcolProfiles.Count > 0 Then
                ' A VB Collection is 1-based, so index 1 is the first and, with MultiSelect off,
                ' the only selection.
                Dim lobjProfiles As Search.SearchedProfile = CType(lcolProfiles(1), Search.SearchedProfile)
                mtxtProfileName(mintSelectedProfileIndex).Text = lobjProfiles.ProfileName
            End If
        End If

        ' Hide is called late-bound on the Object sender.
        If sender IsNot Nothing Then
            sender.Hide()
        End If

        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Makes the three margin checkboxes behave as a group of which at most one is checked. Click
    ''' fires after the box has toggled, so Checked is already the new state. Only the box that
    ''' raised the event clears the other two, and unchecking the current box leaves all three
    ''' unchecked.
    ''' </summary>
    Private Sub MarginLevelInPermission_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseVarMargin.Click, chkUseUserMargin.Click, chkUseHighestMargin.Click
        Try
            If chkUseUserMargin.Checked Then
                ' Comparing window handles identifies which of the three boxes raised the shared
                ' event.
                If chkUseUserMargin.Handle.GetHashCode = CType(sender, Control).Handle.GetHashCode Then
                    chkUseVarMargin.Checked = False
                    chkUseHighestMargin.Checked = False
                End If
            End If
            If chkUseVarMargin.Checked Then
                If chkUseVarMargin.Handle.GetHashCode = CType(sender, Control).Handle.GetHashCode Then
                    chkUseUserMargin.Checked = False
                    chkUseHighestMargin.Checked = False
                End If
            End If
            If chkUseHighestMargin.Checked Then
                If chkUseHighestMargin.Handle.GetHashCode = CType(sender, Control).Handle.GetHashCode Then
                    chkUseUserMargin.Checked = False
                    chkUseVarMargin.Checked = False
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in MarginLevelInPermission_Click " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enabling the local database requires thick-client login; without it the box is unchecked
    ''' again.
    ''' </summary>
    Private Sub chkEnableLDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableLDB.Click
        If chkEnableLDB.Checked = True And chkEnableLDB.Enabled = True Then
            If chkLoginThickClient.Checked = False Then
                MyMessage.Show(chkLoginThickClient.Text + "Is Mandatory", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                ' This raises CheckedChanged, but its prompt needs thick-client login to be
                ' checked, so no second dialog appears.
                chkEnableLDB.Checked = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs for programmatic changes too. Unchecking the local database while thick-client login is
    ''' on and a dependent option is set asks for confirmation: Yes clears both dependents, No
    ''' re-checks the box.
    ''' </summary>
    Private Sub chkEnableLDB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableLDB.CheckedChanged
        If chkEnableLDB.Enabled = True And chkEnableLDB.Checked = False Then
            If (chkAllowFetchFromServer.Checked Or chkSendAllData.Checked) And chkLoginThickClient.Checked = True Then
                Dim lintMsg As CustomDialogResults = MyMessage.Show("Disabling Local Database  Will  Remove Send All Data And Allow Fetch From Server.Do You Want To Continue?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question)
                If lintMsg = CustomDialogResults.Yes Then
                    chkAllowFetchFromServer.Checked = False
                    chkSendAllData.Checked = False
                Else
                    ' Re-checking raises CheckedChanged again, which does nothing because Checked
                    ' is now True.
                    chkEnableLDB.Checked = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fetching from the server depends on the local database being enabled.
    ''' </summary>
    Private Sub chkAllowFetchFromServer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowFetchFromServer.Click
        If chkAllowFetchFromServer.Checked = True And chkAllowFetchFromServer.Enabled = True Then
            If chkEnableLDB.Checked = False Then
                MyMessage.Show(chkEnableLDB.Text + "Is Mandatory", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                chkAllowFetchFromServer.Checked = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Send All Data needs both the local database and an Admin user type. Each failed check shows
    ''' its own message and returns, so only one message appears.
    ''' </summary>
    Private Sub chkSendAllData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSendAllData.Click
        If chkSendAllData.Checked = True And chkSendAllData.Enabled = True Then
            If chkEnableLDB.Checked = False Then
                MyMessage.Show(chkEnableLDB.Text + "Is Mandatory", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                chkSendAllData.Checked = False
                Return
            End If
            If Me.cboUSType.SelectedItem <> "Admin" Then
                MyMessage.Show("Only For Admin Users Send All Data  Permission Is Allowed", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                chkSendAllData.Checked = False
                Return
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turning off thick-client login cascades to every option that depends on it, after
    ''' confirmation; No restores the checkbox.
    ''' </summary>
    Private Sub chkLoginThickClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLoginThickClient.CheckedChanged
        If chkLoginThickClient.Enabled = True And chkLoginThickClient.Checked = False Then
            If (chkEnableLDB.Checked Or chkAllowFetchFromServer.Checked Or chkSendAllData.Checked) = True Then
                Dim lintMsg As CustomDialogResults = MyMessage.Show("Disabling Thick CLient Login Will Remove Permissions For LDB,Send All Data,Fetch From Server.Do Want To Continue?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question)
                If lintMsg = CustomDialogResults.Yes Then
                    ' Unchecking the local database here raises its CheckedChanged handler, which
                    ' stays silent because thick-client login is already off.
                    chkEnableLDB.Checked = False
                    chkSendAllData.Checked = False
                    chkAllowFetchFromServer.Checked = False
                Else
                    chkLoginThickClient.Checked = True
                End If

            End If
        End If
    End Sub
End Class
