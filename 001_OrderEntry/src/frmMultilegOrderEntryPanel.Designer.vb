<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CmpPanel2 = New GUI.cmpPanel(Me.components)
        Me.CmpLabel16 = New GUI.cmpLabel(Me.components)
        Me.chkAON = New GUI.cmpCheckbox(Me.components)
        Me.chkRetainControl = New GUI.cmpCheckbox(Me.components)
        Me.btnAddLeg = New GUI.cmpButton(Me.components)
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.CmpPanel3 = New GUI.cmpPanel(Me.components)
        Me.ChkIntraDel = New GUI.cmpCheckbox(Me.components)
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.cboClientType = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.ctlbackofficeid = New LoginBackOfficeIdControl.BackOffice
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.pnlBase = New GUI.cmpPanel(Me.components)
        Me.pnlLable = New GUI.cmpPanel(Me.components)
        Me.CmpLabel14 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel11 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel9 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel12 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel13 = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.CmpPanel2.SuspendLayout()
        Me.CmpPanel3.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.pnlLable.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CmpPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpPanel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlBase, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(888, 75)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'CmpPanel2
        '
        Me.CmpPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpPanel2.Controls.Add(Me.CmpLabel16)
        Me.CmpPanel2.Controls.Add(Me.chkAON)
        Me.CmpPanel2.Controls.Add(Me.chkRetainControl)
        Me.CmpPanel2.Controls.Add(Me.btnAddLeg)
        Me.CmpPanel2.Controls.Add(Me.btnClear)
        Me.CmpPanel2.Controls.Add(Me.cboExchange)
        Me.CmpPanel2.Controls.Add(Me.CmpLabel1)
        Me.CmpPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel2.Location = New System.Drawing.Point(4, 4)
        Me.CmpPanel2.Name = "CmpPanel2"
        Me.CmpPanel2.Size = New System.Drawing.Size(880, 24)
        Me.CmpPanel2.SkipBackColorOverride = False
        Me.CmpPanel2.SkipForeColorOverride = False
        Me.CmpPanel2.TabIndex = 0
        '
        'CmpLabel16
        '
        Me.CmpLabel16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpLabel16.AutoSize = True
        Me.CmpLabel16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel16.Location = New System.Drawing.Point(64, 4)
        Me.CmpLabel16.Name = "CmpLabel16"
        Me.CmpLabel16.Size = New System.Drawing.Size(31, 13)
        Me.CmpLabel16.SkipBackColorOverride = False
        Me.CmpLabel16.SkipFontOverride = True
        Me.CmpLabel16.SkipForeColorOverride = False
        Me.CmpLabel16.TabIndex = 5
        Me.CmpLabel16.Text = "ZALVITRO"
        '
        'chkAON
        '
        Me.chkAON.AutoSize = True
        Me.chkAON.BackColor = System.Drawing.SystemColors.Control
        Me.chkAON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAON.Location = New System.Drawing.Point(557, 3)
        Me.chkAON.Name = "chkAON"
        Me.chkAON.Size = New System.Drawing.Size(52, 17)
        Me.chkAON.SkipBackColorOverride = False
        Me.chkAON.SkipFontOverride = True
        Me.chkAON.SkipForeColorOverride = False
        Me.chkAON.TabIndex = 4
        Me.chkAON.Text = "AON"
        Me.chkAON.UseVisualStyleBackColor = False
        '
        'chkRetainControl
        '
        Me.chkRetainControl.AutoSize = True
        Me.chkRetainControl.BackColor = System.Drawing.SystemColors.Control
        Me.chkRetainControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRetainControl.Location = New System.Drawing.Point(609, 3)
        Me.chkRetainControl.Name = "chkRetainControl"
        Me.chkRetainControl.Size = New System.Drawing.Size(107, 17)
        Me.chkRetainControl.SkipBackColorOverride = False
        Me.chkRetainControl.SkipFontOverride = True
        Me.chkRetainControl.SkipForeColorOverride = False
        Me.chkRetainControl.TabIndex = 1
        Me.chkRetainControl.Text = "Retain Control"
        Me.chkRetainControl.UseVisualStyleBackColor = False
        '
        'btnAddLeg
        '
        Me.btnAddLeg.ChangeBackGroundImageAtRunTime = False
        Me.btnAddLeg.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAddLeg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddLeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddLeg.Location = New System.Drawing.Point(720, 0)
        Me.btnAddLeg.Name = "btnAddLeg"
        Me.btnAddLeg.OverrideForeColor = False
        Me.btnAddLeg.Size = New System.Drawing.Size(79, 22)
        Me.btnAddLeg.TabIndex = 2
        Me.btnAddLeg.Text = "Add Leg"
        Me.btnAddLeg.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.ChangeBackGroundImageAtRunTime = False
        Me.btnClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClear.Location = New System.Drawing.Point(799, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.OverrideForeColor = False
        Me.btnClear.Size = New System.Drawing.Size(79, 22)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Remove All"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'cboExchange
        '
        Me.cboExchange.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.FormattingEnabled = True
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(74, 0)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(28, 21)
        Me.cboExchange.TabIndex = 0
        Me.cboExchange.Visible = False
        '
        'CmpLabel1
        '
        Me.CmpLabel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 4)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(67, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = True
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = "Exchange:"
        '
        'CmpPanel3
        '
        Me.CmpPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel3.Controls.Add(Me.ChkIntraDel)
        Me.CmpPanel3.Controls.Add(Me.chkProClient)
        Me.CmpPanel3.Controls.Add(Me.CmpLabel3)
        Me.CmpPanel3.Controls.Add(Me.cboClientType)
        Me.CmpPanel3.Controls.Add(Me.CmpLabel2)
        Me.CmpPanel3.Controls.Add(Me.ctlbackofficeid)
        Me.CmpPanel3.Controls.Add(Me.btnSubmit)
        Me.CmpPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel3.Location = New System.Drawing.Point(4, 47)
        Me.CmpPanel3.Name = "CmpPanel3"
        Me.CmpPanel3.Size = New System.Drawing.Size(880, 24)
        Me.CmpPanel3.SkipBackColorOverride = False
        Me.CmpPanel3.SkipForeColorOverride = False
        Me.CmpPanel3.TabIndex = 2
        '
        'ChkIntraDel
        '
        Me.ChkIntraDel.AutoSize = True
        Me.ChkIntraDel.BackColor = System.Drawing.SystemColors.Control
        Me.ChkIntraDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkIntraDel.Location = New System.Drawing.Point(324, 5)
        Me.ChkIntraDel.Name = "ChkIntraDel"
        Me.ChkIntraDel.Size = New System.Drawing.Size(51, 17)
        Me.ChkIntraDel.SkipBackColorOverride = False
        Me.ChkIntraDel.SkipFontOverride = True
        Me.ChkIntraDel.SkipForeColorOverride = False
        Me.ChkIntraDel.TabIndex = 0
        Me.ChkIntraDel.Text = "CNC"
        Me.ChkIntraDel.UseVisualStyleBackColor = False
        '
        'chkProClient
        '
        Me.chkProClient.AutoSize = True
        Me.chkProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProClient.Location = New System.Drawing.Point(564, 5)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(45, 17)
        Me.chkProClient.SkipBackColorOverride = False
        Me.chkProClient.SkipFontOverride = True
        Me.chkProClient.SkipForeColorOverride = False
        Me.chkProClient.TabIndex = 2
        Me.chkProClient.Text = "Pro"
        Me.chkProClient.UseVisualStyleBackColor = False
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(381, 7)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(71, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = True
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 7
        Me.CmpLabel3.Text = "Client Type"
        '
        'cboClientType
        '
        Me.cboClientType.BackColor = System.Drawing.Color.White
        Me.cboClientType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboClientType.IS_ReadOnly = False
        Me.cboClientType.Location = New System.Drawing.Point(459, 2)
        Me.cboClientType.Name = "cboClientType"
        Me.cboClientType.Size = New System.Drawing.Size(100, 21)
        Me.cboClientType.TabIndex = 1
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(611, 6)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(42, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = True
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 5
        Me.CmpLabel2.Text = "Cli. ID"
        '
        'ctlbackofficeid
        '
        Me.ctlbackofficeid.BackColor = System.Drawing.SystemColors.Control
        Me.ctlbackofficeid.CheckInstrumentFlag = False
        Me.ctlbackofficeid.CurrentDMA_Broker = Nothing
        Me.ctlbackofficeid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlbackofficeid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlbackofficeid.Location = New System.Drawing.Point(655, 3)
        Me.ctlbackofficeid.LoginDetails = Nothing
        Me.ctlbackofficeid.Name = "ctlbackofficeid"
        Me.ctlbackofficeid.SearchInstitutionalClientsOnly = False
        Me.ctlbackofficeid.ShowAccountPrefix = False
        Me.ctlbackofficeid.Size = New System.Drawing.Size(140, 21)
        Me.ctlbackofficeid.SkipOverride = False
        Me.ctlbackofficeid.TabIndex = 3
        Me.ctlbackofficeid.UserId = 0
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(801, 0)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(79, 24)
        Me.btnSubmit.TabIndex = 4
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'pnlBase
        '
        Me.pnlBase.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBase.Controls.Add(Me.pnlLable)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBase.Location = New System.Drawing.Point(4, 35)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(880, 5)
        Me.pnlBase.SkipBackColorOverride = False
        Me.pnlBase.SkipForeColorOverride = False
        Me.pnlBase.TabIndex = 1
        '
        'pnlLable
        '
        Me.pnlLable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLable.Controls.Add(Me.CmpLabel14)
        Me.pnlLable.Controls.Add(Me.CmpLabel8)
        Me.pnlLable.Controls.Add(Me.CmpLabel11)
        Me.pnlLable.Controls.Add(Me.CmpLabel10)
        Me.pnlLable.Controls.Add(Me.CmpLabel7)
        Me.pnlLable.Controls.Add(Me.CmpLabel6)
        Me.pnlLable.Controls.Add(Me.CmpLabel5)
        Me.pnlLable.Controls.Add(Me.CmpLabel4)
        Me.pnlLable.Controls.Add(Me.CmpLabel9)
        Me.pnlLable.Controls.Add(Me.CmpLabel12)
        Me.pnlLable.Controls.Add(Me.CmpLabel13)
        Me.pnlLable.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlLable.Location = New System.Drawing.Point(0, 0)
        Me.pnlLable.Name = "pnlLable"
        Me.pnlLable.Size = New System.Drawing.Size(880, 20)
        Me.pnlLable.SkipBackColorOverride = True
        Me.pnlLable.SkipForeColorOverride = True
        Me.pnlLable.TabIndex = 0
        '
        'CmpLabel14
        '
        Me.CmpLabel14.AutoSize = True
        Me.CmpLabel14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel14.Location = New System.Drawing.Point(835, 4)
        Me.CmpLabel14.Name = "CmpLabel14"
        Me.CmpLabel14.Size = New System.Drawing.Size(44, 13)
        Me.CmpLabel14.SkipBackColorOverride = False
        Me.CmpLabel14.SkipFontOverride = True
        Me.CmpLabel14.SkipForeColorOverride = False
        Me.CmpLabel14.TabIndex = 10
        Me.CmpLabel14.Text = "Delete"
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel8.Location = New System.Drawing.Point(755, 4)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(67, 13)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = True
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 9
        Me.CmpLabel8.Text = "Ord. Value"
        '
        'CmpLabel11
        '
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel11.Location = New System.Drawing.Point(670, 4)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(67, 13)
        Me.CmpLabel11.SkipBackColorOverride = False
        Me.CmpLabel11.SkipFontOverride = True
        Me.CmpLabel11.SkipForeColorOverride = False
        Me.CmpLabel11.TabIndex = 8
        Me.CmpLabel11.Text = "TouchLine"
        '
        'CmpLabel10
        '
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel10.Location = New System.Drawing.Point(517, 4)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(41, 13)
        Me.CmpLabel10.SkipBackColorOverride = True
        Me.CmpLabel10.SkipFontOverride = True
        Me.CmpLabel10.SkipForeColorOverride = True
        Me.CmpLabel10.TabIndex = 7
        Me.CmpLabel10.Text = "Expiry"
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(517, 4)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(65, 13)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = True
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 6
        Me.CmpLabel7.Text = "Dis. Qty %"
        Me.CmpLabel7.Visible = False
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(444, 4)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(34, 13)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = True
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 5
        Me.CmpLabel6.Text = "Rate"
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(370, 4)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(26, 13)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = True
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 4
        Me.CmpLabel5.Text = "Qty"
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(256, 4)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(69, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = True
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 3
        Me.CmpLabel4.Text = "Scrip Code"
        '
        'CmpLabel9
        '
        Me.CmpLabel9.AutoSize = True
        Me.CmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel9.Location = New System.Drawing.Point(173, 4)
        Me.CmpLabel9.Name = "CmpLabel9"
        Me.CmpLabel9.Size = New System.Drawing.Size(53, 13)
        Me.CmpLabel9.SkipBackColorOverride = False
        Me.CmpLabel9.SkipFontOverride = True
        Me.CmpLabel9.SkipForeColorOverride = False
        Me.CmpLabel9.TabIndex = 2
        Me.CmpLabel9.Text = "Scrip ID"
        '
        'CmpLabel12
        '
        Me.CmpLabel12.AutoSize = True
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel12.Location = New System.Drawing.Point(11, 4)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(55, 13)
        Me.CmpLabel12.SkipBackColorOverride = False
        Me.CmpLabel12.SkipFontOverride = True
        Me.CmpLabel12.SkipForeColorOverride = False
        Me.CmpLabel12.TabIndex = 1
        Me.CmpLabel12.Text = "Buy/Sell"
        '
        'CmpLabel13
        '
        Me.CmpLabel13.AutoSize = True
        Me.CmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel13.Location = New System.Drawing.Point(97, 4)
        Me.CmpLabel13.Name = "CmpLabel13"
        Me.CmpLabel13.Size = New System.Drawing.Size(46, 13)
        Me.CmpLabel13.SkipBackColorOverride = False
        Me.CmpLabel13.SkipFontOverride = True
        Me.CmpLabel13.SkipForeColorOverride = False
        Me.CmpLabel13.TabIndex = 0
        Me.CmpLabel13.Text = "Market"
        '
        'frmMultilegOrderEntryPanel
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(888, 97)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(894, 121)
        Me.MyText = "MultilegOrderEntryPanel"
        Me.Name = "frmMultilegOrderEntryPanel"
        Me.ShowInTaskbar = False
        Me.SkipForeColorOverride = True
        Me.Text = "MultilegOrderEntryPanel"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.CmpPanel2.ResumeLayout(False)
        Me.CmpPanel2.PerformLayout()
        Me.CmpPanel3.ResumeLayout(False)
        Me.CmpPanel3.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        Me.pnlLable.ResumeLayout(False)
        Me.pnlLable.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents btnAddLeg As GUI.cmpButton
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpPanel3 As GUI.cmpPanel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents ctlbackofficeid As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents pnlBase As GUI.cmpPanel
    Friend WithEvents pnlLable As GUI.cmpPanel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents CmpLabel14 As GUI.cmpLabel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents chkRetainControl As GUI.cmpCheckbox
    Friend WithEvents chkAON As GUI.cmpCheckbox
    Friend WithEvents ChkIntraDel As GUI.cmpCheckbox
    Friend WithEvents CmpLabel16 As GUI.cmpLabel

End Class
