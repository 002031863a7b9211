''' <summary>
''' The Admin menu's user configuration screens: each is opened for a user picked in the user
''' search, as User Details hands its own user to the same lists and editors.
''' </summary>
Partial Public Class frmMDI

    Private mfrmUserPicker As Search.frmUserSearch
    Private mUserPicked As Action(Of Search.SearchedUser)

    ''' <summary>Shows the user search; the user picked there is handed to pAction (Cancel hands on none).</summary>
    Private Sub PickUser(ByVal pAction As Action(Of Search.SearchedUser))
        If mfrmUserPicker Is Nothing OrElse mfrmUserPicker.IsDisposed Then
            mfrmUserPicker = New Search.frmUserSearch
            AddHandler mfrmUserPicker.SelectionFinished, AddressOf UserPicked
        End If
        mUserPicked = pAction
        mfrmUserPicker.MultiSelect = False
        If gblnMDIChild Then mfrmUserPicker.MdiParent = Me
        mfrmUserPicker.Show()
        BringScreenForward(mfrmUserPicker)
    End Sub

    Private Sub UserPicked(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        mfrmUserPicker.Hide()
        If e.Users.Count > 0 Then RunMenuAction(mfrmUserPicker.Text, Sub() mUserPicked(CType(e.Users.Item(1), Search.SearchedUser)))
    End Sub

    ''' <summary>
    ''' Opens the screen for a user picked first: its configuration lists list the user's records,
    ''' its editors start a new record of the user.
    ''' </summary>
    Private Sub OpenForUser(ByVal pstrFormTypeName As String)
        PickUser(Sub(pobjUser)
                     Dim lfrmScreen As Form = OpenScreen(pstrFormTypeName)
                     If lfrmScreen Is Nothing Then Return
                     For Each lobjControl As Control In lfrmScreen.Controls
                         If TypeOf lobjControl Is UserConfiguration.ConfigurationList Then
                             CType(lobjControl, UserConfiguration.ConfigurationList).LoginId = pobjUser.LoginId
                             CType(lobjControl, UserConfiguration.ConfigurationList).BackofficeId = pobjUser.BackOfficeId
                         ElseIf TypeOf lobjControl Is UserConfiguration.ConfigurationEditor Then
                             CType(lobjControl, UserConfiguration.ConfigurationEditor).NewRecord(pobjUser.LoginId, pobjUser.BackOfficeId, "", "")
                         End If
                     Next
                     lfrmScreen.Text = CType(lfrmScreen, GUI.cmpForm).MyText & " - " & pobjUser.LoginId
                 End Sub)
    End Sub

    ''' <summary>The rights and limits editor opened from this window: as its calling form, the user or profile is picked in the editor.</summary>
    Private Sub OpenRightsLimitsEditor()
        ShowKept(Nothing, Function()
                              Dim lfrmLimits As New frmRightsLimits
                              lfrmLimits.RightsLimits.CallingForm = Me
                              Return lfrmLimits
                          End Function)
    End Sub

End Class
