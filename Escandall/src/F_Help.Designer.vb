<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Help
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Me.L_VERSIO = New System.Windows.Forms.Label()
        Me.B_Sortir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'L_VERSIO
        '
        Me.L_VERSIO.AutoSize = True
        Me.L_VERSIO.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_VERSIO.Location = New System.Drawing.Point(24, 30)
        Me.L_VERSIO.Name = "L_VERSIO"
        Me.L_VERSIO.Size = New System.Drawing.Size(0, 20)
        Me.L_VERSIO.TabIndex = 0
        '
        'B_Sortir
        '
        Me.B_Sortir.Location = New System.Drawing.Point(300, 80)
        Me.B_Sortir.Name = "B_Sortir"
        Me.B_Sortir.Size = New System.Drawing.Size(75, 23)
        Me.B_Sortir.TabIndex = 1
        Me.B_Sortir.Text = "Sortir"
        Me.B_Sortir.UseVisualStyleBackColor = True
        '
        'F_Help
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 120)
        Me.Controls.Add(Me.L_VERSIO)
        Me.Controls.Add(Me.B_Sortir)
        Me.Name = "F_Help"
        Me.Text = "Ajuda"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L_VERSIO As System.Windows.Forms.Label
    Friend WithEvents B_Sortir As System.Windows.Forms.Button
End Class
