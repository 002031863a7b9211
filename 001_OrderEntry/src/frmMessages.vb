' Displays exchange broadcast messages in a rich text control that keeps at most a set number of
' lines. Callers pass raw records to MessageArrived, which formats each one through
' GetFormattedBroadCastMsg and appends it as a new line. Exchange and segment codes are turned
' into display text by a shared utility object. Closing the form only hides it, so its messages
' stay for the next showing. Menu handlers save the text to a file, copy it, change opacity and
' open earlier messages.
Imports Microsoft.VisualBasic
Imports System.Text
Imports System.ComponentModel
Imports System.IO


Partial Public Class frmMessages
    ''' <summary>
    ''' The members' positions, 0 to 4, are passed to getField as field indexes within the record,
    ''' so their order must match the record layout.
    ''' </summary>
    Public Enum MessageStruct
        MessageIdentifier
        Time
        Exchange
        Segment
        Message
    End Enum

    ''' <summary>
    ''' Made on load from the form's font and used only for the font comparison in MessageArrived.
    ''' </summary>
    Private lobjBoldFont As Font

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmMessages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lobjBoldFont = New Font(Me.Font, FontStyle.Bold)

        ' The form starts half transparent, which is inside the range the two opacity menu
        ' handlers keep.
        Me.Opacity = 0.5
        ctlMessages.MaxLineCount = gMaxMessagesCount
    End Sub

    Private Sub frmMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling and hiding keeps this instance and its messages alive, and pressing Escape
        ' also ends up here.
        e.Cancel = True
        Me.Hide()
    End Sub

    Public Sub MessageArrived(ByVal pstrMessage As String)
        ' Locking on the control makes callers that arrive together append one at a time, so lines
        ' do not interleave.
        SyncLock ctlMessages
            Dim lstrFontString As String
            Dim lstrFont As String
            lstrFontString = ctlMessages.SelectionFont.ToString
            lstrFont = lobjBoldFont.ToString

            If lstrFontString <> lstrFont Then
            End If

            ctlMessages.AddLineToRichTextBox(GetFormattedBroadCastMsg(pstrMessage) & ControlChars.CrLf)
        End SyncLock

    End Sub

    ''' <summary>
    ''' Builds " (time exchange segment)  text". For example, time "09:30:00" and text "Market
    ''' opens" give " (09:30:00 &lt;exchange&gt; &lt;segment&gt;)  Market opens". The two names are
    ''' the mapped display strings.
    ''' </summary>
    Public Function GetFormattedBroadCastMsg(ByVal pstrMessage As String) As String
        Dim lstrBuff As New StringBuilder
        Dim lobjHelper As New RecordSplitter.RecordHelper(pstrMessage)
        Dim lstrSegment As String
        Dim lstrExchange As String
        lstrExchange = lobjHelper.getField(0, MessageStruct.Exchange)
        lstrSegment = lobjHelper.getField(0, MessageStruct.Segment)
        ' Raw codes are swapped for display strings before they are appended.
        lstrExchange = gobjUtilityEMS.GetExchangeString(lstrExchange)
        lstrSegment = gobjUtilityEMS.GetMarketString(lstrSegment)
        lstrBuff.Append(" (")
        lstrBuff.Append(lobjHelper.getField(0, MessageStruct.Time))
        lstrBuff.Append(" ")
        lstrBuff.Append(lstrExchange)
        lstrBuff.Append(" ")
        lstrBuff.Append(lstrSegment)
        lstrBuff.Append(")  ")
        lstrBuff.Append(lobjHelper.getField(0, MessageStruct.Message))
        Return lstrBuff.ToString
    End Function

    Private Sub frmMessages_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ctlMessages.Width = Me.Width
    End Sub

    Private Sub mntSaveToText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveToText.Click
        Dim lfileSaveRFQTickDialog As System.Windows.Forms.SaveFileDialog

        Dim lstrSaveTo As String
        Dim lstrFileName As String

        lfileSaveRFQTickDialog = New System.Windows.Forms.SaveFileDialog
        Try
            With lfileSaveRFQTickDialog
                .AddExtension = True
                .DefaultExt = "*.txt"
                .Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
                .InitialDirectory = Application.StartupPath
                ' If the user does not confirm, the dialog is disposed and nothing is written.
                If lfileSaveRFQTickDialog.ShowDialog <> DialogResult.OK Then
                    lfileSaveRFQTickDialog.Dispose()
                    Return
                End If
            End With
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SaveToTextFile() : " & ex.Message)
        End Try

        Try
            If lfileSaveRFQTickDialog.CheckPathExists Then
                If lfileSaveRFQTickDialog.CheckFileExists Then
                End If
                Cursor = Cursors.WaitCursor
                lstrSaveTo = lfileSaveRFQTickDialog.FileName
                ' Each line of the control becomes one line in the chosen file.
                File.WriteAllLines(lstrSaveTo, ctlMessages.Lines)
                Cursor = Cursors.Default
                CommonDialog.MyMessage.Show("Data Successfully stored to " & lstrSaveTo, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.cdiINFORMATION)
                Cursor = Cursors.WaitCursor
                ' Mid is 1-based, so a start of Length - 2 with a length of 3 takes the last three
                ' characters. For "C:\log.txt" (10 characters) it starts at 8 and gives "txt".
                lstrFileName = Mid(lstrSaveTo, lstrSaveTo.Length - 2, 3)
                ' A csv file opens in Excel, falling back to Notepad if starting Excel throws. A
                ' txt file opens in Notepad, and other extensions are left unopened.
                If lstrFileName.ToUpper = "csv".ToUpper Then
                    Try
                        Shell("Excel """ & lstrSaveTo & """", AppWinStyle.MinimizedFocus)

                    Catch ex As Exception
                        Shell("Notepad """ & lstrSaveTo & """", AppWinStyle.NormalFocus)
                    End Try
                ElseIf lstrFileName.ToUpper = "txt".ToUpper Then
                    Shell("Notepad """ & lstrSaveTo & """", AppWinStyle.NormalFocus)
                End If
                Cursor = Cursors.Default
            End If
        Catch exSQLError As Exception
            Cursor = Cursors.Default
            CommonDialog.MyMessage.Show("Some Error Occured While Saving the File " & ControlChars.CrLf & exSQLError.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.cdiEXCLAMATION)
        End Try
        Cursor = Cursors.Default
        lfileSaveRFQTickDialog.Dispose()
    End Sub

    Private Sub mntCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCopy.Click
        Try
            ' Passing True keeps the copied text on the clipboard after the application exits.
            Clipboard.SetDataObject(ctlMessages.Text, True)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in Clipboard")
        End Try
    End Sub


    Private Sub frmMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub mntIncreaseTransparent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntIncreaseTransparent.Click
        ' Opacity moves in steps of 0.1, and this handler raises it only while it is below 1.
        If Me.Opacity < 1 Then
            Me.Opacity = Me.Opacity + 0.1
        End If
    End Sub


    Private Sub mntDecreaseTransparent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDecreaseTransparent.Click
        ' Lowering stops once opacity is no longer above 0.4, so the form stays visible.
        If Me.Opacity > 0.4 Then
            Me.Opacity = Me.Opacity - 0.1
        End If
    End Sub

    Private Sub mntShowPreviousMessages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntShowPreviousMessages.Click
        gfrmMDIMain.OpenAdminUserAlertMessages(Nothing)
    End Sub

    Private Sub frmMessages_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlMessages.MouseEnter, MyBase.MouseEnter
        ' While the pointer is over the form or the control, the title shows this hint, and
        ' MouseLeave puts back the normal title.
        Me.Text = "Use Ctrl Up & Ctrl Down for transparency"
    End Sub

    Private Sub frmMessages_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlMessages.MouseLeave, MyBase.MouseLeave
        Me.Text = "Exchange Messages"
    End Sub

End Class
