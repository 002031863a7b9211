Partial Class cmpForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Friend WithEvents sbarStatusStrip As Vs2010Renderers.Controls.Vs2010StatusStrip
    Protected Friend WithEvents sbarTotal As System.Windows.Forms.ToolStripStatusLabel
    Protected Friend WithEvents sbpForRightAlignment As System.Windows.Forms.ToolStripStatusLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Vs2010ToolStripRenderer1 As Vs2010Renderers.Renderers.Vs2010ToolStripRenderer = New Vs2010Renderers.Renderers.Vs2010ToolStripRenderer
        Dim Vs2010ToolStripColorTable1 As Vs2010Renderers.ColorTables.Vs2010DefaultToolStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultToolStripColorTable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cmpForm))
        Me.sbarStatusStrip = New Vs2010Renderers.Controls.Vs2010StatusStrip
        Me.sbpForRightAlignment = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbarTotal = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbarStatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.AutoParentBackColor = False
        Me.sbarStatusStrip.AutoSize = False
        Me.sbarStatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(156, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.sbarStatusStrip.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbarStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbpForRightAlignment, Me.sbarTotal})
        Me.sbarStatusStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 253)
        Me.sbarStatusStrip.Name = "sbarStatusStrip"
        Vs2010ToolStripRenderer1.ColorTable = Vs2010ToolStripColorTable1
        Vs2010ToolStripRenderer1.RoundedEdges = True
        Me.sbarStatusStrip.Renderer = Vs2010ToolStripRenderer1
        Me.sbarStatusStrip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sbarStatusStrip.Size = New System.Drawing.Size(970, 22)
        Me.sbarStatusStrip.TabIndex = 0
        Me.sbarStatusStrip.Visible = False
        '
        'sbpForRightAlignment
        '
        Me.sbpForRightAlignment.Name = "sbpForRightAlignment"
        Me.sbpForRightAlignment.Size = New System.Drawing.Size(0, 17)
        '
        'sbarTotal
        '
        Me.sbarTotal.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbarTotal.Name = "sbarTotal"
        Me.sbarTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sbarTotal.Size = New System.Drawing.Size(59, 17)
        Me.sbarTotal.Text = "Total=0"
        '
        'cmpForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(970, 275)
        Me.Controls.Add(Me.sbarStatusStrip)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "cmpForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.sbarStatusStrip.ResumeLayout(False)
        Me.sbarStatusStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
