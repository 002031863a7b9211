' Drives the user-actions tab of the role maintenance form, where three list views hold a user's
' unassigned, allowed and disallowed actions and buttons move entries between them. Loading a user
' sends the trimmed back-office id to a server call, parses the reply with RecordHelper, and sorts
' the actions known in mobjActionCollection into the three lists while storing the user's saved
' action rows in mobjUserActionCollection. Saving walks the allowed and disallowed lists, pairs
' each action with its stored row where one exists, and posts everything back; the reply then
' replaces the stored rows. A successful load must come before a save, because the load sets
' mstrUAUserId, which the save handler checks against the text box. Small list-item and
' data-holder classes for roles and actions follow the form.
Imports Constants
Imports RecordSplitter

Partial Public Class frmUserRoles
	Inherits GUI.cmpForm


#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Moves the selected unassigned actions into the allowed list. An empty source list does
    ''' nothing at all, while a non-empty list with no selection shows a warning instead of moving
    ''' anything; the other single-move handlers below follow the same pattern.
    ''' </summary>
    Private Sub btnAddAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllowUserAction.Click
        If lstUserActions.Items.Count > 0 Then
            If lstUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstUserActions, lstAllowedUserActions)
            Else
                CommonDialog.MyMessage.Show(" Please Select Actions to be Allowed", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.imgExclaimation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends selected allowed actions back to the unassigned list, so that they are left out of the
    ''' next save.
    ''' </summary>
    Private Sub btnRemAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAllowUserAction.Click
        If lstAllowedUserActions.Items.Count > 0 Then
            If lstAllowedUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstAllowedUserActions, lstUserActions)
            Else
                CommonDialog.MyMessage.Show(" Please Select Actions to be Removed", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.imgExclaimation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Move-all handlers skip the empty and selection checks and pass both lists straight to
    ''' MoveAllActions.
    ''' </summary>
    Private Sub btnRemAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAllowUserActions.Click
        MoveAllActions(lstAllowedUserActions, lstUserActions)
    End Sub

    Private Sub btnAddDisAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDisAllowUserActions.Click
        MoveAllActions(lstUserActions, lstDisAllowedUserActions)
    End Sub
    Private Sub btnAddDisAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDisAllowUserAction.Click
        If lstUserActions.Items.Count > 0 Then
            If lstUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstUserActions, lstDisAllowedUserActions)
            Else
                CommonDialog.MyMessage.Show(" Please Select Actions to be Disallowed", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.imgExclaimation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends selected disallowed actions back to the unassigned list. Because saving only posts the
    ''' allowed and disallowed lists, an action moved here is simply absent from the next save.
    ''' </summary>
    Private Sub btnRemDisAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemDisAllowUserAction.Click
        If lstDisAllowedUserActions.Items.Count > 0 Then
            If lstDisAllowedUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstDisAllowedUserActions, lstUserActions)
            Else
                CommonDialog.MyMessage.Show(" Please Select Actions to be Removed", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.imgExclaimation)
            End If
        End If
    End Sub
    Private Sub btnRemDisAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemDisAllowUserActions.Click
        MoveAllActions(lstDisAllowedUserActions, lstUserActions)
    End Sub


    ''' <summary>
    ''' Loads the actions stored for the user typed in txtUserBackOfficeId and rebuilds all three
    ''' lists from them. A blank or whitespace-only id shows a warning and makes no server call.
    ''' </summary>
    Private Sub btnGetUserActionDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetUserActionDetails.Click

        If txtUserBackOfficeId.Text.Trim.Length > 0 Then
            Dim lstrDataToSend As String
            Dim lstrFieldNames(4) As String
            Dim lstrFieldValues(4) As String

            Me.Cursor = Cursors.WaitCursor

            pnlUserActions.Visible = True

            ' Both the back-office id field and the login id field carry the same trimmed text,
            ' and the save request sends the same pair.
            lstrFieldNames(0) = UserBean.f_BackOfficeId
            lstrFieldValues(0) = txtUserBackOfficeId.Text.Trim
            lstrFieldNames(1) = UserBean.f_LoginId
            lstrFieldValues(1) = txtUserBackOfficeId.Text.Trim

            ' The reply is split by RecordHelper. Row 0 is a header: column 0 is a status, where
            ' non-zero means failure; column 1 is a message; column 2 is the number of data rows.
            ' The data rows start at row 1.
            lstrDataToSend = GetDataFromServer(UserActionBean.SERVLET_VIEW_USERACTIONS, lstrFieldNames, lstrFieldValues, False, Nothing, False, "")

            mobjRecordHelper = New RecordHelper(lstrDataToSend)

            Me.Cursor = Cursors.Default

            ' On failure the server's message is shown as an error, and the lists are handed to
            ' RefreshTapUserActions and FillUserActionList. mstrUAUserId is left unchanged, so a
            ' later save still checks against the last user that loaded successfully.
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.imgError)
                RefreshTapUserActions()
                FillUserActionList()
            Else
                Dim llngTotalRows As Integer
                Dim lintCount, lintCount3 As Integer

                Dim lobjAction As Action
                Dim lobjUserActions As UserActions

                ' The loaded id is remembered here, and only on success; btnSaveUserActions_Click
                ' refuses to save when the text box no longer matches it.
                mstrUAUserId = txtUserBackOfficeId.Text.Trim

                lstUserActions.Items.Clear()
                lstUserActions.Columns.Clear()

                lstUserActions.Columns.Add("UNASSIGNED ACTIONS", 200, HorizontalAlignment.Center)

                EnableUserActionLists(True)
                ClearUserActionLists()

                lstAllowedUserActions.Visible = True
                lstDisAllowedUserActions.Visible = True

                lstAllowedUserActions.Enabled = True
                lstDisAllowedUserActions.Enabled = True

                ' A fresh collection on every load, so stored rows from a previously loaded user
                ' never reach this user's save.
                mobjUserActionCollection = New Collection

                ' Convert.ToInt16 limits the row count to 32767; a larger value throws an
                ' OverflowException. A count of zero skips the loop, so every known action ends up
                ' in the unassigned list.
                llngTotalRows = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                If llngTotalRows > 0 Then
                    ' Each data row carries column 0 as the user-action id, column 1 as the action
                    ' id, column 2 as the grant flag and column 3 as the row state. A row is used
                    ' only if its action id matches an entry in mobjActionCollection; rows for
                    ' unknown actions are dropped and are not remembered for saving.
                    For lintCount = 0 To llngTotalRows - 1
                        If Not mobjActionCollection Is Nothing Then
                            For Each lobjAction In mobjActionCollection
                                If lobjAction.ActionId = mobjRecordHelper.getField(lintCount + 1, 1) Then
                                    ' A new Action is built instead of adding lobjAction itself,
                                    ' because a WinForms ListViewItem can belong to only one
                                    ' ListView at a time. This also keeps the master collection's
                                    ' items free to be copied into other lists.
                                    Dim lobjNewAction As New Action(lobjAction.ActionId, lobjAction.Text)
                                    ' A grant flag of 0 puts the action in the allowed list and 1
                                    ' puts it in the disallowed list. Any other flag value shows
                                    ' the action in neither list, yet the row is still stored
                                    ' below, and the second pass then lists that action as
                                    ' unassigned.
                                    If mobjRecordHelper.getField(lintCount + 1, 2) = 0 Then
                                        lstAllowedUserActions.Items.Add(lobjNewAction)
                                    ElseIf mobjRecordHelper.getField(lintCount + 1, 2) = 1 Then
                                        lstDisAllowedUserActions.Items.Add(lobjNewAction)
                                    End If
                                    lobjNewAction = Nothing

                                    ' Only the first matching master action is used, because Exit
                                    ' For stops the scan at the first match. Example: with master
                                    ' actions A1, A2 and A3, and a reply row "55, A2, 1, S", a
                                    ' copy of A2 goes to the disallowed list and UserActions("55",
                                    ' "A2", "S") is stored.
                                    lobjUserActions = New UserActions( _
                                                            mobjRecordHelper.getField(lintCount + 1, 0), _
                                                            mobjRecordHelper.getField(lintCount + 1, 1), _
                                                            mobjRecordHelper.getField(lintCount + 1, 3))
                                    mobjUserActionCollection.Add(lobjUserActions)
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If

                ' Second pass: every master action whose id is in neither the allowed nor the
                ' disallowed list is added to the unassigned list. The lookup is a linear scan of
                ' both lists for each master action.
                If Not mobjActionCollection Is Nothing Then
                    For Each lobjAction In mobjActionCollection
                        Dim lblnIsAssigned As Boolean
                        lblnIsAssigned = False
                        If lstAllowedUserActions.Items.Count > 0 Then
                            For lintCount3 = 0 To lstAllowedUserActions.Items.Count - 1
                                Dim lobjAllowedAction As Action
                                lobjAllowedAction = CType(lstAllowedUserActions.Items.Item(lintCount3), Action)
                                If lobjAction.ActionId = lobjAllowedAction.ActionId Then
                                    lblnIsAssigned = True
                                    Exit For
                                End If
                            Next
                        End If
                        If lstDisAllowedUserActions.Items.Count > 0 Then
                            For lintCount3 = 0 To lstDisAllowedUserActions.Items.Count - 1
                                Dim lobjDisAllowedAction As Action
                                lobjDisAllowedAction = CType(lstDisAllowedUserActions.Items.Item(lintCount3), Action)
                                If lobjAction.ActionId = lobjDisAllowedAction.ActionId Then
                                    lblnIsAssigned = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not lblnIsAssigned Then
                            Dim lobjNewAction As New Action(lobjAction.ActionId, lobjAction.Text)
                            lstUserActions.Items.Add(lobjNewAction)
                        End If
                    Next
                End If

                ' The move and save buttons become active only after a load succeeds; the error
                ' path above leaves them as they were.
                EnableUserActionsSelectButtons(True)

                btnSaveUserActions.Enabled = True

            End If
        Else
            CommonDialog.MyMessage.Show(" Please Select a User", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.imgExclaimation)
        End If
    End Sub

    ''' <summary>
    ''' Builds one edit request that covers every action in the allowed and disallowed lists and
    ''' posts it to the server. Unassigned actions are never sent.
    ''' </summary>
    Private Sub SaveUserActions()
        Dim intCount As Integer = 0
        ' n is the total number of actions being saved. Each action needs four name/value pairs,
        ' sent after the two id fields and the row-count field.
        Dim lintNoOfActions As Integer = lstAllowedUserActions.Items.Count + lstDisAllowedUserActions.Items.Count

        Me.Cursor = Cursors.WaitCursor

        Dim lstrDataFromServer As String

        ' Example: 2 allowed plus 1 disallowed gives n = 3; slots 0 to 2 hold the ids and the
        ' count "3", and the 12 action entries run from slot 3 to slot 14.
        Dim lstrFieldNames((4 * lintNoOfActions) + 4) As String
        Dim lstrFieldValues((4 * lintNoOfActions) + 4) As String

        lstrFieldNames(0) = UserBean.f_BackOfficeId
        lstrFieldValues(0) = txtUserBackOfficeId.Text.Trim
        lstrFieldNames(1) = UserBean.f_LoginId
        lstrFieldValues(1) = txtUserBackOfficeId.Text.Trim

        intCount = 2

        ' The row count sent here must equal the number of indexed action groups that follow,
        ' because the field names are numbered 0 to n-1.
        lstrFieldNames(intCount) = AccesscontrolConstants.PARAMROWCOUNT
        lstrFieldValues(intCount) = CStr(lintNoOfActions)
        intCount += 1

        If lstAllowedUserActions.Items.Count > 0 Then

            Dim lintCount As Integer
            For lintCount = 0 To lstAllowedUserActions.Items.Count - 1
                Dim lobjAction As Action
                lobjAction = CType(lstAllowedUserActions.Items.Item(lintCount), Action)
                ' Allowed actions are numbered from 0, and their grant value is 0, the same flag
                ' value that a load reads as allowed.
                lstrFieldNames(intCount) = UserActionBean.f_CAcId & CStr(lintCount)
                lstrFieldValues(intCount) = lobjAction.ActionId
                lstrFieldNames(intCount + 1) = UserActionBean.f_CGrant & CStr(lintCount)
                lstrFieldValues(intCount + 1) = CStr(0)
                intCount = intCount + 2

                ' The Logic is as follows : 
                ' The actions that can not be granted to a user ( as per the Role ) are just loaded from database but not shown in the dissallowed list
                ' The actions that are shown in the dissallowed list are the ones that are currently available in the UserAction table 
                '   but are also present in the righhand list since they were earlier granted to the user but are currently being dis allowed..
                '   While Saving " mobjUserActionCollection " variable helps us to decide whether the user existed in the Database or not
                Dim blnDisAllowedUserAlreadyExists As Boolean = False
                ' If the action matches a row stored by the last load or save, that row's
                ' user-action id and row state are sent with it, so the server edits the existing
                ' row.
                If Not (mobjUserActionCollection Is Nothing) Then
                    Dim objDisAllowedUserAction As UserActions
                    ' Actions Check which are already in the DB, thus existing EDIT
                    For Each objDisAllowedUserAction In mobjUserActionCollection
                        If objDisAllowedUserAction.ActionId = lobjAction.ActionId Then
                            blnDisAllowedUserAlreadyExists = True
                            lstrFieldNames(intCount) = UserActionBean.f_CId & CStr(lintCount)
                            lstrFieldValues(intCount) = objDisAllowedUserAction.UserActionId
                            lstrFieldNames(intCount + 1) = UserActionBean.f_RowState & CStr(lintCount)
                            lstrFieldValues(intCount + 1) = objDisAllowedUserAction.RowState
                            Exit For
                        End If
                    Next
                End If

                ' If no stored row matches, or no rows are stored at all, both the id and the row
                ' state are sent as the literal string "Null".
                If Not blnDisAllowedUserAlreadyExists Then

                    lstrFieldNames(intCount) = UserActionBean.f_CId & CStr(lintCount)
                    lstrFieldValues(intCount) = "Null"
                    lstrFieldNames(intCount + 1) = UserActionBean.f_RowState & CStr(lintCount)
                    lstrFieldValues(intCount + 1) = "Null"

                End If
                intCount = intCount + 2
            Next
        End If

        If lstDisAllowedUserActions.Items.Count > 0 Then

            Dim lintCount As Integer
            For lintCount = 0 To lstDisAllowedUserActions.Items.Count - 1
                Dim lobjAction As Action
                lobjAction = CType(lstDisAllowedUserActions.Items.Item(lintCount), Action)
                ' Disallowed actions are numbered after all the allowed ones, starting at the
                ' allowed count, so the two lists share one sequence of numbers. Example: with 2
                ' allowed actions, the first disallowed action gets suffix 2. Their grant value is
                ' 1.
                lstrFieldNames(intCount) = UserActionBean.f_CAcId & CStr(lstAllowedUserActions.Items.Count + lintCount)
                lstrFieldValues(intCount) = lobjAction.ActionId
                lstrFieldNames(intCount + 1) = UserActionBean.f_CGrant & CStr(lstAllowedUserActions.Items.Count + lintCount)
                lstrFieldValues(intCount + 1) = CStr(1)
                intCount = intCount + 2

                ' The Logic is as follows : 
                ' The actions that can not be granted to a user ( as per the Role ) are just loaded from database but not shown in the dissallowed list
                ' The actions that are shown in the dissallowed list are the ones that are currently available in the UserAction table 
                '   but are also present in the righhand list since they were earlier granted to the user but are currently being dis allowed..
                '   While Saving " mobjUserActionCollection " variable helps us to decide whether the user existed in the Database or not
                Dim blnDisAllowedUserAlreadyExists As Boolean = False
                If Not (mobjUserActionCollection Is Nothing) Then
                    Dim objDisAllowedUserAction As UserActions
                    ' Actions Check which are already in the DB, thus existing EDIT
                    For Each objDisAllowedUserAction In mobjUserActionCollection
                        If objDisAllowedUserAction.ActionId = lobjAction.ActionId Then
                            blnDisAllowedUserAlreadyExists = True
                            lstrFieldNames(intCount) = UserActionBean.f_CId & CStr(lstAllowedUserActions.Items.Count + lintCount)
                            lstrFieldValues(intCount) = objDisAllowedUserAction.UserActionId
                            lstrFieldNames(intCount + 1) = UserActionBean.f_RowState & CStr(lstAllowedUserActions.Items.Count + lintCount)
                            lstrFieldValues(intCount + 1) = objDisAllowedUserAction.RowState
                            Exit For
                        End If
                    Next
                End If

                If Not blnDisAllowedUserAlreadyExists Then

                    lstrFieldNames(intCount) = UserActionBean.f_CId & CStr(lstAllowedUserActions.Items.Count + lintCount)
                    lstrFieldValues(intCount) = "Null"
                    lstrFieldNames(intCount + 1) = UserActionBean.f_RowState & CStr(lstAllowedUserActions.Items.Count + lintCount)
                    lstrFieldValues(intCount + 1) = "Null"

                End If

                intCount = intCount + 2
            Next
        End If

        lstrDataFromServer = GetDataFromServer(UserActionBean.SERVLET_EDIT_USERACTIONS, lstrFieldNames, lstrFieldValues, False, Nothing, False, "")

        mobjRecordHelper = New RecordHelper(lstrDataFromServer)

        Me.Cursor = Cursors.Default

        ' On failure the error is shown, saving is disabled until another load, and the lists are
        ' handed to RefreshTapUserActions and FillUserActionList.
        If mobjRecordHelper.getField(0, 0) <> 0 Then

            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.imgError)
            btnSaveUserActions.Enabled = False
            RefreshTapUserActions()
            FillUserActionList()
        Else

            ' Even on success the server's message is shown to the user.
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.imgExclaimation)

            Dim lintTotalRows As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))

            ' The stored rows are rebuilt from the reply, so a second save in a row matches the
            ' rows the server now holds.
            mobjUserActionCollection = New Collection

            If lintTotalRows > 0 Then
                Dim lintCount As Integer
                For lintCount = 0 To lintTotalRows - 1
                    Dim lUserActions As UserActions
                    ' In this reply the row state is in column 2, not column 3 as in the load
                    ' reply; column 0 is the user-action id and column 1 is the action id.
                    lUserActions = New UserActions( _
                                                    mobjRecordHelper.getField(lintCount + 1, 0), _
                                                    mobjRecordHelper.getField(lintCount + 1, 1), _
                                                     mobjRecordHelper.getField(lintCount + 1, 2))
                    mobjUserActionCollection.Add(lUserActions)
                Next
            Else
                ' With zero returned rows the collection becomes Nothing. A later save then treats
                ' every action as new and sends "Null" for its id and row state.
                mobjUserActionCollection = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' Blocks a save when the id in the text box differs from the one last loaded, and restores the
    ''' loaded id. A blank box is also filled back with the loaded id and then saved.
    ''' </summary>
    Private Sub btnSaveUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUserActions.Click
        If txtUserBackOfficeId.Text.Trim.Length > 0 Then
            If Not (mstrUAUserId.Equals(txtUserBackOfficeId.Text.Trim)) Then
                CommonDialog.MyMessage.Show("ID can not be changed from '" & mstrUAUserId & "'  to  '" & txtUserBackOfficeId.Text.Trim & "'  during Edit", gstrMyTitle, 0)
                txtUserBackOfficeId.Text = mstrUAUserId
                Exit Sub
            End If
        Else
            txtUserBackOfficeId.Text = mstrUAUserId
        End If
        ' The three lists are cleared right after saving, whatever the server replied.
        SaveUserActions()
        ClearUserActionLists()
    End Sub

    ''' <summary>
    ''' Puts the tab back to its starting state: the id is blanked, the lists are cleared and
    ''' disabled, the buttons are reset, and the remembered id is emptied.
    ''' </summary>
    Private Sub btnCancelUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserActions.Click
        txtUserBackOfficeId.Text = ""
        txtUserBackOfficeId.Focus()
        ClearUserActionLists()
        EnableUserActionLists(False)
        FillUserActionList()
        EnableUserActionsSelectButtons(False)
        btnSaveUserActions.Enabled = False
        btnGetUserActionDetails.Enabled = True
        mstrUAUserId = ""
    End Sub

    ''' <summary>
    ''' Tab 0 focuses the role field. Tab 1 focuses the user id field and calls GetRoles each time
    ''' it is shown. Tab 2 focuses the id field that the user-actions load reads.
    ''' </summary>
    Private Sub tabUserRolesActions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabUserRolesActions.SelectedIndexChanged
        If tabUserRolesActions.SelectedIndex = 0 Then
            txtRole.Focus()
        ElseIf tabUserRolesActions.SelectedIndex = 1 Then
            txtUSBackOfficeId.Focus()
            GetRoles()
        ElseIf tabUserRolesActions.SelectedIndex = 2 Then
            txtUserBackOfficeId.Focus()

        End If
    End Sub
    Private Sub txtRole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRole.KeyDown
        If e.KeyCode = Keys.Enter Then
            Find()
        End If
    End Sub

    Private Sub txtUSBackOfficeId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUSBackOfficeId.KeyDown
        If e.KeyCode = Keys.Enter Then
            GetUserRolesDetails()
        End If
    End Sub

    Private Sub txtSelectRole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSelectRole.KeyDown
        If e.KeyCode = Keys.Enter Then
            GetUserRolesDetails()
        End If
    End Sub

    Private Sub txtUserRole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserRole.KeyDown
        If e.KeyCode = Keys.Enter Then
            GetRoles()
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the load handler directly; passing Nothing for sender and e works because that
    ''' handler reads neither argument.
    ''' </summary>
    Private Sub txtUserBackOfficeId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserBackOfficeId.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnGetUserActionDetails_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Enter goes through PerformClick, so the role-details button's own click handler does the
    ''' work.
    ''' </summary>
    Private Sub lstRoles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRoles.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnGetRoleDetails.PerformClick()
        End If
    End Sub
End Class

''' <summary>
''' Read-only holder for one role-to-action row. Note that the constructor takes the role-action id,
''' the action id and then the row state, which is not the order the fields are declared in.
''' </summary>
Public Class RoleActions

    Private lstrRoleActionId As String
    Private lstrRowState As String
    Private lstrActionId As String

    Public Sub New(ByVal pRoleActionId As String, ByVal pActionId As String, ByVal pRowState As String)
        lstrRoleActionId = pRoleActionId
        lstrActionId = pActionId
        lstrRowState = pRowState
    End Sub
    Public ReadOnly Property RoleActionId() As String
        Get
            Return lstrRoleActionId
        End Get
    End Property
    Public ReadOnly Property ActionId() As String
        Get
            Return lstrActionId
        End Get
    End Property
    Public ReadOnly Property RowState() As String
        Get
            Return lstrRowState
        End Get
    End Property

End Class

''' <summary>
''' List item for a role: the role name is shown as the item text, and the role id is kept alongside
''' it.
''' </summary>
Public Class Role
    Inherits System.Windows.Forms.ListViewItem

    Public lstrRoleId As String
    Private lstrRowState As String
    Private lstrCreatedBy As String

    ''' <summary>
    ''' The parameterless constructor leaves the text, the id, the row state and the creator as
    ''' Nothing.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(ByVal pRoleId As String, ByVal pRoleName As String)
        Text = pRoleName
        lstrRoleId = pRoleId
    End Sub

    Public ReadOnly Property RoleId() As String
        Get
            Return lstrRoleId
        End Get
    End Property

    Public Property RowState() As String
        Get
            Return lstrRowState
        End Get
        Set(ByVal Value As String)
            lstrRowState = Value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            Return lstrCreatedBy
        End Get
        Set(ByVal Value As String)
            lstrCreatedBy = Value
        End Set
    End Property

End Class

''' <summary>
''' List item for an action: the action name is shown as the text, and the id is what the load and
''' save code compare and send.
''' </summary>
Public Class Action
    Inherits System.Windows.Forms.ListViewItem

    Private lstrActionId As String

    Public Sub New(ByVal pActionId As String, ByVal pActionName As String)
        Text = pActionName
        lstrActionId = pActionId
        ' The name is added again as a second subitem, so a details view with a second column
        ' shows the name there as well.
        SubItems.Add(New ListViewSubItem(Me, pActionName))
    End Sub

    Public ReadOnly Property ActionId() As String
        Get
            Return lstrActionId
        End Get
    End Property

    ''' <summary>
    ''' Returns just the name, instead of ListViewItem's default "ListViewItem: {...}" form.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Text
    End Function

End Class

''' <summary>
''' Read-only record of one stored user-action row: its row id, its action id and its row state.
''' SaveUserActions matches rows on ActionId and sends the other two values back.
''' </summary>
Public Class UserActions

    Private lstrUserActionId As String
    Private lstrActionId As String
    Private lstrRowState As String


    ''' <summary>
    ''' The argument order is row id, action id, row state. The load reads the row state from reply
    ''' column 3 and the save reads it from column 2.
    ''' </summary>
    Public Sub New(ByVal pUserActionId As String, ByVal pActionId As String, ByVal pRowState As String)
        lstrUserActionId = pUserActionId
        lstrActionId = pActionId
        lstrRowState = pRowState
    End Sub

    Public ReadOnly Property UserActionId() As String
        Get
            Return lstrUserActionId
        End Get
    End Property

    Public ReadOnly Property ActionId() As String
        Get
            Return lstrActionId
        End Get
    End Property

    Public ReadOnly Property RowState() As String
        Get
            Return lstrRowState
        End Get
    End Property

End Class
