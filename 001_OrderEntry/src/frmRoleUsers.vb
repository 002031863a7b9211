' A Windows Forms screen for editing which users belong to a role, with every lookup and the final
' save going to server calls through GetDataFromServer. The user searches roles by name, picks
' one, and loads its current users into lvwAssociatedUsers. Candidate users come from a keyword
' search or from a shared frmUserSearch window, and they collect in lvwSelectedUsers. Add and
' remove actions change the associated list and record pending removals in two Hashtables keyed by
' user ID. SaveRolesAndUsers then sends the role ID, a comma list of rows still marked "Null" and
' a comma list of the recorded removals. Each server reply goes through
' RecordSplitter.RecordHelper, which holds a status code, a message and a record count before the
' records.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Utilities
Imports System.Reflection
Imports CommonDialog
Imports Search

''' <summary>
''' The form's pending state is the associated list plus the two tracking Hashtables. A role lookup
''' replaces both tables, while a cancel, a successful save or a load sets them to Nothing, so
''' handlers that read them depend on the order of earlier clicks.
''' </summary>
Public Class frmRoleUsers

    ''' <summary>
    ''' Holds the parsed reply of the most recent server call. Every search, lookup and save builds
    ''' a new one, so its content belongs to the last call only.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' A copy of the role chosen at the last lookup. SaveRolesAndUsers takes the ROID it sends from
    ''' here, not from the current selection in lvwSelectedRoles.
    ''' </summary>
    Private mobjSearchedRole As SearchedRoles
    ''' <summary>
    ''' Maps user ID to user ID for users added in this session. SaveRolesAndUsers builds its add
    ''' list from the list rows, not from this table.
    ''' </summary>
    Private mobjAddedUsersCollection As Hashtable
    ''' <summary>
    ''' Maps user ID to a RemovedUsers object for server rows taken out of the role. Its keys become
    ''' the deleted-user list at save.
    ''' </summary>
    Private mobjRemovedUsersCollection As Hashtable
    ''' <summary>
    ''' A single search window is created in the constructor and reused for every press of
    ''' btnAddAUser. Its SelectionFinished event is wired once to ReceiveSelectedUser.
    ''' </summary>
    Private mobjfrmSearchUsers As frmUserSearch

    ''' <summary>
    ''' InitializeComponentCustom must run after InitializeComponent, because it wires the search
    ''' window's event and passes Me.Controls to UtilityKeyEvents after the designer has created the
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

#Region "CLASSES FOR CONTAINING DATAS FOR ROLES AND USERS"

    ''' <summary>
    ''' Carries the ID, name and server row state of a user taken off the role. It never sets Text
    ''' and is only stored as a Hashtable value, so it is never shown in a list.
    ''' </summary>
    Public Class RemovedUsers

        Inherits System.Windows.Forms.ListViewItem

        Private strRemovedUserID As String
        Private strRemovedUserName As String
        Private strRemovedRowState As String

        Public Sub New(ByVal lstrRemovedUserID As String, _
                       ByVal lstrRemovedUserName As String, _
                       ByVal lstrRemovedRowState As String)

            Me.strRemovedUserID = lstrRemovedUserID
            Me.strRemovedUserName = lstrRemovedUserName
            Me.strRemovedRowState = lstrRemovedRowState

        End Sub

        Public ReadOnly Property RemovedUserID() As String
            Get
                Return Me.strRemovedUserID
            End Get
        End Property

        Public ReadOnly Property RemovedUserName() As String
            Get
                Return Me.strRemovedUserName
            End Get
        End Property

        Public ReadOnly Property RemovedRowState() As String
            Get
                Return Me.strRemovedRowState
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A role row in lvwSelectedRoles: the name is the visible Text and the ID is kept for the ROID
    ''' parameter.
    ''' </summary>
    Public Class SearchedRoles

        Inherits System.Windows.Forms.ListViewItem

        Public Sub New(ByVal lstrRoleID As String, ByVal lstrRoleName As String)

            Me.Text = lstrRoleName
            Me.strSearchedRoleId = lstrRoleID
            Me.strSearchedRoleName = lstrRoleName

        End Sub

        ''' <summary>
        ''' These fields are Public and writable, so the ReadOnly properties below do not stop other
        ''' code from changing the values.
        ''' </summary>
        Public strSearchedRoleId As String
        Public strSearchedRoleName As String


        Public ReadOnly Property SearchedRoleId() As String
            Get
                Return Me.strSearchedRoleId
            End Get
        End Property

        Public ReadOnly Property SearchedRoleName() As String
            Get
                Return Me.strSearchedRoleName
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A candidate user row in lvwSelectedUsers. The ID is used for duplicate checks and the
    ''' display name becomes the list Text.
    ''' </summary>
    Public Class SearchedUsers
        Inherits System.Windows.Forms.ListViewItem

        Public Sub New(ByVal lstrSearchedUserID As String, ByVal lstrSearchedUserName As String)

            Me.Text = lstrSearchedUserName
            Me.strSearchedUserID = lstrSearchedUserID
            Me.strSearchedUserName = lstrSearchedUserName

        End Sub

        Public strSearchedUserID As String
        Public strSearchedUserName As String

        Public ReadOnly Property SearchedUserId() As String
            Get
                Return Me.strSearchedUserID
            End Get
        End Property

        Public ReadOnly Property SearchedUserName() As String
            Get
                Return Me.strSearchedUserName
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A row in lvwAssociatedUsers. Rows from the server take all four values from the reply. Rows
    ''' added in this session get "Null" as their ID, and a new user also gets "Null" as its row
    ''' state, which is how a save tells additions apart.
    ''' </summary>
    Public Class AssociatedUsersForSelectedRole
        Inherits System.Windows.Forms.ListViewItem

        Private strAssociatedID As String
        Private strAssociatedUserId As String
        Private strAssociatedUserName As String
        ''' <summary>
        ''' The value stored here decides what a save does: the string "Null" puts the user in the
        ''' add list, and any other value leaves the user out of it.
        ''' </summary>
        Private strAssociatedRowState As String

        Public Sub New(ByVal lstrAssociatedID As String, _
                       ByVal lstrAssociatedUserID As String, _
                       ByVal lstrAssociatedUserName As String, _
                       ByVal lstrAssociatedRowState As String)

            Me.Text = lstrAssociatedUserName
            Me.strAssociatedID = lstrAssociatedID
            Me.strAssociatedUserId = lstrAssociatedUserID
            Me.strAssociatedRowState = lstrAssociatedRowState
            Me.strAssociatedUserName = lstrAssociatedUserName

        End Sub


        Public ReadOnly Property AssociatedID() As String
            Get
                Return Me.strAssociatedID
            End Get
        End Property

        Public ReadOnly Property AssociatedUserId() As String
            Get
                Return Me.strAssociatedUserId
            End Get
        End Property

        Public ReadOnly Property AssociatedUserName() As String
            Get
                Return Me.strAssociatedUserName
            End Get
        End Property


        Public ReadOnly Property AssociatedRowState() As String
            Get
                Return Me.strAssociatedRowState
            End Get
        End Property

    End Class

#End Region

#Region "EVENT HANDLERS"

    Private Sub InitializeComponentCustom()
        mobjfrmSearchUsers = New frmUserSearch
        AddHandler mobjfrmSearchUsers.SelectionFinished, AddressOf Me.ReceiveSelectedUser
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Cancel keeps the pending edits, while No takes the Else branch and discards them.
    ''' Yes saves against the role held in mobjSearchedRole from the last lookup, not the
    ''' role just clicked.
    ''' </summary>
    Private Sub lvwSelectedRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSelectedRoles.Click
        ' With an empty associated list the prompt is skipped, because there are no edits to lose.
        If lvwAssociatedUsers.Items.Count > 0 Then
            Dim lintAnswer = MyMessage.Show("Selecting A New Role Will Clear The Previous Changes,Do You Want To Save Changes", gstrMyTitle, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question)

            If lintAnswer = CustomDialogResults.Yes Then
                '**** If Wants To Save The Modifications 
                SaveRolesAndUsers()
                '**** A Save That Did Not Complete Leaves The Users In The List
                If lvwAssociatedUsers.Items.Count > 0 Then Exit Sub
                lvwAssociatedUsers.Items.Clear()
            ElseIf lintAnswer = CustomDialogResults.Cancel Then
                Exit Sub
            Else
                '**** Clear The Role UserFind Results And Clear The lvwAssociated Users
                Me.txtSearchUserForSelectedRole.Clear()
                lvwAssociatedUsers.Items.Clear()
            End If

        Else
            ' Clearing the keyword means the next lookup for the newly clicked role starts with no
            ' search text.
            Me.txtSearchUserForSelectedRole.Clear()
        End If
    End Sub

    Private Sub frmRoleUsers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim lblnActive As Boolean = lvwAssociatedUsers.Enabled
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            ' SaveRolesAndUsers catches its own exceptions and shows them itself, so this Catch
            ' only sees what escapes that method.
            SaveRolesAndUsers()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clears only the in-memory list and tracking and sends nothing to the server. The collections
    ''' are now Nothing until an add, a user search or a role lookup creates them again.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Cursor.Current = Cursors.WaitCursor

        ' The server is not asked again, so the role's saved users vanish from view until the next
        ' lookup reloads them.
        mobjAddedUsersCollection = Nothing
        mobjRemovedUsersCollection = Nothing

        '**** Clear The AssociatedUsers
        lvwAssociatedUsers.Items.Clear()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves every associated user out of the role after confirmation. The added and removed
    ''' collections must exist, and only btnFindUserForRole, btnSearchUsersForEdit and the add
    ''' buttons create them.
    ''' Load, cancel and save set them to Nothing.
    ''' </summary>
    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        Cursor.Current = Cursors.WaitCursor

        ' Save and Cancel are enabled before the confirmation, so they stay enabled even if the
        ' user answers No.
        If btnSave.Enabled = False Then
            btnSave.Enabled = True
        End If
        If btnCancel.Enabled = False Then
            btnCancel.Enabled = True
        End If

        Try
            Dim lintAnswer = MyMessage.Show("Do You Want To Remove All The Users ", gstrMyTitle, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question)
            If lintAnswer = CustomDialogResults.Yes Then
                '**** If Yes Remove All The Users

                For Each itmUsers As ListViewItem In lvwAssociatedUsers.Items
                    '***** Remove Each User And Also Do Some Operations On Collections
                    Dim mobjUsers As AssociatedUsersForSelectedRole
                    ' Every item this form puts into lvwAssociatedUsers is an
                    ' AssociatedUsersForSelectedRole, so this narrowing cast matches what the list
                    ' holds.
                    mobjUsers = itmUsers

                    ' The row state is copied from the list row. If the user is added back later,
                    ' the add handlers restore this state, and the restored row then counts as an
                    ' existing server row again.
                    Dim mobjRemovedUsers As New RemovedUsers(mobjUsers.AssociatedUserId, mobjUsers.AssociatedUserName, mobjUsers.AssociatedRowState)
                    ' Hashtable.Remove does nothing for a missing key, so the Remove and Add in
                    ' the Else below leave exactly one entry per user, holding the newest
                    ' RemovedUsers, whether or not this block already stored one.
                    If mobjRemovedUsersCollection.Count > 0 Then
                        If mobjRemovedUsers.RemovedRowState <> "Null" Then
                            If Not mobjRemovedUsersCollection.ContainsKey(mobjRemovedUsers.RemovedUserID) Then
                                mobjRemovedUsersCollection.Add(mobjRemovedUsers.RemovedUserID, mobjRemovedUsers)
                            Else
                                If mobjRemovedUsersCollection.ContainsKey(mobjRemovedUsers.RemovedUserID) Then
                                    mobjRemovedUsersCollection.Remove(mobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(mobjRemovedUsers.RemovedUserID, mobjRemovedUsers)
                                End If
                                If mobjAddedUsersCollection.ContainsKey(mobjRemovedUsers.RemovedUserID) Then
                                    mobjAddedUsersCollection.Remove(mobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(mobjRemovedUsers.RemovedUserID, mobjRemovedUsers)
                                End If

                            End If
                        End If
                    End If

                    ' A row still marked "Null" was never saved to the server, so dropping it from
                    ' the list and the added table is enough. Example: add user 15 and then remove
                    ' it, and user 15 appears in neither list at save.
                    If mobjRemovedUsers.RemovedRowState = "Null" Then
                        '**** Remove It From AddedUserCollection
                        If mobjAddedUsersCollection.ContainsKey(mobjRemovedUsers.RemovedUserID) Then
                            mobjAddedUsersCollection.Remove(mobjRemovedUsers.RemovedUserID)
                        End If
                    Else
                        ' Replacing any earlier entry keeps the key unique, so Add does not fail
                        ' when the user was removed before.
                        mobjRemovedUsersCollection.Remove(mobjRemovedUsers.RemovedUserID)
                        mobjRemovedUsersCollection.Add(mobjRemovedUsers.RemovedUserID, mobjRemovedUsers)
                    End If
                    '**** Remove The User From The List
                    itmUsers.Remove()
                Next

            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Cursor.Current = Cursors.WaitCursor

        If btnSave.Enabled = False Then
            btnSave.Enabled = True
        End If
        If btnCancel.Enabled = False Then
            btnCancel.Enabled = True
        End If

        Try
            If lvwAssociatedUsers.SelectedItems.Count > 0 Then
                '**** If Some User Is Selected In The User List

                For Each itmUsers As ListViewItem In lvwAssociatedUsers.SelectedItems
                    Dim mobjUsers As AssociatedUsersForSelectedRole
                    ' This is the same bookkeeping as btnRemoveAll_Click, applied only to the
                    ' selected rows.
                    mobjUsers = itmUsers

                    Dim mobjRemovedUsers As New RemovedUsers(mobjUsers.AssociatedUserId, mobjUsers.AssociatedUserName, mobjUsers.AssociatedRowState)

                    If mobjRemovedUsersCollection.Count > 0 Then
                        If mobjRemovedUsers.RemovedRowState <> "Null" Then
                            If Not mobjRemovedUsersCollection.ContainsKey(mobjRemovedUsers.RemovedUserID) Then
                                mobjRemovedUsersCollection.Add(mobjRemovedUsers.RemovedUserID, mobjRemovedUsers)
                            Else
                                If mobjRemovedUsersCollection.ContainsKey(mobjRemovedUsers.RemovedUserID) Then
                                    mobjRemovedUsersCollection.Remove(mobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(mobjRemovedUsers.RemovedUserID, mobjRemovedUsers)
                                End If
                                If mobjAddedUsersCollection.ContainsKey(mobjRemovedUsers.RemovedUserID) Then
                                    mobjAddedUsersCollection.Remove(mobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(mobjRemovedUsers.RemovedUserID, mobjRemovedUsers)
                                End If

                            End If
                        End If
                    End If

                    If mobjRemovedUsers.RemovedRowState = "Null" Then
                        '**** Remove It From AddedUserCollection
                        If mobjAddedUsersCollection.ContainsKey(mobjRemovedUsers.RemovedUserID) Then
                            mobjAddedUsersCollection.Remove(mobjRemovedUsers.RemovedUserID)
                        End If
                    Else
                        mobjRemovedUsersCollection.Remove(mobjRemovedUsers.RemovedUserID)
                        mobjRemovedUsersCollection.Add(mobjRemovedUsers.RemovedUserID, mobjRemovedUsers)
                    End If
                    '**** Remove The User From The List
                    itmUsers.Remove()

                Next
            Else
                MyMessage.Show("Please Choose An User To Remove", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Both tables are created here if they are missing, so an add also works after a cancel or a
    ''' save has set them to Nothing.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Cursor.Current = Cursors.WaitCursor

        If mobjAddedUsersCollection Is Nothing Then mobjAddedUsersCollection = New Hashtable
        If mobjRemovedUsersCollection Is Nothing Then mobjRemovedUsersCollection = New Hashtable

        If btnSave.Enabled = False Then
            btnSave.Enabled = True
        End If
        If btnCancel.Enabled = False Then
            btnCancel.Enabled = True
        End If

        Try
            If lvwSelectedUsers.SelectedItems.Count > 0 Then
                For Each itmUsers As ListViewItem In Me.lvwSelectedUsers.SelectedItems
                    Dim mobjSearchedUsers As SearchedUsers
                    Dim mobjAssociatedUsers As AssociatedUsersForSelectedRole
                    Dim mobjRemoved As RemovedUsers

                    mobjSearchedUsers = itmUsers
                    Dim lstrSearchedUserId As String = mobjSearchedUsers.SearchedUserId

                    ' A user already in the associated list is skipped without a message, so the
                    ' same ID never appears twice in that list.
                    If CheckUserAssociatedAlreadyOrNot(lstrSearchedUserId) = False Then

                        If mobjRemovedUsersCollection.ContainsKey(lstrSearchedUserId) Then
                            '*** If User Is In Removed Users Collection
                            mobjRemoved = mobjRemovedUsersCollection(lstrSearchedUserId)

                            '**** Add The Item To The Associated Users As Like As It Was Added Now

                            Dim mobjRemovedAddition As New AssociatedUsersForSelectedRole("Null", mobjRemoved.RemovedUserID, mobjRemoved.RemovedUserName, mobjRemoved.RemovedRowState)
                            ' The restored row keeps the row state it had when it was removed. A
                            ' server row therefore comes back as not "Null" and is not sent as an
                            ' addition, and deleting its removal entry below means it is not sent
                            ' as a deletion either, so the role is left unchanged for that user.
                            lvwAssociatedUsers.Items.Add(mobjRemovedAddition)
                            mobjRemovedUsersCollection.Remove(lstrSearchedUserId)
                        Else
                            ' A user new to the role gets "Null" for both ID and row state, which
                            ' puts the user in the add list at the next save.
                            mobjAssociatedUsers = New AssociatedUsersForSelectedRole("Null", mobjSearchedUsers.SearchedUserId, mobjSearchedUsers.SearchedUserName, "Null")
                            lvwAssociatedUsers.Items.Add(mobjAssociatedUsers)

                            '**** Add To The AddedUserCollection
                            If mobjAddedUsersCollection.ContainsKey(mobjSearchedUsers.SearchedUserId) Then
                                ' The key and the value are both the user ID, so this Remove then
                                ' Add just rewrites the same pair and stops Add from failing on a
                                ' duplicate key.
                                mobjAddedUsersCollection.Remove(mobjSearchedUsers.SearchedUserId)
                                mobjAddedUsersCollection.Add(mobjSearchedUsers.SearchedUserId, mobjSearchedUsers.SearchedUserId)
                            Else
                                mobjAddedUsersCollection.Add(mobjSearchedUsers.SearchedUserId, mobjSearchedUsers.SearchedUserId)
                            End If

                        End If
                    End If


                Next
            Else
                MyMessage.Show("Please Choose An User To Add", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Works like btnAdd_Click but walks every row of lvwSelectedUsers after a confirmation. The
    ''' same restore and skip rules apply to each row.
    ''' </summary>
    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        Cursor.Current = Cursors.WaitCursor

        If mobjAddedUsersCollection Is Nothing Then mobjAddedUsersCollection = New Hashtable
        If mobjRemovedUsersCollection Is Nothing Then mobjRemovedUsersCollection = New Hashtable

        If btnSave.Enabled = False Then
            btnSave.Enabled = True
        End If
        If btnCancel.Enabled = False Then
            btnCancel.Enabled = True
        End If

        Try
            Dim lintAnswer = MyMessage.Show("Do You Want To Add All The Users ", gstrMyTitle, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question)
            ' Both No and Cancel go to the Else, which shows the same prompt as an empty selection
            ' does in btnAdd_Click.
            If lintAnswer = CustomDialogResults.Yes Then
                For Each itmUsers As ListViewItem In Me.lvwSelectedUsers.Items
                    Dim mobjSearchedUsers As SearchedUsers
                    Dim mobjAssociatedUsers As AssociatedUsersForSelectedRole
                    Dim mobjRemoved As RemovedUsers

                    mobjSearchedUsers = itmUsers
                    Dim lstrSearchedUserId As String = mobjSearchedUsers.SearchedUserId

                    If CheckUserAssociatedAlreadyOrNot(lstrSearchedUserId) = False Then

                        If mobjRemovedUsersCollection.ContainsKey(lstrSearchedUserId) Then
                            '*** If User Is In Removed Users Collection
                            mobjRemoved = mobjRemovedUsersCollection(lstrSearchedUserId)

                            '**** Add The Item To The Associated Users As Like As It Was Added Now

                            Dim mobjRemovedAddition As New AssociatedUsersForSelectedRole("Null", mobjRemoved.RemovedUserID, mobjRemoved.RemovedUserName, mobjRemoved.RemovedRowState)
                            lvwAssociatedUsers.Items.Add(mobjRemovedAddition)
                            mobjRemovedUsersCollection.Remove(lstrSearchedUserId)
                        Else
                            mobjAssociatedUsers = New AssociatedUsersForSelectedRole("Null", mobjSearchedUsers.SearchedUserId, mobjSearchedUsers.SearchedUserName, "Null")
                            lvwAssociatedUsers.Items.Add(mobjAssociatedUsers)

                            '**** Add To The AddedUserCollection
                            If mobjAddedUsersCollection.ContainsKey(mobjSearchedUsers.SearchedUserId) Then
                                mobjAddedUsersCollection.Remove(mobjSearchedUsers.SearchedUserId)
                                mobjAddedUsersCollection.Add(mobjSearchedUsers.SearchedUserId, mobjSearchedUsers.SearchedUserId)
                            Else
                                mobjAddedUsersCollection.Add(mobjSearchedUsers.SearchedUserId, mobjSearchedUsers.SearchedUserId)
                            End If

                        End If
                    End If


                Next
            Else
                MyMessage.Show("Please Choose An User To Add", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Hides this form and shows the shared search window. ReceiveSelectedUser makes this form
    ''' visible again when that window raises SelectionFinished.
    ''' </summary>
    Private Sub btnAddAUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAUser.Click
        Cursor.Current = Cursors.WaitCursor

        EnableAddUserButtons()

        btnCancel.Enabled = True

        ' The form is hidden rather than closed, so the associated list and the tracking tables
        ' survive while the search window is open.
        Me.Visible = False

        mobjfrmSearchUsers.MultiSelect = True
        mobjfrmSearchUsers.Show()
        ' The MDI parent is set after Show, and only when gblnMDIChild is True. Otherwise the
        ' search window opens as a top-level form.
        If gblnMDIChild = True Then mobjfrmSearchUsers.MdiParent = Me.MdiParent
        
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills lvwSelectedUsers from a server search. The selected radio button names the search
    ''' field, and the trimmed text is its value.
    ''' </summary>
    Private Sub btnSearchUsersForEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUsersForEdit.Click
        Cursor.Current = Cursors.WaitCursor
        Dim strParameterNames(3) As String
        Dim strParameterValues(3) As String
        '**** SearchUsers
        EnableAddUserButtons()

        mobjRecordHelper = Nothing
        ' Collections are created here only when missing, so removals recorded earlier are kept,
        ' and rows already in the associated list with row state "Null" are still sent as
        ' additions at save.
        If mobjAddedUsersCollection Is Nothing Then mobjAddedUsersCollection = New Hashtable
        If mobjRemovedUsersCollection Is Nothing Then mobjRemovedUsersCollection = New Hashtable

        Try
            Dim lstrSearchCriteria As String
            Dim lstrPattern As String
            lstrSearchCriteria = Trim(txtSearchUsersForEdit.Text)
            ' A blank or all-space entry trims to "" and stops the search before any server call.
            If lstrSearchCriteria = "" Then
                MyMessage.Show("Please Enter  A Valid String To Search Users", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                txtSearchUsersForEdit.Clear()
                txtSearchUsersForEdit.Focus()
                Exit Sub
            End If

            If radUserBackOfficeId.Checked = False AndAlso radUserLoginID.Checked = False AndAlso radUserFirstName.Checked = False Then
                MyMessage.Show("Please Select A Pattern To Search Users", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            ' Only one of the three radio buttons reaches here as checked, and each maps to the
            ' parameter name the server is sent.
            If radUserBackOfficeId.Checked = True Then
                lstrPattern = "userbackofficeId"
            ElseIf radUserLoginID.Checked = True Then
                lstrPattern = "userloginid"
            Else
                lstrPattern = "userfirstname"
            End If

            strParameterNames(0) = lstrPattern
            strParameterValues(0) = lstrSearchCriteria

            lvwSelectedUsers.Items.Clear()

            ' The candidate list is already cleared at this point, so a failed call leaves it
            ' empty rather than showing the old results.
            Dim lstrResult As String = GetDataFromServer(Constants.UserRoleBean.SERVLET_GET_SEARCH_USERS, strParameterNames, strParameterValues, False, Nothing, False, "")

            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)

            ' A non-zero status in the first field means the server reported an error, and the
            ' next field holds its message. Exit Try skips the record loop but still lets the
            ' cursor reset after End Try run.
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Try
            End If

            ' Convert.ToInt16 throws OverflowException for counts above 32767, and the Catch below
            ' shows that message.
            Dim lintTotalRecords As Int32 = Convert.ToInt16(mobjRecordHelper.getField(0, 2).ToString())

            If lintTotalRecords > 0 Then
                Dim lintCount As Int32


                For lintCount = 0 To lintTotalRecords - 1
                    ' Here the record index is the second argument, starting at 0, with 1 giving
                    ' the ID and 2 the name. For a count of 2, the calls are getField(1,0),
                    ' getField(2,0), getField(1,1) and getField(2,1).
                    Dim mobjSearchedUsers As New SearchedUsers(mobjRecordHelper.getField(1, lintCount), mobjRecordHelper.getField(2, lintCount))
                    lvwSelectedUsers.Items.Add(mobjSearchedUsers)
                Next
                EnableAddUserButtons()
            Else
                MyMessage.Show("No User starting With  " & lstrSearchCriteria & " Is Found For the Search Pattern " & lstrPattern.ToUpper(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets up the three lists as single-column detail views as wide as each list. It leaves the
    ''' screen locked down until a role search: the associated list, the user group, Save, Cancel
    ''' and the add and remove buttons all start disabled.
    ''' </summary>
    Private Sub frmRoleUsers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With Me.lvwSelectedRoles
            .Columns.Add("SEARCHED ROLES", Me.lvwSelectedRoles.Width, HorizontalAlignment.Center)
            .View = View.Details
            .MultiSelect = False
        End With
        With Me.lvwAssociatedUsers
            .Columns.Add("USERS ASSOCIATED", Me.lvwAssociatedUsers.Width, HorizontalAlignment.Center)
            .View = View.Details
            ' While this list is disabled, EnableAddUserButtons does nothing, which keeps the add
            ' buttons off until a role's users have been loaded.
            .Enabled = False
        End With
        With Me.lvwSelectedUsers
            .Columns.Add("SEARCHED USERS", Me.lvwSelectedUsers.Width, HorizontalAlignment.Center)
            .View = View.Details
        End With

        Me.grpSelectUser.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False
        DisableAddButtons()
        DisableRemoveButtons()

        Me.btnFindUserForRole.Enabled = False
        Me.txtSearchUserForSelectedRole.Enabled = False
        ' These stay Nothing until a role lookup, a user search or an add creates them; the remove
        ' handlers need them.
        mobjAddedUsersCollection = Nothing
        mobjRemovedUsersCollection = Nothing
        mobjRecordHelper = Nothing

    End Sub

#Region "ROLE BUTTONS"

    ''' <summary>
    ''' Runs a role search even when the text box is blank, because an empty name is sent as it is.
    ''' The tracking tables are not touched here and are replaced at the next lookup.
    ''' </summary>
    Private Sub btnFindRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindRoles.Click

        Cursor.Current = Cursors.WaitCursor

        Me.grpSelectUser.Enabled = True
        EnableRemoveButtons()
        Me.lvwSelectedRoles.Items.Clear()
        Me.lvwAssociatedUsers.Items.Clear()

        Dim strParameterNames(2) As String
        Dim strParameterValues(2) As String

        mobjRecordHelper = Nothing

        '**** FindRoles
        Try
            Dim lstrSearchedRoles As String

            lstrSearchedRoles = Trim(txtFindRoles.Text)

            lvwSelectedRoles.Items.Clear()

            strParameterNames(0) = "rolename"
            strParameterValues(0) = lstrSearchedRoles

            ' The role name is the only parameter set, and the other array slots are passed as
            ' Nothing.
            Dim lstrResult As String = GetDataFromServer(Constants.UserRoleBean.SERVLET_GET_SEARCH_ROLES, strParameterNames, strParameterValues, False, Nothing, False, "")

            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)

            If mobjRecordHelper.getField(0, 0) <> 0 Then
                '***** Means The Server Is Returning An Error
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Try
            End If

            Dim lintTotalRecords As Int32 = Convert.ToInt16(mobjRecordHelper.getField(0, 2).ToString())
            Dim lintCount As Int32

            ' With a count of zero the loop body never runs and the role list stays empty, but the
            ' lookup controls below are still enabled.
            For lintCount = 0 To lintTotalRecords - 1
                Dim mobjSelectedRoles = New SearchedRoles(mobjRecordHelper.getField(1, lintCount), mobjRecordHelper.getField(2, lintCount))
                lvwSelectedRoles.Items.Add(mobjSelectedRoles)
            Next

            ' These are enabled only when a reply parses without an error status, so a failed
            ' search keeps the role-user lookup off.
            Me.txtSearchUserForSelectedRole.Enabled = True
            Me.btnFindUserForRole.Enabled = True
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A double-click uses the same path as the lookup button, including its validation.
    ''' </summary>
    Private Sub lvwSelectedRoles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSelectedRoles.DoubleClick
        btnFindUserForRole.PerformClick()
    End Sub

    ''' <summary>
    ''' Loads the selected role's current users and starts a fresh edit session. Both tracking
    ''' tables are replaced, so any unsaved additions or removals for the previous role are dropped.
    ''' </summary>
    Private Sub btnFindUserForRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUserForRole.Click

        Cursor.Current = Cursors.WaitCursor

        Dim lstrSelectedRoleID As String = Nothing

        Dim strParameterNames(4) As String
        Dim strParameterValues(4) As String

        Dim lobjSearchedRole As SearchedRoles = Nothing
        mobjRecordHelper = Nothing

        ' New tables are made before any validation, so even a lookup that stops at a validation
        ' message has already discarded the pending tracking state.
        mobjRemovedUsersCollection = Nothing
        mobjAddedUsersCollection = Nothing

        mobjRemovedUsersCollection = New Hashtable
        mobjAddedUsersCollection = New Hashtable

        EnableAddUserButtons()
        lvwAssociatedUsers.Enabled = True

        btnSave.Enabled = True
        btnCancel.Enabled = True
        ''*************** FindUserForRole ******************


        Try

            ' The role list allows only one selection, so this loop runs at most once. It records
            ' the role both for this request and, through mobjSearchedRole, for the later save.
            For Each itmSearchedRoles As ListViewItem In lvwSelectedRoles.SelectedItems
                lobjSearchedRole = itmSearchedRoles
                lstrSelectedRoleID = lobjSearchedRole.SearchedRoleId.ToString
                mobjSearchedRole = New SearchedRoles(lobjSearchedRole.SearchedRoleId, lobjSearchedRole.SearchedRoleName)
            Next

            Dim lstrSearchKeyword As String
            Dim lstrSearchPattern As String

            lstrSearchKeyword = Trim(txtSearchUserForSelectedRole.Text)

            ' The role copy above has already been stored when this check fails, but with no
            ' selection the loop never ran, so mobjSearchedRole keeps its earlier value.
            If lvwSelectedRoles.SelectedItems.Count < 1 Then
                MyMessage.Show("Please Select A Role", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
            If (radBackOfficeID.Checked Or radLoginID.Checked Or radFirstName.Checked) AndAlso lstrSearchKeyword = "" AndAlso lstrSelectedRoleID Is Nothing Then
                MyMessage.Show("Enter something in textbox", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            ' If no radio button is checked, the search falls back to first name. An empty keyword
            ' is still sent under that parameter name.
            If radBackOfficeID.Checked Then
                lstrSearchPattern = "userbackofficeId"
            ElseIf radLoginID.Checked Then
                lstrSearchPattern = "userloginid"
            Else
                lstrSearchPattern = "userfirstname"
            End If
            lvwAssociatedUsers.Items.Clear()

            strParameterNames(0) = "ROID"
            strParameterValues(0) = lstrSelectedRoleID
            strParameterNames(1) = lstrSearchPattern
            If IsNothing(lstrSearchKeyword) = False Then
                strParameterValues(1) = lstrSearchKeyword
            Else
                strParameterValues(1) = ""
            End If

            ' Sent as the selected ROID plus one pattern parameter whose value is the keyword, so
            ' the server can narrow the role's users.
            Dim lstrResult As String = GetDataFromServer(Constants.UserRoleBean.SERVLET_VIEW_USERROLES, strParameterNames, strParameterValues, False, Nothing, False, "")

            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Try
            End If

            Dim lintTotalRecords As Int32
            lintTotalRecords = Convert.ToInt16(mobjRecordHelper.getField(0, 2).ToString())

            If lintTotalRecords > 0 Then
                Dim lintCount As Int32
                ' Record rows start at 1, because row 0 holds the status, message and count. For a
                ' count of 3 the loop reads rows 1, 2 and 3.
                For lintCount = 1 To lintTotalRecords
                    ' Columns 0 to 3 give the associated ID, user ID, name and row state, in the
                    ' order the constructor takes them. The row state comes from the server, so
                    ' these rows are not sent as additions at save unless the server sent "Null".
                    Dim mobjAssociatedUsersForSelectedRoles As New AssociatedUsersForSelectedRole(mobjRecordHelper.getField(lintCount, 0), mobjRecordHelper.getField(lintCount, 1), mobjRecordHelper.getField(lintCount, 2), mobjRecordHelper.getField(lintCount, 3))
                    lvwAssociatedUsers.Items.Add(mobjAssociatedUsersForSelectedRoles)
                Next

                btnRemove.Enabled = True
                btnRemoveAll.Enabled = True
            Else
                MyMessage.Show(" No User Is Available For  " & lobjSearchedRole.SearchedRoleName & " Starting With  " & lstrSearchKeyword & " Using " & lstrSearchPattern.ToUpper(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns the add buttons on only once a role lookup has enabled the associated list. Before
    ''' that, calls from the search paths have no effect.
    ''' </summary>
    Public Sub EnableAddUserButtons()
        If lvwAssociatedUsers.Enabled = True Then
            btnAdd.Enabled = True
            btnAddAll.Enabled = True
        End If
    End Sub

    Public Sub DisableAddButtons()
        btnAdd.Enabled = False
        btnAddAll.Enabled = False
    End Sub

    Public Sub EnableRemoveButtons()
        btnRemove.Enabled = True
        btnRemoveAll.Enabled = True
    End Sub

    Public Sub DisableRemoveButtons()
        btnRemove.Enabled = False
        btnRemoveAll.Enabled = False
    End Sub

    ''' <summary>
    ''' A linear scan of lvwSelectedUsers by ID that returns at the first match. An empty list
    ''' returns False.
    ''' </summary>
    Public Function CheckGenericUserExistsOrNot(ByVal pstrUserID As String) As Boolean
        For Each itmUserExists As ListViewItem In Me.lvwSelectedUsers.Items
            Dim UserExists As SearchedUsers
            UserExists = itmUserExists
            If UserExists.SearchedUserId = pstrUserID Then
                CheckGenericUserExistsOrNot = True
                Exit Function
            End If
        Next
        CheckGenericUserExistsOrNot = False
    End Function

    ''' <summary>
    ''' Handles the search window's SelectionFinished event. The chosen users join lvwSelectedUsers,
    ''' skipping IDs already there, and then the search window is hidden and this form shown again.
    ''' A Nothing argument or an empty collection adds no users, but this form still reappears.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)


        If Not e Is Nothing Then
            If Not e.Users Is Nothing Then
                Dim objLoopEnumerator As IEnumerator
                Dim col As Collection = e.Users
                objLoopEnumerator = col.GetEnumerator()

                If col.Count > 0 Then
                    While objLoopEnumerator.MoveNext
                        Dim lstrUser As SearchedUser = objLoopEnumerator.Current

                        ' The display name joins first and last name with one space, so a user
                        ' with both names empty shows a single space.
                        Dim mobjSearch As New frmRoleUsers.SearchedUsers(lstrUser.Id, lstrUser.FirstName & " " & lstrUser.LastName)
                        If CheckGenericUserExistsOrNot(lstrUser.Id) = False Then
                            Me.lvwSelectedUsers.Items.Add(mobjSearch)
                        End If
                    End While
                End If
            End If
        End If
        ' The sender is hidden rather than closed, which lets btnAddAUser show the same window
        ' again later.
        If Not sender Is Nothing Then
            sender.Hide()
        End If


        ' This runs on every path through the handler, so this form comes back even when no users
        ' were passed.
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Used by the add handlers to skip users already in the role list. It compares user IDs, not
    ''' display names, and an empty list returns False.
    ''' </summary>
    Public Function CheckUserAssociatedAlreadyOrNot(ByVal pstrSelectedUserID As String) As Boolean
        For Each itmUserAssociatedAlreadyOrNot As ListViewItem In Me.lvwAssociatedUsers.Items
            Dim mobjSelectAssociatedUsers As AssociatedUsersForSelectedRole
            mobjSelectAssociatedUsers = itmUserAssociatedAlreadyOrNot
            If mobjSelectAssociatedUsers.AssociatedUserId = pstrSelectedUserID Then
                CheckUserAssociatedAlreadyOrNot = True
                Exit Function
            End If
        Next
        CheckUserAssociatedAlreadyOrNot = False
    End Function

    ''' <summary>
    ''' Builds and sends one save request for the role in mobjSearchedRole. It succeeds only when
    ''' the server returns a zero status, and on success it clears the list and drops the tracking
    ''' tables.
    ''' </summary>
    Public Sub SaveRolesAndUsers()

        Dim strParameterNames(5) As String
        Dim strParameterValues(5) As String

        Dim mobjAssociatedUsersForSelectedRoles As AssociatedUsersForSelectedRole
        Dim mobjRole As RemovedUsers

        Dim objEntry As Object

        Dim lstrAddUserIDs As String = Nothing
        Dim lstrRemoveUserIDs As String = Nothing


        Dim lstrKey As String
        Dim lstrResult As String

        Try

            For Each itmAssociatedusers As ListViewItem In Me.lvwAssociatedUsers.Items
                mobjAssociatedUsersForSelectedRoles = itmAssociatedusers
                ' Only rows added in this session carry "Null", so saved server rows and restored
                ' rows are left out of the add list.
                If mobjAssociatedUsersForSelectedRoles.AssociatedRowState = "Null" Then
                    ' The list starts as Nothing, and VB compares Nothing equal to "", so no comma
                    ' comes before the first ID. Example: new rows for users 7 and 9 give "7,9".
                    If lstrAddUserIDs <> "" Then
                        lstrAddUserIDs = lstrAddUserIDs & ","
                    End If
                    lstrAddUserIDs = lstrAddUserIDs & mobjAssociatedUsersForSelectedRoles.AssociatedUserId
                End If
            Next

            Dim enum1 As IEnumerator
            ' Hashtable order is not fixed, so removed keys "12" and "40" may be sent as "12,40"
            ' or "40,12". With no removals the value stays Nothing.
            enum1 = mobjRemovedUsersCollection.GetEnumerator()
            enum1.Reset()

            While (enum1.MoveNext)

                objEntry = enum1.Current
                If lstrRemoveUserIDs <> "" Then
                    lstrRemoveUserIDs = lstrRemoveUserIDs & ","
                End If

                ' The remove handlers always key entries by RemovedUserID, so the key and the
                ' stored ID are the same user.
                lstrKey = CStr(DirectCast(objEntry, DictionaryEntry).Key)

                mobjRole = CType(mobjRemovedUsersCollection(lstrKey), RemovedUsers)
                lstrRemoveUserIDs = lstrRemoveUserIDs + mobjRole.RemovedUserID

            End While

            ' Requires a role taken by btnFindUserForRole. mobjSearchedRole stays set after a save.
            strParameterNames(0) = "ROID"
            strParameterValues(0) = mobjSearchedRole.SearchedRoleId

            strParameterNames(1) = "roleaddusers"
            strParameterValues(1) = lstrAddUserIDs

            strParameterNames(2) = "roledeleteusers"
            strParameterValues(2) = lstrRemoveUserIDs

            lstrResult = GetDataFromServer(Constants.UserRoleBean.SERVLET_SAVE_ROLE_USERS, strParameterNames, strParameterValues, False, Nothing, False, "")

            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
            ' On an error status the list and tracking tables are kept, so the user can try the
            ' save again. lvwSelectedRoles_Click relies on the list staying filled in this case.
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If

            ' Success is reported only when the server returns a zero status.
            MyMessage.Show("Changes has been Saved SuccessFully", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            ' Clearing the list here is what tells lvwSelectedRoles_Click that the save completed.
            lvwAssociatedUsers.Items.Clear()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try

        ' These resets run only after a successful save. The tracking collections are then gone
        ' until an add, a user search or a role lookup creates them again.
        btnSave.Enabled = False
        btnCancel.Enabled = False
        btnRemoveAll.Enabled = True
        btnRemove.Enabled = True

        mobjAddedUsersCollection = Nothing
        mobjRemovedUsersCollection = Nothing
        mobjRecordHelper = Nothing


    End Sub

#End Region

#Region "ENTRY OF ENTER BUTTON ON EACH OF THE TEXTBOOX WHEN ENTER IS PRESSED"

    ''' <summary>
    ''' Pressing Enter in a text box runs the matching button through PerformClick, so the button's
    ''' checks and cursor handling apply.
    ''' </summary>
    Private Sub txtFindRoles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFindRoles.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.btnFindRoles.PerformClick()
        End If

    End Sub

    Private Sub txtSearchUserForSelectedRole_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchUserForSelectedRole.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.btnFindUserForRole.PerformClick()
        End If

    End Sub

    Private Sub txtSearchUsersForEdit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchUsersForEdit.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.btnSearchUsersForEdit.PerformClick()
        End If

    End Sub

    Private Sub lvwSelectedRoles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSelectedRoles.KeyDown

        ' KeyData equals Keys.Enter only when no modifier is held, so Shift or Ctrl plus Enter
        ' does nothing in the lists, while the text boxes test KeyCode and still react.
        If e.KeyData = Keys.Enter Then
            Me.btnFindUserForRole.PerformClick()
        End If

    End Sub

    Private Sub lvwSelectedUsers_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSelectedUsers.KeyDown

        If e.KeyData = Keys.Enter Then
            Me.btnAdd.PerformClick()
        End If

    End Sub

    Private Sub lvwAssociatedUsers_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwAssociatedUsers.KeyDown

        If e.KeyData = Keys.Enter Then
            Me.btnRemove.PerformClick()
        End If

    End Sub

#End Region

#End Region

End Class
