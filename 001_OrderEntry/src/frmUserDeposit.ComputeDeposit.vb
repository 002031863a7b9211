' Recomputes per-row deposit figures on a deposit form as the user edits it, and filters
' keystrokes for its numeric boxes. Two parallel handlers cover two sets of row-indexed control
' arrays, one named with User and one without. Each reads the row index from the suffix after the
' underscore in the sender's name and then works only on that row's controls. Both return early
' unless the form-level flag mblnComputeDeposits is set. Within a row, the ad hoc box is enabled
' by its two checkboxes and the actual amount ticks the delete box. Two outputs are then derived:
' the MTM effective amount from the MTM factor and the deposit amount from the multiplication
' factor, each optionally including the ad hoc amount.
Imports tom = Constants
Imports System.Windows.Forms
Imports GUI
Imports Utilities
Imports LoginBackOfficeIdControl.LoginBackOfficeIdClass

Partial Public Class frmUserDeposit

    Inherits GUI.cmpForm

    'Others

#Region "Enums"
    ''' <summary>
    ''' Explicit codes run from NONE at -1 through ALL at 7, so USER is the zero value and is what
    ''' an unassigned DEPOSIT_LEVEL variable holds, not NONE.
    ''' </summary>
    Public Enum DEPOSIT_LEVEL
        NONE = -1
        USER = 0
        CATEGORY = 1
        EXCHANGE = 2
        EXCHANGE_MARKET = 3
        EXCHANGE_PRODUCT = 4
        MARKET = 5
        PRODUCT = 6
        ALL = 7
    End Enum
    ''' <summary>
    ''' Implicit values 0 to 3 follow declaration order, so CATEGORY is the default value.
    ''' </summary>
    Public Enum DEPOSIT_KEY
        CATEGORY
        EXCHANGE
        MARKET
        PRODUCT
    End Enum

#End Region

#Region "Events"
    Public Delegate Sub ConsurnedUserEventHandler(ByVal pstrLoginId As String)

#End Region

#Region "Private Sub"

    ''' <summary>
    ''' KeyPress filter for unsigned decimal boxes that lets through digits, Backspace (char code 8)
    ''' and a first decimal point, and turns Enter into a move to the next control in tab order.
    ''' Pasted text does not raise KeyPress, so it bypasses this filter.
    ''' </summary>
    Private Sub TextBox_Decimal_KeyPress_withoutMinusSign(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim lTextBox As TextBox
        lTextBox = CType(sender, TextBox)

        ' Everything that is not a digit or Backspace is suppressed first, and the checks below
        ' then re-allow specific characters by resetting Handled.
        If Not Char.IsDigit(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then
            e.Handled = True
        End If

        ' A point is accepted only while the box has none yet, so "1.5" can be typed but a second
        ' point is dropped. The test looks at the whole text, not the selection.
        If e.KeyChar = "." And lTextBox.Text.IndexOf(".") = -1 Then
            e.Handled = False
        End If

        ' Enter was already suppressed above as a non-digit, so it only moves focus forward and
        ' never reaches the box.
        If e.KeyChar = Chr(Keys.Enter) Then
            Me.GetNextControl(lTextBox, True).Focus()
        End If

    End Sub
    ''' <summary>
    ''' Applies the same filter as the unsigned version and also accepts a minus sign when the caret
    ''' is at the start of the text.
    ''' </summary>
    Private Sub TextBox_Decimal_KeyPress_withMinusSign(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim lTextBox As TextBox
        lTextBox = CType(sender, TextBox)

        If Not Char.IsDigit(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then
            e.Handled = True
        End If

        If e.KeyChar = "." And lTextBox.Text.IndexOf(".") = -1 Then
            e.Handled = False
        End If

        ' SelectionStart = 0 admits the sign only as the first character, so "-2.5" can be typed
        ' but "2-5" cannot.
        If e.KeyChar = "-" And lTextBox.SelectionStart = 0 Then
            e.Handled = False
        End If

        If e.KeyChar = Chr(Keys.Enter) Then
            Me.GetNextControl(lTextBox, True).Focus()
        End If


    End Sub

    ''' <summary>
    ''' Recalculates one row of the User control arrays after a checkbox change or a text box key
    ''' event. Both outputs are written only when the actual deposit amount parses as a Decimal, so
    ''' an empty actual amount leaves them unchanged. Results go through Math.Round to two places,
    ''' which uses banker's rounding (0.125 becomes 0.12), and are converted to text implicitly, so
    ''' 600.0 shows as "600".
    ''' </summary>
    Private Sub ComputeUserDepositAmount(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strControlName As String
        Dim dblUserDepositAmount As Double
        Dim dblUserEffAmount As Double
        Dim dblUserActDepositAmount As Double
        Dim intIndex As Integer

        strControlName = ""
        dblUserDepositAmount = 0
        dblUserEffAmount = 0
        dblUserActDepositAmount = 0

        ' While the flag is off, the handler returns before touching any control, so text and
        ' checkbox changes leave every row's computed boxes as they are.
        If Not mblnComputeDeposits Then Exit Sub

        ' A sender whose full type name matches neither constant leaves the name empty, and the
        ' index conversion below then fails on the empty string.
        If sender.GetType.FullName = tom.General.TYPE_CHECK_BOX Then
            strControlName = CType(sender, GUI.cmpCheckbox).Name
        ElseIf sender.GetType.FullName = tom.General.TYPE_TEXT_BOX Then
            strControlName = CType(sender, GUI.cmpTextbox).Name
        Else
            'do nothing
        End If

        If strControlName.StartsWith("txt") AndAlso e IsNot Nothing Then
            ' For a "txt" sender, e must be KeyEventArgs, so text boxes must be wired to a key
            ' event; Nothing recomputes the row with no key. Checkbox senders pass plain EventArgs
            ' and skip this cast. Releasing Backspace does not recompute.
            If CType(e, System.Windows.Forms.KeyEventArgs).KeyValue = Keys.Back Then Exit Sub
        End If

        ' Precondition: each wired control's name ends in an underscore and the row number, so a
        ' name such as "txtUserMTMFactor_3" gives row 3. Convert.ToInt16 throws if the suffix is
        ' not a number.
        intIndex = Convert.ToInt16(strControlName.Substring(strControlName.IndexOf("_") + 1))

        ' The ad hoc box is editable only while either ad hoc checkbox is ticked. Unticking both
        ' empties it, so the formulas below fall back to the actual amount alone.
        If mchkUserAddAdhoc(intIndex).Checked Or mchkUserAddAdhocToMTM(intIndex).Checked Then
            mtxtUserAdhocDeposit(intIndex).Enabled = True
        Else
            mtxtUserAdhocDeposit(intIndex).Text = ""
            mtxtUserAdhocDeposit(intIndex).Enabled = False
        End If

        ' A lone minus sign is a partial entry allowed by the signed key filter. Exiting here
        ' leaves the computed boxes untouched and keeps the unguarded Double conversion of the ad
        ' hoc text from failing on it.
        If mtxtUserActualDepositAmount(intIndex).Text.Trim = "-" Or _
        mtxtUserMTMFactor(intIndex).Text.Trim = "-" Or _
        mtxtUserAdhocDeposit(intIndex).Text.Trim = "-" Or _
        mtxtUserMultiplicationFactor(intIndex).Text.Trim = "-" Or _
        mtxtUserMTMEffAmt(intIndex).Text.Trim = "-" Then
            Exit Sub
        End If

        ' Makes the same early exit for a lone decimal point typed before any digit.
        If mtxtUserActualDepositAmount(intIndex).Text.Trim = "." Or _
        mtxtUserMTMFactor(intIndex).Text.Trim = "." Or _
        mtxtUserAdhocDeposit(intIndex).Text.Trim = "." Or _
        mtxtUserMultiplicationFactor(intIndex).Text.Trim = "." Or _
        mtxtUserMTMEffAmt(intIndex).Text.Trim = "." Then
            Exit Sub
        End If

        ' Decimal.TryParse fails on empty text, so this block runs only for a non-empty parsable
        ' amount. It loads the amount used by both formulas and ticks the row's delete checkbox.
        ' Unparsable or empty input leaves the amount at 0 and the checkbox unchanged.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intIndex).Text.Trim, 0) Then

            If mtxtUserActualDepositAmount(intIndex).Text.Trim = "" Then
                dblUserActDepositAmount = 0
            Else
                dblUserActDepositAmount = CType(mtxtUserActualDepositAmount(intIndex).Text.Trim, Double)
            End If

            If Not mtxtUserActualDepositAmount(intIndex).Text.Trim = "" Then
                mchkUserDelete(intIndex).Checked = True
            Else
                mchkUserDelete(intIndex).Checked = False
            End If

        End If

        ' Needs both the actual amount and the MTM factor to parse. For example, actual 1000, ad
        ' hoc 200 and factor 0.5 give (1000 + 200) * 0.5 = 600 when ad hoc-to-MTM is ticked, and
        ' 1000 * 0.5 = 500 otherwise.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intIndex).Text.Trim, 0) And Decimal.TryParse(mtxtUserMTMFactor(intIndex).Text.Trim, 0) Then
            If mchkUserAddAdhocToMTM(intIndex).Checked And Not mtxtUserAdhocDeposit(intIndex).Text.Trim = "" Then
                If Not mtxtUserMTMFactor(intIndex).Text = "" Then
                    ' The box is emptied and then refilled with the new product, so the previous
                    ' effective amount never stays beside a new factor.
                    mtxtUserMTMEffAmt(intIndex).Text = ""
                    dblUserEffAmount = (dblUserActDepositAmount + CType(mtxtUserAdhocDeposit(intIndex).Text, Double)) * CType(mtxtUserMTMFactor(intIndex).Text, Double)
                    mtxtUserMTMEffAmt(intIndex).Text = Math.Round(dblUserEffAmount, 2)
                End If
            Else
                If Not mtxtUserMTMFactor(intIndex).Text = "" Then
                    mtxtUserMTMEffAmt(intIndex).Text = ""
                    dblUserEffAmount = CType(mtxtUserMTMFactor(intIndex).Text, Double) * dblUserActDepositAmount
                    mtxtUserMTMEffAmt(intIndex).Text = Math.Round(dblUserEffAmount, 2)
                End If
            End If
        End If

        ' The deposit amount follows the same pattern with the multiplication factor and the other
        ' ad hoc checkbox. Actual 1000, ad hoc 200 and factor 1.25 give 1500 with the ad hoc
        ' amount included and 1250 without it.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intIndex).Text.Trim, 0) And Decimal.TryParse(mtxtUserMultiplicationFactor(intIndex).Text.Trim, 0) Then
            If mchkUserAddAdhoc(intIndex).Checked And Not mtxtUserAdhocDeposit(intIndex).Text.Trim = "" Then
                If Not mtxtUserMultiplicationFactor(intIndex).Text = "" Then
                    mtxtUserDepositAmount(intIndex).Text = ""
                    dblUserDepositAmount = (dblUserActDepositAmount + CType(mtxtUserAdhocDeposit(intIndex).Text.Trim, Double)) * CType(mtxtUserMultiplicationFactor(intIndex).Text, Double)
                    mtxtUserDepositAmount(intIndex).Text = Math.Round(dblUserDepositAmount, 2)
                End If
            Else
                If Not mtxtUserMultiplicationFactor(intIndex).Text = "" Then
                    mtxtUserDepositAmount(intIndex).Text = ""
                    dblUserDepositAmount = CType(mtxtUserMultiplicationFactor(intIndex).Text, Double) * dblUserActDepositAmount
                    mtxtUserDepositAmount(intIndex).Text = Math.Round(dblUserDepositAmount, 2)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Empties the row's MTM factor in the arrays without User whenever its MTM effective amount
    ''' holds text. With the factor empty, the MTM block of ComputeDepositAmount no longer parses
    ''' both inputs, so it leaves a typed effective amount alone. The sender must be a cmpTextbox,
    ''' or the cast throws.
    ''' </summary>
    Private Sub ClearMTMFactor(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim intIndex As Integer
        Dim strControlName As String

        strControlName = CType(sender, GUI.cmpTextbox).Name
        intIndex = Convert.ToInt16(strControlName.Substring(strControlName.IndexOf("_") + 1))

        If Not mtxtMTMEffAmt(intIndex).Text.Trim = "" Then
            mtxtMTMFactor(intIndex).Text = ""
        End If

    End Sub

    Private Sub VerifyAddEntryStS(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strControlName As String
        Dim intIndex As Integer

        strControlName = ""
        If sender.GetType.FullName = tom.General.TYPE_CHECK_BOX Then
            strControlName = CType(sender, GUI.cmpCheckbox).Name
        End If

        If strControlName.Contains("chkDelete") Then
            intIndex = Convert.ToInt16(strControlName.Substring(strControlName.IndexOf("_") + 1))
            If Not mchkDelete(intIndex).Checked And Not mtxtActualDepositAmount(intIndex).Text.Trim = "" Then
            End If
        End If

    End Sub

    ''' <summary>
    ''' Performs the same recalculation as ComputeUserDepositAmount on the arrays without User in
    ''' their names, with the same flag gate, index rule, partial-entry exits and Backspace key
    ''' test.
    ''' </summary>
    Private Sub ComputeDepositAmount(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strControlName As String
        Dim intIndex As Integer
        Dim dblDepositAmount As Double
        Dim dblEffAmount As Double
        Dim dblActDepositAmount As Double

        strControlName = ""
        If Not mblnComputeDeposits Then Exit Sub

        If sender.GetType.FullName = tom.General.TYPE_CHECK_BOX Then
            strControlName = CType(sender, GUI.cmpCheckbox).Name
        ElseIf sender.GetType.FullName = tom.General.TYPE_TEXT_BOX Then
            strControlName = CType(sender, GUI.cmpTextbox).Name
        Else
            'do nothing
        End If

        If strControlName.StartsWith("txt") AndAlso e IsNot Nothing Then
            If CType(e, System.Windows.Forms.KeyEventArgs).KeyValue = Keys.Back Then Exit Sub
        End If


        intIndex = Convert.ToInt16(strControlName.Substring(strControlName.IndexOf("_") + 1))   'Extract index from name of control
        dblEffAmount = 0
        dblDepositAmount = 0
        dblActDepositAmount = 0

        If mchkAddAdhoc(intIndex).Checked Or mchkAddAdhocToMTM(intIndex).Checked Then
            mtxtAdhocDeposit(intIndex).Enabled = True
        Else
            mtxtAdhocDeposit(intIndex).Text = ""
            mtxtAdhocDeposit(intIndex).Enabled = False
        End If

        If mtxtActualDepositAmount(intIndex).Text.Trim = "-" Or _
           mtxtMTMFactor(intIndex).Text.Trim = "-" Or _
           mtxtAdhocDeposit(intIndex).Text.Trim = "-" Or _
           mtxtMultiplicationFactor(intIndex).Text.Trim = "-" Or _
           mtxtMTMEffAmt(intIndex).Text.Trim = "-" Then
            Exit Sub
        End If

        If mtxtActualDepositAmount(intIndex).Text.Trim = "." Or _
           mtxtMTMFactor(intIndex).Text.Trim = "." Or _
           mtxtAdhocDeposit(intIndex).Text.Trim = "." Or _
           mtxtMultiplicationFactor(intIndex).Text.Trim = "." Or _
           mtxtMTMEffAmt(intIndex).Text.Trim = "." Then
            Exit Sub
        End If

        ' As in the User version, only a non-empty parsable actual amount sets the value used
        ' below and ticks the row's delete checkbox.
        If Decimal.TryParse(mtxtActualDepositAmount(intIndex).Text.Trim, 0) Then

            If mtxtActualDepositAmount(intIndex).Text.Trim = "" Then
                dblActDepositAmount = 0
            Else
                dblActDepositAmount = CType(mtxtActualDepositAmount(intIndex).Text.Trim, Double)
            End If

            If Not mtxtActualDepositAmount(intIndex).Text.Trim = "" Then
                mchkDelete(intIndex).Checked = True
            Else
                mchkDelete(intIndex).Checked = False
            End If

        End If

        If Decimal.TryParse(mtxtActualDepositAmount(intIndex).Text.Trim, 0) And Decimal.TryParse(mtxtMTMFactor(intIndex).Text.Trim, 0) Then
            ' The MTM branch is keyed to the ad hoc-to-MTM checkbox, independently of the checkbox
            ' that drives the deposit amount, so a row can include the ad hoc value in one output
            ' and not in the other.
            If mchkAddAdhocToMTM(intIndex).Checked And Not mtxtAdhocDeposit(intIndex).Text.Trim = "" Then
                If Not mtxtMTMFactor(intIndex).Text = "" Or Not mtxtMTMFactor(intIndex).Text = "0" Or Not mtxtMTMFactor(intIndex).Text = "-1" Then
                    mtxtMTMEffAmt(intIndex).Text = ""
                    dblEffAmount = (dblActDepositAmount + CType(mtxtAdhocDeposit(intIndex).Text, Double)) * CType(mtxtMTMFactor(intIndex).Text, Double)
                    mtxtMTMEffAmt(intIndex).Text = Math.Round(dblEffAmount, 2)
                End If
            Else
                If Not mtxtMTMFactor(intIndex).Text = "" Or Not mtxtMTMFactor(intIndex).Text = "0" Or Not mtxtMTMFactor(intIndex).Text = "-1" Then
                    mtxtMTMEffAmt(intIndex).Text = ""
                    dblEffAmount = CType(mtxtMTMFactor(intIndex).Text, Double) * dblActDepositAmount
                    mtxtMTMEffAmt(intIndex).Text = Math.Round(dblEffAmount, 2)
                End If
            End If
        End If

        ' The deposit amount includes the ad hoc value only when Add Adhoc is ticked and the ad
        ' hoc box has text. Otherwise it is the multiplication factor times the actual amount, for
        ' example 2 * 750 = 1500.
        If Decimal.TryParse(mtxtActualDepositAmount(intIndex).Text.Trim, 0) And Decimal.TryParse(mtxtMultiplicationFactor(intIndex).Text.Trim, 0) Then
            If mchkAddAdhoc(intIndex).Checked And Not mtxtAdhocDeposit(intIndex).Text.Trim = "" Then
                If Not mtxtMultiplicationFactor(intIndex).Text = "" And Not mtxtAdhocDeposit(intIndex).Text.Trim = "" Then
                    mtxtDepositAmount(intIndex).Text = ""
                    dblDepositAmount = (dblActDepositAmount + CType(mtxtAdhocDeposit(intIndex).Text.Trim, Double)) * CType(mtxtMultiplicationFactor(intIndex).Text, Double)
                    mtxtDepositAmount(intIndex).Text = Math.Round(dblDepositAmount, 2)
                End If
            Else
                If Not mtxtMultiplicationFactor(intIndex).Text.Trim = "" Then
                    mtxtDepositAmount(intIndex).Text = ""
                    dblDepositAmount = CType(mtxtMultiplicationFactor(intIndex).Text, Double) * dblActDepositAmount
                    mtxtDepositAmount(intIndex).Text = Math.Round(dblDepositAmount, 2)
                End If
            End If
        End If

    End Sub

#End Region

End Class
