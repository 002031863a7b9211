<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCorporateInfo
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

    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents ctlSymbols As GUI.AutoCompleteTextBox
    Friend WithEvents grpSymbolSelect As System.Windows.Forms.GroupBox
    Friend WithEvents btnOpenLinks As GUI.cmpButton
    Friend WithEvents lblCorporateAction As GUI.cmpLabel
    Friend WithEvents cboCorporateAction As GUI.cmpCombobox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grpSymbolSelect = New System.Windows.Forms.GroupBox()
        Me.ctlSymbols = New GUI.AutoCompleteTextBox()
        Me.cboCorporateAction = New GUI.cmpCombobox(Me.components)
        Me.lblCorporateAction = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.btnOpenLinks = New GUI.cmpButton(Me.components)
        Me.grpSymbolSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSymbolSelect
        '
        Me.grpSymbolSelect.Controls.Add(Me.ctlSymbols)
        Me.grpSymbolSelect.Controls.Add(Me.cboCorporateAction)
        Me.grpSymbolSelect.Controls.Add(Me.lblCorporateAction)
        Me.grpSymbolSelect.Controls.Add(Me.lblSymbol)
        Me.grpSymbolSelect.Controls.Add(Me.lblExchange)
        Me.grpSymbolSelect.Controls.Add(Me.cboExchange)
        Me.grpSymbolSelect.Controls.Add(Me.btnOpenLinks)
        Me.grpSymbolSelect.Location = New System.Drawing.Point(0, 0)
        Me.grpSymbolSelect.Name = "grpSymbolSelect"
        Me.grpSymbolSelect.Size = New System.Drawing.Size(232, 128)
        Me.grpSymbolSelect.TabIndex = 0
        Me.grpSymbolSelect.TabStop = False
        '
        'ctlSymbols
        '
        Me.ctlSymbols.BackColor = System.Drawing.Color.White
        Me.ctlSymbols.Choices = New String(-1) {}
        Me.ctlSymbols.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSymbols.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSymbols.Location = New System.Drawing.Point(104, 40)
        Me.ctlSymbols.Name = "ctlSymbols"
        Me.ctlSymbols.Size = New System.Drawing.Size(120, 21)
        Me.ctlSymbols.TabIndex = 6
        '
        'cboCorporateAction
        '
        Me.cboCorporateAction.BackColor = System.Drawing.Color.White
        Me.cboCorporateAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCorporateAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCorporateAction.Location = New System.Drawing.Point(104, 64)
        Me.cboCorporateAction.Name = "cboCorporateAction"
        Me.cboCorporateAction.Size = New System.Drawing.Size(120, 21)
        Me.cboCorporateAction.TabIndex = 9
        '
        'lblCorporateAction
        '
        Me.lblCorporateAction.AutoSize = True
        Me.lblCorporateAction.BackColor = System.Drawing.SystemColors.Control
        Me.lblCorporateAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCorporateAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCorporateAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCorporateAction.Location = New System.Drawing.Point(8, 64)
        Me.lblCorporateAction.Name = "lblCorporateAction"
        Me.lblCorporateAction.Size = New System.Drawing.Size(89, 16)
        Me.lblCorporateAction.SkipBackColorOverride = False
        Me.lblCorporateAction.SkipFontOverride = False
        Me.lblCorporateAction.SkipForeColorOverride = False
        Me.lblCorporateAction.TabIndex = 8
        Me.lblCorporateAction.Text = "Corporate Action"
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 40)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(98, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 7
        Me.lblSymbol.Text = "Symbol/ScripCode"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(7, 16)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exchange"
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(104, 16)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(120, 21)
        Me.cboExchange.TabIndex = 1
        '
        'btnOpenLinks
        '
        Me.btnOpenLinks.ChangeBackGroundImageAtRunTime = False
        Me.btnOpenLinks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenLinks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOpenLinks.Location = New System.Drawing.Point(104, 96)
        Me.btnOpenLinks.Name = "btnOpenLinks"
        Me.btnOpenLinks.OverrideForeColor = False
        Me.btnOpenLinks.Size = New System.Drawing.Size(120, 21)
        Me.btnOpenLinks.TabIndex = 2
        Me.btnOpenLinks.Text = "Open Link "
        '
        'frmCorporateInfo
        '
        Me.AcceptButton = Me.btnOpenLinks
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 133)
        Me.Controls.Add(Me.grpSymbolSelect)
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MyText = "CorporateInfo"
        Me.Name = "frmCorporateInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "CorporateInfo"
        Me.Controls.SetChildIndex(Me.grpSymbolSelect, 0)
        Me.grpSymbolSelect.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
