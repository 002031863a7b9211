' Manages the DMat account numbers for one back-office id: listing them, adding one, editing one
' and deleting several. Every action sends the same "GetDmatDetails" request and picks the
' operation by RType: 1 lists, 2 adds, 3 edits and 4 deletes. The parameter names are filled once
' on Load into a shared array, and each handler builds a matching value array indexed by the same
' enum, so names and values pair up by position. Add and edit share one panel whose two confirm
' buttons are stacked on each other. After a successful change, the refresh handler is called
' again to reload the list.
Imports CommonDialog

Public Class frmAddDMatAccountNumber

    ''' <summary>
    ''' Each member is an index into both the name array and every value array, so the two must stay
    ''' in the same order.
    ''' </summary>
    Private Enum Parameters
        BackofficeId = 0
        RType
        NewDMatAccNo
        EditId
        DelIds
    End Enum
    ''' <summary>
    ''' Seven slots (0 to 6) are shared by every request. They must be filled by FillParameterNames
    ''' before any button sends data.
    ''' </summary>
    Private mobjPararmeterNames(6) As String

    Private Sub frmAddDMatAccountNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The back-office control needs the login details before SubUserBackOfficeId, which each
        ' request reads, can be used.
        ctlBackOfficeIdControl.LoginDetails = gobjUtilityLoginDetails
        FillParameterNames()
    End Sub

    Private Sub FillParameterNames()
        mobjPararmeterNames(Parameters.BackofficeId) = "USBackOfficeId"
        mobjPararmeterNames(Parameters.RType) = "RType"
        mobjPararmeterNames(Parameters.NewDMatAccNo) = "newDmatAccNo"
        mobjPararmeterNames(Parameters.EditId) = "lIDs"
        mobjPararmeterNames(Parameters.DelIds) = "lDelIDs"
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim strResponse As String = ""
        'Prepares parameter value
        Dim objParameterValues(6) As String
        objParameterValues(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        ' The integer is stored as the string "1". Only the id and RType are set, so the other
        ' slots stay Nothing.
        objParameterValues(Parameters.RType) = 1

        ' The response is a raw string whose first character is the success flag. On failure, the
        ' message starts after the first two characters, which are the flag and one separator.
        Try
            'Sends Data to server and receives the response
            strResponse = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, objParameterValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CustomDialogIcons.ERR)
            Exit Sub
        End Try

        'Checks for fail or success
        If strResponse.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
            'Displays data if success
            lstListView.SetMessage(strResponse)
        Else
            'Displays error if fail
            strResponse = strResponse.Substring(2)
            MyMessage.Show(strResponse, gstrMyTitle, Me.MyText, CustomDialogIcons.ERR)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        ' Both confirm buttons sit in the same place, so the one brought to front decides whether
        ' the panel adds or edits.
        grpAdd.Visible = True
        btnAddAccountNo.BringToFront()
        btnEditAccountNo.SendToBack()
    End Sub

    Private Sub btnEDIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEDIT.Click
        ' Only the first checked row is edited, even if several are checked.
        If lstListView.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select an Account Number to Edit", gstrMyTitle, Me.MyText, CustomDialogIcons.MSG)
            Exit Sub
        End If
        grpAdd.Visible = True
        ' Column 1 holds the account number, while column 0 holds the record id used by edit and
        ' delete.
        txtAccountNumber.Text = lstListView.CheckedItems(0).SubItems(1).Text
        btnEditAccountNo.BringToFront()
        btnAddAccountNo.SendToBack()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Every checked row is deleted in one request.
        If lstListView.CheckedItems.Count > 0 Then
            Dim strResponse As String = ""
            'Prepares parameter value
            Dim objParameterValues(6) As String
            Dim objRecordHelper As RecordSplitter.RecordHelper = Nothing
            Dim strMultipleIds As New System.Text.StringBuilder
            objParameterValues(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
            objParameterValues(Parameters.RType) = 4

            ' Ids are joined with commas, each followed by a comma. For example, ids 12 and 15
            ' build "12,15,", and the trailing comma is then removed to give "12,15".
            For i As Integer = 0 To lstListView.CheckedItems.Count - 1
                strMultipleIds.Append(lstListView.CheckedItems(i).SubItems(0).Text)
                strMultipleIds.Append(",")
            Next
            ' The loop has run at least once here, so the guard only protects Remove from a
            ' negative index.
            If strMultipleIds.Length > 0 Then
                strMultipleIds.Remove(strMultipleIds.Length - 1, 1)
            End If
            objParameterValues(Parameters.DelIds) = strMultipleIds.ToString

            Try
                'Sends Data to server and receives the response
                strResponse = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, objParameterValues, False, Nothing, False, "")
                'Splits the record as error( if any ) is in-built in the data
                objRecordHelper = New RecordSplitter.RecordHelper(strResponse)
            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CustomDialogIcons.ERR)
                Exit Sub
            End Try

            ' Unlike refresh, the reply is split into records: field (0,0) is the flag and field
            ' (0,1) the error text.
            If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                'Displays data if success
                MyMessage.Show("Successfully Deleted", gstrMyTitle, Me.MyText, CustomDialogIcons.MSG)
                ' The sender and event arguments are not read by the refresh handler, so Nothing
                ' is passed to reload the list.
                btnRefresh_Click(Nothing, Nothing)
            Else
                'Displays error if fail
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.MyText, CustomDialogIcons.ERR)
            End If
        Else
            MyMessage.Show("Please select a record to delete", gstrMyTitle, Me.MyText, CustomDialogIcons.MSG)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The panel is only hidden, so any typed text stays for the next time it opens.
        grpAdd.Visible = False
    End Sub

    Private Sub btnAddAccountNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAccountNo.Click
        Dim strResponse As String = ""
        'Prepares parameter value
        Dim objParameterValues(6) As String
        Dim objRecordHelper As RecordSplitter.RecordHelper = Nothing
        objParameterValues(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        ' RType 2 sends the typed number as a new account, with no edit or delete ids.
        objParameterValues(Parameters.RType) = 2
        objParameterValues(Parameters.NewDMatAccNo) = txtAccountNumber.Text
        Try
            'Sends Data to server and receives the response
            strResponse = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, objParameterValues, False, Nothing, False, "")
            'Splits the record as error( if any ) is in-built in the data
            objRecordHelper = New RecordSplitter.RecordHelper(strResponse)
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CustomDialogIcons.ERR)
            Exit Sub
        End Try

        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            'Displays data if success
            MyMessage.Show("Successfully Added", gstrMyTitle, Me.MyText, CustomDialogIcons.MSG)
            grpAdd.Visible = False
            ' The text box is cleared so the next add starts empty. Edit later refills it from the
            ' selected row.
            txtAccountNumber.Text = ""
            btnRefresh_Click(Nothing, Nothing)
        Else
            'Displays error if fail
            MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.MyText, CustomDialogIcons.MSG)
        End If
    End Sub

    Private Sub btnEditAccountNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAccountNo.Click
        Dim strResponse As String = ""
        'Prepares parameter value
        Dim objParameterValues(6) As String
        Dim objRecordHelper As RecordSplitter.RecordHelper = Nothing
        objParameterValues(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        ' The values are prepared before the selection check. If nothing is checked, the handler
        ' exits without sending anything.
        objParameterValues(Parameters.RType) = 3
        objParameterValues(Parameters.NewDMatAccNo) = txtAccountNumber.Text
        If lstListView.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select an Account Number to Edit", gstrMyTitle, Me.MyText, CustomDialogIcons.MSG)
            Exit Sub
        End If
        ' The server identifies the record to change by the id in column 0 of the first checked
        ' row, not by its old number.
        objParameterValues(Parameters.EditId) = lstListView.CheckedItems(0).SubItems(0).Text
        Try
            'Sends Data to server and receives the response
            strResponse = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, objParameterValues, False, Nothing, False, "")
            'Splits the record as error( if any ) is in-built in the data
            objRecordHelper = New RecordSplitter.RecordHelper(strResponse)
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CustomDialogIcons.ERR)
            Exit Sub
        End Try

        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            'Displays data if success
            MyMessage.Show("Successfully Edited", gstrMyTitle, Me.MyText, CustomDialogIcons.MSG)
            grpAdd.Visible = False
            txtAccountNumber.Text = ""
            ' The list is reloaded so the edited number shows. On failure, a fixed message
            ' replaces the server's text.
            btnRefresh_Click(Nothing, Nothing)
        Else
            'Displays error if fail
            MyMessage.Show("There was some error while editing the Account Number ", gstrMyTitle, Me.MyText, CustomDialogIcons.MSG)
        End If
    End Sub
End Class
