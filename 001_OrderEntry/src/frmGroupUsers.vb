' Lets an operator find or create user groups, then change which users belong to a selected group.
' Every change goes to the server through GetDataFromServer, and each reply is parsed with
' RecordHelper. Two searches run against the selected group: one lists its current members, the
' other lists users not yet assigned, and both record the group's id in mlngGroupId. Move buttons
' shuttle users between these search lists and two staging lists, one for users to add and one for
' users to remove, and CheckDuplicateSubUsers refuses a user already in the target list. Saving
' sends the staged ids for the recorded group and clears both staging lists on success.
#Region " Imports "

Imports GUI.Fonts_and_Colors

Imports RecordSplitter
Imports RecordSplitter.RecordHelper
Imports Constants.General
Imports Constants.UserBean
Imports Infrastructure.Delegates
Imports CommonDialog


#End Region

Public Class frmGroupUsers
    Inherits GUI.cmpForm

#Region " Member Variables "
    ''' <summary>
    ''' Holds the parsed reply of the last group search, group creation or save; each of those
    ''' handlers replaces it, while the member searches use a local helper instead.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Id of the group that was selected when a member or unassigned-user search last ran;
    ''' btnSave_Click refuses to save unless the selected group still has this id. Stays 0 until one
    ''' of those searches runs.
    ''' </summary>
    Dim mlngGroupId As Long
    ''' <summary>
    ''' This field and the four below are scratch copies of the item being moved by btnRemove_Click,
    ''' btnBack_Click and btnRemoveUser_Click; each is read only within the loop pass that sets it.
    ''' </summary>
    Dim mstrSubUserUSId As String
    Dim mstrSubUserFname As String
    Dim mstrSubUserLname As String
    Dim mstrSubUserLoginId As String
    Dim mstrSubUserBackOfficeId As String
    ''' <summary>
    ''' Result of the last CheckDuplicateSubUsers call; callers read it straight after the call, so
    ''' it carries no meaning beyond that point.
    ''' </summary>
    Dim mblnRemoveDuplicate As Boolean
#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Looks up groups by the name in txtGroup and shows them in lstGroups; a failed reply clears
    ''' the list so stale groups can't be selected. Only slot 0 of the three-slot arrays is filled.
    ''' </summary>
    Private Sub btnGroupFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGroupFind.Click
        Dim lstrServers(2), lstrValues(2) As String
        Dim lstrBuffer As String
        Me.Cursor = Cursors.WaitCursor
        lstrServers(0) = "GRNAME"
        lstrValues(0) = Me.txtGroup.Text
        lstrBuffer = GetDataFromServer("ListGroups", lstrServers, lstrValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordHelper(lstrBuffer)
        ' Row 0, field 0 of each reply carries the status flag, and every server call on this form
        ' tests it before reading data.
        If mobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
            Me.FillListBox(mobjRecordHelper, Me.lstGroups, True)
        Else
            MyMessage.Show("Record not found", gstrMyTitle, Me.Text, CustomDialogIcons.InternalError)
            Me.lstGroups.Items.Clear()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Creates a group named by txtGroup. The placeholder text is rejected along with an empty box,
    ''' because in create mode the box shows that text whenever it is empty and unfocused.
    ''' </summary>
    Private Sub btnSaveNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNewGroup.Click
        Dim lstrServers(2), lstrValues(2) As String
        Dim lstrBuffer As String
        If Me.txtGroup.Text = "" OrElse Me.txtGroup.Text = "Enter New Group" Then
            MyMessage.Show("Please enter the data", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        lstrServers(0) = "GRNAME"
        lstrValues(0) = Me.txtGroup.Text
        lstrBuffer = GetDataFromServer("AddGroup", lstrServers, lstrValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordHelper(lstrBuffer)
        If mobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
            MyMessage.Show("Group Successfully Added.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            ' Putting the placeholder back readies the box for the next name, matching what
            ' txtGroup_LostFocus shows in create mode.
            Me.txtGroup.Text = "Enter New Group"
        Else
            ' On failure, field 1 of row 0 is shown as the message, so the server's own error text
            ' reaches the user.
            MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.InternalError)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sends the staged additions and removals for the selected group in one SaveGroupUsers call.
    ''' Slot 0 holds the group id, slot 1 the ids to add and slot 2 the ids to remove; a slot whose
    ''' staging list is empty stays Nothing.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lstrServers(5), lstrValues(5) As String
        Dim lstrBuffer As String
        Dim lStrGroupUSIds, lStrRemoveGroupUSIds, lstrGroupId As String
        Dim lIntoldValue As Integer
        lStrGroupUSIds = Nothing
        lStrRemoveGroupUSIds = Nothing
        lstrGroupId = Nothing
        If Me.lstGroups.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select a Group from the List of Groups ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        ElseIf Me.lstrAddUser.Items.Count = 0 AndAlso Me.lstRemoveSubUsers.Items.Count = 0 Then

            MyMessage.Show("Please Add List of Users to be Added/Removed", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        If Me.lstGroups.SelectedItems.Count > 0 Then
            Dim lobjGroups As Groups
            lobjGroups = CType(Me.lstGroups.SelectedItems(0), Groups)
            ' The staging lists were filled from searches run for group mlngGroupId, and saving
            ' them under a different selected group would apply them to the wrong group. Example:
            ' search for group 7, then select group 9, and the save is refused until group 7 is
            ' selected again.
            If lobjGroups.Id <> mlngGroupId Then
                MyMessage.Show("The pending changes belong to another Group. Please select that Group before saving.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
            lstrGroupId = CStr(lobjGroups.Id)
        End If
        lstrServers(0) = "GRID"
        lstrValues(0) = lstrGroupId
        Dim lobjAddGroupUser As EmployeeItem
        Dim lobjRemoveGroupUser As EmployeeItem
        If Me.lstrAddUser.Items.Count > 0 Then
            For lIntoldValue = 0 To Me.lstrAddUser.Items.Count - 1
                lobjAddGroupUser = CType(Me.lstrAddUser.Items(lIntoldValue), EmployeeItem)
                ' Each id goes in front of the string built so far, so the list comes out in
                ' reverse order with a trailing comma. Example: ids A, B, C give "A,", then
                ' "B,A,", then "C,B,A,".
                lStrGroupUSIds = lobjAddGroupUser.USId & "," & lStrGroupUSIds
            Next
            ' Drops the trailing comma, turning "C,B,A," into "C,B,A". The count check above
            ' ensures at least one id, so the string is never empty here.
            lStrGroupUSIds = lStrGroupUSIds.Substring(0, lStrGroupUSIds.Length - 1)
            lstrServers(1) = "AddGroupUSIds"
            lstrValues(1) = lStrGroupUSIds
        End If
        If Me.lstRemoveSubUsers.Items.Count > 0 Then
            For lIntoldValue = 0 To Me.lstRemoveSubUsers.Items.Count - 1
                lobjRemoveGroupUser = CType(Me.lstRemoveSubUsers.Items(lIntoldValue), EmployeeItem)
                ' Same reversed build as the additions list, ending with one trailing comma that
                ' the next line removes.
                lStrRemoveGroupUSIds = lobjRemoveGroupUser.USId & "," & lStrRemoveGroupUSIds
            Next
            lStrRemoveGroupUSIds = lStrRemoveGroupUSIds.Substring(0, lStrRemoveGroupUSIds.Length - 1)
            lstrServers(2) = "RemoveGroupUSIds"
            lstrValues(2) = lStrRemoveGroupUSIds
        End If
        Try
            lstrBuffer = GetDataFromServer("SaveGroupUsers", lstrServers, lstrValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordHelper(lstrBuffer)
            If mobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                MyMessage.Show("Successfully Saved", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                ' Only the staging lists are cleared; the member and unassigned lists keep their
                ' contents until searched again.
                Me.lstRemoveSubUsers.Items.Clear()
                Me.lstrAddUser.Items.Clear()
            Else
                MyMessage.Show("There was some error while Saving the Record .", gstrMyTitle, Me.Text, CustomDialogIcons.InternalError)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnSave_Click", ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Lists the current members of the selected group into lstSubUsers, optionally filtered by
    ''' txtSubUser on the field chosen by the radio buttons. It also records the group id in
    ''' mlngGroupId, which ties the later save to this group.
    ''' </summary>
    Private Sub btnSubUsersFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubUsersFind.Click
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrServers(4), lstrValues(4) As String
        Dim lstrBuffer As String
        If Me.lstGroups.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select a Group from the List of Groups", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        Else
            Dim lobjGroups As Groups
            lobjGroups = CType(Me.lstGroups.SelectedItems(0), Groups)
            mlngGroupId = lobjGroups.Id
            Me.Cursor = Cursors.WaitCursor
            ' With an empty filter, slot 0 stays unset, so only the group id and the search flag
            ' are sent. When a filter is given, the last checked option among the four tests
            ' decides the field name.
            If Me.txtSubUser.Text.Trim.Length > 0 Then
                If Me.rbSubUserFirstName.Checked Then
                    lstrServers(0) = Constants.UserBean.f_FirstName
                End If
                If Me.rbSubUserLoginID.Checked Then
                    lstrServers(0) = Constants.UserBean.f_LoginId
                End If
                If Me.rbSubUserBackOfficeID.Checked Then
                    lstrServers(0) = Constants.UserBean.f_BackOfficeId
                End If
                If Me.rbSubUserOwnerId.Checked Then
                    lstrServers(0) = Constants.UserBean.f_OwnerId
                End If
                lstrValues(0) = Me.txtSubUser.Text
            End If
            lstrServers(1) = "GRID"
            lstrValues(1) = CStr(mlngGroupId)
            lstrServers(2) = "SearchUnassignedUsers"
            ' "N" asks for the group's members; btnUserFind_Click sends "Y" for users outside the
            ' group.
            lstrValues(2) = "N"
            lstrBuffer = GetDataFromServer("ListGroupUsers", lstrServers, lstrValues, False, Nothing, False, "")
            lobjRecordHelper = New RecordHelper(lstrBuffer)
            ' A failed reply leaves lstSubUsers as it was and shows no message, unlike the other
            ' searches.
            If lobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                Me.FillListBox(lobjRecordHelper, Me.lstSubUsers, False)
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected current members into lstRemoveSubUsers, staging them for removal. Each
    ''' moved user is rebuilt as a new EmployeeItem in the target list and removed from the source
    ''' list by index.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim lIntIndex As Integer
        Dim lintoldValue As Integer = 0
        Dim lobjTempEmployeeItem As EmployeeItem
        Try
            If Me.lstSubUsers.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select an Group from the List of Groups ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
            Me.lstRemoveSubUsers.DisplayMember = "Text"
            If Me.lstSubUsers.SelectedItems.Count > 0 Then
                ' The selected users are taken before any is moved: a removed item doesn't leave the selection under Mono.
                Dim lobjSelected As New ArrayList(Me.lstSubUsers.SelectedItems)
                For lintoldValue = 0 To lobjSelected.Count - 1
                    lobjTempEmployeeItem = CType(lobjSelected(lintoldValue), EmployeeItem)
                    ' The index is looked up afresh for each item, because removing earlier items
                    ' shifts the positions of later ones.
                    lIntIndex = Me.lstSubUsers.Items.IndexOf(lobjTempEmployeeItem)
                    mstrSubUserUSId = lobjTempEmployeeItem.USId
                    ' A user already staged for removal stops the loop at once; users moved before
                    ' it in this pass stay moved.
                    CheckDuplicateSubUsers(mstrSubUserUSId, Me.lstRemoveSubUsers)
                    If mblnRemoveDuplicate Then
                        MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                        Exit Sub
                    End If
                    mstrSubUserFname = lobjTempEmployeeItem.FName
                    mstrSubUserLoginId = lobjTempEmployeeItem.LoginId
                    mstrSubUserBackOfficeId = lobjTempEmployeeItem.BackOfficeId
                    mstrSubUserLname = lobjTempEmployeeItem.LName
                    Me.lstRemoveSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                    Me.lstSubUsers.Items.RemoveAt(lIntIndex)
                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnRemove_Click", ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Undoes a staged removal by moving selected users from lstRemoveSubUsers back to lstSubUsers,
    ''' with the same duplicate check and stop-on-first-duplicate rule as btnRemove_Click.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim lIntIndex As Integer
        Dim lintoldValue As Integer = 0
        Dim lobjTempEmployeeItem As EmployeeItem
        If Me.lstRemoveSubUsers.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select an Groups from the List of Groups", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        Me.lstSubUsers.DisplayMember = "Text"
        If Me.lstRemoveSubUsers.SelectedItems.Count > 0 Then
            ' The selected users are taken before any is moved: a removed item doesn't leave the selection under Mono.
            Dim lobjSelected As New ArrayList(Me.lstRemoveSubUsers.SelectedItems)
            For lintoldValue = 0 To lobjSelected.Count - 1
                lobjTempEmployeeItem = CType(lobjSelected(lintoldValue), EmployeeItem)
                lIntIndex = Me.lstRemoveSubUsers.Items.IndexOf(lobjTempEmployeeItem)
                mstrSubUserUSId = lobjTempEmployeeItem.USId
                CheckDuplicateSubUsers(mstrSubUserUSId, Me.lstSubUsers)
                If mblnRemoveDuplicate Then
                    MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                mstrSubUserFname = lobjTempEmployeeItem.FName
                mstrSubUserLoginId = lobjTempEmployeeItem.LoginId
                mstrSubUserBackOfficeId = lobjTempEmployeeItem.BackOfficeId
                mstrSubUserLname = lobjTempEmployeeItem.LName
                Me.lstSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                Me.lstRemoveSubUsers.Items.RemoveAt(lIntIndex)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Lists users not assigned to the selected group into lstUsers, with the same optional filter
    ''' scheme as btnSubUsersFind_Click, and records the group id in mlngGroupId. Unlike the member
    ''' search, it first demands that one of the four filter options is checked, even when the
    ''' filter text is empty.
    ''' </summary>
    Private Sub btnUserFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserFind.Click
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrServers(5), lstrValues(5) As String
        Dim lstrBuffer As String = Nothing
        Dim lstrULoginId As String = Nothing
        Dim lstrTempUserBean As EmployeeItem = Nothing
        If Me.rbUserFirstName.Checked = False And Me.rbUserLoginID.Checked = False And Me.rbUserBackOfficeId.Checked = False And Me.rbUserOwnerId.Checked = False Then
            MyMessage.Show("Please Select an Option", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        If Me.lstGroups.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select an Group from the List of Groups", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        Else
            Dim lobjGroups As Groups
            lobjGroups = CType(Me.lstGroups.SelectedItems(0), Groups)
            mlngGroupId = lobjGroups.Id
            Me.Cursor = Cursors.WaitCursor
            If Me.txtUser.Text.Trim.Length > 0 Then
                If Me.rbUserFirstName.Checked Then
                    lstrServers(0) = Constants.UserBean.f_FirstName
                End If
                If Me.rbUserLoginID.Checked Then
                    lstrServers(0) = Constants.UserBean.f_LoginId
                End If
                If Me.rbUserBackOfficeId.Checked Then
                    lstrServers(0) = Constants.UserBean.f_BackOfficeId
                End If
                If Me.rbUserOwnerId.Checked Then
                    lstrServers(0) = Constants.UserBean.f_OwnerId
                End If
                lstrValues(0) = Me.txtUser.Text
            End If
            lstrServers(1) = "SearchUnassignedUsers"
            ' "Y" selects users outside the group. The slot order differs from the member search,
            ' but each name is still paired with its value by index.
            lstrValues(1) = "Y"
            lstrServers(2) = "GRID"
            lstrValues(2) = CStr(mlngGroupId)
            Me.Cursor = Cursors.Default
            Try
                lstrBuffer = GetDataFromServer("ListGroupUsers", lstrServers, lstrValues, False, Nothing, False, "")
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ExceptionHandler(Me.Text, "btnFindUser_Click", ex)
                ' A failed call leaves lstUsers untouched and skips parsing, since lstrBuffer
                ' would still be Nothing.
                Exit Sub
            End Try
            Me.Cursor = Cursors.Default
            lobjRecordHelper = New RecordHelper(lstrBuffer)
            If lobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                Me.FillListBox(lobjRecordHelper, Me.lstUsers, False)
            Else
                MyMessage.Show("Record not found", gstrMyTitle, Me.Text, CustomDialogIcons.InternalError)
                Me.lstUsers.Items.Clear()
            End If
            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' Double-clicking a group runs the member search for it, as if btnSubUsersFind were clicked.
    ''' </summary>
    Private Sub lstGroups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGroups.DoubleClick
        If lstGroups.SelectedItems.Count > 0 Then

            btnSubUsersFind.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Double-clicking an unassigned user stages the selection for addition through btnAdd_Click.
    ''' </summary>
    Private Sub lstUsers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUsers.DoubleClick
        If lstUsers.SelectedItems.Count > 0 Then

            btnAdd.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Moves selected unassigned users into lstrAddUser, staging them for addition. A user already
    ''' staged ends the loop with a message, and earlier moves stay in place.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lIntIndex As Integer
        Dim lintoldValue As Integer = 0
        If Me.lstUsers.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select a User from the List of Users", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        Me.lstrAddUser.DisplayMember = "Text"
        If Me.lstUsers.SelectedItems.Count > 0 Then

            ' The selected users are taken before any is moved: a removed item doesn't leave the selection under Mono.
            Dim lobjSelected As New ArrayList(Me.lstUsers.SelectedItems)
            For lintoldValue = 0 To lobjSelected.Count - 1
                Dim lobjTempEmployeeItem As EmployeeItem
                Dim lstrUSId As String
                lobjTempEmployeeItem = CType(lobjSelected(lintoldValue), EmployeeItem)
                lIntIndex = Me.lstUsers.Items.IndexOf(lobjTempEmployeeItem)
                lstrUSId = lobjTempEmployeeItem.USId
                CheckDuplicateSubUsers(lstrUSId, Me.lstrAddUser)

                If mblnRemoveDuplicate Then
                    MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                ' An error while adding or removing one item is reported, and the loop goes on to
                ' the next selected user.
                Try
                    Dim lstrFName As String
                    Dim lstrLName As String
                    Dim lstrLoginId, lstrBackOfficeId As String
                    lstrFName = lobjTempEmployeeItem.FName
                    lstrLoginId = lobjTempEmployeeItem.LoginId
                    lstrBackOfficeId = lobjTempEmployeeItem.BackOfficeId
                    lstrLName = lobjTempEmployeeItem.LName
                    Me.lstrAddUser.Items.Add(New EmployeeItem(lstrUSId, lstrFName, lstrLName, lstrLoginId, lstrBackOfficeId))
                    Me.lstUsers.Items.RemoveAt(lIntIndex)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    ExceptionHandler(Me.Text, "btnAdd_Click", ex)
                End Try
                Me.Cursor = Cursors.Default
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns staged additions from lstrAddUser to lstUsers, the reverse of btnAdd_Click, and
    ''' likewise continues past per-item errors.
    ''' </summary>
    Private Sub btnRemoveUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        Dim lIntIndex As Integer
        Dim lintoldValue As Integer = 0
        If Me.lstrAddUser.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select a User from the List of Users", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        Me.lstUsers.DisplayMember = "Text"

        If Me.lstrAddUser.SelectedItems.Count > 0 Then

            ' The selected users are taken before any is moved: a removed item doesn't leave the selection under Mono.
            Dim lobjSelected As New ArrayList(Me.lstrAddUser.SelectedItems)
            For lintoldValue = 0 To lobjSelected.Count - 1
                Dim lobjTempEmployeeItem As EmployeeItem
                lobjTempEmployeeItem = CType(lobjSelected(lintoldValue), EmployeeItem)
                lIntIndex = Me.lstrAddUser.Items.IndexOf(lobjTempEmployeeItem)
                mstrSubUserUSId = lobjTempEmployeeItem.USId
                CheckDuplicateSubUsers(mstrSubUserUSId, Me.lstUsers)
                If mblnRemoveDuplicate Then
                    MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                Try
                    mstrSubUserFname = lobjTempEmployeeItem.FName
                    mstrSubUserLoginId = lobjTempEmployeeItem.LoginId
                    mstrSubUserBackOfficeId = lobjTempEmployeeItem.BackOfficeId
                    mstrSubUserLname = lobjTempEmployeeItem.LName
                    Me.lstUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                    Me.lstrAddUser.Items.RemoveAt(lIntIndex)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    ExceptionHandler(Me.Text, "btnRemoveUser_Click", ex)
                End Try
                Me.Cursor = Cursors.Default
            Next
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region " Methods "

    ''' <summary>
    ''' Replaces the contents of a list box with items built from a parsed reply. Rows 0 to 2 are
    ''' skipped, so data starts at row 3; row 0 is where callers read the status flag. Groups are
    ''' read by field position, id then name, and users are read by field name.
    ''' </summary>
    Private Sub FillListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstListBox As ListBox, ByVal pblnUseGroup As Boolean)
        Dim lIntIndex As Integer
        Dim lstrFirstName As String
        Dim lstrLastName As String
        Dim lstrLoginId As String
        Dim lstrBackOfficeId As String
        Dim lstrId As String
        Dim lstrGroupId As String
        Dim lstrGroupName As String
        pstListBox.SuspendLayout()
        ' Clearing first makes each search replace the previous results rather than append to
        ' them.
        pstListBox.Items.Clear()
        ' DisplayMember "Text" is set on every list before items are added; the move handlers do
        ' the same for their target lists.
        pstListBox.DisplayMember = "Text"
        If pblnUseGroup Then
            For lIntIndex = 3 To pobjRecordHelper.numberOfRecords - 1
                lstrGroupId = pobjRecordHelper.getField(lIntIndex, 0)
                lstrGroupName = pobjRecordHelper.getField(lIntIndex, 1)
                ' CLng needs a numeric id, and a non-numeric one raises an exception here.
                pstListBox.Items.Add(New Groups(CLng(lstrGroupId), lstrGroupName))
            Next
        Else
            For lIntIndex = 3 To pobjRecordHelper.numberOfRecords - 1
                lstrId = pobjRecordHelper.getFieldByName(lIntIndex, Constants.UserBean.f_Id)
                lstrFirstName = pobjRecordHelper.getFieldByName(lIntIndex, Constants.UserBean.f_FirstName)
                lstrLastName = pobjRecordHelper.getFieldByName(lIntIndex, Constants.UserBean.f_LastName)
                lstrLoginId = pobjRecordHelper.getFieldByName(lIntIndex, Constants.UserBean.f_LoginId)
                lstrBackOfficeId = pobjRecordHelper.getFieldByName(lIntIndex, Constants.UserBean.f_BackOfficeId)
                pstListBox.Items.Add(New EmployeeItem(lstrId, lstrFirstName, lstrLastName, lstrLoginId, lstrBackOfficeId))
            Next
        End If
        pstListBox.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Sets mblnRemoveDuplicate to True if any item in the given list has the given USId, comparing
    ''' ids as strings. Every item is cast to EmployeeItem, so this suits only lists that hold
    ''' those.
    ''' </summary>
    Public Sub CheckDuplicateSubUsers(ByVal pstrSubUserId As String, ByVal pstRemoveSubUsers As ListBox)
        Dim lintoldValue As Integer = 0
        Dim lobjTempEmployeeItem As EmployeeItem
        Dim lstrTempSubUserId As String
        ' Resetting first keeps a True left by an earlier call from blocking this one. On an
        ' exception the flag stays False unless a match was already found.
        mblnRemoveDuplicate = False
        Try
            If pstRemoveSubUsers.Items.Count > 0 Then
                For lintoldValue = 0 To pstRemoveSubUsers.Items.Count - 1
                    lobjTempEmployeeItem = CType(pstRemoveSubUsers.Items(lintoldValue), EmployeeItem)
                    lstrTempSubUserId = lobjTempEmployeeItem.USId
                    If pstrSubUserId = lstrTempSubUserId Then
                        mblnRemoveDuplicate = True
                        Exit Sub
                    End If
                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "CheckDuplicateSubUsers", ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
#End Region


    ''' <summary>
    ''' Runs whenever radSearchGroups changes, in either direction. Search mode brings the find
    ''' button forward and empties the box; create mode brings the save button forward and shows the
    ''' placeholder text.
    ''' </summary>
    Private Sub radCreateGroups_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radSearchGroups.CheckedChanged
        If radSearchGroups.Checked Then
            ' The two buttons are swapped by z-order rather than by visibility.
            btnGroupFind.BringToFront()
            btnSaveNewGroup.SendToBack()
            txtGroup.Text = ""
        Else
            btnSaveNewGroup.BringToFront()
            btnGroupFind.SendToBack()
            txtGroup.Text = "Enter New Group"
        End If
    End Sub


    ''' <summary>
    ''' Clears the placeholder as the box gains focus, so the user types into an empty box.
    ''' </summary>
    Private Sub txtGroup_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.GotFocus
        If txtGroup.Text = "Enter New Group" Then
            txtGroup.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Restores the placeholder when an empty box loses focus, but only in create mode; in search
    ''' mode an empty box stays empty, so a search sends an empty name.
    ''' </summary>
    Private Sub txtGroup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.LostFocus
        If radCreateGroups.Checked Then
            If txtGroup.Text = "" Then
                txtGroup.Text = "Enter New Group"
            End If
        End If
    End Sub
End Class
