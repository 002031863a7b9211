<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStarMF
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
        Me.components = New System.ComponentModel.Container
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.InheritedVirtualList1 = New InheritedList.InheritedVirtualListfast()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtSearchSchemeCode = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.cmbSerachAmcCode = New GUI.AutoCompleteTextBox()
        Me.btnSell = New GUI.cmpButton(Me.components)
        Me.btnBuy = New GUI.cmpButton(Me.components)
        Me.btnSearch = New GUI.cmpButton(Me.components)
        Me.CmbSearchSchemeName = New GUI.AutoCompleteTextBox()
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.lblSchemeType = New GUI.cmpLabel(Me.components)
        Me.cmbSchemeType = New GUI.AutoCompleteTextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.InheritedVirtualList1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.InheritedVirtualList1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1221, 362)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'InheritedVirtualList1
        '
        Me.InheritedVirtualList1.AllowColumnReorder = True
        Me.InheritedVirtualList1.AllowTextFileSaveOption = False
        Me.InheritedVirtualList1.AutoAdjustSize = False
        Me.InheritedVirtualList1.BackColor = System.Drawing.Color.Black
        Me.InheritedVirtualList1.CheckBoxes = False
        Me.InheritedVirtualList1.ColumnsChanged = True
        Me.InheritedVirtualList1.ControlIndex = CType(1, Short)
        Me.InheritedVirtualList1.DisableRightClick = False
        Me.InheritedVirtualList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InheritedVirtualList1.FetchNSaveToLDB = False
        Me.InheritedVirtualList1.ForeColor = System.Drawing.Color.White
        Me.InheritedVirtualList1.FullRowSelect = True
        Me.InheritedVirtualList1.HideSelection = False
        Me.InheritedVirtualList1.IsCollapsed = False
        Me.InheritedVirtualList1.IsSkipOverrideBackColor = True
        Me.InheritedVirtualList1.IsSkipOverrideFont = True
        Me.InheritedVirtualList1.IsSkipOverrideForeColor = True
        Me.InheritedVirtualList1.IsTotalIncluded = False
        Me.InheritedVirtualList1.Location = New System.Drawing.Point(3, 43)
        Me.InheritedVirtualList1.MultiSelect = False
        Me.InheritedVirtualList1.Name = "InheritedVirtualList1"
        Me.InheritedVirtualList1.OverlayText.TextColor = System.Drawing.Color.Red
        Me.InheritedVirtualList1.OverriddeFont = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InheritedVirtualList1.RowIndexOfTotals = -1
        Me.InheritedVirtualList1.SaveCheckBoxColumn = False
        Me.InheritedVirtualList1.ScreenId = "2000"
        Me.InheritedVirtualList1.ShowCommandMenuOnRightClick = True
        Me.InheritedVirtualList1.ShowGetColumnsWidth = False
        Me.InheritedVirtualList1.ShowGroups = False
        Me.InheritedVirtualList1.ShowItemToolTips = True
        Me.InheritedVirtualList1.ShowListviewColorSetting = False
        Me.InheritedVirtualList1.ShowSaveSettings = True
        Me.InheritedVirtualList1.ShowSaveToTextFile = True
        Me.InheritedVirtualList1.ShowSelectColumns = True
        Me.InheritedVirtualList1.Size = New System.Drawing.Size(1215, 316)
        Me.InheritedVirtualList1.stopFlicker = False
        Me.InheritedVirtualList1.TabIndex = 1
        Me.InheritedVirtualList1.Title = ""
        Me.InheritedVirtualList1.TotalIncluded = False
        Me.InheritedVirtualList1.UseCompatibleStateImageBehavior = False
        Me.InheritedVirtualList1.View = System.Windows.Forms.View.Details
        Me.InheritedVirtualList1.VirtualMode = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 11
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CmpLabel2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbSerachAmcCode, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CmbSearchSchemeName, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CmpLabel3, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSchemeType, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbSchemeType, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSell, 10, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnBuy, 9, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSearch, 8, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSearchSchemeCode, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CmpLabel1, 6, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1215, 34)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'CmpLabel1
        '
        Me.CmpLabel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(610, 10)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(74, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = True
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = "Scheme Code"
        '
        'txtSearchSchemeCode
        '
        Me.txtSearchSchemeCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSearchSchemeCode.BackColor = System.Drawing.Color.White
        Me.txtSearchSchemeCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchSchemeCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSearchSchemeCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearchSchemeCode.Location = New System.Drawing.Point(690, 7)
        Me.txtSearchSchemeCode.Name = "txtSearchSchemeCode"
        Me.txtSearchSchemeCode.Size = New System.Drawing.Size(100, 20)
        Me.txtSearchSchemeCode.TabIndex = 3
        '
        'CmpLabel2
        '
        Me.CmpLabel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(3, 10)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(58, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = True
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 2
        Me.CmpLabel2.Text = "AMC Code"
        '
        'cmbSerachAmcCode
        '
        Me.cmbSerachAmcCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbSerachAmcCode.BackColor = System.Drawing.Color.White
        Me.cmbSerachAmcCode.Choices = New String(-1) {}
        Me.cmbSerachAmcCode.ChoiceswithBlank = New String(-1) {}
        Me.cmbSerachAmcCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSerachAmcCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbSerachAmcCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSerachAmcCode.FormattingEnabled = True
        Me.cmbSerachAmcCode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.cmbSerachAmcCode.Location = New System.Drawing.Point(67, 6)
        Me.cmbSerachAmcCode.Name = "cmbSerachAmcCode"
        Me.cmbSerachAmcCode.Size = New System.Drawing.Size(121, 21)
        Me.cmbSerachAmcCode.TabIndex = 0
        '
        'btnSell
        '
        Me.btnSell.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSell.ChangeBackGroundImageAtRunTime = False
        Me.btnSell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSell.Location = New System.Drawing.Point(978, 6)
        Me.btnSell.Name = "btnSell"
        Me.btnSell.OverrideForeColor = False
        Me.btnSell.Size = New System.Drawing.Size(85, 21)
        Me.btnSell.TabIndex = 6
        Me.btnSell.Text = "Redeem"
        Me.btnSell.UseVisualStyleBackColor = True
        '
        'btnBuy
        '
        Me.btnBuy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBuy.ChangeBackGroundImageAtRunTime = False
        Me.btnBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBuy.Location = New System.Drawing.Point(887, 6)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.OverrideForeColor = False
        Me.btnBuy.Size = New System.Drawing.Size(85, 21)
        Me.btnBuy.TabIndex = 5
        Me.btnBuy.Text = "Purchase"
        Me.btnBuy.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearch.Location = New System.Drawing.Point(796, 6)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.OverrideForeColor = False
        Me.btnSearch.Size = New System.Drawing.Size(85, 21)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'CmbSearchSchemeName
        '
        Me.CmbSearchSchemeName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmbSearchSchemeName.BackColor = System.Drawing.Color.White
        Me.CmbSearchSchemeName.Choices = New String(-1) {}
        Me.CmbSearchSchemeName.ChoiceswithBlank = New String(-1) {}
        Me.CmbSearchSchemeName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbSearchSchemeName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmbSearchSchemeName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmbSearchSchemeName.FormattingEnabled = True
        Me.CmbSearchSchemeName.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.CmbSearchSchemeName.Location = New System.Drawing.Point(483, 6)
        Me.CmbSearchSchemeName.Name = "CmbSearchSchemeName"
        Me.CmbSearchSchemeName.Size = New System.Drawing.Size(121, 21)
        Me.CmbSearchSchemeName.TabIndex = 2
        '
        'CmpLabel3
        '
        Me.CmpLabel3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(400, 10)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(77, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = True
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 4
        Me.CmpLabel3.Text = "Scheme Name"
        '
        'lblSchemeType
        '
        Me.lblSchemeType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSchemeType.AutoSize = True
        Me.lblSchemeType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSchemeType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSchemeType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSchemeType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchemeType.Location = New System.Drawing.Point(194, 10)
        Me.lblSchemeType.Name = "lblSchemeType"
        Me.lblSchemeType.Size = New System.Drawing.Size(73, 13)
        Me.lblSchemeType.SkipBackColorOverride = False
        Me.lblSchemeType.SkipFontOverride = False
        Me.lblSchemeType.SkipForeColorOverride = False
        Me.lblSchemeType.TabIndex = 6
        Me.lblSchemeType.Text = "Scheme Type"
        '
        'cmbSchemeType
        '
        Me.cmbSchemeType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbSchemeType.BackColor = System.Drawing.Color.White
        Me.cmbSchemeType.Choices = New String(-1) {}
        Me.cmbSchemeType.ChoiceswithBlank = New String(-1) {}
        Me.cmbSchemeType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSchemeType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbSchemeType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSchemeType.FormattingEnabled = True
        Me.cmbSchemeType.Items.AddRange(New Object() {"", ""})
        Me.cmbSchemeType.Location = New System.Drawing.Point(273, 6)
        Me.cmbSchemeType.Name = "cmbSchemeType"
        Me.cmbSchemeType.Size = New System.Drawing.Size(121, 21)
        Me.cmbSchemeType.TabIndex = 1
        '
        'frmStarMF
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1221, 384)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MyText = "Strar MF"
        Me.Name = "frmStarMF"
        Me.Text = "Strar MF"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.InheritedVirtualList1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents InheritedVirtualList1 As InheritedList.InheritedVirtualListfast
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSell As GUI.cmpButton
    Friend WithEvents btnBuy As GUI.cmpButton
    Friend WithEvents CmbSearchSchemeName As GUI.AutoCompleteTextBox
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtSearchSchemeCode As GUI.cmpTextbox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents cmbSerachAmcCode As GUI.AutoCompleteTextBox
    Friend WithEvents btnSearch As GUI.cmpButton
    Friend WithEvents lblSchemeType As GUI.cmpLabel
    Friend WithEvents cmbSchemeType As GUI.AutoCompleteTextBox
End Class
