Imports Xunit

''' <summary>The Admin menu's screens against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class AdminTests

    ''' <summary>Logs in as the admin through the program's login form (its globals: the session key, the user and its type).</summary>
    Private Shared Sub LoginAsAdmin()
        ' The form is shown first so its Load has run, as it would for a user, before the fields
        ' are filled and Login is called.
        Using lfrmLogin As New frmLogin
            lfrmLogin.Show()
            lfrmLogin.txtLoginId.Text = "admin"
            lfrmLogin.txtPassword.Text = "admin123"
            lfrmLogin.chkRetainLastLogin.Checked = False
            ' Login returns True on success, and this assertion stops the test before any screen
            ' opens if the admin cannot log in.
            Assert.True(lfrmLogin.Login())
        End Using
    End Sub

    ''' <summary>
    ''' Collects every control under pobjParent, depth first, each control before its own children,
    ''' so controls nested in panels and tab pages are found too. The parent itself is not included,
    ''' and a control with no children yields an empty list.
    ''' </summary>
    Friend Shared Function AllControls(ByVal pobjParent As Control) As IEnumerable(Of Control)
        Dim lobjAll As New List(Of Control)
        For Each lobjControl As Control In pobjParent.Controls
            lobjAll.Add(lobjControl)
            lobjAll.AddRange(AllControls(lobjControl))
        Next
        Return lobjAll
    End Function

    <Fact>
    Public Sub UserScreenLoadsTheSelectedUserAndStoresAnEdit()
        LoginAsAdmin()
        Using lfrmUser As New frmUser
            lfrmUser.Show()
            lfrmUser.btnFind.PerformClick()
            ' The find list carries the login id in its fifth column, so the row is picked by
            ' SubItems(4). First throws if no row holds trader2.
            Dim lobjTrader As ListViewItem = lfrmUser.lstUsers.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(4).Text = "trader2")
            lobjTrader.Selected = True
            lfrmUser.btnGetSelectedUser.PerformClick()
            ' Id, login, first name, last name and back-office id are checked in one array, so a
            ' field loaded into the wrong box fails the test.
            Assert.Equal({"3", "trader2", "Second", "Trader", "CL0002"}, {lfrmUser.txtUSID.Text, lfrmUser.txtUSLOGINID.Text, lfrmUser.txtUSFirstName.Text, lfrmUser.txtUSLastName.Text, lfrmUser.txtUSBackOfficeId.Text})

            ' Edit is clicked before the fields change, so that Save stores an edit of the loaded
            ' user.
            lfrmUser.btnEditUser.PerformClick()
            lfrmUser.txtUSEmail.Text = "second@example.com"
            lfrmUser.txtUSFIELD4.Text = "ABCDE1234F"
            lfrmUser.txtUSTransactionPassword.Text = "tpw"
            lfrmUser.txtUSMobilePassword.Text = "mpw"
            ' Answered runs the click and returns the text of the boxes it answered, which holds
            ' the save's reply.
            Dim lstrMessage As String = OrderEntryTests.Answered(Sub() lfrmUser.btnSaveUser.PerformClick())
            Assert.Contains("Record Edited Fine!", lstrMessage)

            ' The edit is stored: the user read again carries it.
            lfrmUser.txtUSEmail.Text = ""
            ' The email box was cleared just before, so after this reload it can only hold what
            ' the server returned.
            lfrmUser.btnGetSelectedUser.PerformClick()
            Assert.Equal("second@example.com", lfrmUser.txtUSEmail.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RolesScreenStoresARoleWithItsAllowedActionAndLoadsItBack()
        LoginAsAdmin()
        Using lfrmRoles As New frmUserRoles
            lfrmRoles.Show()
            ' The action catalogue must have loaded on Show, because Items(0) below needs at least
            ' one entry.
            Assert.True(lfrmRoles.lstActions.Items.Count > 0)
            lfrmRoles.btnAddRole.PerformClick()
            lfrmRoles.txtRoleName.Text = "Viewer"
            ' The action's name is read before the Add click, so the expectation does not depend
            ' on what that click does to the list.
            Dim lstrAction As String = lfrmRoles.lstActions.Items(0).Text
            lfrmRoles.lstActions.Items(0).Selected = True
            lfrmRoles.btnAddAllowAction.PerformClick()
            Assert.Contains("Viewer added", OrderEntryTests.Answered(Sub() lfrmRoles.btnSaveRoleActions.PerformClick()))

            lfrmRoles.txtRole.Text = "View"
            lfrmRoles.btnFindRoles.PerformClick()
            ' Searching for "View" must return exactly one row named Viewer. Single throws on none
            ' or on a duplicate.
            Dim lobjRole As ListViewItem = lfrmRoles.lstRoles.Items.Cast(Of ListViewItem).Single(Function(r) r.Text = "Viewer")
            lobjRole.Selected = True
            lfrmRoles.btnGetRoleDetails.PerformClick()
            ' The reloaded role must allow exactly the single action chosen above, no more and no
            ' fewer.
            Assert.Equal({lstrAction}, lfrmRoles.lstAllowedActions.Items.Cast(Of ListViewItem).Select(Function(a) a.Text).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub GroupScreenCreatesAGroupAndStoresItsNewMember()
        LoginAsAdmin()
        Using lfrmGroups As New frmGroupUsers
            lfrmGroups.Show()
            lfrmGroups.radCreateGroups.Checked = True
            lfrmGroups.txtGroup.Text = "Desk"
            Assert.Contains("Group Successfully Added.", OrderEntryTests.Answered(Sub() lfrmGroups.btnSaveNewGroup.PerformClick()))
            lfrmGroups.radSearchGroups.Checked = True
            lfrmGroups.txtGroup.Text = "Desk"
            lfrmGroups.btnGroupFind.PerformClick()
            ' The find for "Desk" is taken to list the new group first, so index 0 selects it
            ' before users are searched.
            lfrmGroups.lstGroups.SelectedIndex = 0

            ' The users outside the group, by login id; trader2 is added to it.
            lfrmGroups.rbUserLoginID.Checked = True
            lfrmGroups.txtUser.Text = "trader"
            lfrmGroups.btnUserFind.PerformClick()
            ' The users list holds EmployeeItem objects, so trader2 is chosen by its LoginId
            ' rather than by its position.
            lfrmGroups.lstUsers.SelectedItem = lfrmGroups.lstUsers.Items.Cast(Of EmployeeItem).Single(Function(u) u.LoginId = "trader2")
            lfrmGroups.btnAdd.PerformClick()
            Assert.Contains("Successfully Saved", OrderEntryTests.Answered(Sub() lfrmGroups.btnSave.PerformClick()))

            ' With an empty filter the find lists the selected group's members, and trader2 must
            ' be the only one.
            lfrmGroups.txtSubUser.Text = ""
            lfrmGroups.btnSubUsersFind.PerformClick()
            Assert.Equal({"trader2"}, lfrmGroups.lstSubUsers.Items.Cast(Of EmployeeItem).Select(Function(u) u.LoginId).ToArray)
        End Using
    End Sub

    ''' <summary>A member staged for one group is not saved into another group selected with a single click before Save.</summary>
    <Fact>
    Public Sub GroupScreenKeepsStagedMembersOutOfAnotherGroup()
        LoginAsAdmin()
        Using lfrmGroups As New frmGroupUsers
            lfrmGroups.Show()
            lfrmGroups.radCreateGroups.Checked = True
            For Each lstrName As String In {"StageA", "StageB"}
                lfrmGroups.txtGroup.Text = lstrName
                ' The replies to both creations are answered but not checked. This test is about
                ' the Save step further down.
                OrderEntryTests.Answered(Sub() lfrmGroups.btnSaveNewGroup.PerformClick())
            Next
            lfrmGroups.radSearchGroups.Checked = True
            lfrmGroups.txtGroup.Text = "Stage"
            lfrmGroups.btnGroupFind.PerformClick()
            ' Groups are picked by their text, not their index. Single throws if the search listed
            ' the name twice or not at all.
            Dim SelectGroup As Action(Of String) = Sub(n) lfrmGroups.lstGroups.SelectedItem = lfrmGroups.lstGroups.Items.Cast(Of Groups).Single(Function(g) g.Text = n)
            SelectGroup("StageA")
            lfrmGroups.rbUserLoginID.Checked = True
            lfrmGroups.txtUser.Text = "trader2"
            lfrmGroups.btnUserFind.PerformClick()
            lfrmGroups.lstUsers.SelectedIndex = 0
            lfrmGroups.btnAdd.PerformClick()
            ' The group is switched after trader2 is staged for StageA, so the Save that follows
            ' runs with StageB selected.
            SelectGroup("StageB")
            OrderEntryTests.Answered(Sub() lfrmGroups.btnSave.PerformClick())

            ' trader2 is still outside StageB.
            OrderEntryTests.Answered(Sub() lfrmGroups.btnUserFind.PerformClick())
            ' The users find lists only users outside the selected group. trader2 still being
            ' listed shows the Save put nothing into StageB.
            Assert.Equal({"trader2"}, lfrmGroups.lstUsers.Items.Cast(Of EmployeeItem).Select(Function(u) u.LoginId).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub ProfileScreenStoresAProfileAndLoadsItBack()
        LoginAsAdmin()
        Using lfrmProfile As New frmProfile
            lfrmProfile.Show()
            lfrmProfile.btnAddProfile.PerformClick()
            lfrmProfile.txtPFName.Text = "Intraday"
            lfrmProfile.txtPFDescription.Text = "Intraday traders"
            Assert.Contains("Profile Intraday added", OrderEntryTests.Answered(Sub() lfrmProfile.btnSaveProfile.PerformClick()))

            lfrmProfile.txtProfileName.Text = "Intra"
            lfrmProfile.btnFindProfiles.PerformClick()
            lfrmProfile.lstProfiles.Items(0).Selected = True
            ' The description is cleared so the assertion below can only pass if Get Profile
            ' Details refills it from the stored profile.
            lfrmProfile.txtPFDescription.Text = ""
            lfrmProfile.btnGetProfileDetails.PerformClick()
            Assert.Equal({"Intraday", "Intraday traders"}, {lfrmProfile.txtPFName.Text, lfrmProfile.txtPFDescription.Text})
        End Using
    End Sub

    <Fact>
    Public Sub RoleUsersScreenGivesARoleToAUserAndListsIt()
        LoginAsAdmin()
        ' The role is created straight through the server request, with names and values in
        ' parallel arrays. A reply beginning "0|" is taken as success.
        Assert.StartsWith("0|", modMDI.GetDataFromServer("AddRole", {"RLName", "ROWCOUNT", Nothing}, {"Auditor", "0", Nothing}))
        Using lfrmRoleUsers As New frmRoleUsers
            lfrmRoleUsers.Show()
            lfrmRoleUsers.txtFindRoles.Text = "Auditor"
            lfrmRoleUsers.btnFindRoles.PerformClick()
            lfrmRoleUsers.lvwSelectedRoles.Items(0).Selected = True
            ' The find for a role that has no users yet may raise a box, so it is answered before
            ' the list is checked.
            OrderEntryTests.Answered(Sub() lfrmRoleUsers.btnFindUserForRole.PerformClick())
            Assert.Equal(0, lfrmRoleUsers.lvwAssociatedUsers.Items.Count)

            lfrmRoleUsers.radUserLoginID.Checked = True
            lfrmRoleUsers.txtSearchUsersForEdit.Text = "trader1"
            lfrmRoleUsers.btnSearchUsersForEdit.PerformClick()
            lfrmRoleUsers.lvwSelectedUsers.Items(0).Selected = True
            lfrmRoleUsers.btnAdd.PerformClick()
            OrderEntryTests.Answered(Sub() lfrmRoleUsers.btnSave.PerformClick())

            ' The role is selected again before the second find, so the list is rebuilt from the
            ' stored association.
            lfrmRoleUsers.lvwSelectedRoles.Items(0).Selected = True
            lfrmRoleUsers.btnFindUserForRole.PerformClick()
            Assert.Equal({"trader1"}, lfrmRoleUsers.lvwAssociatedUsers.Items.Cast(Of ListViewItem).Select(Function(u) u.Text).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub RoleUsersScreenSavesASecondEditOfTheSameRole()
        LoginAsAdmin()
        Assert.StartsWith("0|", modMDI.GetDataFromServer("AddRole", {"RLName", "ROWCOUNT", Nothing}, {"Checker", "0", Nothing}))
        Using lfrmRoleUsers As New frmRoleUsers
            lfrmRoleUsers.Show()
            lfrmRoleUsers.txtFindRoles.Text = "Checker"
            lfrmRoleUsers.btnFindRoles.PerformClick()
            lfrmRoleUsers.lvwSelectedRoles.Items(0).Selected = True
            OrderEntryTests.Answered(Sub() lfrmRoleUsers.btnFindUserForRole.PerformClick())
            lfrmRoleUsers.radUserLoginID.Checked = True
            ' Each login gets its own search, Add and Save cycle against the same role, so the
            ' second Save is an edit of a role that already has a user.
            For Each lstrLogin As String In {"trader1", "trader2"}
                lfrmRoleUsers.txtSearchUsersForEdit.Text = lstrLogin
                lfrmRoleUsers.btnSearchUsersForEdit.PerformClick()
                lfrmRoleUsers.lvwSelectedUsers.Items(0).Selected = True
                OrderEntryTests.Answered(Sub() lfrmRoleUsers.btnAdd.PerformClick())
                OrderEntryTests.Answered(Sub() lfrmRoleUsers.btnSave.PerformClick())
            Next

            lfrmRoleUsers.lvwSelectedRoles.Items(0).Selected = True
            lfrmRoleUsers.btnFindUserForRole.PerformClick()
            ' The names are sorted before comparing because the list's order is not fixed. Both
            ' users must remain after the second save.
            Assert.Equal({"trader1", "trader2"}, lfrmRoleUsers.lvwAssociatedUsers.Items.Cast(Of ListViewItem).Select(Function(u) u.Text).OrderBy(Function(u) u).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub BankAccountScreenStoresAUsersAccountAndFetchesItBack()
        LoginAsAdmin()
        Using lfrmBank As New frmBankAccount
            lfrmBank.Show()
            ' The banks list must have loaded on Show before an account is saved against it.
            Assert.True(lfrmBank.cmbBanks.Items.Count > 0)
            lfrmBank.txtBackOfficeId.Text = "CL0002"
            lfrmBank.txtBankAccountNumber.Text = "004512345"
            ' btnAction stores the account number for the back-office id entered above.
            OrderEntryTests.Answered(Sub() lfrmBank.btnAction.PerformClick())

            lfrmBank.txtBankAccountNumber.Text = ""
            lfrmBank.btnGetAccNo.PerformClick()
            Assert.Equal("004512345", lfrmBank.txtBankAccountNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DPAccountScreenStoresAUsersAccountAndFetchesItBack()
        LoginAsAdmin()
        Using lfrmDP As New frmDPAccount
            lfrmDP.Show()
            Assert.True(lfrmDP.cmbDPs.Items.Count > 0)
            lfrmDP.txtBackOfficeId.Text = "CL0002"
            lfrmDP.txtDPAccountNumber.Text = "1201090000012345"
            ' A system other than the first is chosen, so the fetch below can show that the system
            ' was stored as well.
            lfrmDP.cboDPSystem.SelectedIndex = 1
            OrderEntryTests.Answered(Sub() lfrmDP.btnAction.PerformClick())

            lfrmDP.txtDPAccountNumber.Text = ""
            ' The number and the system are reset first, so the two assertions can only pass on
            ' values fetched from the server.
            lfrmDP.cboDPSystem.SelectedIndex = 0
            lfrmDP.btnGetAccNo.PerformClick()
            Assert.Equal("1201090000012345", lfrmDP.txtDPAccountNumber.Text)
            Assert.Equal(1, lfrmDP.cboDPSystem.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub UserActionsTabStoresAnActionAllowedToAUser()
        LoginAsAdmin()
        ' Try/Finally is used instead of Using so that Dispose can run inside Answered, as the
        ' Finally comment explains.
        Dim lfrmRoles As New frmUserRoles
        Try
            lfrmRoles.Show()
            lfrmRoles.tabUserRolesActions.SelectedTab = lfrmRoles.tapUserActions
            lfrmRoles.txtUserBackOfficeId.Text = "CL0002"
            lfrmRoles.btnGetUserActionDetails.PerformClick()
            ' The first action offered for CL0002 is chosen, and its name is kept for the check
            ' after the reload.
            Dim lstrAction As String = lfrmRoles.lstUserActions.Items(0).Text
            lfrmRoles.lstUserActions.Items(0).Selected = True
            lfrmRoles.btnAddAllowUserAction.PerformClick()
            Assert.Contains("saved", OrderEntryTests.Answered(Sub() lfrmRoles.btnSaveUserActions.PerformClick()))

            lfrmRoles.btnGetUserActionDetails.PerformClick()
            Assert.Equal({lstrAction}, lfrmRoles.lstAllowedUserActions.Items.Cast(Of ListViewItem).Select(Function(a) a.Text).ToArray)
        Finally
            ' Disposing the tab pages moves the selected tab, whose handler may report that no role is found.
            OrderEntryTests.Answered(Sub() lfrmRoles.Dispose())
        End Try
    End Sub

    ''' <summary>With no action catalogue loaded (the server down), a failed user-actions request shows its error and leaves the list empty.</summary>
    <Fact>
    Public Sub UserActionsTabWithoutTheCatalogueShowsTheServersError()
        LoginAsAdmin()
        Dim lstrServer As String = modMDI.gobjUtilityConnParameters.SERVER
        ' The utility server is pointed at a free local port where nothing listens, so requests to
        ' it fail to connect.
        modMDI.gobjUtilityConnParameters.SERVER = "127.0.0.1:" & TradingServerFixture.FreePort() & "/stocks"
        Dim lfrmRoles As New frmUserRoles
        Try
            ' Show is answered because the form's Load may report the failed connection in a box.
            OrderEntryTests.Answered(Sub() lfrmRoles.Show())
            lfrmRoles.tabUserRolesActions.SelectedTab = lfrmRoles.tapUserActions
            lfrmRoles.txtUserBackOfficeId.Text = "CL0002"
            Assert.Contains("Error: Connect", OrderEntryTests.Answered(Sub() lfrmRoles.btnGetUserActionDetails.PerformClick()))
            Assert.Equal(0, lfrmRoles.lstUserActions.Items.Count)
        Finally
            modMDI.gobjUtilityConnParameters.SERVER = lstrServer
            OrderEntryTests.Answered(Sub() lfrmRoles.Dispose())
        End Try
    End Sub

    ''' <summary>User Deposit for a non-administrator whose AllowUserDeposits blocks "User" and "NSE" opens without an error, the user-level row's amount locked, and so is the NSE row's of an exchange-level deposit.</summary>
    <Fact>
    Public Sub UserDepositLocksTheBlockedRows()
        AdminMenuTests.InMainWindow(
            Sub(lfrmMain)
                Using lfrmDeposit As New frmUserDeposit
                    ' As Load sets them for such a user.
                    GetType(frmUserDeposit).GetField("mblnAllowUserDeposits", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(lfrmDeposit, False)
                    ' The blocked list names one deposit level and one exchange. Rows whose labels
                    ' match these entries are expected to be locked.
                    GetType(frmUserDeposit).GetField("mblockDeposits", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(lfrmDeposit, {"User", "NSE"})
                    ' An empty answer means Show raised no box at all.
                    Assert.Equal("", OrderEntryTests.Answered(Sub() lfrmDeposit.Show()))
                    ' The amount box of row 0 at level 0, the user-level row, must be disabled.
                    Assert.False(lfrmDeposit.Controls.Find("txtUserAmount0_0", True).Single.Enabled)
                    ' An exchange-level deposit: the NSE row is locked too.
                    Assert.Equal("", OrderEntryTests.Answered(Sub() lfrmDeposit.cboDepositLevel.SelectedIndex = 2))
                    ' The NSE row's number is the part after the underscore in its label's name.
                    ' For a label named lblDepositType1_3 it is "3", and the matching box is then
                    ' txtUserAmount1_3.
                    Dim lstrRow As String = AllControls(lfrmDeposit).Single(Function(c) c.Name.StartsWith("lblDepositType1_") AndAlso c.Text.StartsWith("NSE")).Name.Split("_"c)(1)
                    Assert.False(lfrmDeposit.Controls.Find("txtUserAmount1_" & lstrRow, True).Single.Enabled)
                End Using
            End Sub)
    End Sub

End Class
