<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Activacio
    Inherits System.Windows.Forms.Form

    'Form remplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim L_LICENSE As System.Windows.Forms.Label
        Dim L_PRODUCT_KEY As System.Windows.Forms.Label
        Dim L_GRACE As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Activacio))
        Me.B_Sortir = New System.Windows.Forms.Button()
        Me.TXT_LICENSE = New System.Windows.Forms.TextBox()
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.TXT_PRODUCT_KEY = New System.Windows.Forms.TextBox()
        Me.B_ACTIVACIO = New System.Windows.Forms.Button()
        Me.TXT_GRACE = New System.Windows.Forms.TextBox()
        Me.B_REST = New System.Windows.Forms.Button()
        L_LICENSE = New System.Windows.Forms.Label()
        L_PRODUCT_KEY = New System.Windows.Forms.Label()
        L_GRACE = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'L_LICENSE
        '
        L_LICENSE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        L_LICENSE.Location = New System.Drawing.Point(28, 131)
        L_LICENSE.Name = "L_LICENSE"
        L_LICENSE.Size = New System.Drawing.Size(118, 13)
        L_LICENSE.TabIndex = 9
        L_LICENSE.Text = "License :"
        L_LICENSE.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_PRODUCT_KEY
        '
        L_PRODUCT_KEY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        L_PRODUCT_KEY.Location = New System.Drawing.Point(36, 86)
        L_PRODUCT_KEY.Name = "L_PRODUCT_KEY"
        L_PRODUCT_KEY.Size = New System.Drawing.Size(110, 13)
        L_PRODUCT_KEY.TabIndex = 10
        L_PRODUCT_KEY.Text = "Product Key :"
        L_PRODUCT_KEY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_GRACE
        '
        L_GRACE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        L_GRACE.Location = New System.Drawing.Point(28, 179)
        L_GRACE.Name = "L_GRACE"
        L_GRACE.Size = New System.Drawing.Size(118, 13)
        L_GRACE.TabIndex = 14
        L_GRACE.Text = "Grace :"
        L_GRACE.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'B_Sortir
        '
        Me.B_Sortir.Image = CType(resources.GetObject("B_Sortir.Image"), System.Drawing.Image)
        Me.B_Sortir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Sortir.Location = New System.Drawing.Point(683, 4)
        Me.B_Sortir.Name = "B_Sortir"
        Me.B_Sortir.Size = New System.Drawing.Size(60, 60)
        Me.B_Sortir.TabIndex = 5
        Me.B_Sortir.TabStop = False
        Me.B_Sortir.Text = "Sortir"
        Me.B_Sortir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Sortir.UseVisualStyleBackColor = True
        '
        'TXT_LICENSE
        '
        Me.TXT_LICENSE.Location = New System.Drawing.Point(152, 131)
        Me.TXT_LICENSE.MaxLength = 0
        Me.TXT_LICENSE.Name = "TXT_LICENSE"
        Me.TXT_LICENSE.Size = New System.Drawing.Size(484, 20)
        Me.TXT_LICENSE.TabIndex = 3
        '
        'TT
        '
        Me.TT.IsBalloon = True
        '
        'TXT_PRODUCT_KEY
        '
        Me.TXT_PRODUCT_KEY.Enabled = False
        Me.TXT_PRODUCT_KEY.Location = New System.Drawing.Point(152, 83)
        Me.TXT_PRODUCT_KEY.MaxLength = 0
        Me.TXT_PRODUCT_KEY.Name = "TXT_PRODUCT_KEY"
        Me.TXT_PRODUCT_KEY.Size = New System.Drawing.Size(484, 20)
        Me.TXT_PRODUCT_KEY.TabIndex = 2
        '
        'B_ACTIVACIO
        '
        Me.B_ACTIVACIO.Image = CType(resources.GetObject("B_ACTIVACIO.Image"), System.Drawing.Image)
        Me.B_ACTIVACIO.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_ACTIVACIO.Location = New System.Drawing.Point(683, 145)
        Me.B_ACTIVACIO.Name = "B_ACTIVACIO"
        Me.B_ACTIVACIO.Size = New System.Drawing.Size(60, 60)
        Me.B_ACTIVACIO.TabIndex = 11
        Me.B_ACTIVACIO.TabStop = False
        Me.B_ACTIVACIO.Text = "Activació"
        Me.B_ACTIVACIO.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_ACTIVACIO.UseVisualStyleBackColor = True
        '
        'TXT_GRACE
        '
        Me.TXT_GRACE.Location = New System.Drawing.Point(152, 179)
        Me.TXT_GRACE.MaxLength = 0
        Me.TXT_GRACE.Name = "TXT_GRACE"
        Me.TXT_GRACE.Size = New System.Drawing.Size(484, 20)
        Me.TXT_GRACE.TabIndex = 13
        '
        'B_REST
        '
        Me.B_REST.Image = CType(resources.GetObject("B_REST.Image"), System.Drawing.Image)
        Me.B_REST.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_REST.Location = New System.Drawing.Point(683, 79)
        Me.B_REST.Name = "B_REST"
        Me.B_REST.Size = New System.Drawing.Size(60, 60)
        Me.B_REST.TabIndex = 15
        Me.B_REST.TabStop = False
        Me.B_REST.Text = "Carregar"
        Me.B_REST.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_REST.UseVisualStyleBackColor = True
        '
        'F_Activacio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(755, 216)
        Me.Controls.Add(Me.B_REST)
        Me.Controls.Add(L_GRACE)
        Me.Controls.Add(Me.TXT_GRACE)
        Me.Controls.Add(Me.B_ACTIVACIO)
        Me.Controls.Add(Me.TXT_PRODUCT_KEY)
        Me.Controls.Add(L_PRODUCT_KEY)
        Me.Controls.Add(L_LICENSE)
        Me.Controls.Add(Me.TXT_LICENSE)
        Me.Controls.Add(Me.B_Sortir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "F_Activacio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Activació"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents B_Sortir As System.Windows.Forms.Button
    Friend WithEvents TXT_LICENSE As System.Windows.Forms.TextBox
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents TXT_PRODUCT_KEY As System.Windows.Forms.TextBox
    Friend WithEvents B_ACTIVACIO As System.Windows.Forms.Button
    Friend WithEvents TXT_GRACE As System.Windows.Forms.TextBox
    Friend WithEvents B_REST As System.Windows.Forms.Button
End Class
