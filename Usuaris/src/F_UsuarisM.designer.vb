<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_UsuarisM
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DefaultGridFilterFactory2 As GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory = New GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_UsuarisM))
        Me.G_1 = New MelviTor.dgvExtended(Me.components)
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me._extender = New GridViewExtensions.DataGridFilterExtender(Me.components)
        Me.B_Refrescar = New System.Windows.Forms.Button()
        Me.B_Sortir = New System.Windows.Forms.Button()
        Me.B_Esborrar = New System.Windows.Forms.Button()
        Me.B_Nou = New System.Windows.Forms.Button()
        Me.CMB_Filtre = New MelviTor.M_Class.MyCombo()
        Me.L_Filtre = New System.Windows.Forms.Label()
        CType(Me.G_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._extender, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'G_1
        '
        Me.G_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.G_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.G_1.Location = New System.Drawing.Point(12, 81)
        Me.G_1.Name = "G_1"
        Me.G_1.Size = New System.Drawing.Size(568, 280)
        Me.G_1.TabIndex = 0
        '
        'TT
        '
        Me.TT.IsBalloon = True
        '
        '_extender
        '
        Me._extender.AutoAdjustGridPosition = True
        Me._extender.DataGridView = Me.G_1
        Me._extender.FilterBoxPosition = GridViewExtensions.FilterPosition.[Default]
        DefaultGridFilterFactory2.CreateDistinctGridFilters = False
        DefaultGridFilterFactory2.DefaultGridFilterType = GetType(GridViewExtensions.GridFilters.TextGridFilter)
        DefaultGridFilterFactory2.DefaultShowDateInBetweenOperator = False
        DefaultGridFilterFactory2.DefaultShowNumericInBetweenOperator = False
        DefaultGridFilterFactory2.HandleEnumerationTypes = True
        DefaultGridFilterFactory2.MaximumDistinctValues = 20
        Me._extender.FilterFactory = DefaultGridFilterFactory2
        Me._extender.FilterTextVisible = False
        '
        'B_Refrescar
        '
        Me.B_Refrescar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Refrescar.Image = CType(resources.GetObject("B_Refrescar.Image"), System.Drawing.Image)
        Me.B_Refrescar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Refrescar.Location = New System.Drawing.Point(449, 12)
        Me.B_Refrescar.Name = "B_Refrescar"
        Me.B_Refrescar.Size = New System.Drawing.Size(60, 60)
        Me.B_Refrescar.TabIndex = 8
        Me.B_Refrescar.Text = "Carregar"
        Me.B_Refrescar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Refrescar.UseVisualStyleBackColor = True
        '
        'B_Sortir
        '
        Me.B_Sortir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Sortir.Image = CType(resources.GetObject("B_Sortir.Image"), System.Drawing.Image)
        Me.B_Sortir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Sortir.Location = New System.Drawing.Point(520, 12)
        Me.B_Sortir.Name = "B_Sortir"
        Me.B_Sortir.Size = New System.Drawing.Size(60, 60)
        Me.B_Sortir.TabIndex = 7
        Me.B_Sortir.Text = "Sortir"
        Me.B_Sortir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Sortir.UseVisualStyleBackColor = True
        '
        'B_Esborrar
        '
        Me.B_Esborrar.Image = CType(resources.GetObject("B_Esborrar.Image"), System.Drawing.Image)
        Me.B_Esborrar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Esborrar.Location = New System.Drawing.Point(84, 12)
        Me.B_Esborrar.Name = "B_Esborrar"
        Me.B_Esborrar.Size = New System.Drawing.Size(60, 60)
        Me.B_Esborrar.TabIndex = 6
        Me.B_Esborrar.Text = "Eliminar"
        Me.B_Esborrar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Esborrar.UseVisualStyleBackColor = True
        '
        'B_Nou
        '
        Me.B_Nou.Image = CType(resources.GetObject("B_Nou.Image"), System.Drawing.Image)
        Me.B_Nou.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Nou.Location = New System.Drawing.Point(14, 12)
        Me.B_Nou.Name = "B_Nou"
        Me.B_Nou.Size = New System.Drawing.Size(60, 60)
        Me.B_Nou.TabIndex = 5
        Me.B_Nou.Text = "Nou"
        Me.B_Nou.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Nou.UseVisualStyleBackColor = True
        '
        'CMB_Filtre
        '
        Me.CMB_Filtre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Filtre.FormattingEnabled = True
        Me.CMB_Filtre.Items.AddRange(New Object() {"And", "Or", "Off", "Reset"})
        Me.CMB_Filtre.Location = New System.Drawing.Point(294, 40)
        Me.CMB_Filtre.Name = "CMB_Filtre"
        Me.CMB_Filtre.Size = New System.Drawing.Size(104, 21)
        Me.CMB_Filtre.TabIndex = 9
        '
        'L_Filtre
        '
        Me.L_Filtre.AutoSize = True
        Me.L_Filtre.Location = New System.Drawing.Point(259, 43)
        Me.L_Filtre.Name = "L_Filtre"
        Me.L_Filtre.Size = New System.Drawing.Size(29, 13)
        Me.L_Filtre.TabIndex = 10
        Me.L_Filtre.Text = "Filtre"
        Me.L_Filtre.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'F_UsuarisM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 373)
        Me.Controls.Add(Me.B_Esborrar)
        Me.Controls.Add(Me.B_Refrescar)
        Me.Controls.Add(Me.L_Filtre)
        Me.Controls.Add(Me.CMB_Filtre)
        Me.Controls.Add(Me.B_Sortir)
        Me.Controls.Add(Me.B_Nou)
        Me.Controls.Add(Me.G_1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_UsuarisM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "F_UsuarisM"
        CType(Me.G_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._extender, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents G_1 As MelviTor.dgvExtended
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents _extender As GridViewExtensions.DataGridFilterExtender
    Friend WithEvents B_Refrescar As System.Windows.Forms.Button
    Friend WithEvents B_Sortir As System.Windows.Forms.Button
    Friend WithEvents B_Esborrar As System.Windows.Forms.Button
    Friend WithEvents B_Nou As System.Windows.Forms.Button
    Friend WithEvents CMB_Filtre As MelviTor.M_Class.MyCombo
    Friend WithEvents L_Filtre As System.Windows.Forms.Label
End Class
