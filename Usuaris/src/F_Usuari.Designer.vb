<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Usuari
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim L_CODI_USU As System.Windows.Forms.Label
        Dim L_DESCRIPCIO_USU As System.Windows.Forms.Label
        Dim L_IDIOMA_USU As System.Windows.Forms.Label
        Dim L_PERFIL_USU As System.Windows.Forms.Label
        Dim L_CLAU_USU As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Usuari))
        Me.B_Refrescar = New System.Windows.Forms.Button()
        Me.B_Sortir = New System.Windows.Forms.Button()
        Me.TXT_CODI_USU = New System.Windows.Forms.TextBox()
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.TXT_DESCRIPCIO_USU = New System.Windows.Forms.TextBox()
        Me.CMB_IDIOMA_USU = New System.Windows.Forms.ComboBox()
        Me.CMB_PERFIL_USU = New System.Windows.Forms.ComboBox()
        Me.TXT_CLAU_USU = New System.Windows.Forms.TextBox()
        L_CODI_USU = New System.Windows.Forms.Label()
        L_DESCRIPCIO_USU = New System.Windows.Forms.Label()
        L_IDIOMA_USU = New System.Windows.Forms.Label()
        L_PERFIL_USU = New System.Windows.Forms.Label()
        L_CLAU_USU = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'L_CODI_USU
        '
        L_CODI_USU.Location = New System.Drawing.Point(29, 86)
        L_CODI_USU.Name = "L_CODI_USU"
        L_CODI_USU.Size = New System.Drawing.Size(107, 13)
        L_CODI_USU.TabIndex = 7
        L_CODI_USU.Text = "CODI_USU"
        L_CODI_USU.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_DESCRIPCIO_USU
        '
        L_DESCRIPCIO_USU.Location = New System.Drawing.Point(26, 118)
        L_DESCRIPCIO_USU.Name = "L_DESCRIPCIO_USU"
        L_DESCRIPCIO_USU.Size = New System.Drawing.Size(110, 13)
        L_DESCRIPCIO_USU.TabIndex = 10
        L_DESCRIPCIO_USU.Text = "DESCRIPCIO_USU"
        L_DESCRIPCIO_USU.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_IDIOMA_USU
        '
        L_IDIOMA_USU.Location = New System.Drawing.Point(26, 238)
        L_IDIOMA_USU.Name = "L_IDIOMA_USU"
        L_IDIOMA_USU.Size = New System.Drawing.Size(110, 13)
        L_IDIOMA_USU.TabIndex = 19
        L_IDIOMA_USU.Text = "IDIOMA_USU"
        L_IDIOMA_USU.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_PERFIL_USU
        '
        L_PERFIL_USU.Location = New System.Drawing.Point(26, 197)
        L_PERFIL_USU.Name = "L_PERFIL_USU"
        L_PERFIL_USU.Size = New System.Drawing.Size(110, 13)
        L_PERFIL_USU.TabIndex = 21
        L_PERFIL_USU.Text = "PERFIL_USU"
        L_PERFIL_USU.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_CLAU_USU
        '
        L_CLAU_USU.Location = New System.Drawing.Point(29, 154)
        L_CLAU_USU.Name = "L_CLAU_USU"
        L_CLAU_USU.Size = New System.Drawing.Size(107, 13)
        L_CLAU_USU.TabIndex = 23
        L_CLAU_USU.Text = "CLAU_USU"
        L_CLAU_USU.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'B_Refrescar
        '
        Me.B_Refrescar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Refrescar.Image = CType(resources.GetObject("B_Refrescar.Image"), System.Drawing.Image)
        Me.B_Refrescar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Refrescar.Location = New System.Drawing.Point(490, 12)
        Me.B_Refrescar.Name = "B_Refrescar"
        Me.B_Refrescar.Size = New System.Drawing.Size(60, 60)
        Me.B_Refrescar.TabIndex = 3
        Me.B_Refrescar.TabStop = False
        Me.B_Refrescar.Text = "Carregar"
        Me.B_Refrescar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Refrescar.UseVisualStyleBackColor = True
        '
        'B_Sortir
        '
        Me.B_Sortir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Sortir.Image = CType(resources.GetObject("B_Sortir.Image"), System.Drawing.Image)
        Me.B_Sortir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Sortir.Location = New System.Drawing.Point(566, 12)
        Me.B_Sortir.Name = "B_Sortir"
        Me.B_Sortir.Size = New System.Drawing.Size(60, 60)
        Me.B_Sortir.TabIndex = 5
        Me.B_Sortir.TabStop = False
        Me.B_Sortir.Text = "Sortir"
        Me.B_Sortir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Sortir.UseVisualStyleBackColor = True
        '
        'TXT_CODI_USU
        '
        Me.TXT_CODI_USU.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TXT_CODI_USU.Location = New System.Drawing.Point(142, 86)
        Me.TXT_CODI_USU.MaxLength = 10
        Me.TXT_CODI_USU.Name = "TXT_CODI_USU"
        Me.TXT_CODI_USU.Size = New System.Drawing.Size(188, 20)
        Me.TXT_CODI_USU.TabIndex = 0
        '
        'TT
        '
        Me.TT.IsBalloon = True
        '
        'TXT_DESCRIPCIO_USU
        '
        Me.TXT_DESCRIPCIO_USU.Location = New System.Drawing.Point(142, 118)
        Me.TXT_DESCRIPCIO_USU.MaxLength = 50
        Me.TXT_DESCRIPCIO_USU.Name = "TXT_DESCRIPCIO_USU"
        Me.TXT_DESCRIPCIO_USU.Size = New System.Drawing.Size(484, 20)
        Me.TXT_DESCRIPCIO_USU.TabIndex = 1
        '
        'CMB_IDIOMA_USU
        '
        Me.CMB_IDIOMA_USU.FormattingEnabled = True
        Me.CMB_IDIOMA_USU.Location = New System.Drawing.Point(142, 235)
        Me.CMB_IDIOMA_USU.Name = "CMB_IDIOMA_USU"
        Me.CMB_IDIOMA_USU.Size = New System.Drawing.Size(121, 21)
        Me.CMB_IDIOMA_USU.TabIndex = 4
        '
        'CMB_PERFIL_USU
        '
        Me.CMB_PERFIL_USU.FormattingEnabled = True
        Me.CMB_PERFIL_USU.Location = New System.Drawing.Point(142, 194)
        Me.CMB_PERFIL_USU.Name = "CMB_PERFIL_USU"
        Me.CMB_PERFIL_USU.Size = New System.Drawing.Size(121, 21)
        Me.CMB_PERFIL_USU.TabIndex = 3
        '
        'TXT_CLAU_USU
        '
        Me.TXT_CLAU_USU.BackColor = System.Drawing.Color.White
        Me.TXT_CLAU_USU.Location = New System.Drawing.Point(142, 154)
        Me.TXT_CLAU_USU.MaxLength = 10
        Me.TXT_CLAU_USU.Name = "TXT_CLAU_USU"
        Me.TXT_CLAU_USU.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TXT_CLAU_USU.Size = New System.Drawing.Size(188, 20)
        Me.TXT_CLAU_USU.TabIndex = 2
        Me.TXT_CLAU_USU.UseSystemPasswordChar = True
        '
        'F_Usuari
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(638, 400)
        Me.Controls.Add(L_CLAU_USU)
        Me.Controls.Add(Me.TXT_CLAU_USU)
        Me.Controls.Add(Me.CMB_PERFIL_USU)
        Me.Controls.Add(L_PERFIL_USU)
        Me.Controls.Add(Me.CMB_IDIOMA_USU)
        Me.Controls.Add(L_IDIOMA_USU)
        Me.Controls.Add(Me.TXT_DESCRIPCIO_USU)
        Me.Controls.Add(L_DESCRIPCIO_USU)
        Me.Controls.Add(L_CODI_USU)
        Me.Controls.Add(Me.TXT_CODI_USU)
        Me.Controls.Add(Me.B_Refrescar)
        Me.Controls.Add(Me.B_Sortir)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "F_Usuari"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "F_Usuari"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents B_Refrescar As System.Windows.Forms.Button
    Friend WithEvents B_Sortir As System.Windows.Forms.Button
    Friend WithEvents TXT_CODI_USU As System.Windows.Forms.TextBox
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents TXT_DESCRIPCIO_USU As System.Windows.Forms.TextBox
    Friend WithEvents CMB_IDIOMA_USU As System.Windows.Forms.ComboBox
    Friend WithEvents CMB_PERFIL_USU As System.Windows.Forms.ComboBox
    Friend WithEvents TXT_CLAU_USU As System.Windows.Forms.TextBox
End Class
