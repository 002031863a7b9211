<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListSLBOI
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

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents ctlSLBOI As InheritedList.InheritedVirtualListfast
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ctlSLBOI = New InheritedList.InheritedVirtualListfast
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ctlSLBOI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ctlSLBOI, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRefresh, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(500, 362)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'ctlSLBOI
        '
        Me.ctlSLBOI.AllowColumnReorder = True
        Me.ctlSLBOI.AllowTextFileSaveOption = False
        Me.ctlSLBOI.AutoAdjustSize = False
        Me.ctlSLBOI.AutoArrange = False
        Me.ctlSLBOI.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlSLBOI.CheckBoxes = False
        Me.ctlSLBOI.ColumnsChanged = True
        Me.ctlSLBOI.ControlIndex = CType(1, Short)
        Me.ctlSLBOI.DisableRightClick = False
        Me.ctlSLBOI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlSLBOI.FetchNSaveToLDB = False
        Me.ctlSLBOI.ForeColor = System.Drawing.Color.Black
        Me.ctlSLBOI.FullRowSelect = True
        Me.ctlSLBOI.GridLines = True
        Me.ctlSLBOI.HideSelection = False
        Me.ctlSLBOI.IsCollapsed = False
        Me.ctlSLBOI.IsSkipOverrideBackColor = False
        Me.ctlSLBOI.IsSkipOverrideFont = False
        Me.ctlSLBOI.IsSkipOverrideForeColor = False
        Me.ctlSLBOI.IsTotalIncluded = False
        Me.ctlSLBOI.Location = New System.Drawing.Point(3, 33)
        Me.ctlSLBOI.MultiSelect = False
        Me.ctlSLBOI.Name = "ctlSLBOI"
        Me.ctlSLBOI.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlSLBOI.OverriddeFont = Nothing
        Me.ctlSLBOI.RowIndexOfTotals = -1
        Me.ctlSLBOI.SaveCheckBoxColumn = False
        Me.ctlSLBOI.ScreenId = "1004"
        Me.ctlSLBOI.ShowCommandMenuOnRightClick = True
        Me.ctlSLBOI.ShowContextMenu = True
        Me.ctlSLBOI.ShowGetColumnsWidth = False
        Me.ctlSLBOI.ShowGroups = False
        Me.ctlSLBOI.ShowListviewColorSetting = False
        Me.ctlSLBOI.ShowSaveSettings = True
        Me.ctlSLBOI.ShowSaveToTextFile = True
        Me.ctlSLBOI.ShowSelectColumns = True
        Me.ctlSLBOI.Size = New System.Drawing.Size(494, 320)
        Me.ctlSLBOI.stopFlicker = False
        Me.ctlSLBOI.TabIndex = 1
        Me.ctlSLBOI.Title = ""
        Me.ctlSLBOI.TotalIncluded = False
        Me.ctlSLBOI.UseCompatibleStateImageBehavior = False
        Me.ctlSLBOI.View = System.Windows.Forms.View.Details
        Me.ctlSLBOI.VirtualMode = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(420, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(77, 23)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'frmListSLBOI
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(500, 384)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(448, 408)
        Me.MyText = "VELROREN Open Intrest(OI)"
        Me.Name = "frmListSLBOI"
        Me.Text = "VELROREN Open Intrest(OI)"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ctlSLBOI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
