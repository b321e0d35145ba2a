<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Dock_Gestio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Dock_Gestio))
        Me.M_Dock_Gestio = New System.Windows.Forms.MenuStrip()
        Me.M_Articles_D = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Dock_Gestio.SuspendLayout()
        Me.SuspendLayout()
        '
        'M_Dock_Gestio
        '
        Me.M_Dock_Gestio.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.M_Dock_Gestio.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_Articles_D})
        Me.M_Dock_Gestio.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.M_Dock_Gestio.Location = New System.Drawing.Point(0, 0)
        Me.M_Dock_Gestio.Name = "M_Dock_Gestio"
        Me.M_Dock_Gestio.Size = New System.Drawing.Size(231, 61)
        Me.M_Dock_Gestio.TabIndex = 0
        '
        'M_Articles_D
        '
        Me.M_Articles_D.Image = CType(resources.GetObject("M_Articles_D.Image"), System.Drawing.Image)
        Me.M_Articles_D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_Articles_D.Name = "M_Articles_D"
        Me.M_Articles_D.Size = New System.Drawing.Size(224, 36)
        Me.M_Articles_D.Text = "Articles"
        '
        'F_Dock_Gestio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(231, 573)
        Me.Controls.Add(Me.M_Dock_Gestio)
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.DockLeft
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.M_Dock_Gestio
        Me.Name = "F_Dock_Gestio"
        Me.TabText = "Gestió"
        Me.Text = "Gestió"
        Me.M_Dock_Gestio.ResumeLayout(False)
        Me.M_Dock_Gestio.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents M_Dock_Gestio As System.Windows.Forms.MenuStrip
    Friend WithEvents M_Articles_D As System.Windows.Forms.ToolStripMenuItem
End Class
