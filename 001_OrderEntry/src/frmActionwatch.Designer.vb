<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActionwatch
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
        Me.lvwAction = New InheritedList.InheritedVirtualListfast
        CType(Me.lvwAction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvwAction
        '
        Me.lvwAction.AllowColumnReorder = True
        Me.lvwAction.AllowTextFileSaveOption = False
        Me.lvwAction.AutoAdjustSize = False
        Me.lvwAction.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvwAction.CheckBoxes = False
        Me.lvwAction.ColumnsChanged = True
        Me.lvwAction.ControlIndex = CType(1, Short)
        Me.lvwAction.DisableRightClick = False
        Me.lvwAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAction.FetchNSaveToLDB = False
        Me.lvwAction.ForeColor = System.Drawing.Color.White
        Me.lvwAction.FullRowSelect = True
        Me.lvwAction.HideSelection = False
        Me.lvwAction.IsCollapsed = False
        Me.lvwAction.IsSkipOverrideBackColor = False
        Me.lvwAction.IsSkipOverrideFont = False
        Me.lvwAction.IsSkipOverrideForeColor = False
        Me.lvwAction.IsTotalIncluded = False
        Me.lvwAction.Location = New System.Drawing.Point(0, 0)
        Me.lvwAction.Name = "lvwAction"
        Me.lvwAction.OverlayText.TextColor = System.Drawing.Color.Red
        Me.lvwAction.OverriddeFont = Nothing
        Me.lvwAction.RowIndexOfTotals = -1
        Me.lvwAction.SaveCheckBoxColumn = False
        Me.lvwAction.ScreenId = Nothing
        Me.lvwAction.ShowCommandMenuOnRightClick = True
        Me.lvwAction.ShowGetColumnsWidth = False
        Me.lvwAction.ShowGroups = False
        Me.lvwAction.ShowListviewColorSetting = True
        Me.lvwAction.ShowSaveSettings = True
        Me.lvwAction.ShowSaveToTextFile = True
        Me.lvwAction.ShowSelectColumns = True
        Me.lvwAction.Size = New System.Drawing.Size(284, 240)
        Me.lvwAction.stopFlicker = False
        Me.lvwAction.TabIndex = 1
        Me.lvwAction.Title = ""
        Me.lvwAction.TotalIncluded = False
        Me.lvwAction.UseCompatibleStateImageBehavior = False
        Me.lvwAction.View = System.Windows.Forms.View.Details
        Me.lvwAction.VirtualMode = True
        '
        'frmActionwatch
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.lvwAction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_MWLinked = True
        Me.IS_OpenInTab = False
        Me.MyText = "Action Watch"
        Me.Name = "frmActionwatch"
        Me.ShowInTaskbar = False
        Me.Text = "Action Watch"
        Me.TopMost = True
        Me.Controls.SetChildIndex(Me.lvwAction, 0)
        CType(Me.lvwAction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwAction As InheritedList.InheritedVirtualListfast
End Class
