<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepoOrderEntry
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblBuySell = New GUI.cmpLabel(Me.components)
        Me.cboBuySell = New GUI.cmpCombobox(Me.components)
        Me.lblAmount = New GUI.cmpLabel(Me.components)
        Me.txtAmount = New GUI.cmpTextbox(Me.components)
        Me.lblRate = New GUI.cmpLabel(Me.components)
        Me.txtRate = New GUI.cmpTextbox(Me.components)
        Me.lblClient = New GUI.cmpLabel(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.lblCustodian = New GUI.cmpLabel(Me.components)
        Me.txtCustodian = New GUI.cmpTextbox(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.ctlRepoContract = New ContractSelector.REPOContractSelector()
        Me.SuspendLayout()
        '
        'ctlRepoContract
        '
        Me.ctlRepoContract.Location = New System.Drawing.Point(6, 6)
        Me.ctlRepoContract.Name = "ctlRepoContract"
        Me.ctlRepoContract.Size = New System.Drawing.Size(715, 27)
        Me.ctlRepoContract.TabIndex = 20
        '
        'lblBuySell
        '
        Me.lblBuySell.Location = New System.Drawing.Point(10, 49)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(120, 16)
        Me.lblBuySell.Text = "Buy / Sell"
        '
        'cboBuySell
        '
        Me.cboBuySell.Location = New System.Drawing.Point(136, 46)
        Me.cboBuySell.Name = "cboBuySell"
        Me.cboBuySell.Size = New System.Drawing.Size(584, 21)
        Me.cboBuySell.TabIndex = 0
        Me.cboBuySell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblAmount
        '
        Me.lblAmount.Location = New System.Drawing.Point(10, 77)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, 16)
        Me.lblAmount.Text = "Amount"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(136, 74)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(584, 21)
        Me.txtAmount.TabIndex = 1
        '
        'lblRate
        '
        Me.lblRate.Location = New System.Drawing.Point(10, 105)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(120, 16)
        Me.lblRate.Text = "Rate"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(136, 102)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(584, 21)
        Me.txtRate.TabIndex = 2
        '
        'lblClient
        '
        Me.lblClient.Location = New System.Drawing.Point(10, 133)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(120, 16)
        Me.lblClient.Text = "Client"
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(136, 130)
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(584, 24)
        Me.ctlBackOfficeId.TabIndex = 3
        '
        'lblCustodian
        '
        Me.lblCustodian.Location = New System.Drawing.Point(10, 164)
        Me.lblCustodian.Name = "lblCustodian"
        Me.lblCustodian.Size = New System.Drawing.Size(120, 16)
        Me.lblCustodian.Text = "Custodian Code"
        '
        'txtCustodian
        '
        Me.txtCustodian.Location = New System.Drawing.Point(136, 161)
        Me.txtCustodian.Name = "txtCustodian"
        Me.txtCustodian.Size = New System.Drawing.Size(584, 21)
        Me.txtCustodian.TabIndex = 4
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(574, 193)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(70, 22)
        Me.btnSubmit.TabIndex = 5
        Me.btnSubmit.Text = "&Submit"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(650, 193)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 22)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "&Close"
        '
        'frmRepoOrderEntry
        '
        Me.ClientSize = New System.Drawing.Size(730, 225)
        Me.Controls.Add(Me.lblBuySell)
        Me.Controls.Add(Me.cboBuySell)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.lblClient)
        Me.Controls.Add(Me.ctlBackOfficeId)
        Me.Controls.Add(Me.lblCustodian)
        Me.Controls.Add(Me.txtCustodian)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.ctlRepoContract)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Repo Order Entry"
        Me.Name = "frmRepoOrderEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Repo Order Entry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBuySell As GUI.cmpLabel
    Friend WithEvents cboBuySell As GUI.cmpCombobox
    Friend WithEvents lblAmount As GUI.cmpLabel
    Friend WithEvents txtAmount As GUI.cmpTextbox
    Friend WithEvents lblRate As GUI.cmpLabel
    Friend WithEvents txtRate As GUI.cmpTextbox
    Friend WithEvents lblClient As GUI.cmpLabel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblCustodian As GUI.cmpLabel
    Friend WithEvents txtCustodian As GUI.cmpTextbox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents ctlRepoContract As ContractSelector.REPOContractSelector
End Class
