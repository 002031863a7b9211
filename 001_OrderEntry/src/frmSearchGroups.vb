''' <summary>
''' Searches server groups by name, lists the matches and passes the user's choice back to the
''' caller through the SelectedGroups event. A search sends the text box value as GRNAME to
''' "ListGroups" and rebuilds the list from the returned records. OK joins the Text of the selected
''' items with commas, raises the event and closes the form. Closing by any other route raises the
''' event with "0" instead, so subscribers see one result from each close.
''' </summary>
Public Class frmSearchGroups

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Event SelectedGroups(ByVal pstrSelectedUsIds As String)
    ''' <summary>
    ''' Set only after OK has raised the event, so the Closing handler does not raise a second, "0"
    ''' result.
    ''' </summary>
    Dim mblnGroupsSend As Boolean = False

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim lstrInputNames As String()
        Dim lstrInputValues As String()
        Dim lobjGroupNames As RecordSplitter.RecordHelper
        Dim lstrAllGroups As String
        Me.Cursor = Cursors.WaitCursor
        ' ReDim with bound 2 gives three slots, but only slot 0 is filled; the other names and
        ' values stay Nothing.
        ReDim lstrInputNames(2)
        ReDim lstrInputValues(2)
        lstrInputNames(0) = "GRNAME"
        lstrInputValues(0) = txtGroup.Text
        lstrAllGroups = GetDataFromServer("ListGroups", lstrInputNames, lstrInputValues, False, Nothing, False, "")
        lobjGroupNames = New RecordSplitter.RecordHelper(lstrAllGroups)

        ' Field 0 of record 0 carries the status; any value other than the success flag shows a
        ' message and clears the list.
        If lobjGroupNames.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            FillListBox(lobjGroupNames, lstGroups, True)
        Else
            CommonDialog.MyMessage.Show("Record not found", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            lstGroups.Items.Clear()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub FillListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstListBox As ListBox, ByVal pblnUseGroup As Boolean)
        Dim lintCount As Integer
        Dim lstrFirstName As String
        Dim lstrBackOfficeId As String
        Dim lstrGroupId As String
        Dim lstrGroupName As String
        Dim lstrLastName As String
        Dim lstrLoginId As String
        Dim lstrUserId As String

        pstListBox.SuspendLayout()
        pstListBox.Items.Clear()
        pstListBox.DisplayMember = "Text"
        If pblnUseGroup Then
            ' Records 0 to 2 are never listed, so items start at record 3 and a result of three or
            ' fewer records leaves the list empty.
            For lintCount = 3 To pobjRecordHelper.numberOfRecords - 1
                lstrGroupId = pobjRecordHelper.getField(lintCount, 0)
                lstrGroupName = pobjRecordHelper.getField(lintCount, 1)
                ' The id goes through CLng, so a non-numeric id field raises a conversion error.
                pstListBox.Items.Add(New Groups(CLng(lstrGroupId), lstrGroupName))
            Next
        Else

            For lintCount = 3 To pobjRecordHelper.numberOfRecords - 1
                ' In this branch, fields are looked up by column name instead of by position.
                lstrUserId = pobjRecordHelper.getFieldByName(lintCount, Constants.UserBean.f_Id)
                lstrFirstName = pobjRecordHelper.getFieldByName(lintCount, Constants.UserBean.f_FirstName)
                lstrLastName = pobjRecordHelper.getFieldByName(lintCount, Constants.UserBean.f_LastName)
                lstrLoginId = pobjRecordHelper.getFieldByName(lintCount, Constants.UserBean.f_LoginId)
                lstrBackOfficeId = pobjRecordHelper.getFieldByName(lintCount, Constants.UserBean.f_BackOfficeId)
                pstListBox.Items.Add(New EmployeeItem(lstrUserId, lstrFirstName, lstrLastName, lstrLoginId, lstrBackOfficeId))
            Next
        End If
        pstListBox.ResumeLayout()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If lstGroups.SelectedItems.Count > 0 Then
            Dim lSBuStr As New System.Text.StringBuilder
            Dim lintcount As Integer
            For lintcount = 0 To lstGroups.SelectedItems.Count - 1
                ' Selecting "A" and "B" builds "A,B," here, and the trailing comma is removed
                ' below to give "A,B".
                lSBuStr.Append((CType(lstGroups.SelectedItems(lintcount), Groups)).Text)
                lSBuStr.Append(",")
            Next
            ' This is reached only when Count is above zero, so at least one comma exists to
            ' remove.
            lSBuStr.Remove(lSBuStr.Length - 1, 1)
            RaiseEvent SelectedGroups(lSBuStr.ToString())
            mblnGroupsSend = True
            Me.Close()
        Else
            CommonDialog.MyMessage.Show("Please Select a Group.", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSearchGroups_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not mblnGroupsSend Then
            ' "0" tells subscribers that no group was chosen.
            RaiseEvent SelectedGroups("0")
        End If
    End Sub

End Class
