' Lists the IP addresses held for the back-office login chosen in ctlBackOfficeId and lets the
' user add, edit or delete them. Find sends the login to the server, parses the reply with
' RecordHelper and fills ctlInheritedList from it. Loading the form, a completed column resize, a
' successful delete and RefreshList all rerun that same find, so the list is always rebuilt from a
' fresh server reply. Add and Edit open frmMaintainIPAddress and pass this instance to it. A user
' close hides the form and keeps it alive.
Imports RecordSplitter.RecordHelper
Imports GUI.cmpForm
Imports Infrastructure.Logger
Imports Constants.FunctionConstants
Imports Constants.ScreenConstants
Imports Constants.UserConstants
Imports Utilities.UtilitiesHelper
Imports CommonDialog

''' <summary>
''' Action  : It Contains Add, Delete and Edit Button . It lists the IP Addresses
'''           of the selected BackOfficeId.
''' </summary>

Public Class frmListIPAddress : Inherits GUI.cmpForm
#Region "Declaration"
    ''' <summary>
    ''' Only index 0 of these five-slot arrays is ever set, so the other slots go to
    ''' GetDataFromServer as Nothing.
    ''' </summary>
    Private mstrListIPParameters(4) As String
    Private mstrListIPValues(4) As String
#End Region
#Region " Procedures "
    Private Sub frmListIPAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        Me.AcceptButton = cmdFind
        ctlInheritedList.ScreenId = SCREEN_IPADDRESS
        ctlBackOfficeId.Focus()

        ' Running the find on load means the list is already filled for the default login when the
        ' form first appears.
        Call cmdFind_Click(sender, e)
    End Sub
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim intValues As Int16
        Dim myRecordSet As RecordSplitter.RecordHelper
        Dim strXMLResult As String
        Try
            Cursor = Cursors.WaitCursor
            mstrListIPParameters(0) = PARAMUSERLOGINID
            mstrListIPValues(0) = ctlBackOfficeId.SubUserLoginId

            strXMLResult = GetDataFromServer(URL_LIST_I_P_ADDRESS, mstrListIPParameters, mstrListIPValues, False, Nothing, False, "")
            myRecordSet = New RecordSplitter.RecordHelper(strXMLResult)
            ' Field (0,0) is a status. Above zero is an error, and its text is in field (0,1).
            ' Zero or below passes the whole record set to the list. A status that isn't numeric
            ' makes Convert.ToInt16 throw, which lands in the Catch.
            intValues = Convert.ToInt16(myRecordSet.getField(0, 0))
            If (intValues > 0) Then
                ' The cursor is reset before each message box so it isn't a wait cursor while the
                ' dialog is open.
                Cursor = Cursors.Default
                MyMessage.Show(myRecordSet.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Else
                ctlInheritedList.SetMessage((myRecordSet))
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show("Error : " & ex.Message & " occured trying to get list of IP Addresses", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        ' Placed after the Try, this reset also covers the success path, which has no reset of its
        ' own.
        Cursor = Cursors.Default
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim frmMaintainIPAddress As New frmMaintainIPAddress
        ' Add passes -1 as the Id, where Edit passes the selected row's first-column value.
        frmMaintainIPAddress.Id = -1
        If gblnMDIChild Then
            frmMaintainIPAddress.MdiParent = Me.MdiParent
        End If

        frmMaintainIPAddress.FrmListIPAddress = Me
        frmMaintainIPAddress.Show()

    End Sub
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim frmMaintainIPAddress As New frmMaintainIPAddress

        If ctlInheritedList.SelectedIndices.Count > 0 Then ' one is selected
            WriteLog(ctlInheritedList.Items.Item(ctlInheritedList.SelectedIndices(0)).SubItems(1).Text)
            ' This uses only the first selected row. CLng throws if the first column isn't
            ' numeric, and nothing in this handler catches that.
            frmMaintainIPAddress.Id = CLng(ctlInheritedList.Items.Item(ctlInheritedList.SelectedIndices(0)).SubItems(0).Text)
            If gblnMDIChild Then
                frmMaintainIPAddress.MdiParent = Me.MdiParent
            End If
            frmMaintainIPAddress.FrmListIPAddress = Me
            frmMaintainIPAddress.Show()
        Else
            MyMessage.Show("Please select a Row to Edit", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub
    Sub RefreshList()
        Me.Visible = True
        ' cmdFind_Click never reads its arguments, so Nothing is passed for both.
        Call cmdFind_Click(Nothing, Nothing)
    End Sub
    ReadOnly Property ScreenId() As String
        Get
            Return SCREEN_IPADDRESS
        End Get
    End Property

    ''' <summary>
    ''' A user close is cancelled and the form only hidden, so the same instance and its selected
    ''' login survive; RefreshList makes it visible again. Other close reasons proceed.
    ''' </summary>
    Private Sub frmListIPAddress_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim objClosingArgs As System.Windows.Forms.FormClosingEventArgs = TryCast(e, System.Windows.Forms.FormClosingEventArgs)
        ' If e is not a FormClosingEventArgs, TryCast gives Nothing and the close is still
        ' cancelled and the form hidden.
        If objClosingArgs IsNot Nothing AndAlso objClosingArgs.CloseReason <> System.Windows.Forms.CloseReason.UserClosing Then
            Return
        End If
        Me.Hide()
        e.Cancel = True
    End Sub
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Finishing a column resize reruns the whole server query to rebuild the list.
        Call cmdFind_Click(Me, New EventArgs())
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' Only slot 0 is set, with the IP address id taken from the first column of the selected
        ' row.
        Dim mstrParameters(3) As String
        Dim mstrValues(3) As String
        Dim intValues As Int16
        Dim myRecordSet As RecordSplitter.RecordHelper
        Dim strXMLResult As String
        Try
            If ctlInheritedList.SelectedIndices.Count > 0 Then ' one is selected
                'Parameters to be passed to delete the IP Address
                mstrParameters(0) = PARAMIPADDRESSID
                mstrValues(0) = ctlInheritedList.Items.Item(ctlInheritedList.SelectedIndices(0)).SubItems(0).Text
                strXMLResult = GetDataFromServer(URL_DELETE_I_P_ADDRESS, mstrParameters, mstrValues, False, Nothing, False, "")
                myRecordSet = New RecordSplitter.RecordHelper(strXMLResult)
                intValues = Convert.ToInt16(myRecordSet.getField(0, 0))
                ' Here only a status of exactly 0 counts as success, so a negative status shows
                ' field (0,1) as an error. cmdFind_Click, by contrast, lists on any status not
                ' above 0.
                If (intValues = 0) Then
                    MyMessage.Show("Deleted successfully.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Cursor = Cursors.Default
                    ' The list reloads after a delete, and Exit Sub skips the final cursor reset
                    ' because it was already done.
                    Call cmdFind_Click(Me, New EventArgs())
                    Exit Sub
                Else
                    Cursor = Cursors.Default
                    MyMessage.Show(myRecordSet.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                End If
            Else
                MyMessage.Show("Please select a Row to Delete.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show("Error : " & ex.Message & " occurred trying to delete the IP Address", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        Cursor = Cursors.Default
    End Sub
#End Region

End Class
