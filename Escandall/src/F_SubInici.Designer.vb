<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SubInici
    Inherits System.Windows.Forms.Form

    'Form es invalidant a Dispose per netejar la llista de components.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerit per al Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTA: el procediment que segueix és obligatori per al Windows Form Designer
    'Es pot modificar en Windows Form Designer.  
    'No ho modifiqui amb l'editor de codi.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_SubInici))
        Me.TXT_Usuari = New System.Windows.Forms.TextBox
        Me.L_Usuari = New System.Windows.Forms.Label
        Me.L_Password = New System.Windows.Forms.Label
        Me.TXT_Password = New System.Windows.Forms.TextBox
        Me.B_Inici = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TXT_Usuari
        '
        Me.TXT_Usuari.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Usuari.Location = New System.Drawing.Point(116, 10)
        Me.TXT_Usuari.Name = "TXT_Usuari"
        Me.TXT_Usuari.Size = New System.Drawing.Size(141, 20)
        Me.TXT_Usuari.TabIndex = 0
        '
        'L_Usuari
        '
        Me.L_Usuari.AutoSize = True
        Me.L_Usuari.Location = New System.Drawing.Point(30, 13)
        Me.L_Usuari.MinimumSize = New System.Drawing.Size(80, 13)
        Me.L_Usuari.Name = "L_Usuari"
        Me.L_Usuari.Size = New System.Drawing.Size(80, 13)
        Me.L_Usuari.TabIndex = 1
        Me.L_Usuari.Text = "Usuari"
        Me.L_Usuari.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_Password
        '
        Me.L_Password.AutoSize = True
        Me.L_Password.Location = New System.Drawing.Point(30, 51)
        Me.L_Password.MinimumSize = New System.Drawing.Size(80, 13)
        Me.L_Password.Name = "L_Password"
        Me.L_Password.Size = New System.Drawing.Size(80, 13)
        Me.L_Password.TabIndex = 3
        Me.L_Password.Text = "Clau"
        Me.L_Password.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TXT_Password
        '
        Me.TXT_Password.Location = New System.Drawing.Point(116, 48)
        Me.TXT_Password.Name = "TXT_Password"
        Me.TXT_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TXT_Password.Size = New System.Drawing.Size(141, 20)
        Me.TXT_Password.TabIndex = 1
        '
        'B_Inici
        '
        Me.B_Inici.Image = CType(resources.GetObject("B_Inici.Image"), System.Drawing.Image)
        Me.B_Inici.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Inici.Location = New System.Drawing.Point(295, 13)
        Me.B_Inici.Name = "B_Inici"
        Me.B_Inici.Size = New System.Drawing.Size(55, 55)
        Me.B_Inici.TabIndex = 2
        Me.B_Inici.Text = "Inici"
        Me.B_Inici.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Inici.UseVisualStyleBackColor = True
        '
        'F_SubInici
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(385, 91)
        Me.Controls.Add(Me.B_Inici)
        Me.Controls.Add(Me.L_Password)
        Me.Controls.Add(Me.TXT_Password)
        Me.Controls.Add(Me.L_Usuari)
        Me.Controls.Add(Me.TXT_Usuari)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_SubInici"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Identificació"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TXT_Usuari As System.Windows.Forms.TextBox
    Friend WithEvents L_Usuari As System.Windows.Forms.Label
    Friend WithEvents L_Password As System.Windows.Forms.Label
    Friend WithEvents TXT_Password As System.Windows.Forms.TextBox
    Friend WithEvents B_Inici As System.Windows.Forms.Button
End Class
