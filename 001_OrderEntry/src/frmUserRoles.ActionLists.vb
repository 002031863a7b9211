' Drives the user-role administration form. It resets and enables controls on three tabs (roles,
' user roles, user actions), loads the action catalogue from the server on load, searches roles,
' and loads one role's allowed and disallowed actions. Every server call goes through
' GetDataFromServer and is parsed into the shared field mobjRecordHelper. In that reply, row 0
' field 0 is a status (non-zero means failure, with the message in field 1), and row 0 field 2 is
' a count. The catalogue kept in mobjActionCollection after load feeds FillActionList,
' FillUserActionList and GetRoleDetails, so those give empty results until load succeeds. A user
' search hides this form until ReceiveSelectedUser writes the chosen back office id and shows it
' again.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports CommonDialog
Imports CommonDialog.CustomDialogIcons
Imports Constants
Imports Utilities
Imports GUI

Partial Public Class frmUserRoles
    Inherits GUI.cmpForm

#Region "Private Methods"
    Private Sub InitializeComponentCustom()
        txtRoleName.MaxLength = 30
        txtUSBackOfficeId.MaxLength = 30
        txtUserBackOfficeId.MaxLength = 30
        txtRole.MaxLength = 30
        txtSelectRole.MaxLength = 30
        txtUserRole.MaxLength = 30
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        Dim objController As Windows.Forms.Control.ControlCollection = Controls
        UtilityKeyEvents.MapSpecialKeyPressEvent(objController)
    End Sub

    ''' <summary>
    ''' Empties both lists and also removes lstRoles' columns, because Find adds its own header
    ''' column on every search. Single selection is kept because GetRoleDetails reads only the first
    ''' selected role.
    ''' </summary>
    Private Sub InitializeTapRoles()
        lstActions.Items.Clear()
        lstRoles.Items.Clear()
        lstRoles.Columns.Clear()

        RefreshTapRoles()

        lstRoles.MultiSelect = False
    End Sub

    ''' <summary>
    ''' Puts the roles tab back into search mode. The role name is cleared and locked, and the
    ''' action lists are emptied and disabled. Only find and add stay enabled, so save, edit, delete
    ''' and details stay off until a search runs again.
    ''' </summary>
    Private Sub RefreshTapRoles()
        txtRoleName.Text = ""
        txtRoleName.Enabled = False

        txtRole.Enabled = True
        txtRole.Text = ""

        txtRole.Focus()

        EnableRoleActionsSelectButtons(False)
        ClearRoleActionLists()
        EnableRoleActionLists(False)

        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = False
        btnDeleteRole.Enabled = False
        btnGetRoleDetails.Enabled = False
        btnFindRoles.Enabled = True

        btnAddRole.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns the user roles tab to its start state, where only the back office id box is usable.
    ''' mstrURUserId is blanked so the previous user's id does not survive the reset.
    ''' </summary>
    Private Sub RefreshTapUserRoles()
        'Reset back office Id
        txtUSBackOfficeId.Text = ""
        txtUSBackOfficeId.Focus()

        'Reset search role criteria
        txtUserRole.Text = ""
        txtUserRole.Enabled = False
        txtSelectRole.Text = ""

        'Reset user roles
        lstUserRoles.Items.Clear()
        lstUserRoles.Enabled = False

        'Reset new role criteria
        txtUserRole.Text = ""
        txtUserRole.Enabled = False

        'Reset assign user roles
        lstAssignedUserRoles.Items.Clear()
        lstAssignedUserRoles.Enabled = False

        'Disable save botton
        btnSaveUserRoles.Enabled = False

        'Disable role selection buttons
        EnableRoleSelectButtons(False)
        btnGetRoles.Enabled = False

        mstrURUserId = ""
    End Sub

    ''' <summary>
    ''' The four assign and remove buttons are switched together by this one flag.
    ''' </summary>
    Private Sub EnableRoleSelectButtons(ByVal pEnabled As Boolean)
        btnAddAssignRoles.Enabled = pEnabled
        btnAddAssignRole.Enabled = pEnabled
        btnRemAssignedRole.Enabled = pEnabled
        btnRemAssignedRoles.Enabled = pEnabled

    End Sub

    ''' <summary>
    ''' Resets the user actions tab: the id is cleared and focused, the action lists are emptied and
    ''' disabled, and save is off.
    ''' </summary>
    Private Sub RefreshTapUserActions()
        'Reset back office Id
        txtUserBackOfficeId.Text = ""
        txtUserBackOfficeId.Focus()

        'Reset user actions
        lstUserActions.Items.Clear()

        'Disable role selection buttons
        EnableUserActionsSelectButtons(False)
        ClearUserActionLists()
        EnableUserActionLists(False)

        btnSaveUserActions.Enabled = False

    End Sub

    ''' <summary>
    ''' Switches all eight move buttons of the roles tab together: four for the allowed list and
    ''' four for the disallowed list.
    ''' </summary>
    Private Sub EnableRoleActionsSelectButtons(ByVal pEnabled As Boolean)
        btnAddAllowActions.Enabled = pEnabled
        btnAddAllowAction.Enabled = pEnabled
        btnRemAllowAction.Enabled = pEnabled
        btnRemAllAllowActions.Enabled = pEnabled

        btnAddDisAllowActions.Enabled = pEnabled
        btnAddDisAllowAction.Enabled = pEnabled
        btnRemDisAllowAction.Enabled = pEnabled
        btnRemDisAllowActions.Enabled = pEnabled

    End Sub

    Private Sub EnableRoleActionLists(ByVal pEnabled As Boolean)
        lstAllowedActions.Enabled = pEnabled
        lstDisAllowedActions.Enabled = pEnabled
    End Sub

    Private Sub ClearRoleActionLists()
        lstAllowedActions.Items.Clear()
        lstDisAllowedActions.Items.Clear()
    End Sub

    Private Sub ClearUserActionLists()
        lstAllowedUserActions.Items.Clear()
        lstDisAllowedUserActions.Items.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds lstActions from the catalogue with new Action objects holding the same id and text,
    ''' so the list does not hold the catalogue's own instances. pEnabled only controls the role
    ''' name box; the list itself is always enabled. When the catalogue is Nothing, the list ends
    ''' with just its header column.
    ''' </summary>
    Private Sub FillActionList(ByVal pEnabled As Boolean)
        Dim objActionSource As Action
        Dim objActionTarget As Action

        txtRoleName.Text = ""
        txtRoleName.Enabled = pEnabled

        lstActions.Enabled = True
        lstActions.Items.Clear()
        lstActions.Columns.Clear()
        lstActions.Columns.Add("ACTIONS", 200, HorizontalAlignment.Center)

        'Fill list with resoures
        If mobjActionCollection IsNot Nothing Then
            For Each objActionTarget In mobjActionCollection
                objActionSource = New Action(objActionTarget.ActionId, objActionTarget.Text)
                lstActions.Items.Add(objActionSource)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same rebuild as FillActionList, for the user actions tab, but it changes no enabled state.
    ''' With no catalogue the list keeps only its header.
    ''' </summary>
    Private Sub FillUserActionList()
        Dim objActionSource As Action
        Dim objActionTarget As Action

        lstUserActions.Items.Clear()
        lstUserActions.Columns.Clear()
        lstUserActions.Columns.Add("ACTIONS", 200, HorizontalAlignment.Center)

        'Fill list with resoures
        If mobjActionCollection IsNot Nothing Then
            For Each objActionSource In mobjActionCollection
                objActionTarget = New Action(objActionSource.ActionId, objActionSource.Text)
                lstUserActions.Items.Add(objActionTarget)
            Next
        End If

    End Sub

    Private Sub EnableUserActionsSelectButtons(ByVal pEnabled As Boolean)
        btnAddAllowUserAction.Enabled = pEnabled
        btnAddAllowUserActions.Enabled = pEnabled
        btnRemAllowUserAction.Enabled = pEnabled
        btnRemAllowUserActions.Enabled = pEnabled

        btnAddDisAllowUserActions.Enabled = pEnabled
        btnAddDisAllowUserAction.Enabled = pEnabled
        btnRemDisAllowUserAction.Enabled = pEnabled
        btnRemDisAllowUserActions.Enabled = pEnabled

    End Sub

    Private Sub EnableUserActionLists(ByVal pEnabled As Boolean)
        lstAllowedUserActions.Enabled = pEnabled
        lstDisAllowedUserActions.Enabled = pEnabled
    End Sub

    ''' <summary>
    ''' Adds header columns after a successful load. Widths follow each list's width minus 4 pixels,
    ''' except the ACTIONS columns and the disallowed user actions column, which are fixed at 200.
    ''' Only lstDisAllowedUserActions is cleared first, so calling this again would add a second
    ''' header to the other lists.
    ''' </summary>
    Private Sub FillListViewsHeader()
        lstActions.Columns.Add("ACTIONS", 200, HorizontalAlignment.Center)
        lstAllowedActions.Columns.Add("ALLOWED  ACTIONS", lstAllowedActions.Width - 4, HorizontalAlignment.Center)
        lstDisAllowedActions.Columns.Add("DISALLOWED  ACTIONS", lstDisAllowedActions.Width - 4, HorizontalAlignment.Center)
        lstAssignedUserRoles.Columns.Add("ASSIGNED  ROLES", lstAssignedUserRoles.Width - 4, HorizontalAlignment.Center)

        lstUserRoles.Columns.Add("EXISTING ROLES", lstUserRoles.Width - 4, HorizontalAlignment.Center)

        lstUserActions.Columns.Add("ACTIONS ", 200, HorizontalAlignment.Center)
        lstAllowedUserActions.Columns.Add("ALLOWED  ACTIONS ", lstAllowedUserActions.Width - 4, HorizontalAlignment.Center)
        lstDisAllowedUserActions.Columns.Clear()
        lstDisAllowedUserActions.Columns.Add("DISALLOWED  ACTIONS", 200, HorizontalAlignment.Center)

    End Sub
    ''' <summary>
    ''' Hides this form while the search form is open. In MDI mode the search form gets the same MDI
    ''' parent, so it opens in the same container. ReceiveSelectedUser shows this form again.
    ''' </summary>
    Private Sub UserSearch()
        Me.Visible = False
        If gblnMDIChild Then
            mobjFrmUserSearch.MdiParent = MdiParent
        End If
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Show()
    End Sub
    ''' <summary>
    ''' Handles SelectionFinished from the search form. Collection is 1-based, so Item(1) is the
    ''' first chosen user. mstrButtonName decides where the back office id goes: "btnSearchUser"
    ''' fills the user roles tab, "btnUserSearch" fills the user actions tab, and any other value
    ''' writes nothing.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Dim objUser As Search.SearchedUser
        Dim objColl As Collection

        If e IsNot Nothing AndAlso e.Users IsNot Nothing Then
            objColl = e.Users
            If objColl.Count > 0 Then
                objUser = objColl.Item(1)
                Select Case mstrButtonName
                    Case "btnSearchUser"
                        txtUSBackOfficeId.Text = objUser.BackOfficeId
                    Case "btnUserSearch"
                        txtUserBackOfficeId.Text = objUser.BackOfficeId
                End Select
            End If
        End If

        ' The search form is hidden and this form shown even when e or its Users is empty, so this
        ' form is never left hidden after the event. sender.Hide is late-bound, which Option
        ' Strict Off allows.
        If sender IsNot Nothing Then
            sender.Hide()
        End If
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' The count is read once and index 0 is taken each pass, since removing an item shifts the
    ''' rest down. With items A, B, C the loop runs three times and appends A, B, C in that order
    ''' after the target's existing items.
    ''' </summary>
    Private Shared Sub MoveAllActions(ByRef pLstSource As ListView, ByRef pLstTarget As ListView)
        Dim intCount As Integer
        Dim intCtr As Integer
        Dim objAction As Action

        intCount = pLstSource.Items.Count
        If intCount > 0 Then
            For intCtr = 0 To intCount - 1
                objAction = pLstSource.Items(0)
                pLstSource.Items.Remove(objAction)
                pLstTarget.Items.Add(objAction)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Removing an item also drops it from SelectedItems, so index 0 always names the next selected
    ''' item; with two selected, two passes move both. Zero selected means no passes. Selections are
    ''' cleared at the end so neither list shows a highlighted item.
    ''' </summary>
    Private Shared Sub MoveSelectedActions(ByRef pLstSource As ListView, ByRef pLstTarget As ListView)
        Dim intCount As Integer
        Dim intCtr As Integer
        Dim objAction As Action

        intCount = pLstSource.SelectedItems.Count
        For intCtr = 0 To intCount - 1
            objAction = pLstSource.SelectedItems(0)
            pLstSource.Items.Remove(objAction)
            pLstTarget.Items.Add(objAction)
        Next
        pLstSource.SelectedItems.Clear()
        pLstTarget.SelectedItems.Clear()
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Scans the assigned roles in order, comparing RoleId. It returns True at the first match, and
    ''' False when the list is empty or nothing matches.
    ''' </summary>
    Public Function CheckDuplicateRoles(ByVal pstrRoleId As String) As Boolean
        Dim intCtr As Integer
        Dim objRole As Role

        CheckDuplicateRoles = False
        If lstAssignedUserRoles.Items.Count > 0 Then
            For intCtr = 0 To lstAssignedUserRoles.Items.Count - 1
                objRole = lstAssignedUserRoles.Items(intCtr)
                If pstrRoleId = objRole.RoleId Then
                    CheckDuplicateRoles = True
                    Exit Function
                End If
            Next
        End If

    End Function

#End Region

#Region "Form Event Procedures"

    ''' <summary>
    ''' Resets all three tabs, then asks the server for the action catalogue with no filter values.
    ''' On failure the error message from row 0 is shown, and no headers or actions are added.
    ''' </summary>
    Private Sub frmUserRoles_Load(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim enuField(1) As String
        Dim enuValue(1) As String
        Dim strReturn As String

        txtRole.Focus()

        'Reset controls for all tabs
        InitializeTapRoles()
        RefreshTapUserRoles()
        RefreshTapUserActions()

        Cursor = Cursors.WaitCursor
        strReturn = GetDataFromServer(ActionBean.SERVLET_GET_ACTIONS, enuField, enuValue, False, Nothing, False, "")
        mobjRecordHelper = New RecordSplitter.RecordHelper(strReturn)
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            Call MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, ErrorIcon)
        Else
            FillListViewsHeader()
            Dim objAction As Action
            mobjActionCollection = New Collection
            ' numberOfFields is used as a Boolean, so under Option Strict Off any non-zero count
            ' is true. Ids sit in row 1 and texts in row 2, one field per action: with three
            ' fields, actions are built from field pairs 0, 1 and 2. The same objects go into both
            ' the catalogue and lstActions.
            If mobjRecordHelper.numberOfFields(1) Then
                For intCtr As Integer = 0 To mobjRecordHelper.numberOfFields(1) - 1
                    objAction = New Action(mobjRecordHelper.getField(1, intCtr), _
                                           mobjRecordHelper.getField(2, intCtr))
                    mobjActionCollection.Add(objAction)
                    lstActions.Items.Add(objAction)
                Next intCtr
            Else
                ' An empty catalogue is stored as Nothing, which every reader of
                ' mobjActionCollection here checks before looping.
                mobjActionCollection = Nothing
            End If
            lstUserActions.Items.Clear()
        End If
        Cursor = Cursors.Default

        ' The panels are hidden whether or not the load succeeded.
        pnlUserActions.Visible = False
        pnlSaveCancel.Visible = False
        pnlAddRemove.Visible = False
    End Sub


    ''' <summary>
    ''' Searches roles by the trimmed text of txtRole. Columns are cleared and re-added on every run
    ''' so the header is not duplicated. On failure the tab is reset through RefreshTapRoles.
    ''' </summary>
    Private Sub Find()
        Dim intCount As Integer
        Dim enuField(2) As String
        Dim enuValue(2) As String
        Dim strReturn As String
        Dim intRowCount As Integer
        Dim objRole As Role


        Cursor = Cursors.WaitCursor
        lstRoles.Enabled = True
        lstRoles.Items.Clear()
        lstRoles.Columns.Clear()
        enuField(0) = AccesscontrolConstants.PARAMROLENAME
        enuValue(0) = txtRole.Text.Trim
        strReturn = GetDataFromServer(RoleBean.SERVLET_LIST_ROLES, enuField, enuValue, False, Nothing, False, "")
        mobjRecordHelper = New RecordSplitter.RecordHelper(strReturn)
        Cursor = Cursors.Default
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            Call MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, ErrorIcon)
            RefreshTapRoles()
        Else
            lstRoles.Columns.Add(" EXISTING ROLES", lstRoles.Width - 4, HorizontalAlignment.Center)
            ' Row 0 field 2 carries the role count; Convert.ToInt16 throws OverflowException for
            ' counts above 32767. Role ids are in row 1 and names in row 2, paired by field index
            ' like the catalogue.
            intRowCount = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            If intRowCount > 0 Then
                If mobjRecordHelper.numberOfFields(1) Then
                    For intCount = 0 To mobjRecordHelper.numberOfFields(1) - 1
                        objRole = New Role(mobjRecordHelper.getField(1, intCount), mobjRecordHelper.getField(2, intCount))
                        lstRoles.Items.Add(objRole)
                    Next
                End If
                btnDeleteRole.Enabled = True
                btnGetRoleDetails.Enabled = True
            Else
                ' Zero roles disables delete and details and shows a notice instead of an empty
                ' list.
                btnDeleteRole.Enabled = False
                btnGetRoleDetails.Enabled = False
                Call MyMessage.Show("No Such Role Present", gstrMyTitle, Me.Text, InformationIcon)
            End If

            ' After any successful search, a previously loaded role's actions are cleared and
            ' editing and saving are switched off, so the old role's details are not shown beside
            ' the new results.
            btnSaveRoleActions.Enabled = False
            btnEditRole.Enabled = False
            ClearRoleActionLists()
            EnableRoleActionLists(False)
            EnableRoleActionsSelectButtons(False)
        End If

    End Sub

    Private Sub btnFindRoles_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFindRoles.Click

        Find()

    End Sub


    ''' <summary>
    ''' Moves the whole source list into the allowed list without looking at the selection.
    ''' </summary>
    Private Sub btnAddAllowActions_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddAllowActions.Click

        MoveAllActions(lstActions, lstAllowedActions)
    End Sub

    ''' <summary>
    ''' When the source list is empty nothing happens and no message is shown; the message appears
    ''' only when actions exist but none is selected. The other single-move handlers below follow
    ''' the same rule.
    ''' </summary>
    Private Sub btnAddAllowAction_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddAllowAction.Click

        If lstActions.Items.Count > 0 Then
            If lstActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstActions, lstAllowedActions)
            Else
                Call MyMessage.Show(" Please Select Actions to be Allowed", gstrMyTitle, Me.Text, InformationIcon)
            End If
        End If

    End Sub

    Private Sub btnRemAllowAction_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemAllowAction.Click

        If lstAllowedActions.Items.Count > 0 Then
            If lstAllowedActions.SelectedItems.Count > 0 Then
                Call MoveSelectedActions(lstAllowedActions, lstActions) 'If Selected Items of right side listview then moved
            Else
                Call MyMessage.Show(" Please Select Actions to be Removed", gstrMyTitle, Me.Text, InformationIcon)
            End If
        End If

    End Sub

    ''' <summary>
    ''' This and the other move-all handlers need no selection and do nothing when the source list
    ''' is empty.
    ''' </summary>
    Private Sub btnRemAllAllowActions_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemAllAllowActions.Click
        MoveAllActions(lstAllowedActions, lstActions)
    End Sub


    Private Sub btnAddDisAllowActions_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddDisAllowActions.Click
        MoveAllActions(lstActions, lstDisAllowedActions)
    End Sub

    Private Sub btnAddDisAllowAction_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddDisAllowAction.Click

        If lstActions.Items.Count > 0 Then
            If lstActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstActions, lstDisAllowedActions)
            Else
                Call MyMessage.Show(" Please Select Actions to be Disallowed", gstrMyTitle, Me.Text, InformationIcon)
            End If
        End If

    End Sub

    Private Sub btnRemDisAllowAction_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemDisAllowAction.Click

        If lstDisAllowedActions.Items.Count > 0 Then

            If lstDisAllowedActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstDisAllowedActions, lstActions)
            Else
                Call MyMessage.Show(" Please Select Actions to be Removed", gstrMyTitle, Me.Text, InformationIcon)
            End If
        End If

    End Sub

    Private Sub btnRemDisAllowActions_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemDisAllowActions.Click
        MoveAllActions(lstDisAllowedActions, lstActions)
    End Sub
    ''' <summary>
    ''' Loads the chosen role's actions into the allowed and disallowed lists, then rebuilds
    ''' lstActions with what is left. A role must be selected in lstRoles, because SelectedItems(0)
    ''' throws when the selection is empty.
    ''' </summary>
    Private Sub GetRoleDetails()
        Dim strReturn As String
        Dim enuField(2) As String
        Dim enuValue(2) As String
        Dim objSourceAction As Action
        Dim objTargetAction As Action
        Dim objRoleAction As RoleActions
        Dim blnDuplicate As Boolean
        Dim objAllowedAction As Action
        Dim objDisAllowedAction As Action
        Dim intActionCount As Integer

        Cursor = Cursors.WaitCursor

        'Get Role Id
        mobjEditRole = lstRoles.SelectedItems(0)

        'Get role details
        enuField(0) = RoleBean.f_Id
        enuValue(0) = mobjEditRole.RoleId

        ' Reply layout: row 0 holds status, message and the count n. Rows 1 to n hold one role
        ' action each: field 1 is the action id, field 2 is the allow flag, and fields 0 and 3 are
        ' kept in RoleActions. Row n+1 holds the role's RowState and CreatedBy. With n = 2, rows 1
        ' and 2 are actions and row 3 is the role's own data.
        strReturn = GetDataFromServer(RoleActionBean.SERVLET_GET_ROLE_DETAILS, enuField, enuValue, False, Nothing, False, "")
        mobjRecordHelper = New RecordSplitter.RecordHelper(strReturn)
        ' On failure the tab is reset, lstActions is refilled with the full catalogue and the role
        ' results are cleared, so the user must search again before picking a role.
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            Call MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, ErrorIcon)
            RefreshTapRoles()
            FillActionList(False)
            lstRoles.Items.Clear()
            lstRoles.Columns.Clear()
        Else
            lstActions.Items.Clear()
            EnableRoleActionLists(True)
            ClearRoleActionLists()
            txtRoleName.Enabled = True
            txtRoleName.Text = mobjEditRole.Text
            mobjRoleActionCollection = New Collection
            ' Convert.ToInt16 throws OverflowException for a count above 32767.
            intActionCount = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            If intActionCount > 0 Then
                For intCount As Integer = 0 To intActionCount - 1
                    If mobjActionCollection IsNot Nothing Then
                        For Each objSourceAction In mobjActionCollection
                            ' Each action row is matched by id against the catalogue. A row whose
                            ' id is not in the catalogue adds nothing to the lists and no
                            ' RoleActions entry.
                            If objSourceAction.ActionId = mobjRecordHelper.getField(intCount + 1, 1) Then
                                objTargetAction = New Action(objSourceAction.ActionId, objSourceAction.Text)
                                ' Flag 0 lists the action as allowed and 1 as disallowed. Any
                                ' other flag lists it nowhere, though its RoleActions entry is
                                ' still recorded.
                                If mobjRecordHelper.getField(intCount + 1, 2) = 0 Then
                                    lstAllowedActions.Items.Add(objTargetAction)
                                ElseIf mobjRecordHelper.getField(intCount + 1, 2) = 1 Then
                                    lstDisAllowedActions.Items.Add(objTargetAction)
                                End If
                                objTargetAction = Nothing

                                objRoleAction = New RoleActions(mobjRecordHelper.getField(intCount + 1, 0), _
                                                                mobjRecordHelper.getField(intCount + 1, 1), _
                                                                mobjRecordHelper.getField(intCount + 1, 3))
                                mobjRoleActionCollection.Add(objRoleAction)
                                ' Stops scanning the catalogue after the first match and goes on
                                ' to the next action row, so a repeated id in the catalogue is
                                ' used only once.
                                GoTo nxt
                            End If
                        Next objSourceAction
                    End If
nxt:
                Next intCount
            End If

            ' If row n+1 has no fields, RowState and CreatedBy keep the values mobjEditRole
            ' already had.
            If mobjRecordHelper.numberOfFields(intActionCount + 1) Then
                mobjEditRole.RowState = mobjRecordHelper.getField(intActionCount + 1, 0)
                mobjEditRole.CreatedBy = mobjRecordHelper.getField(intActionCount + 1, 1)
            End If
            ' lstActions becomes the unassigned list: each catalogue action whose id is in neither
            ' the allowed nor the disallowed list. With a catalogue of ids 1 to 4, allowed {2} and
            ' disallowed {4}, it shows 1 and 3. These are the catalogue's own objects, while the
            ' allowed and disallowed entries are new copies.
            lstActions.Columns.Clear()
            lstActions.Columns.Add("UNASSIGNED ACTIONS", 200, HorizontalAlignment.Center)
            If mobjActionCollection IsNot Nothing Then
                For Each objSourceAction In mobjActionCollection
                    blnDuplicate = False
                    If lstAllowedActions.Items.Count > 0 Then
                        For intCount As Integer = 0 To lstAllowedActions.Items.Count - 1
                            objAllowedAction = lstAllowedActions.Items(intCount)
                            If objSourceAction.ActionId = objAllowedAction.ActionId Then
                                blnDuplicate = True
                                Exit For
                            End If
                        Next intCount
                    End If

                    If lstDisAllowedActions.Items.Count > 0 Then
                        For intCount As Integer = 0 To lstDisAllowedActions.Items.Count - 1
                            objDisAllowedAction = lstDisAllowedActions.Items(intCount)
                            If objSourceAction.ActionId = objDisAllowedAction.ActionId Then
                                blnDuplicate = True
                                Exit For
                            End If
                        Next intCount
                    End If

                    If Not blnDuplicate Then
                        lstActions.Items.Add(objSourceAction)
                    End If
                Next objSourceAction
            End If
            ' The loaded details are shown read-only. The lists, role name and lstActions are
            ' disabled again, and only the edit button is enabled below.
            EnableRoleActionLists(False)
            txtRoleName.Enabled = False
            lstActions.Enabled = False
        End If
        ' The role selection is cleared on both paths, so a second details request needs a fresh
        ' selection.
        lstRoles.SelectedItems.Clear()

        ' Edit is enabled only when the role details loaded.
        btnEditRole.Enabled = (mobjRecordHelper.getField(0, 0) = 0)
        Cursor = Cursors.Default
    End Sub
#End Region

End Class
