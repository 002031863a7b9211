' Lets an administrator type a message and post it to every user, one user, a list of users or
' groups, then keeps a running log of sent messages that can be saved to a file or printed.
' btnSend_Click fills the parallel parameter and value arrays and calls modMDI.GetDataFromServer
' with AsynchronousSendMessage as the callback, which writes the sent line into lstMessages. The
' recipient text in txtClientId comes from the cmbSelect mode, the back office control or the user
' and group search dialogs. SETUSERSTRING and SETCLIENTID must be set before Load to preselect the
' mode and recipients.
Imports Constants
Imports HTTPRequestHelper
Imports Utilities
Imports CommonDialog
Imports System.ComponentModel

Public Class frmAdminMessages
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parallel name/value arrays indexed by MessageParameters; only indices 0 to 3 are assigned,
    ''' and because they are fields the values from one send remain until the next send overwrites
    ''' them.
    ''' </summary>
    Dim mstrMessagesParameters(6) As String
    Dim mstrMessagesValues(6) As String
    ''' <summary>
    ''' Set through SETUSERSTRING and SETCLIENTID and read only once, in frmAdminMessages_Load.
    ''' </summary>
    Dim pstrUser, pstrClientId As String

    Dim lstrMessage As String
    Private mobjfrmSearchGroups As frmSearchGroups
    Private mobjfrmSearchUsers As Search.frmUserSearch
    ''' <summary>
    ''' Index in lstMessages.Lines of the first line of the next printed page; btnPrint_Click resets
    ''' it to 0 and each PrintPage call advances it.
    ''' </summary>
    Private mintPrintLine As Integer

    Public Enum MessageParameters
        UserName
        Message
        MessageType
        Groups
        SIZE
    End Enum

#Region "Message Handlers"
    Private Delegate Sub delSendmessages()
#End Region


    Public Property SETUSERSTRING() As String
        Get
            Return pstrUser
        End Get
        Set(ByVal Value As String)
            pstrUser = Value
        End Set
    End Property

    Public Property SETCLIENTID() As String
        Get
            Return pstrClientId
        End Get
        Set(ByVal Value As String)
            pstrClientId = Value
        End Set
    End Property

    ''' <summary>
    ''' Enables Send only while the message box has text; btnSend_Click still checks for empty text,
    ''' because Enter can call it directly.
    ''' </summary>
    Private Sub txtMessage_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp
        Try
            If Len(txtMessage.Text) > 0 Then
                btnSend.Enabled = True
            Else
                btnSend.Enabled = False
            End If
        Catch Ex As Exception
            ExceptionHandler(gstrMyTitle, "txtMessage_KeyUp", Ex)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' All four parameter/value pairs are filled before the empty-message check, so an early exit
    ''' leaves them filled but sends nothing.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim lstrData As String
        Try

            mstrMessagesParameters(MessageParameters.UserName) = UserAlertMessageBean.f_UserName

            If txtClientId.Text = "All" Then
                ' The String slot receives "-1", which is what is sent as the recipient when the
                ' mode is All.
                mstrMessagesValues(MessageParameters.UserName) = -1
            Else
                ' Drops one trailing comma left by ReceiveSelectedUsers, e.g. "u1,u2," becomes
                ' "u1,u2"; any other commas stay.
                mstrMessagesValues(MessageParameters.UserName) = If(txtClientId.Text.EndsWith(","), _
                                                                    txtClientId.Text.Remove(txtClientId.Text.Length - 1), txtClientId.Text)

            End If

            mstrMessagesParameters(MessageParameters.Message) = UserAlertMessageBean.f_Message

            ' "%" is escaped before line breaks are replaced, so the newline replacement is not
            ' itself escaped; e.g. "50%" CrLf "ok" becomes "50%25", the replacement character,
            ' then "ok". Only CrLf pairs are replaced, not a lone Lf.
            Dim lstrFinalMessage As String = txtMessage.Text.Replace("%", "%25").Replace(ControlChars.CrLf, General.NewLineReplacementCharacter)
            mstrMessagesValues(MessageParameters.Message) = lstrFinalMessage

            mstrMessagesParameters(MessageParameters.MessageType) = UserAlertMessageBean.f_MessageType
            ' 3: an admin message, listed under Open Admin Messages (frmUserAlertMessages.MessageType).
            mstrMessagesValues(MessageParameters.MessageType) = "3"

            mstrMessagesParameters(MessageParameters.Groups) = "TOGROUP"

            ' "Y" only in Groups mode; All, User and Multiple Users all send "N".
            If cmbSelect.Text = "Groups" Then
                mstrMessagesValues(MessageParameters.Groups) = "Y"
            Else
                mstrMessagesValues(MessageParameters.Groups) = "N"
            End If
            If txtMessage.Text = "" Then
                MyMessage.Show("Please enter a Message", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            lstrData = modMDI.GetDataFromServer(AlertsConstants.URL_ADD_USER_ALERT_MESSAGE, mstrMessagesParameters, mstrMessagesValues, False, New HTTPHelper.ResponseReturned(AddressOf AsynchronousSendMessage), False, "")


        Catch Ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(gstrMyTitle, "btnSend_Click", Ex)
        End Try
        Me.Cursor = Cursors.Default


    End Sub

    Public Sub AddMessages(ByVal pstrMessage As String)

        lstMessages.AddLineToRichTextBox(pstrMessage & ControlChars.CrLf)
    End Sub

    ''' <summary>
    ''' Enter sends the message by calling the Click handler directly with the key event arguments.
    ''' </summary>
    Private Sub txtMessage_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
        If e.KeyCode = Keys.Enter Then

            btnSend_Click(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' Each branch sets the visibility of the search button and note; ctlBackOfficeID replaces
    ''' txtClientId only in User mode. The final Else branch covers every other mode, such as
    ''' Groups.
    ''' </summary>
    Private Sub cmbSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelect.SelectedIndexChanged
        Try
            txtClientId.Visible = True
            ctlBackOfficeID.Visible = False

            ' In All mode the text "All" is what btnSend_Click turns into -1.
            If cmbSelect.Text = "All" Then
                txtClientId.Text = "All"
                btnSearchGroups.Visible = False
                lblNote.Visible = False

            ElseIf cmbSelect.Text = "User" Then
                txtClientId.Visible = False
                ctlBackOfficeID.Visible = True

                txtClientId.Text = ""
                ctlBackOfficeID.SetTxtBackOfficeId = ""

                ctlBackOfficeID.Focus()
                btnSearchGroups.Visible = False
                lblNote.Visible = False
            ElseIf cmbSelect.Text = "Multiple Users" Then
                txtClientId.Text = ""
                txtClientId.Focus()
                btnSearchGroups.Visible = True
                lblNote.Visible = True
            Else
                txtClientId.Text = ""
                txtClientId.Focus()
                btnSearchGroups.Visible = True
                lblNote.Visible = False

            End If
        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "cmbSelect_SelectedIndexChanged", ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmAdminMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        gfrmAdminMessages = Nothing
    End Sub

    ''' <summary>
    ''' The file receives the log text; the StringBuilder is emptied before it is written, so the
    ''' second WriteLine adds only a blank line.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lSaveFileDialog As SaveFileDialog
        Dim lstrFilename As String
        Dim lobjStreamWriter As System.IO.StreamWriter = Nothing
        lSaveFileDialog = New SaveFileDialog
        Dim lsbRichtextbox As System.Text.StringBuilder
        lsbRichtextbox = New Text.StringBuilder

        Try
            lSaveFileDialog.AddExtension = True
            lSaveFileDialog.DefaultExt = "*.csv"
            lSaveFileDialog.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            ' Cancelling the dialog leaves the handler here, before any file is opened.
            If lSaveFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "btnSave_Click", ex)
        End Try
        Me.Cursor = Cursors.Default

        Try

            ' CheckPathExists is the dialog's option flag, not a test of the chosen path, so this
            ' branch runs whenever that option is on.
            If lSaveFileDialog.CheckPathExists Then
                If lSaveFileDialog.CheckFileExists Then
                End If
                Me.Cursor = Cursors.WaitCursor
                lstrFilename = lSaveFileDialog.FileName
                lobjStreamWriter = New System.IO.StreamWriter(lstrFilename, False)
                lobjStreamWriter.WriteLine(lstMessages.Text)
                lsbRichtextbox.Append(lstMessages.Text)
                lsbRichtextbox.Remove(0, lsbRichtextbox.Length)
                lobjStreamWriter.WriteLine(lsbRichtextbox.ToString())
                lsbRichtextbox.Remove(0, lsbRichtextbox.Length)
                lsbRichtextbox = Nothing
                lobjStreamWriter.Flush()
                lobjStreamWriter.Close()
                lobjStreamWriter = Nothing
                Me.Cursor = Cursors.Default
                MyMessage.Show("Data Successfully stored to " & lstrFilename, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Catch Ex As Exception
            ExceptionHandler(gstrMyTitle, "btnSave_Click", Ex)
        Finally
            ' Closes the writer only when an exception occurred after it was opened; on success it
            ' has already been closed and set to Nothing.
            If Not lobjStreamWriter Is Nothing Then
                lobjStreamWriter.Close()
            End If
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        mobjPrintDialog.Document = mobjPrintDocument
        If mobjPrintDialog.ShowDialog = DialogResult.OK Then
            mintPrintLine = 0
            mobjPrintDocument.Print()
        End If

    End Sub

    ''' <summary>
    ''' Prints one page of lstMessages, continuing from mintPrintLine. Lines per page are the margin
    ''' height over the font height, e.g. 900 / 15 = 60 lines.
    ''' </summary>
    Private Sub mobjPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mobjPrintDocument.PrintPage
        Dim lintIndex As Integer
        Dim lfltYPosition As Single
        Dim lfltPrintLines As Single = 0
        Dim lfltLeftmargin As Single
        Dim lstrLine As String = Nothing
        Dim lchrNewline() As Char
        Dim lBrush As SolidBrush
        Dim lfltLineHeight As Single = 0
        Dim lfntLines As Font
        lintIndex = 0
        lfltLeftmargin = e.MarginBounds.Left
        lfltYPosition = e.MarginBounds.Top
        lfntLines = Me.lstMessages.Font
        lBrush = New SolidBrush(Color.Black)
        ReDim lchrNewline(1)
        lchrNewline(0) = ControlChars.Cr
        If Me.lstMessages.TextLength > 0 Then
            lfltPrintLines = e.MarginBounds.Height / lfntLines.GetHeight(e.Graphics)
            lstrLine = Me.lstMessages.Lines(mintPrintLine)
            ' Stops at a full page or at the first empty line, since an empty string equals
            ' vbNullString in this comparison; an empty line also ends the print job, because
            ' HasMorePages is then False.
            Do While lintIndex < lfltPrintLines And Not vbNullString = lstrLine
                lfltLineHeight = lfltYPosition + lintIndex * lfntLines.GetHeight(e.Graphics)
                e.Graphics.DrawString(lstrLine, lfntLines, lBrush, lfltLeftmargin, lfltLineHeight, New StringFormat())
                lintIndex += 1
                lstrLine = Me.lstMessages.Lines(mintPrintLine + lintIndex)
            Loop
            ' Saves where this page stopped so the next PrintPage call starts on the following
            ' line.
            mintPrintLine += lintIndex
            If Not lstrLine Is Nothing AndAlso lstrLine.Trim.Length > 0 Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If
            lBrush.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Swallowing every key in KeyDown and KeyPress keeps the log from being edited from the
    ''' keyboard.
    ''' </summary>
    Private Sub lstMessages_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstMessages.KeyDown
        e.Handled = True
    End Sub

    Private Sub lstMessages_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstMessages.KeyPress
        Try
            e.Handled = True
            e = EventArgs.Empty
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A new search dialog is created and its handler attached each time the button is clicked; the
    ''' handlers below detach it.
    ''' </summary>
    Private Sub btnSearchGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGroups.Click
        If cmbSelect.Text = "Multiple Users" Then

            mobjfrmSearchUsers = New Search.frmUserSearch
            AddHandler mobjfrmSearchUsers.SelectionFinished, AddressOf ReceiveSelectedUsers
            mobjfrmSearchUsers.ShowDialog()
        ElseIf cmbSelect.Text = "Groups" Then

            mobjfrmSearchGroups = New frmSearchGroups
            AddHandler mobjfrmSearchGroups.SelectedGroups, AddressOf ReceiveSelectedGroups
            mobjfrmSearchGroups.ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' The user collection is read from index 1 to Count. Each login id is appended with a trailing
    ''' comma, adding to any text already in txtClientId rather than replacing it. The handler is
    ''' then detached and the dialog closed.
    ''' </summary>
    Private Sub ReceiveSelectedUsers(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)

        For i As Integer = 1 To e.Users.Count
            txtClientId.Text += CType(e.Users(i), Search.SearchedUser).LoginId & ","
        Next
        If Not mobjfrmSearchUsers Is Nothing Then

            RemoveHandler mobjfrmSearchUsers.SelectionFinished, AddressOf ReceiveSelectedUsers

        End If
        mobjfrmSearchUsers.Close()

    End Sub

    Private Sub ReceiveSelectedGroups(ByVal pstrSelectedGroups As String)

        ' "0" is taken as no selection and leaves the current recipients unchanged; any other
        ' value replaces them.
        If pstrSelectedGroups <> "0" Then

            txtClientId.Text = ""
            txtClientId.Text = pstrSelectedGroups

        End If
        If Not mobjfrmSearchGroups Is Nothing Then

            RemoveHandler mobjfrmSearchGroups.SelectedGroups, AddressOf ReceiveSelectedGroups

        End If

    End Sub

    ''' <summary>
    ''' Setting SelectedItem raises cmbSelect_SelectedIndexChanged, which clears txtClientId, so the
    ''' preset client id must be applied after it. Exceptions here are swallowed.
    ''' </summary>
    Private Sub frmAdminMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not String.IsNullOrEmpty(pstrUser) Then
                cmbSelect.SelectedItem = pstrUser
            End If
            If Not String.IsNullOrEmpty(pstrClientId) Then
                txtClientId.Text = pstrClientId
            End If
            ctlBackOfficeID.LoginDetails = gobjUtilityLoginDetails
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Callback for the send request. A numeric first field above zero means failure, with field 1
    ''' as the message shown. Otherwise field 1 is placed in brackets in the log line, e.g. "admin
    ''' (x) : hello", and the input box is cleared for the next message.
    ''' </summary>
    Private Sub AsynchronousSendMessage(ByVal pstrresult As String)
        Dim lobjRecordHandler As RecordSplitter.RecordHelper

        lobjRecordHandler = New RecordSplitter.RecordHelper(pstrresult)
        ' Convert.ToInt16 throws if the first field is not numeric.
        If Convert.ToInt16(lobjRecordHandler.getField(0, 0)) > 0 Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(lobjRecordHandler.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        Else
            lstrMessage = gobjUtilityLoginDetails.UserLoginId & " (" & lobjRecordHandler.getField(0, 1) & ") : " & txtMessage.Text
            lstMessages.AddLineToRichTextBox(lstrMessage & ControlChars.CrLf)
            txtMessage.Text = ""
            txtMessage.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Copies the chosen sub-user id into txtClientId, which btnSend_Click reads even while it is
    ''' hidden in User mode.
    ''' </summary>
    Private Sub ctlBackOfficeID_BackOfficeIdChanged() Handles ctlBackOfficeID.BackOfficeIdChanged
        txtClientId.Text = ctlBackOfficeID.SubUserLoginId
    End Sub

End Class
