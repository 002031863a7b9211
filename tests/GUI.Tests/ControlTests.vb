' Exercises the custom GUI controls: key filtering, taking colours and fonts from a parent,
' autocomplete narrowing, cancellable tab changes, tab-page text padding, the message log's
' rollover, and SmartCombo's reading of typed text. Three small subclasses open up the protected
' key handlers. A test can then feed a key as if it were typed and read back whether the control
' marked it Handled. Most tests add the control to a parent before asserting, because the expected
' colours and fonts come from that parent, either when the control is added or when the parent
' changes later. Disposing the parent in Using also disposes the controls added to it.
Imports GUI
Imports Xunit

''' <summary>Test doubles that reach the controls' protected key handlers as a key press would.</summary>
Public Class KeyTextbox
    Inherits cmpTextbox
    ''' <summary>
    ''' Calls the protected OnKeyPress directly with fresh event args, so no window handle or focus
    ''' is needed. True means the control handled the key, which keeps it out of the text.
    ''' </summary>
    Public Function Press(ByVal pchrKey As Char) As Boolean
        Dim e As New KeyPressEventArgs(pchrKey)
        OnKeyPress(e)
        Return e.Handled
    End Function
End Class

Public Class KeyCombobox
    Inherits cmpCombobox
    ''' <summary>
    ''' Same as KeyTextbox.Press. True means the combo box consumed the key.
    ''' </summary>
    Public Function Press(ByVal pchrKey As Char) As Boolean
        Dim e As New KeyPressEventArgs(pchrKey)
        OnKeyPress(e)
        Return e.Handled
    End Function
End Class

Public Class KeyAutoComplete
    Inherits AutoCompleteTextBox
    ''' <summary>
    ''' Text is set before KeyUp is raised, so the handler sees the text the key would have
    ''' produced. The key code lets the control tell a Backspace from an ordinary letter.
    ''' </summary>
    Public Sub Type(ByVal pstrText As String, ByVal penmKey As Keys)
        Me.Text = pstrText
        OnKeyUp(New KeyEventArgs(penmKey))
    End Sub
End Class

Public Class ControlTests

    <Fact>
    Public Sub TextboxRefusesRecordSeparatorsAndFollowsItsParent()
        ' The panel's white foreground, navy background and bold 12-point font are what the
        ' textbox reacts to when it is added, not values it copies as they are.
        Using lobjPanel As New Panel() With {.ForeColor = Color.White, .BackColor = Color.Navy, .Font = New Font("Arial", 12, FontStyle.Bold)}
            Dim lobjText As New KeyTextbox()
            lobjPanel.Controls.Add(lobjText)
            ' The pipe and tilde are reported handled and so never reach the text. A digit is left
            ' unhandled and goes through.
            Assert.True(lobjText.Press("|"c))
            Assert.True(lobjText.Press("~"c))
            Assert.False(lobjText.Press("5"c))
            ' White text on the forced white background falls back to black; the font loses bold.
            Assert.Equal(Color.White.ToArgb, lobjText.BackColor.ToArgb)
            Assert.Equal(Color.Black.ToArgb, lobjText.ForeColor.ToArgb)
            Assert.Equal(FontStyle.Regular, lobjText.Font.Style)
            ' Disabling the textbox is expected to switch the forced white background to light
            ' grey.
            lobjText.Enabled = False
            Assert.Equal(Color.LightGray.ToArgb, lobjText.BackColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub ReadOnlyComboboxSwallowsEveryKey()
        Using lobjCombo As New KeyCombobox()
            ' The tilde is refused even while the combo box is editable. Once IS_ReadOnly is set,
            ' an ordinary letter is refused as well.
            Assert.True(lobjCombo.Press("~"c))
            Assert.False(lobjCombo.Press("A"c))
            lobjCombo.IS_ReadOnly = True
            Assert.True(lobjCombo.Press("A"c))
        End Using
    End Sub

    <Fact>
    Public Sub AutoCompleteNarrowsChoicesToTheTypedPrefix()
        Using lobjForm As New Form()
            Dim lobjBox As New KeyAutoComplete()
            lobjForm.Controls.Add(lobjBox)
            ' Setting Choices alone fills Items with all four entries, before anything is typed.
            lobjBox.Choices = New String() {"INFY", "ACC", "INFRA", "TCS"}
            Assert.Equal(4, lobjBox.Items.Count)
            ' Typing "inf" with F leaves only the entries starting with INF. They come back
            ' sorted, with INFRA before INFY even though Choices lists INFY first, and the text is
            ' upper-cased to "INF".
            lobjBox.Type("inf", Keys.F)
            Assert.Equal(New Object() {"INFRA", "INFY"}, lobjBox.Items.Cast(Of Object).ToArray())
            Assert.Equal("INF", lobjBox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AutoCompleteWidensAgainWhenBackspaceShortensThePrefix()
        Using lobjForm As New Form()
            Dim lobjBox As New KeyAutoComplete()
            lobjForm.Controls.Add(lobjBox)
            lobjBox.Choices = New String() {"INFY", "ACC", "INFRA", "TCS"}
            ' "infr" narrows the list to INFRA alone. The Backspace to "INF" must filter the full
            ' Choices again rather than the narrowed list, or INFY would not return.
            lobjBox.Type("infr", Keys.R)
            Assert.Equal(New Object() {"INFRA"}, lobjBox.Items.Cast(Of Object).ToArray())
            lobjBox.Type("INF", Keys.Back)
            Assert.Equal(New Object() {"INFRA", "INFY"}, lobjBox.Items.Cast(Of Object).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub TabChangeCanBeCancelledAndADisabledTabIsRefused()
        ' The form has a fixed on-screen position and size, so tab rectangles exist and can be
        ' turned into screen coordinates for the cursor.
        Using lobjForm As New Form() With {.Size = New Size(400, 300), .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0)}
            Dim lobjTabs As New cmpTabControl() With {.Dock = DockStyle.Fill}
            Dim lobjFirst As New cmpTabPage() With {.Text = "Orders"}
            Dim lobjSecond As New cmpTabPage() With {.Text = "Trades"}
            lobjTabs.TabPages.AddRange(New TabPage() {lobjFirst, lobjSecond})
            lobjForm.Controls.Add(lobjTabs)
            lobjForm.Show()
            ' DoEvents lets the shown form create its handles and lay out the tabs before
            ' GetTabRect is read.
            Application.DoEvents()
            Dim lobjSeen As TabPageChangeEventArgs = Nothing
            ' The handler lambda captures lblnCancel, so changing it later changes the handler's
            ' answer without subscribing again.
            Dim lblnCancel As Boolean = True
            AddHandler lobjTabs.SelectedIndexChanging, Sub(s, e)
                                                           lobjSeen = e
                                                           e.Cancel = lblnCancel
                                                       End Sub
            ' The target tab is the one under the mouse, as when the user clicks it.
            Dim lobjRect As Rectangle = lobjTabs.GetTabRect(1)
            ' Integer division gives the centre of tab 1's rectangle. For example, a rectangle at
            ' X=60 with Width=70 gives X=95.
            Cursor.Position = lobjTabs.PointToScreen(New Point(lobjRect.X + lobjRect.Width \ 2, lobjRect.Y + lobjRect.Height \ 2))
            ' With Cancel set, the event still reports the current and next pages, but
            ' SelectedIndex stays at 0.
            lobjTabs.SelectedIndex = 1
            Assert.Same(lobjFirst, lobjSeen.CurrentTab)
            Assert.Same(lobjSecond, lobjSeen.NextTab)
            Assert.Equal(0, lobjTabs.SelectedIndex)
            lblnCancel = False
            ' Cancel is now false, yet a disabled target page is still refused.
            lobjSecond.Enabled = False
            lobjTabs.SelectedIndex = 1
            Assert.Equal(0, lobjTabs.SelectedIndex)
            lobjSecond.Enabled = True
            ' Once the page is enabled again and nothing cancels, the change goes through.
            lobjTabs.SelectedIndex = 1
            Assert.Equal(1, lobjTabs.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub TabPageTakesItsParentsColoursAndPadsItsText()
        Using lobjTabs As New cmpTabControl()
            lobjTabs.BackColor = Color.Teal
            Dim lobjPage As New cmpTabPage()
            lobjTabs.TabPages.Add(lobjPage)
            ' Text " Orders " comes back trimmed, with three spaces appended ("Orders" plus three
            ' spaces, nine characters). MyText keeps the text exactly as set. The page also takes
            ' the control's Teal background and a bold font.
            lobjPage.Text = " Orders "
            Assert.Equal("Orders   ", lobjPage.Text)
            Assert.Equal(" Orders ", lobjPage.MyText)
            Assert.Equal(Color.Teal.ToArgb, lobjPage.BackColor.ToArgb)
            Assert.True(lobjPage.Font.Bold)
            ' A page with a close button leaves room for it after the text as given.
            lobjPage.ShowCloseButton = True
            lobjPage.Text = " Orders "
            Assert.Equal(" Orders      ", lobjPage.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LabelFollowsItsParentUnlessTold()
        Using lobjPanel As New Panel()
            Dim lobjLabel As New cmpLabel()
            ' SkipForeColorOverride keeps the explicit Red when the panel's ForeColor changes
            ' later. The plain label follows the panel to Green.
            Dim lobjKept As New cmpLabel() With {.SkipForeColorOverride = True, .ForeColor = Color.Red}
            lobjPanel.Controls.Add(lobjLabel)
            lobjPanel.Controls.Add(lobjKept)
            lobjPanel.ForeColor = Color.Green
            Assert.Equal(Color.Green.ToArgb, lobjLabel.ForeColor.ToArgb)
            Assert.Equal(Color.Red.ToArgb, lobjKept.ForeColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub ContainersButtonsAndChecksTakeTheirParentsLook()
        ' The host's font is italic, yet the expectations differ by type: cmpPanel and cmpButton
        ' end up bold, and cmpCheckbox ends up regular. Colours are inherited from the host.
        Using lobjHost As New Panel() With {.BackColor = Color.Khaki, .ForeColor = Color.Maroon, .Font = New Font("Arial", 10, FontStyle.Italic)}
            Dim lobjPanel As New cmpPanel()
            Dim lobjGroup As New cmpGroupBox()
            Dim lobjUser As New cmpUserControl()
            Dim lobjButton As New cmpButton()
            Dim lobjCheck As New cmpCheckbox()
            Dim lobjRadio As New cmpRadioButton()
            lobjHost.Controls.AddRange(New Control() {lobjPanel, lobjGroup, lobjUser, lobjButton, lobjCheck, lobjRadio})
            Assert.True(lobjPanel.Font.Bold)
            Assert.Equal(Color.Maroon.ToArgb, lobjPanel.ForeColor.ToArgb)
            Assert.Equal(Color.Khaki.ToArgb, lobjGroup.BackColor.ToArgb)
            Assert.Equal(Color.Khaki.ToArgb, lobjUser.BackColor.ToArgb)
            Assert.True(lobjButton.Font.Bold)
            Assert.Equal(FontStyle.Regular, lobjCheck.Font.Style)
            Assert.Equal(Color.Maroon.ToArgb, lobjRadio.ForeColor.ToArgb)
            ' Changing the host's BackColor after the controls were added reaches the group box
            ' and the check box too.
            lobjHost.BackColor = Color.Azure
            Assert.Equal(Color.Azure.ToArgb, lobjGroup.BackColor.ToArgb)
            Assert.Equal(Color.Azure.ToArgb, lobjCheck.BackColor.ToArgb)
            ' The button's back colour is captured so the test can show that a direct set to Red
            ' is ignored.
            Dim lobjButtonBack As Color = lobjButton.BackColor
            lobjButton.BackColor = Color.Red
            Assert.Equal(lobjButtonBack.ToArgb, lobjButton.BackColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub MessageLogRestartsWithTheRecentLinesWhenFull()
        Using lobjLog As New MyRichTextBox() With {.MaxLineCount = 25}
            For lintLine As Integer = 1 To 27
                lobjLog.AddLineToRichTextBox("line " & lintLine & vbNewLine)
            Next
            Assert.StartsWith("ALL THE PREVIOUS MESSAGES", lobjLog.Text)
            Assert.DoesNotContain("line 5" & vbLf, lobjLog.Text)
            Assert.Contains("line 26", lobjLog.Text)
            Assert.Contains("line 27", lobjLog.Text)
        End Using
    End Sub

End Class

Public Class SmartComboTests

    <Fact>
    Public Sub TypedTextPicksTheMatchingUserOrIsGivenBackAsTyped()
        Using lobjForm As New Form()
            Dim lobjCombo As New SmartCombo()
            lobjForm.Controls.Add(lobjCombo)
            Dim lobjUser As New Utilities.UserDetails() With {.UserId = "42", .LoginId = "ravi", .BackOfficeId = "BO42", .FirstName = "Ravi"}
            lobjCombo.Items.Add(New Utilities.UserDetails() With {.UserId = "7", .LoginId = "asha", .BackOfficeId = "BO7", .FirstName = "Asha"})
            lobjCombo.Items.Add(lobjUser)
            ' The user's ToString is padded with spaces and lower-cased. The match is still found,
            ' so it ignores surrounding spaces and case. The matching user is selected, and its
            ' login id and its user id (42 as a Long) are exposed.
            lobjCombo.Text = "  " & lobjUser.ToString().ToLower() & " "
            Assert.Equal("ravi", lobjCombo.MySubUserLoginIdValue)
            Assert.Same(lobjUser, lobjCombo.SelectedItem)
            Assert.Equal(42L, lobjCombo.MySubUserUserIdValue)
            lobjCombo.SelectedItem = Nothing
            ' With nothing selected, text that matches no user is returned as the back-office id,
            ' and the user id falls to 0.
            lobjCombo.Text = "B999"
            Assert.Equal("B999", lobjCombo.MySubUserBackOfficeIdValue)
            Assert.Equal(0L, lobjCombo.MySubUserUserIdValue)
        End Using
    End Sub

End Class
