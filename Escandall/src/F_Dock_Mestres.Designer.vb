<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Dock_Mestres
    Inherits F_ToolWindow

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Dock_Mestres))
        Me.M_Dock_Mestres = New System.Windows.Forms.MenuStrip()
        Me.M_Usuaris_D = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Perfils_D = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_UM_D = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Divises_D = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Propietats_D = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Dock_Mestres.SuspendLayout()
        Me.SuspendLayout()
        '
        'M_Dock_Mestres
        '
        Me.M_Dock_Mestres.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.M_Dock_Mestres.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_Usuaris_D, Me.M_Perfils_D, Me.M_UM_D, Me.M_Divises_D, Me.M_Propietats_D})
        Me.M_Dock_Mestres.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.M_Dock_Mestres.Location = New System.Drawing.Point(0, 0)
        Me.M_Dock_Mestres.Name = "M_Dock_Mestres"
        Me.M_Dock_Mestres.Size = New System.Drawing.Size(231, 185)
        Me.M_Dock_Mestres.TabIndex = 0
        '
        'M_Usuaris_D
        '
        Me.M_Usuaris_D.Image = CType(resources.GetObject("M_Usuaris_D.Image"), System.Drawing.Image)
        Me.M_Usuaris_D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_Usuaris_D.Name = "M_Usuaris_D"
        Me.M_Usuaris_D.Size = New System.Drawing.Size(224, 36)
        Me.M_Usuaris_D.Text = "Usuaris"
        '
        'M_Perfils_D
        '
        Me.M_Perfils_D.Image = CType(resources.GetObject("M_Perfils_D.Image"), System.Drawing.Image)
        Me.M_Perfils_D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_Perfils_D.Name = "M_Perfils_D"
        Me.M_Perfils_D.Size = New System.Drawing.Size(224, 36)
        Me.M_Perfils_D.Text = "Perfils"
        '
        'M_UM_D
        '
        Me.M_UM_D.Image = CType(resources.GetObject("M_UM_D.Image"), System.Drawing.Image)
        Me.M_UM_D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_UM_D.Name = "M_UM_D"
        Me.M_UM_D.Size = New System.Drawing.Size(224, 36)
        Me.M_UM_D.Text = "Unitats de mesura"
        '
        'M_Divises_D
        '
        Me.M_Divises_D.Image = CType(resources.GetObject("M_Divises_D.Image"), System.Drawing.Image)
        Me.M_Divises_D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_Divises_D.Name = "M_Divises_D"
        Me.M_Divises_D.Size = New System.Drawing.Size(224, 36)
        Me.M_Divises_D.Text = "Divises"
        '
        'M_Propietats_D
        '
        Me.M_Propietats_D.Image = CType(resources.GetObject("M_Propietats_D.Image"), System.Drawing.Image)
        Me.M_Propietats_D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_Propietats_D.Name = "M_Propietats_D"
        Me.M_Propietats_D.Size = New System.Drawing.Size(224, 36)
        Me.M_Propietats_D.Text = "Propietats"
        '
        'F_Dock_Mestres
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(231, 573)
        Me.Controls.Add(Me.M_Dock_Mestres)
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.DockLeft
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.M_Dock_Mestres
        Me.Name = "F_Dock_Mestres"
        Me.TabText = "Mestres"
        Me.Text = "Mestres"
        Me.M_Dock_Mestres.ResumeLayout(False)
        Me.M_Dock_Mestres.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents M_Dock_Mestres As System.Windows.Forms.MenuStrip
    Friend WithEvents M_Usuaris_D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_Perfils_D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_UM_D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_Divises_D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_Propietats_D As System.Windows.Forms.ToolStripMenuItem
End Class
