Imports GUI
Imports CommonDialog

''' <summary>
''' Asks why institutional trades are rejected. OK raises Reason with the chosen reason's id
''' (1 for the first in the list); closing without a choice raises nothing.
''' </summary>
Public Class frmInstitutionalReason

    Public Event Reason(ByVal pintReason As Integer)

    Private Shared ReadOnly mstrReasons() As String = {"Wrong client", "Wrong scrip", "Wrong quantity", "Wrong price", "Not confirmed by the custodian", "Other"}

    Private Sub frmInstitutionalReason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboReason.Items.Clear()
        cboReason.Items.AddRange(mstrReasons)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If cboReason.SelectedIndex < 0 Then
            MyMessage.Show("Please select the reason.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        RaiseEvent Reason(cboReason.SelectedIndex + 1)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
