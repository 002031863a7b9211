' Keeps a chat-style log of client messages in a rich text box, sends a typed message to the
' server, and can print or save that log. Sending fills two parallel arrays of parameter names and
' values indexed by MessageParameters, passes them to GetDataFromServer and reads the reply
' through RecordHelper; on success the line is echoed into the log. Printing pages through the log
' lines using mintPrintStartLine, which btnPrint_Click resets and the PrintPage handler advances.
' Closing the form clears the global gfrmClientMessages reference.
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure.Logger
Imports Constants.AlertsConstants

Public Class frmClientMessages
    Inherits GUI.cmpForm

#Region "Declarations"
    ''' <summary>
    ''' Each member is the slot index shared by the name and value arrays, so UserName is 0, Message
    ''' 1 and MessageType 2.
    ''' </summary>
    Enum MessageParameters
        UserName
        Message
        MessageType
        SIZE
    End Enum
#End Region

#Region "Save"
    ''' <summary>
    ''' Runs after every key release, so Send is enabled only while the box holds text.
    ''' </summary>
    Private Sub txtMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp
        If Len(txtMessage.Text) > 0 Then
            btnSend.Enabled = True
        Else
            btnSend.Enabled = False
        End If
        e.Handled = False
    End Sub
    Private Sub txtMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
        e.Handled = False
        ' Enter calls the send handler directly, passing the key arguments as its EventArgs.
        If e.KeyCode = Keys.Enter Then
            btnSend_Click(sender, e)
            e.Handled = True
        End If
    End Sub
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Slot i of the names array pairs with slot i of the values array; both are refilled on each
    ''' send.
    ''' </summary>
    Private mstrMessagesParameters(5) As String
    Private mstrMessagesValues(5) As String
    ''' <summary>
    ''' Index of the first log line for the next printed page; reset to 0 when a print job starts.
    ''' </summary>
    Private mintPrintStartLine As Integer
    Public Sub AddMessages(ByVal pstrMessage As String)
        lstClientMessages.AddLineToRichTextBox(pstrMessage & vbNewLine)
    End Sub
#End Region


#Region "Send Click"
    Private lstrMessage As String
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click

        Dim lobjRecordHelper As RecordHelper
        Dim lstrResult As String

        Try
            mstrMessagesParameters(MessageParameters.UserName) = Constants.UserAlertMessageBean.f_UserName
            mstrMessagesValues(MessageParameters.UserName) = txtClientId.Text

            mstrMessagesParameters(MessageParameters.Message) = Constants.UserAlertMessageBean.f_Message
            ' The % sign is escaped before newlines are replaced, so "50% off" is sent as "50%25
            ' off".
            lstrMessage = txtMessage.Text.Replace("%", "%25").Replace(vbNewLine, Constants.General.NewLineReplacementCharacter)
            mstrMessagesValues(MessageParameters.Message) = lstrMessage

            mstrMessagesParameters(MessageParameters.MessageType) = Constants.UserAlertMessageBean.f_MessageType
            mstrMessagesValues(MessageParameters.MessageType) = "1"

            ' The arrays are already filled by this point, but an empty message leaves before
            ' anything is sent.
            If txtMessage.Text = "" Then
                MyMessage.Show("Please enter a Message", gstrMyTitle, Text, CustomDialogIcons.MsgBoxInformation)
                Exit Sub
            End If
            ' Row 0 of the reply holds a status code in field 0 and text in field 1.
            lstrResult = GetDataFromServer(URL_ADD_USER_ALERT_MESSAGE, mstrMessagesParameters, mstrMessagesValues, False, Nothing, False, "")
            lobjRecordHelper = New RecordHelper(lstrResult)

            ' A code above zero is treated as a failure and field 1 is shown as the error. A
            ' non-numeric code makes Convert.ToInt16 throw, which the Catch below reports.
            If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.MsgBoxCritical)
                Exit Sub
            End If

            ' The echoed line uses the unescaped text, in the form "login (field 1 of reply) :
            ' text".
            lstrMessage = gobjUtilityLoginDetails.UserLoginId & " (" & lobjRecordHelper.getField(0, 1) & ") : " & txtMessage.Text
            lstClientMessages.AddLineToRichTextBox(lstrMessage & vbNewLine)
            txtMessage.Text = ""
            txtMessage.Focus()

        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "btnSend_Click", ex)
        End Try
        Cursor = Cursors.Default

    End Sub

    Private Sub frmClientMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        gfrmClientMessages = Nothing
    End Sub


#End Region


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmClientMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        e.Handled = False
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Swallowing key events in both handlers keeps typing from editing the log.
    ''' </summary>
    Private Sub lstClientMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstClientMessages.KeyDown
        e.Handled = True
    End Sub

    Private Sub lstClientMessages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstClientMessages.KeyPress
        e.Handled = True
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The start line is reset only when the user confirms, so each job begins at the first log
        ' line.
        mobjPrintDialog.Document = mobjPrintDocument
        If mobjPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            mintPrintStartLine = 0
            mobjPrintDocument.Print()
        End If
    End Sub

    Private Sub mobjPrintDocument_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles mobjPrintDocument.PrintPage
        Dim lintCount As Integer = 0
        Dim lsngLinesPerPage As Single = 0
        Dim lsngLeftMargin As Single = e.MarginBounds.Left
        Dim lsngTopMargin As Single = e.MarginBounds.Top
        Dim lsngYPos As Single = 0
        Dim lstrLine As String = Nothing
        Dim lfntMyFont As Font = lstClientMessages.Font
        Dim lbkgbrsh As New SolidBrush(Color.Black)
        Dim arrMessage(1) As Char

        arrMessage(0) = ControlChars.Cr
        ' With an empty log nothing is drawn and HasMorePages keeps its default, so one blank page
        ' is printed.
        If lstClientMessages.TextLength > 0 Then
            ' Lines per page are the margin height divided by the font's line height, for example
            ' 900 / 15 = 60.
            lsngLinesPerPage = e.MarginBounds.Height / lfntMyFont.GetHeight(e.Graphics)

            lstrLine = lstClientMessages.Lines(mintPrintStartLine)

            ' The page ends when it is full or when the log has no more lines; blank log lines
            ' are printed like any other line.
            While lintCount < lsngLinesPerPage And mintPrintStartLine + lintCount < lstClientMessages.Lines.Length
                lstrLine = lstClientMessages.Lines(mintPrintStartLine + lintCount)
                ' With a top margin of 100 and a line height of 15, the third line (count 2) is
                ' drawn at y = 130.
                lsngYPos = lsngTopMargin + (lintCount * lfntMyFont.GetHeight(e.Graphics))
                e.Graphics.DrawString(lstrLine, lfntMyFont, lbkgbrsh, lsngLeftMargin, lsngYPos, New StringFormat())
                lintCount += 1
            End While

            ' Another page is requested only while log lines remain. The start line
            ' then advances by the number of lines just printed.
            If mintPrintStartLine + lintCount < lstClientMessages.Lines.Length Then
                e.HasMorePages = True
                mintPrintStartLine += lintCount
            Else
                e.HasMorePages = False
            End If
            lbkgbrsh.Dispose()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveToTextFile()
    End Sub

    ''' <summary>
    ''' Writes every log line followed by a newline, then opens the file in a program chosen by its
    ''' extension.
    ''' </summary>
    Public Sub SaveToTextFile()

        Dim lstrFilename As String
        Dim lstrmFile As System.IO.StreamWriter = Nothing
        Dim lobjfsFile As SaveFileDialog = New SaveFileDialog
        Dim lsbTextLines As New System.Text.StringBuilder()

        Try

            lobjfsFile.AddExtension = True
            lobjfsFile.DefaultExt = "*.csv"
            lobjfsFile.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            lobjfsFile.InitialDirectory = Application.StartupPath

            If Not lobjfsFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        Catch ex As Exception
            WriteLog("Error in SaveToTextFile() : " & ex.Message)
        End Try

        Try            ' Creating the report

            If lobjfsFile.CheckPathExists Then
                Dim lintCounter As Integer
                If lobjfsFile.CheckFileExists = False Then
                End If

                Cursor = Cursors.WaitCursor

                lstrFilename = lobjfsFile.FileName
                ' The append argument is False, so an existing file of that name is overwritten.
                lstrmFile = New System.IO.StreamWriter(lstrFilename.Trim, False)

                For lintCounter = 0 To (lstClientMessages.Lines.Length - 1)
                    lsbTextLines.Append(lstClientMessages.Lines(lintCounter))
                    lsbTextLines.Append(vbNewLine)
                Next

                ' WriteLine adds one more line break after the newline already appended to the
                ' last line.
                lstrmFile.WriteLine(lsbTextLines.ToString)
                lstrmFile.Flush()
                lsbTextLines.Remove(0, lsbTextLines.Length)
                lsbTextLines = Nothing
                lstrmFile.Close()
                lstrmFile = Nothing
                Cursor = Cursors.Default
                MyMessage.Show("Data Successfully stored to " & lstrFilename, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.MsgBoxInformation)
                Cursor = Cursors.WaitCursor

                ' Mid is 1-based, so starting at Length - 2 takes the last three characters: for
                ' "log.csv" (length 7), Mid(…, 5, 3) is "csv". If starting Excel throws, Notepad
                ' opens the file instead; any other extension is saved without being opened.
                If Mid(lstrFilename, lstrFilename.Length - 2, 3).ToUpper = "csv".ToUpper Then
                    Try
                        Shell("Excel """ & lstrFilename & """", AppWinStyle.MinimizedFocus)
                    Catch ex As Exception
                        Shell("Notepad """ & lstrFilename & """", AppWinStyle.NormalFocus)
                    End Try
                ElseIf Mid(lstrFilename, lstrFilename.Length - 2, 3).ToUpper = "txt".ToUpper Then
                    Shell("Notepad """ & lstrFilename & """", AppWinStyle.NormalFocus)
                End If
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show("Some Error Occured While Saving the File " & vbNewLine & ex.Message, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.MsgBoxCritical)
        Finally
            ' Closes the writer if an exception left it open; after a successful write it has
            ' already been set to Nothing.
            If Not lstrmFile Is Nothing Then lstrmFile.Close()
        End Try

        Cursor = Cursors.Default

    End Sub

End Class
