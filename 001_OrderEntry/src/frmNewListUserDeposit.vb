''' <summary>
''' The deposit list of the New User Deposit menu: frmListUserDeposit opening frmNewUserDeposit to add
''' or edit a deposit; frmNewUserDeposit hands the back office id back and calls RefreshMe on closing.
''' </summary>
Public Class frmNewListUserDeposit
    Inherits frmListUserDeposit

    Public Sub New()
        MyBase.New()
        Me.Name = "frmNewListUserDeposit"
    End Sub

    Protected Overrides Function NewDepositForm(ByVal plngId As Long) As Form
        Dim lobjDeposit As New frmNewUserDeposit
        lobjDeposit.Id = plngId
        lobjDeposit.BackOfficeId = BackOfficeId
        lobjDeposit.ListUserDepositForm = Me
        Return lobjDeposit
    End Function

End Class
