<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBasketTradeDetail
    Inherits System.Windows.Forms.Form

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
        Me.tbplMain = New System.Windows.Forms.TableLayoutPanel
        Me.lsvTradeDetails = New InheritedList.InheritedVirtualListfast
        Me.btnSquareOff = New System.Windows.Forms.Button
        Me.tbplMain.SuspendLayout()
        CType(Me.lsvTradeDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbplMain
        '
        Me.tbplMain.ColumnCount = 1
        Me.tbplMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbplMain.Controls.Add(Me.lsvTradeDetails, 0, 1)
        Me.tbplMain.Controls.Add(Me.btnSquareOff, 0, 0)
        Me.tbplMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplMain.Location = New System.Drawing.Point(0, 0)
        Me.tbplMain.Name = "tbplMain"
        Me.tbplMain.RowCount = 2
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tbplMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbplMain.Size = New System.Drawing.Size(819, 355)
        Me.tbplMain.TabIndex = 0
        '
        'lsvTradeDetails
        '
        Me.lsvTradeDetails.AllowColumnReorder = True
        Me.lsvTradeDetails.AllowTextFileSaveOption = False
        Me.lsvTradeDetails.AutoAdjustSize = False
        Me.lsvTradeDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvTradeDetails.CheckBoxes = False
        Me.lsvTradeDetails.ColumnsChanged = True
        Me.lsvTradeDetails.ControlIndex = CType(1, Short)
        Me.lsvTradeDetails.DisableRightClick = False
        Me.lsvTradeDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvTradeDetails.FetchNSaveToLDB = False
        Me.lsvTradeDetails.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lsvTradeDetails.ForeColor = System.Drawing.Color.White
        Me.lsvTradeDetails.FullRowSelect = True
        Me.lsvTradeDetails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvTradeDetails.HideSelection = False
        Me.lsvTradeDetails.IsCollapsed = False
        Me.lsvTradeDetails.IsSkipOverrideBackColor = False
        Me.lsvTradeDetails.IsSkipOverrideFont = False
        Me.lsvTradeDetails.IsSkipOverrideForeColor = False
        Me.lsvTradeDetails.IsTotalIncluded = False
        Me.lsvTradeDetails.Location = New System.Drawing.Point(3, 28)
        Me.lsvTradeDetails.MaxID = CType(0, Long)
        Me.lsvTradeDetails.MaxIdColumnIndex = 0
        Me.lsvTradeDetails.MaxIdColumnName = Nothing
        Me.lsvTradeDetails.MultiSelect = False
        Me.lsvTradeDetails.Name = "lsvTradeDetails"
        Me.lsvTradeDetails.OverriddeFont = Nothing
        Me.lsvTradeDetails.RetainListViewEvenAfterClosingForm = False
        Me.lsvTradeDetails.RowIndexOfTotals = -1
        Me.lsvTradeDetails.SaveCheckBoxColumn = False
        Me.lsvTradeDetails.ScreenId = Nothing
        Me.lsvTradeDetails.ShowCommandMenuOnRightClick = True
        Me.lsvTradeDetails.ShowContextMenu = True
        Me.lsvTradeDetails.ShowGetColumnsWidth = False
        Me.lsvTradeDetails.ShowGroups = False
        Me.lsvTradeDetails.ShowListviewColorSetting = False
        Me.lsvTradeDetails.ShowSaveSettings = True
        Me.lsvTradeDetails.ShowSaveToTextFile = True
        Me.lsvTradeDetails.ShowSelectColumns = True
        Me.lsvTradeDetails.Size = New System.Drawing.Size(813, 324)
        Me.lsvTradeDetails.stopFlicker = False
        Me.lsvTradeDetails.TabIndex = 40
        Me.lsvTradeDetails.Title = ""
        Me.lsvTradeDetails.TotalIncluded = False
        Me.lsvTradeDetails.UseCompatibleStateImageBehavior = False
        Me.lsvTradeDetails.View = System.Windows.Forms.View.Details
        Me.lsvTradeDetails.VirtualMode = True
        '
        'btnSquareOff
        '
        Me.btnSquareOff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSquareOff.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSquareOff.Location = New System.Drawing.Point(1, 1)
        Me.btnSquareOff.Margin = New System.Windows.Forms.Padding(1)
        Me.btnSquareOff.Name = "btnSquareOff"
        Me.btnSquareOff.Size = New System.Drawing.Size(200, 23)
        Me.btnSquareOff.TabIndex = 41
        Me.btnSquareOff.Text = "Square Off"
        Me.btnSquareOff.UseVisualStyleBackColor = True
        '
        'frmBasketTradeDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(819, 355)
        Me.Controls.Add(Me.tbplMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBasketTradeDetail"
        Me.Text = "Basket Trade Detail"
        Me.tbplMain.ResumeLayout(False)
        CType(Me.lsvTradeDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbplMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lsvTradeDetails As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnSquareOff As System.Windows.Forms.Button
End Class
