Imports GUI
Imports CommonDialog

''' <summary>
''' Asks how much of a carried-forward position to square off: a whole quantity from 1 to the
''' position's size (the sign of the position given is ignored). OK raises QtySelected with it.
''' </summary>
Public Class frmPartialSquareOffQtyForm

    Public Event QtySelected(ByVal pintQty As Int32)

    Private ReadOnly mintMaxQty As Integer

    Public Sub New(ByVal pintPositionQty As Integer)
        MyBase.New()
        InitializeComponent()
        mintMaxQty = Math.Abs(pintPositionQty)
        txtPositionQty.Text = CStr(mintMaxQty)
        txtPositionQty.ReadOnly = True
        txtQty.Text = CStr(mintMaxQty)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim lintQty As Integer
        If Not Integer.TryParse(txtQty.Text.Trim, lintQty) OrElse lintQty < 1 OrElse lintQty > mintMaxQty Then
            MyMessage.Show("Quantity must be a whole number from 1 to " & mintMaxQty & ".", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtQty.SelectAll()
            txtQty.Focus()
            Exit Sub
        End If
        RaiseEvent QtySelected(lintQty)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
