' Each test runs a blocking MyMessage.Show call while a Windows Forms timer, whose ticks the
' dialog's own message loop keeps delivering, watches Application.OpenForms for the modal box.
' When the box appears, the timer stops, hands the form to a callback for inspection and clicks a
' button found by its text. FindButton and AllText walk the dialog's control tree to find that
' button and to gather the shown text for the asserts.
Imports CommonDialog

Public Class MyMessageTests

    ''' <summary>Runs pAction while a timer waits for the open message box, hands it to pOnShown
    ''' and clicks the button with the text pstrButton.</summary>
    Private Shared Function ShowAndPress(ByVal pAction As Func(Of CustomDialogResults), ByVal pstrButton As String, ByVal pOnShown As Action(Of Form)) As CustomDialogResults
        ' Polls every 100 ms; the first tick that finds a visible modal form stops the timer, so
        ' the button is clicked only once.
        Dim lobjTimer As New Timer() With {.Interval = 100}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lfrmOpen As Form In Application.OpenForms
                                           If lfrmOpen.Visible AndAlso lfrmOpen.Modal Then
                                               lobjTimer.Stop()
                                               pOnShown(lfrmOpen)
                                               FindButton(lfrmOpen, pstrButton).PerformClick()
                                               ' Returning here ends the search after the first
                                               ' modal form.
                                               Return
                                           End If
                                       Next
                                   End Sub
        lobjTimer.Start()
        Try
            Return pAction()
        Finally
            ' Disposed even when pAction throws, so no timer outlives the test.
            lobjTimer.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Depth-first search of the whole control tree; gives the first match, or Nothing when no
    ''' button has that text.
    ''' </summary>
    Private Shared Function FindButton(ByVal pobjParent As Control, ByVal pstrText As String) As Button
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is Button AndAlso lobjControl.Text = pstrText Then Return lobjControl
            Dim lbtnFound As Button = FindButton(lobjControl, pstrText)
            If lbtnFound IsNot Nothing Then Return lbtnFound
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Each visible control adds its text, a "|" and then its children's text; a visible panel with
    ''' no text holding a "Yes" button gives "|Yes|". Hidden controls and everything under them are
    ''' left out.
    ''' </summary>
    Private Shared Function AllText(ByVal pobjParent As Control) As String
        Dim lstrText As String = ""
        For Each lobjControl As Control In pobjParent.Controls
            If lobjControl.Visible Then lstrText &= lobjControl.Text & "|" & AllText(lobjControl)
        Next
        Return lstrText
    End Function

    <Fact>
    Public Sub QuestionShowsModalDialogAndReturnsPressedButton()
        Dim lstrShown As String = Nothing
        Dim lstrCaption As String = Nothing
        Dim lResult As CustomDialogResults = ShowAndPress(
            Function() MyMessage.Show("Do You Want Save Configuration?", "Trading", "Screen Config", CustomDialogButtons.cdbYesNo, CustomDialogIcons.cdiQuestion),
            "No",
            Sub(pfrmDialog)
                lstrCaption = pfrmDialog.Text
                lstrShown = AllText(pfrmDialog)
            End Sub)
        Assert.Equal(CustomDialogResults.No, lResult)
        Assert.Equal("Trading", lstrCaption)
        Assert.Contains("Do You Want Save Configuration?", lstrShown)
        Assert.Contains("Screen Config", lstrShown)
        ' "Yes" among the shown texts shows both buttons of cdbYesNo were drawn.
        Assert.Contains("Yes", lstrShown)
    End Sub

    <Fact>
    Public Sub ButtonsGivenAsNumberFourAskYesNoAndYesIsSix()
        ' As the local market watch copy asks before it overwrites: Show(text, "", 4) = 6.
        Dim lResult As CustomDialogResults = ShowAndPress(
            Function() MyMessage.Show("Market Watch With Same Id Is Present in Local DataBase Do you want to overwrite it", "", 4),
            "Yes",
            Sub(pfrmDialog) Return)
        ' Buttons and result are plain numbers here: 4 asks Yes/No, and pressing Yes gives 6.
        Assert.True(lResult = 6)
    End Sub

End Class
