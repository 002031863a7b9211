' Drives an order-entry panel for debt contracts: it changes which controls are shown and enabled
' by the contract's segment and standard, and it recalculates price, yield, value, volume, accrued
' interest and consideration as the user edits fields. The form-level field
' mobjDeptOrderEntry.DeptContract is the shared state. The symbol and ISIN handlers replace it by
' looking up a bond, and every calculation handler reads its FaceValue, Coupon, Segment, Standard,
' tick size and expiry. Most handlers do nothing until mblnLoadingComplete is set, so filling the
' controls at load does not start lookups or validation.
Imports Utilities

Partial Public Class frmDepmineLixtryPanel
    Inherits GUI.cmpForm

#Region "Member Variables"

#End Region

#Region " Helper Functions "
    ''' <summary>
    ''' Switches the good-till picker by retention type: good-till-date gets a calendar drop-down
    ''' with a day-month-year format, good-till-time gets a time format with an up/down spinner, and
    ''' any other value hides the panel.
    ''' </summary>
    Private Sub SetOrderRetention(ByVal pstrOrderRetention As String)
        If pstrOrderRetention = Constants.General.GOOD_TILL_DATE Then
            Me.pnlGoogTill.Visible = True
            Me.dtpGoodTillDate.Format = DateTimePickerFormat.Custom
            Me.dtpGoodTillDate.CustomFormat = "dd-MMM-yyyy"
            Me.dtpGoodTillDate.ShowUpDown = False
        ElseIf pstrOrderRetention = Constants.General.GOOD_TILL_TIME Then
            Me.pnlGoogTill.Visible = True
            Me.dtpGoodTillDate.Format = DateTimePickerFormat.Time
            ' The custom format is cleared here because the Time format ignores it anyway.
            Me.dtpGoodTillDate.CustomFormat = ""
            Me.dtpGoodTillDate.ShowUpDown = True

        Else
            Me.pnlGoogTill.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the entry mode by segment: "I" contracts are entered by value with a disclosed value,
    ''' and "R" contracts by volume with a disclosed quantity. Any other segment leaves the controls
    ''' as they are. DeptContract must already be set, because it is read without a null check.
    ''' </summary>
    Private Sub SetControlBasedOnSegment()
        If Me.mobjDeptOrderEntry.DeptContract.Segment = "I" Then
            Me.txtVolume.Enabled = False
            Me.txtValue.Enabled = True
            Me.pnlDisclosedQty.Visible = False
            Me.pnlDisclosedValue.Visible = True
            Me.txtValue.Focus()
        ElseIf Me.mobjDeptOrderEntry.DeptContract.Segment = "R" Then
            Me.txtVolume.Enabled = True
            Me.txtValue.Enabled = False
            Me.pnlDisclosedQty.Visible = True
            Me.pnlDisclosedValue.Visible = False
            Me.txtVolume.Focus()
        End If
    End Sub
#End Region

#Region "Form Events"
    ''' <summary>
    ''' OrderSent(True) is raised before the form is hidden, so listeners hear of the close while
    ''' the form still exists.
    ''' </summary>
    Private Sub frmDepthOrderEntryPanel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.SuspendLayout()
        'Close the handle of this form
        RaiseEvent OrderSent(True)

        Me.Hide()
        Me.ResumeLayout()
        ' Only a user close is cancelled, which keeps the hidden instance alive for reuse. Other
        ' close reasons, such as the MDI parent or the application closing, are allowed to destroy
        ' the form.
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
    End Sub

    Private Sub frmDepthOrderEntryPanel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' If Escape pressed then close order window, dont let the MDI close
        If e.KeyCode = Keys.Escape Then
            ' Close goes through the FormClosing handler above, so Escape only hides the panel.
            Me.Close()
        ElseIf e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Add AndAlso e.KeyCode <> Keys.Subtract Then
            ' Every key except Delete, Add and Subtract is passed on to the main MDI window's key
            ' handler, so its shortcuts still work while this panel has focus.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub


#End Region

#Region " Control Events "


    ''' <summary>
    ''' Lets Up/Down step the price by the contract tick size on key release. With Ctrl held the
    ''' step is four ticks. Back, Delete and the left/right arrows are ignored so that editing is
    ''' not disturbed. Any conversion error is swallowed, so non-numeric text just leaves the box
    ''' unchanged.
    ''' </summary>
    Private Sub txtPrice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyUp
        Try
            If e.KeyCode <> Keys.Back AndAlso e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Right AndAlso e.KeyCode <> Keys.Left Then

                Dim ldblMeTick As Double = 0, ldblPrice As Double = 0, lblnMeTick As Boolean = False

                Dim ptxtMe As TextBox = CType(sender, TextBox)
                Dim nStartPos As Integer = ptxtMe.SelectionStart

                ' An empty box or a lone "/" counts as a price of zero.
                If ptxtMe.Text.Trim().Length = 0 OrElse ptxtMe.Text.Trim() = "/" Then
                    ldblPrice = 0
                Else
                    ldblPrice = CDbl(ptxtMe.Text)
                End If

                If Not Me.mobjDeptOrderEntry Is Nothing AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    ' With no contract loaded the tick stays 0, and every step branch below is
                    ' skipped.
                    ldblMeTick = Convert.ToDouble(Me.mobjDeptOrderEntry.DeptContract.ActualTickSize)
                End If

                If ldblMeTick > 0 AndAlso e.KeyCode = Keys.Down Then
                    If e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey Then
                        ' When the price equals exactly one tick, Ctrl+Down leaves the text
                        ' unchanged. Otherwise it subtracts four ticks, for example 100.25 - 4 x
                        ' 0.05 = 100.05.
                        If ldblPrice <> ldblMeTick OrElse lblnMeTick Then
                            ptxtMe.Text = ldblPrice - (ldblMeTick * 4)
                        End If
                        ' A result below zero is clamped to "0". The Exit Sub then stops the
                        ' single-step block below from also running.
                        If Not lblnMeTick AndAlso CDbl(ptxtMe.Text.Trim()) < 0 Then
                            ptxtMe.Text = "0"
                        End If
                        Exit Sub
                    End If
                ElseIf ldblMeTick > 0 AndAlso e.KeyCode = Keys.Up Then
                    If e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey Then
                        ' For example, 100.25 + 4 x 0.05 = 100.45. The Double is assigned to Text
                        ' by implicit conversion.
                        ptxtMe.Text = ldblPrice + (ldblMeTick * 4)
                        Exit Sub
                    End If
                End If

                ' Without Ctrl, one tick is stepped: with a tick of 0.05, Up turns 100.25 into
                ' 100.3 and Down turns 0.03 into -0.02, which is then clamped to "0".
                If ldblMeTick > 0 AndAlso e.KeyCode = Keys.Down Then
                    ptxtMe.Text = ldblPrice - ldblMeTick
                    If CDbl(ptxtMe.Text.Trim()) < 0 Then
                        ptxtMe.Text = "0"
                    End If
                ElseIf ldblMeTick > 0 AndAlso e.KeyCode = Keys.Up Then
                    ptxtMe.Text = ldblPrice + ldblMeTick
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like the price stepping above, but the step is the contract's face value. With a face
    ''' value of 100000, Up turns 200000 into 300000 and Ctrl+Up turns it into 600000.
    ''' </summary>
    Private Sub txtValue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValue.KeyUp
        Try
            If e.KeyCode <> Keys.Back AndAlso e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Right AndAlso e.KeyCode <> Keys.Left Then

                Dim ldblFaceValue As Double = 0, ldblValue As Double = 0, lblnFaceValue As Boolean = False

                Dim ptxtMe As TextBox = CType(sender, TextBox)
                Dim nStartPos As Integer = ptxtMe.SelectionStart

                If ptxtMe.Text.Trim.Length = 0 OrElse ptxtMe.Text.Trim = "/" Then
                    ldblValue = 0
                Else
                    ldblValue = CDbl(ptxtMe.Text)
                End If

                If Not Me.mobjDeptOrderEntry Is Nothing AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    ldblFaceValue = Convert.ToDouble(Me.mobjDeptOrderEntry.DeptContract.FaceValue)
                End If

                If ldblFaceValue > 0 AndAlso e.KeyCode = Keys.Down Then
                    If e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey Then
                        If ldblValue <> ldblFaceValue OrElse lblnFaceValue Then
                            ptxtMe.Text = ldblValue - (ldblFaceValue * 4)
                        End If
                        If Not lblnFaceValue AndAlso CDbl(ptxtMe.Text.Trim) < 0 Then
                            ptxtMe.Text = "0"
                        End If
                        Exit Sub
                    End If
                ElseIf ldblFaceValue > 0 AndAlso e.KeyCode = Keys.Up Then
                    If e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey Then
                        ptxtMe.Text = ldblValue + (ldblFaceValue * 4)
                        Exit Sub
                    End If
                End If

                If ldblFaceValue > 0 AndAlso e.KeyCode = Keys.Down Then
                    ptxtMe.Text = ldblValue - ldblFaceValue
                    If CDbl(ptxtMe.Text.Trim) < 0 Then
                        ptxtMe.Text = "0"
                    End If
                ElseIf ldblFaceValue > 0 AndAlso e.KeyCode = Keys.Up Then
                    ptxtMe.Text = ldblValue + ldblFaceValue
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For institutional ("I") contracts, the volume is derived from the value as value / face
    ''' value. For example, 500000 with a face value of 100000 gives a volume of 5.
    ''' </summary>
    Private Sub txtValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.LostFocus
        If Me.mblnLoadingComplete AndAlso Not String.IsNullOrWhiteSpace(Me.txtValue.Text) Then
            If Me.mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                If CDec(Me.txtValue.Text) Mod Me.mobjDeptOrderEntry.DeptContract.FaceValue = 0 Then
                    Me.txtVolume.Text = Convert.ToInt32(CDec(Me.txtValue.Text) / Me.mobjDeptOrderEntry.DeptContract.FaceValue)
                Else
                    ' A value that is not a whole multiple is rejected: 250000 against 100000
                    ' leaves a remainder of 50000, so focus returns to the box, the box is reset
                    ' to "0" and a message is shown.
                    Me.txtValue.Focus()
                    Me.txtValue.Text = "0"
                    MessageBox_Show(Me, "Please specify a Value in multiples of Face Value i.e.(" & Me.mobjDeptOrderEntry.DeptContract.FaceValue & ")", gstrMyTitle, gstrMyTitle, MessageBoxIcon.Information)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the same multiple-of-face-value check on the disclosed value. Here the entry is not
    ''' reset; only the message is shown and focus is returned.
    ''' </summary>
    Private Sub txtDisclosedValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisclosedValue.LostFocus
        If Me.mblnLoadingComplete AndAlso Not String.IsNullOrWhiteSpace(Me.txtDisclosedValue.Text) Then
            If Me.mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                If CDec(Me.txtDisclosedValue.Text) Mod Me.mobjDeptOrderEntry.DeptContract.FaceValue <> 0 Then
                    MessageBox_Show(Me, "Please specify a Value in multiples of Face Value i.e.(" & Me.mobjDeptOrderEntry.DeptContract.FaceValue & ")", gstrMyTitle, gstrMyTitle, MessageBoxIcon.Information)
                    Me.txtDisclosedValue.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub txtPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.LostFocus
        If Not String.IsNullOrWhiteSpace(Me.txtPrice.Text) Then
            ' Rewrites the price with four decimals and digit grouping, for example "1234.5"
            ' becomes "1,234.5000".
            Me.txtPrice.Text = FormatNumber(Me.txtPrice.Text, 4, TriState.UseDefault, TriState.UseDefault, TriState.True)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this runs when the yield box loses focus. It converts the typed yield back
    ''' into a price. The maturity is the contract's LongExpiryDate counted as minutes from 1
    ''' January 1970.
    ''' </summary>
    Private Sub txtYield_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYield.LostFocus
        If Not String.IsNullOrWhiteSpace(Me.txtYield.Text) Then
            If Not Me.mobjDeptOrderEntry Is Nothing AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                Dim dteMaturityDate As New Date(1970, 1, 1)
                dteMaturityDate = dteMaturityDate.AddMinutes(Me.mobjDeptOrderEntry.DeptContract.LongExpiryDate)

                ' Days are counted from tomorrow to maturity. A zero result becomes 1, so the year
                ' fraction below is never zero.
                Dim lintDiffLastTrade_Maturity As Int32 = DateDiff(DateInterval.Day, Now.AddDays(1), dteMaturityDate, FirstDayOfWeek.Sunday)
                If lintDiffLastTrade_Maturity = 0 Then
                    lintDiffLastTrade_Maturity = 1
                End If

                Dim lngNumberOfYears As Decimal = lintDiffLastTrade_Maturity / 365
                If Me.mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                    Dim lngFaceValue As Decimal = Me.txtYield.Text * Me.mobjDeptOrderEntry.DeptContract.FaceValue / 100
                    ' Institutional price per 100: 100 x (coupon/100 + 1/n - y/200) / (1/n +
                    ' y/200), where n is years to maturity. For example, a coupon of 10, a yield
                    ' of 10 and n = 1 give 100 x 1.05 / 1.05 = 100.
                    Me.txtPrice.Text = (100 * ((Me.mobjDeptOrderEntry.DeptContract.Coupon / 100 + (1 / lngNumberOfYears)) - (CDec(Me.txtYield.Text) / 100 / 2))) / ((1 / lngNumberOfYears) + (CDec(Me.txtYield.Text) / 100 / 2))
                Else
                    Dim lngYieldIn100 As Decimal = (Me.txtYield.Text * 100) / Me.mobjDeptOrderEntry.DeptContract.FaceValue
                    ' Retail uses the same formula scaled by face value instead of 100, so the
                    ' price is per unit of face value.
                    Me.txtPrice.Text = (Me.mobjDeptOrderEntry.DeptContract.FaceValue * ((Me.mobjDeptOrderEntry.DeptContract.Coupon / 100 + (1 / lngNumberOfYears)) - (CDec(Me.txtYield.Text) / 100 / 2))) / ((1 / lngNumberOfYears) + (CDec(Me.txtYield.Text) / 100 / 2))
                End If
                Me.txtPrice.Text = FormatNumber(Me.txtPrice.Text, 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fires on every volume edit and also when the price box loses focus. It needs loading to be
    ''' complete and a non-empty price. It first recomputes accrued interest, value and
    ''' consideration, and then the yield.
    ''' </summary>
    Private Sub txtVolume_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.LostFocus, txtVolume.TextChanged
        If Me.mblnLoadingComplete AndAlso Not String.IsNullOrWhiteSpace(Me.txtPrice.Text) Then
            If Not String.IsNullOrWhiteSpace(Me.txtVolume.Text) AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                ' Accrued interest is the volume times the contract's per-unit accrued interest.
                Me.txtAccruedInterest.Text = CDec(Me.txtVolume.Text) * Me.mobjDeptOrderEntry.DeptContract.Accrued_Interest
                If Me.mobjDeptOrderEntry.DeptContract.Segment = "R" AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    Me.txtValue.Text = CDec(Me.txtVolume.Text) * Me.mobjDeptOrderEntry.DeptContract.FaceValue
                End If
                If Not String.IsNullOrWhiteSpace(Me.txtAccruedInterest.Text) Then
                    If Me.mobjDeptOrderEntry.DeptContract.Segment = "R" Then
                        ' Retail consideration is volume x price + accrued.
                        Me.txtConsideration.Text = (CDec(Me.txtVolume.Text) * CDec(Me.txtPrice.Text)) + CDec(Me.txtAccruedInterest.Text)
                    Else
                        ' Institutional prices are per 100 of face value, so consideration is face
                        ' value x price x volume / 100 + accrued. For example, a face value of
                        ' 100000, a price of 99.5 and a volume of 2 give 199000.
                        Me.txtConsideration.Text = (Convert.ToDouble(Me.mobjDeptOrderEntry.DeptContract.FaceValue * CDec(Me.txtPrice.Text)) * CDbl(Me.txtVolume.Text)) / 100 + Convert.ToDouble(CDec(Me.txtAccruedInterest.Text))
                    End If
                End If
            End If
            ' The yield part runs even when the volume is empty, because it depends only on the
            ' price and the contract.
            If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                Dim lngLastTraded_Yield As Decimal

                Dim dteMaturityDate As New Date(1970, 1, 1)
                dteMaturityDate = dteMaturityDate.AddMinutes(Me.mobjDeptOrderEntry.DeptContract.LongExpiryDate)

                Dim lintDiffLastTrade_Maturity As Int32 = DateDiff(DateInterval.Day, Now.AddDays(1), dteMaturityDate, FirstDayOfWeek.Sunday)
                If lintDiffLastTrade_Maturity = 0 Then
                    lintDiffLastTrade_Maturity = 1
                End If
                Dim lngNumberOfYears As Decimal
                ' The standard is compared exactly here, without the trimming and upper-casing
                ' used in the symbol handler.
                If Me.mobjDeptOrderEntry.DeptContract.Standard = "NS" Then
                    Me.txtYield.Text = 0
                ElseIf Me.mobjDeptOrderEntry.DeptContract.Standard = "S" Then
                    Dim dteMaturityDate_Standard As Date = Now
                    ' The cut-off date is today plus IP_Period months. If the period is blank or
                    ' not numeric, the cut-off stays at today.
                    If Me.mobjDeptOrderEntry.DeptContract.IP_Period <> "" Then
                        Try
                            dteMaturityDate_Standard = dteMaturityDate_Standard.AddMonths(CInt(Me.mobjDeptOrderEntry.DeptContract.IP_Period))
                        Catch ex As Exception
                        End Try
                    End If
                    Dim lngFaceValuePlusCoupon As Decimal = 100 + Me.mobjDeptOrderEntry.DeptContract.Coupon
                    ' If maturity falls before the cut-off, a simple yield is used: (100 + coupon
                    ' - P) x 365 x 100 / (P x days), with P being the price plus accrued interest,
                    ' expressed per 100.
                    If dteMaturityDate < dteMaturityDate_Standard Then
                        If Me.mobjDeptOrderEntry.DeptContract.Segment = "R" Then
                            lngLastTraded_Yield = ((CDec(Me.txtPrice.Text) + CDec(Me.txtAccruedInterest.Text)) * 100) / Me.mobjDeptOrderEntry.DeptContract.FaceValue
                        ElseIf Me.mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                            lngLastTraded_Yield = CDec(Me.txtPrice.Text) + ((CDec(Me.txtAccruedInterest.Text) * 100) / Me.mobjDeptOrderEntry.DeptContract.FaceValue)
                        End If
                        Me.txtYield.Text = ((lngFaceValuePlusCoupon - lngLastTraded_Yield) * 365 * 100) / (lngLastTraded_Yield * lintDiffLastTrade_Maturity)
                    Else
                        lngNumberOfYears = lintDiffLastTrade_Maturity / 365
                        If Me.mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                            lngLastTraded_Yield = Me.txtPrice.Text * Me.mobjDeptOrderEntry.DeptContract.FaceValue / 100
                            ' Otherwise an approximate yield to maturity is used: 100 x (annual
                            ' coupon + (FV - P)/n) / ((FV + P)/2). For institutional contracts, P
                            ' = price x FV / 100 converts the per-100 price into money terms.
                            Me.txtYield.Text = (100 * ((Me.mobjDeptOrderEntry.DeptContract.Coupon * Me.mobjDeptOrderEntry.DeptContract.FaceValue / 100 + ((Me.mobjDeptOrderEntry.DeptContract.FaceValue - lngLastTraded_Yield) / lngNumberOfYears))) / ((Me.mobjDeptOrderEntry.DeptContract.FaceValue + lngLastTraded_Yield) / 2))
                        ElseIf Me.mobjDeptOrderEntry.DeptContract.Segment = "R" Then
                            lngLastTraded_Yield = Me.txtPrice.Text * 100 / Me.mobjDeptOrderEntry.DeptContract.FaceValue
                            ' Example: FV 100, coupon 10, price 95 and n = 1 give 100 x (10 + 5) /
                            ' 97.5 = 15.3846.
                            Me.txtYield.Text = (100 * ((Me.mobjDeptOrderEntry.DeptContract.Coupon * Me.mobjDeptOrderEntry.DeptContract.FaceValue / 100 + ((Me.mobjDeptOrderEntry.DeptContract.FaceValue - CDec(Me.txtPrice.Text)) / lngNumberOfYears))) / ((Me.mobjDeptOrderEntry.DeptContract.FaceValue + CDec(Me.txtPrice.Text)) / 2))
                        End If
                        Me.txtYield.Text = FormatNumber(Me.txtYield.Text, 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    End If
                ElseIf Me.mobjDeptOrderEntry.DeptContract.Standard = "SS" Then
                    If Me.mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                        lngLastTraded_Yield = CDec(Me.txtPrice.Text)
                    ElseIf Me.mobjDeptOrderEntry.DeptContract.Segment = "R" Then
                        lngLastTraded_Yield = CDbl(Me.txtPrice.Text) * 100 / Convert.ToDouble(Me.mobjDeptOrderEntry.DeptContract.FaceValue)
                    End If

                    ' "SS" contracts use a discount yield on a per-100 price: (100 - P) x 365 x
                    ' 100 / (P x days). For example, P = 98 and 73 days give 73000 / 7154 ≈
                    ' 10.204.
                    Me.txtYield.Text = ((((100 - lngLastTraded_Yield) * 365) * 100)) / (lngLastTraded_Yield * lintDiffLastTrade_Maturity)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The retention layout is applied only after loading, so the initial combo fill does not
    ''' override the layout set at load.
    ''' </summary>
    Private Sub cboGoodTillCancel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGoodTillCancel.SelectedIndexChanged
        If Me.mblnLoadingComplete Then
            Me.SetOrderRetention(cboGoodTillCancel.Text)
        End If
    End Sub

    ''' <summary>
    ''' Looks up the bond for a typed symbol. The lookup is skipped only when the call stack
    ''' contains both "AddOrder" and "txtISIN_TextChanged". Setting txtISIN below can fire the ISIN
    ''' handler synchronously, which runs its own lookup unless the stack also contains "AddOrder".
    ''' </summary>
    Private Sub txtSymbol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged
        Dim objStack As New System.Diagnostics.StackTrace
        If Me.mblnLoadingComplete Then
            If Not objStack.ToString.Contains("AddOrder") OrElse Not objStack.ToString.Contains("txtISIN_TextChanged") Then
                ClearControlsOnSymbolChange()
                Dim objContractBase As BOND
                ' The market decides which bond list is searched: the debt-market id uses
                ' GetDeptBond, and any other market uses the T0 variant.
                If gobjUtilityEMS.GetMarketId(Me.cboMarket.Text) = Constants.General.SELRANEX_DEBT_VALUE Then
                    objContractBase = gobjUtilityScript.GetDeptBond(Me.txtSymbol.Text)
                Else
                    objContractBase = gobjUtilityScript.GetDeptBondT0(Me.txtSymbol.Text)
                End If
                If Not objContractBase Is Nothing Then
                    Me.txtISIN.Text = objContractBase.ISIN
                    Me.txtAccruedInterest.Text = objContractBase.Accrued_Interest
                    Me.txtFaceValue.Text = objContractBase.FaceValue
                    If objContractBase.Segment = "I" Then
                        Me.txtSegment.Text = "Institutional"
                    ElseIf objContractBase.Segment = "R" Then
                        Me.txtSegment.Text = "Retail"
                    End If
                    If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                        If Me.mobjDeptOrderEntry.DeptContract.Segment <> objContractBase.Segment Then
                            Me.RePopulateContolsOnChangeOfSegment()
                        End If
                    End If
                End If
                Dim lstrOldSegment As String
                If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    lstrOldSegment = Me.mobjDeptOrderEntry.DeptContract.Segment
                End If
                ' The looked-up bond replaces the current contract. A failed lookup sets it to
                ' Nothing, so the checks below are skipped.
                Me.mobjDeptOrderEntry.DeptContract = objContractBase
                If Not Me.mobjDeptOrderEntry Is Nothing AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    ' If there was no previous contract, lstrOldSegment stays Nothing, which
                    ' compares unequal to a non-empty segment. So the first selection also
                    ' repopulates the controls.
                    If Me.mobjDeptOrderEntry.DeptContract.Segment <> lstrOldSegment Then
                        Me.RePopulateContolsOnChangeOfSegment()
                    End If
                End If
            End If
            ' Runs whether or not the lookup ran. It sets the layout by the contract's standard:
            ' "NS" hides yield and accrued interest and labels the price as dirty; "S" shows both;
            ' "SS" shows the yield but zeroes and hides accrued interest.
            If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                If Me.mobjDeptOrderEntry.DeptContract.Standard.Trim.ToUpper = "NS" Then
                    Me.pnlYield.Visible = False
                    Me.pnlEstAccuredInterest.Visible = False
                    Me.txtYield.Text = 0
                    Me.txtAccruedInterest.Text = 0
                    Me.lblPrice.Text = "Dirty Prc."
                ElseIf Me.mobjDeptOrderEntry.DeptContract.Standard.Trim.ToUpper = "S" Then
                    Me.pnlYield.Visible = True
                    Me.pnlEstAccuredInterest.Visible = True
                    Me.lblPrice.Text = "Clean Prc."
                ElseIf Me.mobjDeptOrderEntry.DeptContract.Standard.Trim.ToUpper = "SS" Then
                    Me.pnlYield.Visible = True
                    Me.pnlEstAccuredInterest.Visible = False
                    Me.txtAccruedInterest.Text = 0
                    Me.lblPrice.Text = "Clean Prc."
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This is the ISIN counterpart of the symbol handler, with the same stack test applied the
    ''' other way round. It fills the symbol, accrued interest, face value and segment text from the
    ''' bond found by ISIN. Unlike the symbol handler, it does not reapply the layout by standard.
    ''' </summary>
    Private Sub txtISIN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtISIN.TextChanged
        Dim objStack As New System.Diagnostics.StackTrace
        If Me.mblnLoadingComplete Then
            If Not objStack.ToString.Contains("AddOrder") OrElse Not objStack.ToString.Contains("txtSymbol_TextChanged") Then
                ClearControlsOnSymbolChange()
                Dim objContractBase As BOND
                If gobjUtilityEMS.GetMarketId(Me.cboMarket.Text) = Constants.General.SELRANEX_DEBT_VALUE Then
                    objContractBase = gobjUtilityScript.GetDeptBondOnISIN(Me.txtISIN.Text)
                Else
                    objContractBase = gobjUtilityScript.GetDeptBondT0OnISIN(Me.txtISIN.Text)
                End If
                If Not objContractBase Is Nothing Then
                    Me.txtSymbol.Text = objContractBase.Symbol
                    Me.txtAccruedInterest.Text = objContractBase.Accrued_Interest
                    Me.txtFaceValue.Text = objContractBase.FaceValue
                    If objContractBase.Segment = "I" Then
                        Me.txtSegment.Text = "Institutional"
                    ElseIf objContractBase.Segment = "R" Then
                        Me.txtSegment.Text = "Retail"
                    End If
                End If
                Dim lstrOldSegment As String
                If Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    lstrOldSegment = Me.mobjDeptOrderEntry.DeptContract.Segment
                End If
                ' As in the symbol handler, a failed lookup clears the current contract. A segment
                ' change, or a first contract, triggers a repopulation of the controls.
                Me.mobjDeptOrderEntry.DeptContract = objContractBase
                If Not Me.mobjDeptOrderEntry Is Nothing AndAlso Not Me.mobjDeptOrderEntry.DeptContract Is Nothing Then
                    If Me.mobjDeptOrderEntry.DeptContract.Segment <> lstrOldSegment Then
                        Me.RePopulateContolsOnChangeOfSegment()
                    End If
                End If
            End If
        End If
    End Sub
#End Region

End Class
