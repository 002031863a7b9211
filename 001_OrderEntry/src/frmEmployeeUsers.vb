' Lets an operator find employees and users through server queries, stage user accounts to attach
' to or detach from a selected employee, and send those changes back. Each find handler builds
' parallel field and value arrays and calls GetDataFromServer. It then inserts a column header
' into the "~"-separated reply and hands it to FillListBox, which turns each data record into an
' EmployeeItem. Two pairs of buttons move items between a source list and a pending list, and
' CheckDuplicateSubUsers guards each move by reporting through the mblnRemoveDuplicate field. An
' employee must be selected in lstEmployees before sub-users can be searched or any change saved,
' because its USId is sent with those requests.
Imports GUI

Public Class frmEmployeeUsers
#Region "Declaration"

    ''' <summary>
    ''' Employee USId taken by the sub-user search and sent as that search's employee parameter; it
    ''' is read again from the current selection each time that search runs.
    ''' </summary>
    Dim mlngUserId As Long
    ''' <summary>
    ''' Working values shared by the move handlers: each move copies the chosen item's fields here
    ''' before building the replacement EmployeeItem, so they only have meaning within one move.
    ''' </summary>
    Dim mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId As String 'USID of a selected Sub_User
    ''' <summary>
    ''' Output of CheckDuplicateSubUsers, reset to False at the start of every call and set True on
    ''' a USId match; callers read it right after the call.
    ''' </summary>
    Dim mblnRemoveDuplicate As Boolean 'Check for duplicate records


#End Region
#Region "Events"
    'Apply criteria specified by the user and fills the UsersList.
    Private Sub btnUserFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserFind.Click
        ' Stays 0 when no employee is selected, so the request then carries "0" as the employee
        ' id.
        Dim lngEmployeeUserId As Long

        Dim lobjListRec As RecordSplitter.RecordHelper
        Dim lmobjEmployeeItem As EmployeeItem
        ' Five slots, of which only the first three are filled below; the rest stay Nothing.
        Dim lstrFields(4) As String
        Dim lstrValues(4) As String

        Dim lstrResponseEmployee As String = Nothing
        Dim lstrListOfEmpoyees As String


        If rbUserFirstName.Checked = False And rbUserLoginID.Checked = False And _
            rbUserBackOfficeId.Checked = False And rbUserOwnerId.Checked = False Then

            CommonDialog.MyMessage.Show("Please Select an Option", Me.Text, CStr(0))
            Exit Sub

        End If

        'Set the Employee Id
        If lstEmployees.SelectedItems.Count > 0 Then
            lmobjEmployeeItem = lstEmployees.SelectedItems(0)
            lngEmployeeUserId = lmobjEmployeeItem.USId
        End If

        Me.Cursor = Cursors.WaitCursor

        'Fill the Where clause array

        If (rbUserFirstName.Checked = True) Then
            ' The checked option decides which field name goes in slot 0. If several were checked,
            ' the later test would win, so owner id is tested last and takes precedence.
            lstrFields(0) = Constants.UserBean.f_FirstName
        End If
        If (rbUserLoginID.Checked = True) Then
            lstrFields(0) = Constants.UserBean.f_LoginId
        End If
        If (rbUserBackOfficeId.Checked = True) Then
            lstrFields(0) = Constants.UserBean.f_BackOfficeId
        End If
        If (rbUserOwnerId.Checked = True) Then
            lstrFields(0) = Constants.UserBean.f_OwnerId
        End If
        ' The search text always goes in slot 0 with whichever field name the option chose; slot 1
        ' fixes the type to "1", while the employee and sub-user searches send "2".
        lstrValues(0) = txtUser.Text
        lstrFields(1) = Constants.UserBean.f_Type
        lstrValues(1) = "1"
        'Fill the employer user id parameter
        lstrFields(2) = Constants.UserConstants.PARAMEMPLOYEEUSERID
        ' Assigning the Long into the String array stores its decimal text.
        lstrValues(2) = lngEmployeeUserId
        'Fetch data 
        Me.Cursor = Cursors.Default
        Try
            lstrResponseEmployee = GetDataFromServer(Constants.UserConstants.URL_LIST_EMPLOYEES, lstrFields, lstrValues, False, Nothing, False, "")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnFindUser_Click", ex)
        End Try
        Me.Cursor = Cursors.Default
        ' This parse only reads the result size; the reply is parsed again after the header is
        ' inserted.
        lobjListRec = New RecordSplitter.RecordHelper(lstrResponseEmployee)

        'If Record found ,fill the listbox
        If CDbl(lobjListRec.getField(0, 2)) > 0 Then
            ' This branch runs only when field 2 of record 0 parses to a positive number. A record
            ' of five column names is inserted after the first "~": a reply "H~R1~R2" becomes
            ' "H~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId~R1~R2", and FillListBox
            ' reads this longer text.
            lstrListOfEmpoyees = lstrResponseEmployee.Substring(0, lstrResponseEmployee.IndexOf("~")) + "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId" + lstrResponseEmployee.Substring(lstrResponseEmployee.IndexOf("~"))
            lobjListRec = New RecordSplitter.RecordHelper(lstrListOfEmpoyees)

            FillListBox(lobjListRec, lstUsers)

        Else
            'Clear the listbox
            CommonDialog.MyMessage.Show("Record not found", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            ' On no match the list is emptied, so results from an earlier search do not remain.
            lstUsers.Items.Clear()

        End If

        Me.Cursor = Cursors.Default
    End Sub

    'Apply criteria specified by the user and fills the EmployerList.
    Private Sub btnEmployeeFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmployeeFind.Click

        Dim lobjListRec As RecordSplitter.RecordHelper
        Dim lstrFields(6) As String
        Dim lstrValues(6) As String

        Dim lstrResponseEmployee As String = Nothing
        Dim lstrListOfEmpoyees As String

        ' Unlike the user and sub-user searches, an empty search text is refused here.
        If Me.txtEmployee.Text = "" Then
            CommonDialog.MyMessage.Show("Please enter the data", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If

        If rbEmployeeFirstName.Checked = False And rbEmployeeBackOfficeID.Checked = False And rbEmployeeLoginId.Checked = False Then

            CommonDialog.MyMessage.Show("Please select an Option", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub

        End If


        Me.Cursor = Cursors.WaitCursor

        'Fill the Where clause array
        lstrFields(0) = Constants.UserBean.f_FirstName
        ' All three field names are always sent; only the one matching the checked option carries
        ' the typed text, and the other two are sent as empty strings.
        If (rbEmployeeFirstName.Checked = True) Then
            lstrValues(0) = Me.txtEmployee.Text
        Else
            lstrValues(0) = ""
        End If
        lstrFields(1) = Constants.UserBean.f_LoginId
        If (rbEmployeeLoginId.Checked = True) Then
            lstrValues(1) = Me.txtEmployee.Text
        Else
            lstrValues(1) = ""
        End If
        lstrFields(2) = Constants.UserBean.f_BackOfficeId
        If (rbEmployeeBackOfficeID.Checked = True) Then
            lstrValues(2) = Me.txtEmployee.Text
        Else
            lstrValues(2) = ""
        End If
        lstrFields(3) = Constants.UserBean.f_Type
        ' Type is fixed to "2"; slots 4 to 6 of these seven-slot arrays stay Nothing.
        lstrValues(3) = "2"
        'Fetch data 
        Try
            lstrResponseEmployee = GetDataFromServer(Constants.UserConstants.URL_LIST_EMPLOYEES, lstrFields, lstrValues, False, Nothing, False, "")


        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnEmployeeFind_Click", ex)
            ' This handler stops on a failed call, so a Nothing reply is never parsed here.
            Exit Sub
        End Try
        lobjListRec = New RecordSplitter.RecordHelper(lstrResponseEmployee)
        'If Record found ,fill the listbox
        If CDbl(lobjListRec.getField(0, 2)) > 0 Then

            ' Same header insertion as in the user search, so both lists are filled from one
            ' column layout.
            lstrListOfEmpoyees = lstrResponseEmployee.Substring(0, lstrResponseEmployee.IndexOf("~")) + "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId" + lstrResponseEmployee.Substring(lstrResponseEmployee.IndexOf("~"))
            lobjListRec = New RecordSplitter.RecordHelper(lstrListOfEmpoyees)

            FillListBox(lobjListRec, lstEmployees)

        Else
            'Clear the listbox
            CommonDialog.MyMessage.Show("Record not found", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            ' Clearing on no match keeps an earlier employee selection from being used with a
            ' search that found nothing.
            lstEmployees.Items.Clear()

        End If

        Me.Cursor = Cursors.Default
    End Sub

    'Description:Fill the listbox
    'Param:Name of the Listbox and Listbox
    Private Sub FillListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstListBox As ListBox)
        ' Layout is suspended while the list is cleared and refilled and resumed at the end, so it
        ' is not recomputed for each added item.
        pstListBox.SuspendLayout()
        Dim i As Integer
        pstListBox.Items.Clear()
        ' Items are displayed by their Text member.
        pstListBox.DisplayMember = "Text"
        ' Records before ROW_DATA_START are not data rows. If the reply has no record past that
        ' index, the list stays empty after the Clear above.
        If pobjRecordHelper.numberOfRecords > Convert.ToInt16(Constants.General.ROW_DATA_START) Then
            Dim lstrId As String
            Dim lstrFirstName As String
            Dim lstrLastName As String
            Dim lstrBackOfficeId As String
            Dim lstrLoginId As String

            For i = Convert.ToInt16(Constants.General.ROW_DATA_START) To pobjRecordHelper.numberOfRecords - 1

                ' Five fields are read by name from record i and passed to one new EmployeeItem
                ' per record. The order is id, first name, last name, login id, back-office id,
                ' the same order every constructor call in this form uses.
                lstrId = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_Id)
                lstrFirstName = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_FirstName)
                lstrLastName = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_LastName)
                lstrLoginId = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_LoginId)
                lstrBackOfficeId = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_BackOfficeId)

                pstListBox.Items.Add(New EmployeeItem(lstrId, lstrFirstName, lstrLastName, lstrLoginId, lstrBackOfficeId))

            Next

        End If
        pstListBox.ResumeLayout()

    End Sub

    'Fill the Users listbox
    Private Sub btnSubUsersFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubUsersFind.Click

        Dim lobjListRec As RecordSplitter.RecordHelper
        Dim lmobjEmployeeItem As EmployeeItem
        Dim lstrFields(5) As String
        Dim lstrValues(5) As String
        Dim lstrResponseEmployeeUser As String
        Dim lstrListOfEmpoyeeUsers As String

        ' A selected employee is required because its USId is the employee parameter of this
        ' search.
        If (lstEmployees.SelectedItems.Count = 0) Then
            CommonDialog.MyMessage.Show("Please select an Employee from the List of Employees", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If


        If rbSubUserLoginID.Checked = False And rbSubUserBackOfficeID.Checked = False And _
        rbSubUserFirstName.Checked = False And rbSubUserOwnerId.Checked = False Then

            CommonDialog.MyMessage.Show("Please select an Option", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub

        End If

        If lstEmployees.SelectedItems.Count > 0 Then
            lmobjEmployeeItem = lstEmployees.SelectedItems(0)
            ' Stored in the form field rather than a local, so the value persists after this
            ' search.
            mlngUserId = lmobjEmployeeItem.USId
        End If

        Me.Cursor = Cursors.WaitCursor

        'Fill the Where clause array
        If (rbSubUserFirstName.Checked = True) Then
            lstrFields(0) = Constants.UserBean.f_FirstName
        End If
        If (rbSubUserLoginID.Checked = True) Then
            lstrFields(0) = Constants.UserBean.f_LoginId
        End If
        If (rbSubUserBackOfficeID.Checked = True) Then
            lstrFields(0) = Constants.UserBean.f_BackOfficeId
        End If
        If (rbSubUserOwnerId.Checked = True) Then
            lstrFields(0) = Constants.UserBean.f_OwnerId
        End If
        lstrValues(0) = txtSubUser.Text
        lstrFields(1) = Constants.UserBean.f_Type
        ' Same type value "2" as the employee search, plus the selected employee's id in slot 2.
        lstrValues(1) = "2"
        'Fill the employer user id parameter
        lstrFields(2) = Constants.UserConstants.PARAMEMPLOYEEUSERID
        lstrValues(2) = mlngUserId

        'Fetch data and display users in Users list

        Try
            ' The reply is parsed and the header inserted inside this Try. A reply with no "~"
            ' makes Substring throw, and the Catch below reports it instead of letting it leave
            ' the handler.
            lstrResponseEmployeeUser = GetDataFromServer(Constants.UserConstants.URL_LIST_EMPLOYEE_USER, lstrFields, lstrValues, False, Nothing, False, "")
            lobjListRec = New RecordSplitter.RecordHelper(lstrResponseEmployeeUser)

            If (CDbl(lobjListRec.getField(0, 2)) > 0) Then
                lstrListOfEmpoyeeUsers = lstrResponseEmployeeUser.Substring(0, lstrResponseEmployeeUser.IndexOf("~")) + "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId" + lstrResponseEmployeeUser.Substring(lstrResponseEmployeeUser.IndexOf("~"))
                lobjListRec = New RecordSplitter.RecordHelper(lstrListOfEmpoyeeUsers)

                FillListBox(lobjListRec, lstSubUsers)
            Else
                'Clear the listbox
                CommonDialog.MyMessage.Show("Record not found", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                lstSubUsers.Items.Clear()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnSubUsersFind_Click", ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    'Remove SubUsers
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim lobjEmployeeItem As EmployeeItem
        Dim lintListBoxIndex As Integer
        Dim lintCounter As Integer = 0

        Try

            ' Nothing is moved without a selection in lstSubUsers.
            If (lstSubUsers.SelectedItems.Count = 0) Then
                CommonDialog.MyMessage.Show("Please select an Employee from the List of Employees", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            End If

            ' Items moved into the pending-removal list are displayed by their Text member.
            lstRemoveSubUsers.DisplayMember = "Text"
            If lstSubUsers.SelectedItems.Count > 0 Then

                ' The selected users are taken before any is moved: a removed item doesn't leave the selection under Mono.
                Dim lobjSelected As New ArrayList(lstSubUsers.SelectedItems)
                For lintCounter = 0 To lobjSelected.Count - 1

                    lobjEmployeeItem = lobjSelected(lintCounter)
                    ' The index is looked up again in the current Items for each item, because
                    ' earlier passes have already removed items and shifted positions.
                    lintListBoxIndex = lstSubUsers.Items.IndexOf(lobjEmployeeItem)
                    mstrSubUserUSId = lobjEmployeeItem.USId
                    ' The pending-removal list is checked for the same USId. A match stops the
                    ' whole handler, and items moved in earlier passes stay where they were moved.
                    CheckDuplicateSubUsers(mstrSubUserUSId, lstRemoveSubUsers)
                    If (mblnRemoveDuplicate = True) Then
                        CommonDialog.MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                        Exit Sub
                    Else

                        mstrSubUserFname = lobjEmployeeItem.FName
                        mstrSubUserLoginId = lobjEmployeeItem.LoginId
                        mstrSubUserBackOfficeId = lobjEmployeeItem.BackOfficeId
                        mstrSubUserLname = lobjEmployeeItem.LName
                        ' A new EmployeeItem is built from the copied fields and added, then the
                        ' original is removed from the source by the index found above.
                        lstRemoveSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                        lstSubUsers.Items.RemoveAt(lintListBoxIndex)
                    End If

                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnRemove_Click", ex)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    'Search the selected item already exists
    Public Sub CheckDuplicateSubUsers(ByVal pstrSubUserId As String, ByVal pstRemoveSubUsers As ListBox)

        Dim lintCounter As Integer = 0
        Dim lmobjEmployeeItem As EmployeeItem 'User Id of selected item
        Dim lstrUserId As String 'UserId of selected item

        ' Reset first so a result from an earlier call never carries over.
        mblnRemoveDuplicate = False
        Try

            ' An empty list skips the loop and leaves the flag False.
            If pstRemoveSubUsers.Items.Count > 0 Then
                For lintCounter = 0 To pstRemoveSubUsers.Items.Count - 1
                    lmobjEmployeeItem = pstRemoveSubUsers.Items(lintCounter)
                    lstrUserId = lmobjEmployeeItem.USId
                    ' Items match by USId text only; names and other fields are not compared.
                    If (pstrSubUserId = lstrUserId) Then
                        mblnRemoveDuplicate = True
                        ' The search stops at the first match.
                        Exit Sub 'If the userId already exist then exit from the loop
                    End If
                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "CheckDuplicateSubUsers", ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    'Back button
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim lobjEmployeeItem As EmployeeItem
        Dim lintListBoxIndex As Integer
        Dim lintCounter As Integer = 0

        ' Nothing is moved without a selection in the pending-removal list.
        If (lstRemoveSubUsers.SelectedItems.Count = 0) Then
            CommonDialog.MyMessage.Show("Please select an Employee from the List of Employees", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If

        lstSubUsers.DisplayMember = "Text"
        If lstRemoveSubUsers.SelectedItems.Count > 0 Then

            ' The selected users are taken before any is moved: a removed item doesn't leave the selection under Mono.
            Dim lobjSelected As New ArrayList(lstRemoveSubUsers.SelectedItems)
            For lintCounter = 0 To lobjSelected.Count - 1

                lobjEmployeeItem = lobjSelected(lintCounter)
                lintListBoxIndex = lstRemoveSubUsers.Items.IndexOf(lobjEmployeeItem)

                mstrSubUserUSId = lobjEmployeeItem.USId
                ' This is the reverse of btnRemove: items go back to lstSubUsers, and any USId
                ' already listed there stops the remaining moves.
                CheckDuplicateSubUsers(mstrSubUserUSId, lstSubUsers)

                If (mblnRemoveDuplicate = True) Then
                    CommonDialog.MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                    Exit Sub
                Else

                    mstrSubUserFname = lobjEmployeeItem.FName
                    mstrSubUserLoginId = lobjEmployeeItem.LoginId
                    mstrSubUserBackOfficeId = lobjEmployeeItem.BackOfficeId
                    mstrSubUserLname = lobjEmployeeItem.LName

                    lstSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                    ' The original item leaves the pending-removal list by its index after its
                    ' copy has been added to lstSubUsers.
                    lstRemoveSubUsers.Items.RemoveAt(lintListBoxIndex)

                End If

            Next

        End If

    End Sub

    'Add SubUsers
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim lobjEmployeeItem As EmployeeItem
        Dim lintListBoxIndex As Integer
        Dim lintCounter As Integer = 0
        Dim lstrUSId As String
        Dim lstrFname As String
        Dim lstrLname As String
        Dim lstrLoginId As String
        Dim lstrBackofficeId As String

        ' Nothing is moved without a selection in lstUsers.
        If (lstUsers.SelectedItems.Count = 0) Then
            CommonDialog.MyMessage.Show("Please select an User from the List of Users", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If

        lstrAddUser.DisplayMember = "Text"
        If lstUsers.SelectedItems.Count > 0 Then

            ' The selected users are taken before any is moved: a removed item doesn't leave the selection under Mono.
            Dim lobjSelected As New ArrayList(lstUsers.SelectedItems)
            For lintCounter = 0 To lobjSelected.Count - 1
                lobjEmployeeItem = lobjSelected(lintCounter)
                lintListBoxIndex = lstUsers.Items.IndexOf(lobjEmployeeItem)
                lstrUSId = lobjEmployeeItem.USId
                ' The pending-add list is checked for the same USId; a match stops the remaining
                ' moves, and earlier moves are kept.
                CheckDuplicateSubUsers(lstrUSId, lstrAddUser)
                If (mblnRemoveDuplicate = True) Then
                    CommonDialog.MyMessage.Show("Record already exists", Me.Text, CStr(0))
                    Exit Sub
                Else
                    ' Only the copy and move sit inside this Try, so a failure is reported and the
                    ' loop goes on with the next selected item.
                    Try
                        lstrFname = lobjEmployeeItem.FName
                        lstrLoginId = lobjEmployeeItem.LoginId
                        lstrBackofficeId = lobjEmployeeItem.BackOfficeId
                        lstrLname = lobjEmployeeItem.LName

                        lstrAddUser.Items.Add(New EmployeeItem(lstrUSId, lstrFname, lstrLname, lstrLoginId, lstrBackofficeId))
                        lstUsers.Items.RemoveAt(lintListBoxIndex)
                    Catch ex As Exception
                        Me.Cursor = Cursors.Default
                        ExceptionHandler(Me.Text, "btnAdd_Click", ex)
                    End Try

                End If
                Me.Cursor = Cursors.Default
            Next

        End If

    End Sub

    'Move users back from the list of users to be added
    Private Sub btnRemoveUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        Dim lobjEmployeeItem As EmployeeItem
        Dim lintListBoxIndex As Integer
        Dim lintCounter As Integer = 0

        ' Nothing is moved without a selection in the pending-add list.
        If (lstrAddUser.SelectedItems.Count = 0) Then
            CommonDialog.MyMessage.Show("Please select an User from the List of Users", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If

        lstUsers.DisplayMember = "Text"
        If lstrAddUser.SelectedItems.Count > 0 Then

            ' The selected users are taken before any is moved: a removed item doesn't leave the selection under Mono.
            Dim lobjSelected As New ArrayList(lstrAddUser.SelectedItems)
            For lintCounter = 0 To lobjSelected.Count - 1

                lobjEmployeeItem = lobjSelected(lintCounter)
                lintListBoxIndex = lstrAddUser.Items.IndexOf(lobjEmployeeItem)

                mstrSubUserUSId = lobjEmployeeItem.USId
                ' Items go back to lstUsers, and any USId already listed there stops the remaining
                ' moves.
                CheckDuplicateSubUsers(mstrSubUserUSId, lstUsers)

                If (mblnRemoveDuplicate = True) Then
                    CommonDialog.MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                    Exit Sub
                Else
                    Try
                        mstrSubUserFname = lobjEmployeeItem.FName
                        mstrSubUserLoginId = lobjEmployeeItem.LoginId
                        mstrSubUserBackOfficeId = lobjEmployeeItem.BackOfficeId
                        mstrSubUserLname = lobjEmployeeItem.LName

                        lstUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                        ' As in btnAdd, a failure while copying or moving is reported and the loop
                        ' continues.
                        lstrAddUser.Items.RemoveAt(lintListBoxIndex)

                    Catch ex As Exception
                        Me.Cursor = Cursors.Default
                        ExceptionHandler(Me.Text, "btnRemoveUser_Click", ex)
                    End Try

                End If
                Me.Cursor = Cursors.Default
            Next

        End If

    End Sub

    'Add/Remove Subusers
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim lintCounter As Integer
        Dim lmobjEmployeeItem As EmployeeItem
        Dim lmobjRemoveSubUsers As EmployeeItem
        Dim lstrUSId As String

        Dim lstrFields() As String = New String(4) {}
        Dim lstrValues() As String = New String(4) {}
        Dim lstrResponse As String
        Dim lstrSubUsers As String = Nothing
        Dim lstrRemoveFromSubUsers As String = Nothing
        lstrUSId = Nothing

        'Validation
        If (lstEmployees.SelectedItems.Count = 0) Then
            ' Saving needs an employee, whose USId is sent as the employee parameter of each call.
            CommonDialog.MyMessage.Show("Please select an Employee from List of Employees", gstrMyTitle, _
                                                            Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub

        End If
        'Validation
        If (lstrAddUser.Items.Count = 0 And lstRemoveSubUsers.Items.Count = 0) Then
            ' At least one of the two pending lists must hold items.
            CommonDialog.MyMessage.Show("Please Add List of SubUsers to be Added/Removed", gstrMyTitle, _
                                                            Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub

        End If

        If lstEmployees.SelectedItems.Count > 0 Then
            lmobjEmployeeItem = lstEmployees.SelectedItems(0)
            lstrUSId = lmobjEmployeeItem.USId
        End If

        If (lstrAddUser.Items.Count > 0) Then
            For lintCounter = 0 To lstrAddUser.Items.Count - 1
                lmobjEmployeeItem = lstrAddUser.Items.Item(lintCounter)
                ' Each USId is put in front of the string with a comma, which reverses the list
                ' order and leaves a trailing comma. Items A, B, C give "A,", then "B,A,", then
                ' "C,B,A,", and the Substring below trims this to "C,B,A".
                lstrSubUsers = lmobjEmployeeItem.USId & "," & lstrSubUsers
            Next
            lstrSubUsers = lstrSubUsers.Substring(0, lstrSubUsers.Length - 1)
            ' Slot 0 names the add parameter and slot 1 the employee; slots 2 to 4 stay Nothing.
            lstrFields(0) = Constants.UserConstants.PARAMEMPLOYEEADDUSERS
            lstrValues(0) = lstrSubUsers
            lstrFields(1) = Constants.UserConstants.PARAMEMPLOYEEUSERID
            lstrValues(1) = lstrUSId

            Try
                lstrResponse = GetDataFromServer(Constants.UserConstants.URL_EDIT_EMPLOYEE_USERS, lstrFields, lstrValues, False, Nothing, False, "")

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ExceptionHandler(Me.Text, "btnSave_Click", ex)
                ' A failed add call exits with both pending lists unchanged and no removal call
                ' made.
                Exit Sub
            End Try
            Me.Cursor = Cursors.Default
        End If

        If (lstRemoveSubUsers.Items.Count > 0) Then
            ' Removals go in a separate call to the same URL after the adds. Only the parameter
            ' name in slot 0 differs, and the reused arrays have both filled slots overwritten.
            For lintCounter = 0 To lstRemoveSubUsers.Items.Count - 1
                lmobjRemoveSubUsers = lstRemoveSubUsers.Items.Item(lintCounter)
                ' The removal list is joined with the same put-in-front-and-trim scheme as the add
                ' list.
                lstrRemoveFromSubUsers = lmobjRemoveSubUsers.USId & "," & lstrRemoveFromSubUsers
            Next

            lstrRemoveFromSubUsers = lstrRemoveFromSubUsers.Substring(0, lstrRemoveFromSubUsers.Length - 1)
            lstrFields(0) = Constants.UserConstants.PARAMEMPLOYEEDELETEUSERS
            lstrValues(0) = lstrRemoveFromSubUsers
            lstrFields(1) = Constants.UserConstants.PARAMEMPLOYEEUSERID
            lstrValues(1) = lstrUSId

            Try
                lstrResponse = GetDataFromServer(Constants.UserConstants.URL_EDIT_EMPLOYEE_USERS, lstrFields, lstrValues, False, Nothing, False, "")

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ExceptionHandler(Me.Text, "btnSave_Click", ex)
                ' By this point any add call has returned without error, so the add list is
                ' cleared while the removal list is kept.
                lstrAddUser.Items.Clear()
                Exit Sub
            End Try
            Me.Cursor = Cursors.Default
        End If

        ' Both pending lists are cleared and the message is shown only after both calls succeed;
        ' a failed call exits earlier.
        lstRemoveSubUsers.Items.Clear()
        lstrAddUser.Items.Clear()
        CommonDialog.MyMessage.Show("Record Updated successfully", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)


    End Sub

    'Close the form
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Unload Current form
        Me.Close()
    End Sub

    'Set the default button
    Private Sub txtEmployee_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtEmployee.GotFocus
        ' Focus in a search box makes Enter press that box's find button.
        Me.AcceptButton = btnEmployeeFind

    End Sub

    'Set the default button
    Private Sub txtSubUser_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtSubUser.GotFocus
        ' Enter in the sub-user box runs the sub-user search.
        Me.AcceptButton = btnSubUsersFind

    End Sub

    'Set the default button
    Private Sub txtUser_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtUser.GotFocus
        ' Enter in the user box runs the user search.
        Me.AcceptButton = btnUserFind
    End Sub

#End Region

End Class
