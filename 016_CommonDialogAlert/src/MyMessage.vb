Namespace Global.CommonDialog

    ''' <summary>
    ''' The program's message box: a modal dialog with the message, the title as its caption, the
    ''' calling screen's name as a heading, an icon and buttons. Returns the button pressed.
    ''' </summary>
    Public NotInheritable Class MyMessage

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Show(message, title, heading, icon) with an OK button, or Show(message, title, heading,
        ''' buttons, icon). The fourth argument is the icon (also as a plain number), the buttons, or a
        ''' text naming where the message comes from, shown in the heading after it; any of the
        ''' arguments after the message may be left out.
        ''' </summary>
        Public Shared Function Show(ByVal Text As String, Optional ByVal Title As String = "", Optional ByVal Heading As String = "", Optional ByVal IconOrButtons As Object = Nothing, Optional ByVal Icon As CustomDialogIcons = CustomDialogIcons.Information) As CustomDialogResults
            Dim lButtons As CustomDialogButtons = CustomDialogButtons.OK
            If TypeOf IconOrButtons Is CustomDialogButtons Then
                lButtons = IconOrButtons
            ElseIf TypeOf IconOrButtons Is String Then
                If String.IsNullOrEmpty(Heading) Then
                    Heading = IconOrButtons
                ElseIf IconOrButtons <> "" Then
                    Heading = Heading & " - " & IconOrButtons
                End If
            ElseIf IconOrButtons IsNot Nothing Then
                Icon = CType(CInt(IconOrButtons), CustomDialogIcons)
            End If
            Return ShowMessage(Text, Title, Heading, lButtons, Icon)
        End Function

        ''' <summary>Show(message, title, buttons) with no heading, as a question.</summary>
        Public Shared Function Show(ByVal Text As String, ByVal Title As String, ByVal Buttons As CustomDialogButtons) As CustomDialogResults
            Return ShowMessage(Text, Title, "", Buttons, CustomDialogIcons.Question)
        End Function

        ''' <summary>Show(message, title, buttons) with the buttons as a number (4 is Yes/No).</summary>
        Public Shared Function Show(ByVal Text As String, ByVal Title As String, ByVal Buttons As Integer) As CustomDialogResults
            Return Show(Text, Title, CType(Buttons, CustomDialogButtons))
        End Function

        Private Shared Function ShowMessage(ByVal Text As String, ByVal Title As String, ByVal Heading As String, ByVal Buttons As CustomDialogButtons, ByVal Icon As CustomDialogIcons) As CustomDialogResults
            Using dialog As New frmMyMessage(Text, Title, Heading, Buttons, Icon)
                Return dialog.ShowMessage()
            End Using
        End Function

    End Class

    ''' <summary>The dialog <see cref="MyMessage"/> shows.</summary>
    Friend Class frmMyMessage
        Inherits Form

        Friend ReadOnly lblHeading As New Label()
        Friend ReadOnly lblMessage As New Label()
        Friend ReadOnly picIcon As New PictureBox()
        Friend ReadOnly pnlButtons As New FlowLayoutPanel()

        Public Sub New(ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pButtons As CustomDialogButtons, ByVal pIcon As CustomDialogIcons)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.AutoSize = True
            Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
            Me.Padding = New Padding(12)
            Me.KeyPreview = True
            Me.Text = If(String.IsNullOrEmpty(pstrTitle), pstrHeading, pstrTitle)

            Dim lobjIcon As Icon = GetIcon(pIcon)
            picIcon.Size = New Size(32, 32)
            picIcon.SizeMode = PictureBoxSizeMode.CenterImage
            picIcon.Margin = New Padding(0, 0, 12, 0)
            picIcon.Visible = lobjIcon IsNot Nothing
            If lobjIcon IsNot Nothing Then picIcon.Image = lobjIcon.ToBitmap()

            lblHeading.AutoSize = True
            lblHeading.Font = New Font(Me.Font, FontStyle.Bold)
            lblHeading.Text = pstrHeading
            lblHeading.Visible = Not String.IsNullOrEmpty(pstrHeading) AndAlso pstrHeading <> Me.Text

            lblMessage.AutoSize = True
            lblMessage.MaximumSize = New Size(420, 0)
            lblMessage.Text = pstrText

            Dim lpnlText As New FlowLayoutPanel()
            lpnlText.FlowDirection = FlowDirection.TopDown
            lpnlText.AutoSize = True
            lpnlText.WrapContents = False
            lpnlText.Controls.Add(lblHeading)
            lpnlText.Controls.Add(lblMessage)

            Dim lpnlBody As New FlowLayoutPanel()
            lpnlBody.FlowDirection = FlowDirection.LeftToRight
            lpnlBody.AutoSize = True
            lpnlBody.WrapContents = False
            lpnlBody.Controls.Add(picIcon)
            lpnlBody.Controls.Add(lpnlText)

            pnlButtons.FlowDirection = FlowDirection.RightToLeft
            pnlButtons.AutoSize = True
            pnlButtons.Anchor = AnchorStyles.Right
            pnlButtons.Margin = New Padding(0, 12, 0, 0)
            Select Case pButtons
                Case CustomDialogButtons.OKCancel
                    AddButtons(DialogResult.OK, DialogResult.Cancel)
                Case CustomDialogButtons.YesNoCancel
                    AddButtons(DialogResult.Yes, DialogResult.No, DialogResult.Cancel)
                Case CustomDialogButtons.YesNo
                    AddButtons(DialogResult.Yes, DialogResult.No)
                Case Else
                    AddButtons(DialogResult.OK)
            End Select

            Dim lpnlLayout As New TableLayoutPanel()
            lpnlLayout.AutoSize = True
            lpnlLayout.ColumnCount = 1
            lpnlLayout.Location = New Point(Me.Padding.Left, Me.Padding.Top)
            lpnlLayout.Controls.Add(lpnlBody, 0, 0)
            lpnlLayout.Controls.Add(pnlButtons, 0, 1)
            Me.Controls.Add(lpnlLayout)
        End Sub

        ''' <summary>Adds one button per result, the first being the default one, and the last the
        ''' one that Esc and the close box give.</summary>
        Private Sub AddButtons(ByVal ParamArray pResults() As DialogResult)
            ' The panel fills right to left, so the buttons are added last first.
            For lintIndex As Integer = pResults.Length - 1 To 0 Step -1
                Dim lbtnButton As New Button()
                lbtnButton.Text = pResults(lintIndex).ToString()
                lbtnButton.DialogResult = pResults(lintIndex)
                pnlButtons.Controls.Add(lbtnButton)
                If lintIndex = 0 Then Me.AcceptButton = lbtnButton
                If lintIndex = pResults.Length - 1 Then Me.CancelButton = lbtnButton
            Next
        End Sub

        Private Shared Function GetIcon(ByVal pIcon As CustomDialogIcons) As Icon
            Select Case pIcon
                Case CustomDialogIcons.Information
                    Return SystemIcons.Information
                Case CustomDialogIcons.Question
                    Return SystemIcons.Question
                Case CustomDialogIcons.Exclamation
                    Return SystemIcons.Exclamation
                Case CustomDialogIcons.Error
                    Return SystemIcons.Error
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>Shows the dialog modally; closing it without a button gives the Esc button's
        ''' result.</summary>
        Public Function ShowMessage() As CustomDialogResults
            Dim lResult As DialogResult = Me.ShowDialog()
            For Each lbtnButton As Button In pnlButtons.Controls
                If lbtnButton.DialogResult = lResult Then Return CType(lResult, CustomDialogResults)
            Next
            Return CType(CType(Me.CancelButton, Button).DialogResult, CustomDialogResults)
        End Function

    End Class

End Namespace
