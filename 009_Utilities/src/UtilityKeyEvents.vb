' Attaches keystroke filters to a form's text boxes by walking its control tree, and supplies
' those filters. The mapper hooks a '~'/'|' blocker on each text box, adds the decimal filter
' where the Tag names an amount, percentage or numeric field, and descends into panels, group
' boxes, tab controls and tab pages. The filters cooperate through e.Handled: each numeric filter
' returns at once if an earlier handler has rejected the key, so the blocker must be attached
' first.
Option Explicit On
Option Infer On
Imports System.Windows.Forms

<Serializable()> Public Class UtilityKeyEvents

    Public Shared Function MapSpecialKeyPressEvent(ByRef pobjControls As Windows.Forms.Control.ControlCollection) As Boolean
        For Each objControl As Windows.Forms.Control In pobjControls
            ' Only an exact runtime type name matches, so a class derived from TextBox is skipped.
            ' Handlers are never removed, so calling this again on the same controls attaches each
            ' one twice.
            If objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                AddHandler objControl.KeyPress, AddressOf TextBox_SpecialCustom_KeyPress
                If objControl.Tag IsNot Nothing Then
                    If (objControl.Tag.ToUpper = Constants.General.AMOUNT_TAG.ToUpper) Or _
                       (objControl.Tag.ToUpper = Constants.General.PERCENTAGE_TAG.ToUpper) Or _
                       (objControl.Tag.ToUpper = Constants.General.NUMERIC_TAG.ToUpper) Then
                        ' The Tag comparison ignores case. For '~' the earlier handler has already
                        ' set Handled, so this one exits at once.
                        AddHandler objControl.KeyPress, AddressOf TextBox_Numeric_KeyPress
                    End If
                End If
            End If
            If objControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                MapSpecialKeyPressEvent(objControl.Controls)
            End If
            If objControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                MapSpecialKeyPressEvent(objControl.Controls)
            End If
            If objControl.GetType.ToString = Constants.General.TYPE_TAB_CONTROL Then
                ' Recurses per page, since the tab pages hold the child controls.
                Dim objTabControl As Windows.Forms.TabControl = CType(objControl, Windows.Forms.TabControl)
                For Each tpCtrl As Windows.Forms.TabPage In objTabControl.TabPages
                    MapSpecialKeyPressEvent(tpCtrl.Controls)
                Next
            End If
            If objControl.GetType.ToString = Constants.General.TYPE_TAB_PAGE Then
                MapSpecialKeyPressEvent(objControl.Controls)
            End If
        Next
        Return True
    End Function

    Public Shared Sub TextBox_SpecialCustom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Setting Handled keeps these two characters out of the text box; all other keys pass.
        If ((e.KeyChar = "~"c) Or (e.KeyChar = "|"c)) Then
            e.Handled = True
        End If
    End Sub

    Public Shared Sub TextBox_Numeric_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Rejects by default; only digits, '.', backspace, tab and '/' reach the reset to False
        ' below.
        If e.Handled Then
            Exit Sub
        Else
            e.Handled = True
        End If 'handles the event, so we don't need the key press to pass to the text box
        'numbers 0 - 9
        If (Not IsNumeric(e.KeyChar)) Then
            'unless we specified it, pass yes, forwards slash
            If e.KeyChar = "." Or e.KeyChar = ChrW(Keys.Back) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = "/" Then

            Else
                Exit Sub
            End If
        End If
        e.Handled = False
        If e.KeyChar = "." Then
            ' Allows one decimal point: with text "12.5", InStr returns 3, so another '.' is
            ' refused. The whole text is checked, so typing '.' over a selected point is refused
            ' too.
            If InStr(DirectCast(sender, System.Windows.Forms.TextBox).Text, ".") > 0 Then
                e.Handled = True
            End If
        End If
    End Sub

    Public Shared Sub TextBox_Numeric_KeyPress_ForQty(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Works like the decimal filter but without '.', so only digits, backspace, tab and '/'
        ' pass.
        If e.Handled Then
            Exit Sub
        Else
            e.Handled = True
        End If 'handles the event, so we don't need the key press to pass to the text box
        'numbers 0 - 9
        If (Not IsNumeric(e.KeyChar)) Then
            'unless we specified it, pass yes, forwards slash
            If e.KeyChar = ChrW(Keys.Back) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = "/" Then
            Else
                Exit Sub
            End If
        End If
        e.Handled = False
    End Sub

    Public Shared Sub TextBox_Numeric_KeyPress_withMinusPlusSign(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.Handled Then
            Exit Sub
        Else
            e.Handled = True
        End If 'handles the event, so we don't need the key press to pass to the text box
        'numbers 0 - 9
        If (Not IsNumeric(e.KeyChar)) Then
            'unless we specified it, pass yes, forwards slash
            If e.KeyChar = "." Or e.KeyChar = ChrW(Keys.Back) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = "/" Or e.KeyChar = "-" Then
            Else
                Exit Sub
            End If
        End If
        e.Handled = False
        If e.KeyChar = "." Then
            If InStr(DirectCast(sender, System.Windows.Forms.TextBox).Text, ".") > 0 Then
                e.Handled = True
            End If
        End If
        If e.KeyChar = "-" Then
            ' Allows one '-' anywhere; its position is not checked, so "5-" can be typed.
            If InStr(DirectCast(sender, System.Windows.Forms.TextBox).Text, "-") > 0 Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
