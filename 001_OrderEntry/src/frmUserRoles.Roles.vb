' Runs the role maintenance and user-role assignment tabs of the user roles form. Each operation
' builds parallel name/value string arrays, posts them to a server endpoint through
' GetDataFromServer, and reads the reply with RecordHelper. In every reply handled here, field
' (0,0) nonzero means failure and (0,1) holds the message, and success replies often carry a
' record count in (0,2). The shared fields mobjEditRole, mobjRoleActionCollection,
' mobjRoleIdCollection and mstrURUserId keep what was loaded from the server, so a later save can
' send existing ids and row states or work out which assignments were dropped. The Add and Edit
' buttons unlock the lists, and Save or Cancel locks them again.
#Region " Imports "

Imports System.Math
Imports RecordSplitter
Imports Utilities.Calendar
Imports Constants
Imports System.Convert
Imports Utilities.Validation

#End Region

Partial Public Class frmUserRoles
    Inherits GUI.cmpForm

#Region "RoleActions"

    ''' <summary>
    ''' Sends a whole role with every action in both lists. mobjEditRole being Nothing selects add
    ''' mode; otherwise the existing role is edited. The header is the name alone in add mode, or
    ''' id, name, row state and created-by in edit mode. The header is followed by the row count and
    ''' then, for each action, AcId&amp;i and Grant&amp;i, plus Id&amp;i and RowState&amp;i in edit
    ''' mode. For example, in add mode with 2 allowed and 1 disallowed actions, 1+1+3*2 = 8 of the
    ''' 10 slots are filled, and the rest stay Nothing.
    ''' </summary>
    Private Sub SaveRoleActionDetails()

        Dim count As Integer = 0
        Dim loopCnt As Integer
        ' This sum is sent as the row count and also sizes the arrays, so both lists must stay
        ' unchanged until the send.
        Dim totalCount As Integer = lstAllowedActions.Items.Count + lstDisAllowedActions.Items.Count
        Cursor = Cursors.WaitCursor

        Dim actionListItem As Action
        Dim existingRoleAction As RoleActions

        Dim paramNames(), paramValues() As String

        If mobjEditRole Is Nothing Then

            ' The upper bound 2*n+3 leaves room for 2 slots per action, the name and the row
            ' count. With n = 3 the bound is 9, which gives 10 slots.
            ReDim paramNames(2 * totalCount + 3)
            ReDim paramValues(2 * totalCount + 3)
            paramNames(0) = RoleBean.f_Name
            paramValues(0) = txtRoleName.Text.Trim()
            count = 1

        Else
            ' mobjEditRole IsNot Nothing

            ReDim paramNames(4 * totalCount + 7)
            ' The upper bound 4*n+7 covers 4 slots per action, the 4 header fields and the row
            ' count. With n = 3 it gives 20 slots, of which 4+1+12 = 17 are used.
            ReDim paramValues(4 * totalCount + 7)

            paramNames(0) = RoleBean.f_Id
            paramValues(0) = mobjEditRole.RoleId

            paramNames(1) = RoleBean.f_Name

            paramValues(1) = txtRoleName.Text.Trim()

            paramNames(2) = RoleBean.f_RowState
            paramValues(2) = mobjEditRole.RowState
            paramNames(3) = RoleBean.f_CreatedBy
            paramValues(3) = mobjEditRole.CreatedBy
            count = 4

        End If

        ' count points just past the header here (1 or 4), so the row count always follows the
        ' header directly.
        paramNames(count) = AccesscontrolConstants.PARAMROWCOUNT
        paramValues(count) = totalCount
        count += 1

        If lstAllowedActions.Items.Count > 0 Then

            For loopCnt = 0 To lstAllowedActions.Items.Count - 1
                actionListItem = lstAllowedActions.Items(loopCnt)
                ' The loop index is appended to each field name, which ties together the fields
                ' that belong to one action row.
                paramNames(count) = RoleActionBean.f_AcId & loopCnt
                paramValues(count) = actionListItem.ActionId
                paramNames(count + 1) = RoleActionBean.f_Grant & loopCnt
                ' Rows from the allowed list carry grant "0", and rows from the disallowed list
                ' carry "1".
                paramValues(count + 1) = CType(0, String)
                count = count + 2

                ' In edit mode each action is matched by ActionId against the role actions cached
                ' from the last load or save, so that the existing RoleActionId and row state go
                ' back with it.
                If mobjEditRole IsNot Nothing Then

                    Dim bFound As Boolean = False

                    If Not mobjRoleActionCollection Is Nothing Then
                        For Each existingRoleAction In mobjRoleActionCollection
                            If existingRoleAction.ActionId = actionListItem.ActionId Then
                                bFound = True
                                paramNames(count) = RoleActionBean.f_Id & loopCnt
                                paramValues(count) = existingRoleAction.RoleActionId()
                                paramNames(count + 1) = RoleActionBean.f_RowState & loopCnt
                                paramValues(count + 1) = existingRoleAction.RowState
                                Exit For
                            End If
                        Next
                    End If
                    ' Actions not found in the cache, or all actions when the cache is Nothing,
                    ' get the literal text "Null" for both id and row state.
                    If Not bFound Then
                        paramNames(count) = RoleActionBean.f_Id & loopCnt
                        paramValues(count) = "Null"
                        paramNames(count + 1) = RoleActionBean.f_RowState & loopCnt
                        paramValues(count + 1) = "Null"
                    End If
                    ' count advances by two whether or not a match was found, which keeps every
                    ' later field at the position the array size assumes.
                    count = count + 2

                End If

            Next loopCnt

        End If

        If lstDisAllowedActions.Items.Count > 0 Then

            For loopCnt = 0 To lstDisAllowedActions.Items.Count - 1

                actionListItem = lstDisAllowedActions.Items(loopCnt)
                ' Disallowed rows continue numbering after the allowed ones. With 2 allowed
                ' actions the first disallowed row uses suffix 2, so no field name repeats.
                paramNames(count) = RoleActionBean.f_AcId & (lstAllowedActions.Items.Count + loopCnt)
                paramValues(count) = actionListItem.ActionId
                paramNames(count + 1) = RoleActionBean.f_Grant & (lstAllowedActions.Items.Count + loopCnt)
                paramValues(count + 1) = CType(1, String)
                count = count + 2

                If mobjEditRole IsNot Nothing Then

                    Dim bFound As Boolean = False

                    If Not mobjRoleActionCollection Is Nothing Then
                        For Each existingRoleAction In mobjRoleActionCollection
                            If existingRoleAction.ActionId = actionListItem.ActionId Then
                                bFound = True
                                paramNames(count) = RoleActionBean.f_Id & (lstAllowedActions.Items.Count + loopCnt)
                                paramValues(count) = existingRoleAction.RoleActionId()
                                paramNames(count + 1) = RoleActionBean.f_RowState & (lstAllowedActions.Items.Count + loopCnt)
                                paramValues(count + 1) = existingRoleAction.RowState
                                Exit For
                            End If
                        Next
                    End If
                    If Not bFound Then
                        paramNames(count) = RoleActionBean.f_Id & (lstAllowedActions.Items.Count + loopCnt)
                        paramValues(count) = "Null"
                        paramNames(count + 1) = RoleActionBean.f_RowState & (lstAllowedActions.Items.Count + loopCnt)
                        paramValues(count + 1) = "Null"
                    End If
                    count = count + 2

                End If

            Next loopCnt

        End If


        Dim values As String
        ' The same arrays go to the edit endpoint or the add endpoint, depending on the mode.
        If mobjEditRole IsNot Nothing Then
            values = GetDataFromServer(RoleActionBean.SERVLET_EDIT_ROLE, paramNames, paramValues, False, Nothing, False, "")
        Else
            values = GetDataFromServer(RoleActionBean.SERVLET_ADD_ROLE, paramNames, paramValues, False, Nothing, False, "")
        End If

        mobjRecordHelper = New RecordHelper(values)

        Cursor = Cursors.Default

        ' On failure the action lists are reloaded and the roles list is emptied, so nothing on
        ' screen depends on the failed save.
        If mobjRecordHelper.getField(0, 0) <> 0 Then

            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.WARNING)

            FillActionList(False)

            'tap user actions & roles refresh
            RefreshTapRoles()

            'clear roles tab
            lstRoles.Items.Clear()
            lstRoles.Columns.Clear()

        Else

            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)
            ' A success reply with fewer than 3 fields in row 0 has no record count, so the form
            ' only refreshes.
            If mobjRecordHelper.numberOfFields(0) < 3 Then

                FillActionList(False)

                'tap user actions & roles refresh
                RefreshTapRoles()

            Else

                ' Convert.ToInt16 overflows if the count is above 32767.
                Dim nRecordCount As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                Dim loopIndex As Integer

                ' The cache is rebuilt from rows 1 to nRecordCount, so the next edit-save matches
                ' against the ids the server just returned. A count of zero leaves the cache as
                ' Nothing, and that sends "Null" for every row next time.
                mobjRoleActionCollection = New Collection
                If nRecordCount > 0 Then
                    For loopIndex = 0 To nRecordCount - 1
                        Dim roleAction As New RoleActions(mobjRecordHelper.getField(loopIndex + 1, 0), _
                                                                    mobjRecordHelper.getField(loopIndex + 1, 1), _
                                                                    mobjRecordHelper.getField(loopIndex + 1, 2))
                        mobjRoleActionCollection.Add(roleAction)
                    Next
                Else
                    mobjRoleActionCollection = Nothing
                End If

                ' The row right after the action rows carries the role itself. With 3 action rows
                ' that is row 4: field 2 holds the new role id, and fields 0 and 1 hold row state
                ' and created-by.
                If Not mobjRecordHelper.numberOfFields(nRecordCount + 1) = 0 Then

                    ' In add mode the saved role becomes the current edit role and is appended to
                    ' lstRoles. The column header is created first if the list is empty.
                    If mobjEditRole Is Nothing Then

                        mobjEditRole = New Role(mobjRecordHelper.getField(nRecordCount + 1, 2), txtRoleName.Text.Trim())

                        If lstRoles.Items.Count = 0 Then
                            lstRoles.Columns.Clear()
                            lstRoles.Columns.Add("ROLES", lstRoles.Width - 4, HorizontalAlignment.Center)
                        End If
                        lstRoles.Items.Add(mobjEditRole)
                        lstActions.Columns.Clear()
                        lstActions.Columns.Add("UNASSIGNED ACTIONS", 200, HorizontalAlignment.Center)

                    ElseIf mobjEditRole IsNot Nothing Then
                        mobjEditRole.Text = txtRoleName.Text.Trim()
                    End If

                    ' Row state and created-by are refreshed in both modes, so a second save sends
                    ' the server's current values.
                    mobjEditRole.RowState = mobjRecordHelper.getField(nRecordCount + 1, 0)
                    mobjEditRole.CreatedBy = mobjRecordHelper.getField(nRecordCount + 1, 1)

                End If

                ' Enabled only on a full success reply, so the role just saved can be edited
                ' again.
                btnEditRole.Enabled = True

            End If

        End If

        ' Every outcome ends in the same locked browse state, with Get Details and Delete
        ' available only while roles are listed.
        If lstRoles.Items.Count > 0 Then
            btnGetRoleDetails.Enabled = True
            btnDeleteRole.Enabled = True
        Else
            btnGetRoleDetails.Enabled = False
            btnDeleteRole.Enabled = False
        End If

        btnFindRoles.Enabled = True
        btnAddRole.Enabled = True
        btnSaveRoleActions.Enabled = False
        txtRole.Enabled = True
        txtRole.Focus()


        EnableRoleActionsSelectButtons(False)
        EnableRoleActionLists(False)
        lstActions.Enabled = False
        txtRoleName.Enabled = False
        lstRoles.Enabled = True

    End Sub

    Private Sub btnGetRoleDetails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetRoleDetails.Click

        ' Loading details leaves Save off until Edit is pressed.
        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = True

        ' The action lists are reset before the selected role's details are loaded.
        If lstRoles.SelectedItems.Count > 0 Then

            FillActionList(False)
            GetRoleDetails()
        Else
            CommonDialog.MyMessage.Show(" Please Select a Role ", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Setting mobjEditRole to Nothing here is what makes the next save take the add branch of
    ''' SaveRoleActionDetails.
    ''' </summary>
    Private Sub btnAddRole_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddRole.Click

        EnableRoleActionsSelectButtons(True)
        ClearRoleActionLists()
        EnableRoleActionLists(True)
        FillActionList(True)
        txtRoleName.Focus()
        btnSaveRoleActions.Enabled = True
        btnGetRoleDetails.Enabled = False
        btnDeleteRole.Enabled = False
        btnEditRole.Enabled = False
        btnAddRole.Enabled = False
        btnFindRoles.Enabled = False
        mobjEditRole = Nothing
        lstRoles.Enabled = False
        txtRole.Enabled = False

    End Sub

    ''' <summary>
    ''' An empty name in edit mode falls back to the role's current name, while add mode with an
    ''' empty name is refused.
    ''' </summary>
    Private Sub btnSaveRoleActions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveRoleActions.Click

        If txtRoleName.Text.Trim.Length <> 0 Then
            SaveRoleActionDetails()
        ElseIf mobjEditRole IsNot Nothing Then
            txtRoleName.Text = mobjEditRole.Text
            SaveRoleActionDetails()
        Else
            CommonDialog.MyMessage.Show("Please Enter a RoleName ", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)

        End If

    End Sub

    ''' <summary>
    ''' Unlike Add, this keeps mobjEditRole, so the save goes to the edit endpoint. The role browser
    ''' stays disabled until Save or Cancel.
    ''' </summary>
    Private Sub btnEditRole_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditRole.Click

        EnableRoleActionLists(True)
        txtRoleName.Enabled = True
        lstActions.Enabled = True
        EnableRoleActionsSelectButtons(True)
        btnSaveRoleActions.Enabled = True
        btnGetRoleDetails.Enabled = False
        btnDeleteRole.Enabled = False
        btnAddRole.Enabled = False
        btnFindRoles.Enabled = False
        lstRoles.Enabled = False
        txtRole.Enabled = False
        btnEditRole.Enabled = False

    End Sub

    ''' <summary>
    ''' Deletes the first selected role after a Yes/No confirmation, sending only its id. The arrays
    ''' have 3 slots but only slot 0 is filled.
    ''' </summary>
    Private Sub btnDeleteRole_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteRole.Click


        If lstRoles.SelectedItems.Count > 0 Then

            Dim selectedRole As Role
            selectedRole = CType(lstRoles.SelectedItems(0), Role)
            Dim result As CommonDialog.CustomDialogResults

            result = CommonDialog.MyMessage.Show("Delete Role :  " & selectedRole.Text, gstrMyTitle, Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.QUESTION)
            If result = CommonDialog.CustomDialogResults.YES Then
                Dim values As String
                ' The action lists are cleared, locked and refilled before the request, whatever
                ' its result.
                EnableRoleActionsSelectButtons(False)
                ClearRoleActionLists()
                EnableRoleActionLists(False)

                FillActionList(False)


                EnableRoleActionsSelectButtons(False)

                Dim paramNames(), paramValues() As String
                ReDim paramNames(2)
                ReDim paramValues(2)
                paramNames(0) = RoleBean.f_Id
                paramValues(0) = selectedRole.RoleId

                Cursor = Cursors.WaitCursor
                values = GetDataFromServer(RoleActionBean.SERVLET_DELETE_ROLE, paramNames, paramValues, False, Nothing, False, "")

                mobjRecordHelper = New RecordHelper(values)

                Cursor = Cursors.Default


                ' On failure the whole roles list is cleared; on success only the deleted role is
                ' removed from it.
                If mobjRecordHelper.getField(0, 0) <> 0 Then

                    CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.WARNING)

                    FillActionList(False)
                    'tap user actions & roles refresh
                    RefreshTapRoles()
                    'clear roles tab
                    lstRoles.Items.Clear()
                    lstRoles.Columns.Clear()
                Else
                    CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)

                    lstRoles.Items.Remove(selectedRole)

                    If lstRoles.Items.Count > 0 Then
                        btnGetRoleDetails.Enabled = True
                        btnDeleteRole.Enabled = True
                    Else
                        btnGetRoleDetails.Enabled = False
                        btnDeleteRole.Enabled = False
                    End If

                End If

            End If


        Else

            CommonDialog.MyMessage.Show(" Please Select a Role to be Deleted", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)
            Exit Sub

        End If
        ' These lines also run when the user answers No, so Edit and Save end up disabled either
        ' way.
        btnEditRole.Enabled = False
        btnSaveRoleActions.Enabled = False

    End Sub

    ''' <summary>
    ''' Discards any unsaved add or edit and returns the tab to browse state without contacting the
    ''' server.
    ''' </summary>
    Private Sub btnCancelRole_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelRole.Click

        FillActionList(False)
        lstRoles.Enabled = True
        txtRoleName.Text = ""
        txtRoleName.Enabled = False
        txtRole.Text = ""
        txtRole.Focus()

        EnableRoleActionsSelectButtons(False)
        ClearRoleActionLists()
        EnableRoleActionLists(False)
        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = False

        txtRole.Enabled = True
        btnFindRoles.Enabled = True
        btnAddRole.Enabled = True

        If lstRoles.Items.Count > 0 Then
            btnGetRoleDetails.Enabled = True
            btnDeleteRole.Enabled = True
        Else
            btnGetRoleDetails.Enabled = False
            btnDeleteRole.Enabled = False
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click

        Close()

    End Sub

    ''' <summary>
    ''' A double-click reuses the details handler, including its check that a role is selected.
    ''' </summary>
    Private Sub lstRoles_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstRoles.DoubleClick

        btnGetRoleDetails_Click(Me, e)

    End Sub

    ''' <summary>
    ''' Both search buttons share UserSearch, and each stores its own control name first, so
    ''' renaming either button changes the value placed in mstrButtonName.
    ''' </summary>
    Private Sub btnSearchUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchUser.Click

        '*** Dont alter the below Assignment
        mstrButtonName = CType(sender, Button).Name
        UserSearch()

    End Sub
    Private Sub btnUserSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUserSearch.Click

        '*** Dont alter the below Assignment
        mstrButtonName = CType(sender, Button).Name
        UserSearch()


    End Sub

#End Region

#Region "User Roles"

    ''' <summary>
    ''' Lists roles matching the text in txtUserRole. This reply is laid out by column rather than
    ''' by row: row 1 holds role ids and row 2 holds names, paired by field index.
    ''' </summary>
    Private Sub GetRoles()

        Dim paramNames(), paramValues() As String
        ReDim paramNames(2)
        ReDim paramValues(2)
        Cursor = Cursors.WaitCursor
        paramNames(0) = AccesscontrolConstants.PARAMROLENAME
        paramValues(0) = txtUserRole.Text.Trim()

        Dim values As String
        values = GetDataFromServer(Constants.RoleBean.SERVLET_LIST_ROLES, paramNames, paramValues, False, Nothing, False, "")

        mobjRecordHelper = New RecordHelper(values)

        Cursor = Cursors.Default

        ' On failure the current contents of lstUserRoles are kept; the list is cleared only on
        ' success.
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.WARNING)
            Exit Sub
        Else
            lstUserRoles.Enabled = True
            lstUserRoles.Items.Clear()
            ' The count only decides between listing and the "No Such Role Present" message. The
            ' loop below takes its length from the number of fields in row 1.
            Dim nRecordCount As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))

            If nRecordCount > 0 Then
                If Not mobjRecordHelper.numberOfFields(1) = 0 Then
                    Dim index As Integer
                    For index = 0 To mobjRecordHelper.numberOfFields(1) - 1

                        ' For example, field 2 of row 1 and field 2 of row 2 together make the
                        ' third role in the list.
                        Dim roleItem As New Role(mobjRecordHelper.getField(1, index), mobjRecordHelper.getField(2, index))

                        lstUserRoles.Items.Add(roleItem)
                    Next
                End If
            Else
                CommonDialog.MyMessage.Show("No Such Role Present", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)
                Exit Sub
            End If

        End If


    End Sub

    Private Sub btnGetRoles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetRoles.Click

        GetRoles()

    End Sub


    ''' <summary>
    ''' Copies every listed role into the assigned list, skipping those for which
    ''' CheckDuplicateRoles returns True. A new Role is built because a list item cannot belong to
    ''' two ListViews at once.
    ''' </summary>
    Private Sub btnAddAssignRoles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddAssignRoles.Click

        If lstUserRoles.Items.Count > 0 Then
            Dim nCount As Integer = lstUserRoles.Items.Count
            Dim x As Integer
            Dim roleId As String
            For x = 0 To nCount - 1
                Dim userRoles As Role
                userRoles = lstUserRoles.Items(x)
                roleId = userRoles.RoleId
                If CheckDuplicateRoles(roleId) Then
                    '  some body is present ,don't add 
                Else
                    Dim roleItem As New Role(userRoles.RoleId, userRoles.Text)
                    lstAssignedUserRoles.Items.Add(roleItem)

                End If

            Next x
        End If

    End Sub


    ''' <summary>
    ''' Same as assigning all roles, but only for the selected ones. Both selections are cleared
    ''' afterwards.
    ''' </summary>
    Private Sub btnAddAssignRole_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddAssignRole.Click

        If lstUserRoles.Items.Count > 0 Then
            If lstUserRoles.SelectedItems.Count > 0 Then
                Dim nCount As Integer = lstUserRoles.SelectedItems.Count
                Dim x As Integer
                Dim roleId As String
                For x = 0 To nCount - 1
                    Dim userRoles As Role
                    userRoles = lstUserRoles.SelectedItems(x)
                    roleId = userRoles.RoleId
                    If CheckDuplicateRoles(roleId) Then
                        '  some body is present ,don't add 
                    Else
                        Dim roleItem As New Role(userRoles.RoleId, userRoles.Text)
                        lstAssignedUserRoles.Items.Add(roleItem)

                    End If

                Next x
                lstUserRoles.SelectedItems.Clear()
                lstAssignedUserRoles.SelectedItems.Clear()
            Else
                CommonDialog.MyMessage.Show(" Please select the Roles to be Assigned", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' The first selected item is always taken, because each removal shrinks SelectedItems. nCount
    ''' is read before the loop, so with 3 selected there are three passes, each removing the
    ''' current first item.
    ''' </summary>
    Private Sub btnRemAssignedRole_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemAssignedRole.Click

        If lstAssignedUserRoles.Items.Count > 0 Then
            If lstAssignedUserRoles.SelectedItems.Count > 0 Then
                Dim nCount As Integer = lstAssignedUserRoles.SelectedItems.Count
                Dim index As Integer
                For index = 0 To nCount - 1
                    Dim roleItem As Role
                    roleItem = lstAssignedUserRoles.SelectedItems(0)
                    lstAssignedUserRoles.Items.Remove(roleItem)
                Next index
                lstAssignedUserRoles.SelectedItems.Clear()
                lstUserRoles.SelectedItems.Clear()
            Else
                CommonDialog.MyMessage.Show(" Please select the Roles to be Assigned", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only the on-screen list is cleared; the server is not told until Save builds the delete
    ''' list.
    ''' </summary>
    Private Sub btnRemAssignedRoles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemAssignedRoles.Click

        If lstAssignedUserRoles.Items.Count > 0 Then
            Dim result As CommonDialog.CustomDialogResults
            result = CommonDialog.MyMessage.Show("Remove All the Assigned Roles", gstrMyTitle, Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.QUESTION)
            If result = CommonDialog.CustomDialogResults.YES Then
                lstAssignedUserRoles.Items.Clear()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Loads the roles assigned to the user in txtUSBackOfficeId. The same text is sent as both
    ''' back-office id and login id, with txtSelectRole as a role-name filter.
    ''' </summary>
    Private Sub GetUserRolesDetails()

        If txtUSBackOfficeId.Text.Trim.Length > 0 Then
            Cursor = Cursors.WaitCursor
            Dim values As String
            Dim paramNames(), paramValues() As String
            ReDim paramNames(5)
            ReDim paramValues(5)
            paramNames(0) = UserBean.f_BackOfficeId
            paramValues(0) = txtUSBackOfficeId.Text.Trim()
            paramNames(1) = UserBean.f_LoginId
            paramValues(1) = txtUSBackOfficeId.Text.Trim()
            paramNames(2) = AccesscontrolConstants.PARAMROLENAME
            paramValues(2) = txtSelectRole.Text.Trim()
            values = GetDataFromServer(UserRoleBean.SERVLET_VIEW_USERROLES, paramNames, paramValues, False, Nothing, False, "")


            mobjRecordHelper = New RecordHelper(values)
            Cursor = Cursors.Default

            If mobjRecordHelper.getField(0, 0) <> 0 Then

                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.WARNING)

                'tap user actions & roles refresh
                RefreshTapUserRoles()

            Else
                ' The user id and the loaded role ids are kept as the baseline that
                ' btnSaveUserRoles_Click and SaveUserRoleDetails compare against.
                mstrURUserId = txtUSBackOfficeId.Text.Trim()
                lstAssignedUserRoles.Enabled = True
                lstAssignedUserRoles.Items.Clear()
                Dim roleCount As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                mobjRoleIdCollection = New Collection

                If roleCount > 0 Then

                    For index As Integer = 0 To roleCount - 1
                        ' Rows 1 to roleCount each give the role id in field 0 and the name in
                        ' field 1.
                        Dim roleItem As New Role(mobjRecordHelper.getField(index + 1, 0), mobjRecordHelper.getField(index + 1, 1))

                        lstAssignedUserRoles.Items.Add(roleItem)
                        mobjRoleIdCollection.Add(mobjRecordHelper.getField(index + 1, 0))

                    Next

                Else
                    ' With no assigned roles the baseline is Nothing, so a later save sends an
                    ' empty delete list.
                    mobjRoleIdCollection = Nothing
                End If

                pnlSaveCancel.Visible = True
                pnlAddRemove.Visible = True

            End If
            ' These controls are enabled after a failure reply as well as after a success.
            btnCancelUserRoles.Enabled = True

            btnSaveUserRoles.Enabled = True
            EnableRoleSelectButtons(True)
            lstUserRoles.Enabled = True

            txtUserRole.Enabled = True
            txtUserRole.Text = ""

            btnGetRoles.Enabled = True

        Else

            CommonDialog.MyMessage.Show(" Please select a User", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)
            Exit Sub

        End If

    End Sub

    Private Sub btnGetUserRoleDetails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetUserRoleDetails.Click

        GetUserRolesDetails()

    End Sub

    ''' <summary>
    ''' The add list holds every role currently assigned, not only new ones, and the delete list
    ''' holds each baseline id that is no longer assigned. Both lists are comma-separated.
    ''' </summary>
    Private Sub SaveUserRoleDetails()

        Dim paramNames(), paramValues() As String
        Dim mstrRolesToBeDeleted As String
        Dim mstrRolesToBeAdded As String
        Dim values As String
        mstrRolesToBeDeleted = ""
        mstrRolesToBeAdded = ""
        Cursor = Cursors.WaitCursor
        ReDim paramNames(7)
        ReDim paramValues(7)

        paramNames(0) = UserBean.f_BackOfficeId
        paramValues(0) = txtUSBackOfficeId.Text.Trim()
        paramNames(1) = UserBean.f_LoginId
        paramValues(1) = txtUSBackOfficeId.Text.Trim()

        Dim loop1 As Integer
        If lstAssignedUserRoles.Items.Count > 0 Then
            For loop1 = 0 To lstAssignedUserRoles.Items.Count - 1
                Dim roleItem As Role
                roleItem = lstAssignedUserRoles.Items(loop1)
                ' Each id is placed in front of the ones before it. Items A, B, C give "C,B,A,"
                ' and the trailing comma is cut below to give "C,B,A".
                mstrRolesToBeAdded = roleItem.RoleId() & "," & mstrRolesToBeAdded
            Next loop1
            If mstrRolesToBeAdded.Trim().Length > 0 Then
                mstrRolesToBeAdded = mstrRolesToBeAdded.Substring(0, mstrRolesToBeAdded.Trim().Length() - 1)
            End If
        End If

        ' Every baseline id from the last load is looked up in the assigned list, and those not
        ' found are collected for deletion.
        If Not mobjRoleIdCollection Is Nothing Then
            For Each roleId As String In mobjRoleIdCollection
                Dim bFound As Boolean
                bFound = False
                If lstAssignedUserRoles.Items.Count > 0 Then
                    For loop1 = 0 To lstAssignedUserRoles.Items.Count - 1
                        Dim roleItem As Role
                        roleItem = lstAssignedUserRoles.Items(loop1)
                        If roleId.ToString() = roleItem.RoleId() Then
                            bFound = True
                            Exit For
                        End If
                    Next loop1
                End If
                If Not bFound Then
                    mstrRolesToBeDeleted = roleId.ToString() & "," & mstrRolesToBeDeleted
                End If
            Next roleId
            If mstrRolesToBeDeleted.Trim().Length > 0 Then
                mstrRolesToBeDeleted = mstrRolesToBeDeleted.Substring(0, mstrRolesToBeDeleted.Trim().Length() - 1)
            End If

        End If

        ' The row count is the number of assigned roles, which matches the number of ids in the
        ' add list.
        paramNames(2) = AccesscontrolConstants.PARAMROWCOUNT
        paramValues(2) = lstAssignedUserRoles.Items.Count

        paramNames(3) = AccesscontrolConstants.PARAMUSERADDROLES
        paramValues(3) = mstrRolesToBeAdded

        paramNames(4) = AccesscontrolConstants.PARAMUSERDELETEROLES
        paramValues(4) = mstrRolesToBeDeleted

        values = GetDataFromServer(UserRoleBean.SERVLET_EDIT_USERROLES, paramNames, paramValues, False, Nothing, False, "")


        mobjRecordHelper = New RecordHelper(values)
        Cursor = Cursors.Default


        ' The assigned-roles tab is refreshed after the message on both success and failure.
        If mobjRecordHelper.getField(0, 0) <> 0 Then

            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.WARNING)

        Else
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.INFORMATION)

        End If

        'tap user actions & roles refresh
        RefreshTapUserRoles()
    End Sub

    Private Sub btnSaveUserRoles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveUserRoles.Click

        ' The user id cannot change between loading and saving. A different id is rejected and
        ' restored, and an empty box is refilled from mstrURUserId before saving.
        If txtUSBackOfficeId.Text.Trim.Length > 0 Then
            If Not mstrURUserId.Equals(txtUSBackOfficeId.Text.Trim) Then
                CommonDialog.MyMessage.Show("ID can not be changed from  '" & mstrURUserId & "'  to  '" & txtUSBackOfficeId.Text.Trim & "'  during Edit", gstrMyTitle, 0)
                txtUSBackOfficeId.Text = mstrURUserId
                Exit Sub
            End If
        Else
            txtUSBackOfficeId.Text = mstrURUserId
        End If

        SaveUserRoleDetails()
        btnGetUserRoleDetails.Enabled = True
        btnCancelUserRoles.Enabled = True

    End Sub

    ''' <summary>
    ''' Cancel discards unsaved assignment changes only through the tab refresh; nothing is sent to
    ''' the server.
    ''' </summary>
    Private Sub btnCancelUserRoles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelUserRoles.Click

        'tap user actions & roles refresh
        RefreshTapUserRoles()

    End Sub

    ''' <summary>
    ''' Moves every action from lstUserActions into lstAllowedUserActions.
    ''' </summary>
    Private Sub btnAddAllowUserActions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddAllowUserActions.Click

        MoveAllActions(lstUserActions, lstAllowedUserActions)

    End Sub

#End Region

End Class
