' Searches users by first name and login id on the server and hands the picked ones to whoever
' handles SelectionFinished. Find sends the trimmed text boxes to the user search servlet, checks
' the status record, puts column names in front of the rows and fills the list view. Done turns
' the selected rows into SearchedUser objects, keyed by id, and raises the event. Cancel raises
' the same event with an empty collection. Because closing by the user only hides the form,
' callers reuse one instance, and Clear or MultiSelect resets it between uses.
Imports CommonDialog
Imports DataForStocks

''' <summary>
''' Finds users by first name and login id on the server's user search and hands the picked ones
''' to the caller through SelectionFinished, as a one-based collection of SearchedUser. With
''' MultiSelect several users may be picked at once; Cancel hands on an empty collection.
''' </summary>
Public Class frmUserSearch
    Inherits GUI.cmpForm

#Region " Declarations "

    ''' <summary>
    ''' One-based collection keyed by user id. It is replaced by Clear and by each Done, so a
    ''' handler that keeps the collection it was given is not changed afterwards.
    ''' </summary>
    Private mobjUsers As New Microsoft.VisualBasic.Collection
    Private mblnMultiSelect As Boolean
    ''' <summary>
    ''' Fetched on the first Find and kept for later searches.
    ''' </summary>
    Private mobjGetDataFromServer As GetDataForStocks

#End Region

#Region " Events "

    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As UserSearchEventArgs)

    Public Event SelectionFinished As SelectionDone

#End Region

    Public Property MultiSelect() As Boolean
        Get
            Return mblnMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            mblnMultiSelect = Value
            lvwFoundUsers.MultiSelect = Value
            ' Switching mode throws away the listed results and the users already picked.
            Clear()
        End Set
    End Property

    Public Sub Clear()
        lvwFoundUsers.Items.Clear()
        mobjUsers = New Microsoft.VisualBasic.Collection
        txtFirstName.Text = ""
        txtLoginId.Text = ""
        txtFirstName.Focus()
    End Sub

    Private Sub frmUserSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AcceptButton = cmdFind
    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim lstrNames(3), lstrValues(3) As String
        Dim lstrReply As String

        lstrNames(0) = Constants.UserConstants.PARAMUSERFIRSTNAME
        lstrValues(0) = txtFirstName.Text.Trim
        lstrNames(1) = Constants.UserConstants.PARAMUSERLOGINID
        lstrValues(1) = txtLoginId.Text.Trim

        ' The wait cursor is reset on both paths: in the Catch before exiting, and after a
        ' successful call.
        Me.Cursor = Cursors.WaitCursor
        ' Old results are cleared before the call, so a failed search leaves the list empty.
        lvwFoundUsers.Items.Clear()
        Try
            If mobjGetDataFromServer Is Nothing Then mobjGetDataFromServer = GetDataForStocks.GetInstance
            lstrReply = mobjGetDataFromServer.GetDataFromServer(Constants.UserConstants.SERVLET_USER_SEARCH, lstrNames, lstrValues, False, Nothing)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error " & ex.Message & " occured when trying to Fetch List of Users.", , Me.Text, CustomDialogIcons.cdiError)
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default

        Dim lobjStatus As New RecordSplitter.RecordHelper(lstrReply)
        ' Row 0 is the status record: field 0 holds the success flag and field 1 the message shown
        ' on failure.
        If lobjStatus.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            MyMessage.Show(lobjStatus.getField(0, 1), , Me.Text, CustomDialogIcons.cdiError)
            Exit Sub
        End If
        ' A reply without "~" lists no users, so the list stays empty.
        If lstrReply.Contains("~") Then
            ' The user search reply carries its rows only; the column names are put in front of
            ' them, as the user screen does for the same servlet.
            lstrReply = lstrReply.Substring(0, lstrReply.IndexOf("~")) & "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId||||||USMTMAdmin" & lstrReply.Substring(lstrReply.IndexOf("~"))
            FillUsers(New RecordSplitter.RecordHelper(lstrReply))
        End If
    End Sub

    Private Sub FillUsers(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        lvwFoundUsers.BeginUpdate()
        ' The loop starts at ROW_DATA_START to skip the status and header records. Fields are
        ' found by name, so they depend on the header inserted in cmdFind_Click.
        For lintRow As Integer = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
            ' The item text is the id, and the sub-items follow in the order first name, last
            ' name, login id, back office id. cmdDone_Click reads them back by position 0 to 4, so
            ' both places must keep this order.
            Dim lobjItem As New ListViewItem(pobjRecordHelper.getFieldByName(lintRow, Constants.UserBean.f_Id))
            lobjItem.SubItems.Add(pobjRecordHelper.getFieldByName(lintRow, Constants.UserBean.f_FirstName))
            lobjItem.SubItems.Add(pobjRecordHelper.getFieldByName(lintRow, Constants.UserBean.f_LastName))
            lobjItem.SubItems.Add(pobjRecordHelper.getFieldByName(lintRow, Constants.UserBean.f_LoginId))
            lobjItem.SubItems.Add(pobjRecordHelper.getFieldByName(lintRow, Constants.UserBean.f_BackOfficeId))
            lvwFoundUsers.Items.Add(lobjItem)
        Next
        lvwFoundUsers.EndUpdate()
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        ' Each Done hands on what is selected now.
        mobjUsers = New Microsoft.VisualBasic.Collection
        For Each lobjItem As ListViewItem In lvwFoundUsers.SelectedItems
            Dim lobjUser As New SearchedUser
            lobjUser.Id = lobjItem.SubItems(0).Text
            lobjUser.FirstName = lobjItem.SubItems(1).Text
            lobjUser.LastName = lobjItem.SubItems(2).Text
            lobjUser.LoginId = lobjItem.SubItems(3).Text
            lobjUser.BackOfficeId = lobjItem.SubItems(4).Text
            ' The id is the collection key. If the same id is selected twice, only the first row
            ' is kept.
            If Not mobjUsers.Contains(lobjUser.Id) Then mobjUsers.Add(lobjUser, lobjUser.Id)
        Next
        ' With nothing selected, the event is not raised and the form stays open for another pick.
        If mobjUsers.Count > 0 Then
            RaiseEvent SelectionFinished(Me, New UserSearchEventArgs(mobjUsers))
        Else
            MyMessage.Show("Select a User", , Me.Text, CustomDialogIcons.cdiInformation)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Handlers see an empty collection, Count = 0, as a cancel.
        RaiseEvent SelectionFinished(Me, New UserSearchEventArgs(New Microsoft.VisualBasic.Collection))
    End Sub

    Private Sub lvwFoundUsers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwFoundUsers.DoubleClick
        ' A double-click goes through Done, so it follows the same rules: it needs a selection and
        ' rebuilds the collection.
        cmdDone.PerformClick()
    End Sub

    Private Sub frmUserSearch_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The callers keep one instance and show it again, so closing only hides it.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
