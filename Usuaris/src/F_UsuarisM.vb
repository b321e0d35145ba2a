' Lists the application's users in a read-only grid with optional column filter boxes, and opens
' an F_Usuari form to create or edit a user. On load, G1_Init fills the shared DataTable through
' the DataAdapter and binds it to the grid through the BindingSource. Refrescar later refills that
' same table from the adapter's stored query, so G1_Init must have run first. The grid, the delete
' and new buttons, and each child form opened here depend on the permission level and the
' AZ_5333883349634344 value.
Imports MelviTor
Imports GridViewExtensions

Public Class F_UsuarisM
    Implements MelviTor.M_Interfaces.IForms, MelviTor.M_Interfaces.IForms_TT

    Public MyCaller As Form = Nothing

    ''' <summary>
    ''' The adapter keeps the select command set in G1_Init, so Refrescar can call Fill again
    ''' without rebuilding the query.
    ''' </summary>
    Private DA As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
    Private DT As DataTable = New DataTable

    Private BS As BindingSource = New BindingSource
    Private FF As GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory = New GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory

    Private Sub F_UsuarisM_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        M_Forms.Carregar_Missatges(Me)
    End Sub

    Private Sub F_UsuarisM_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Finalitzar()
    End Sub

    Private Sub F_UsuarisM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The connection is opened only when it is closed, because G1_Init uses it straight away
        ' to fill the grid.
        If M_Connexio.BD.State = ConnectionState.Closed Then M_Connexio.Conectar()

        M_Forms.Maximitzar(Me)
        Me.Cursor = Cursors.WaitCursor
        G1_Init()
        M_Forms.Carregar_Form(Me, TT)
        ControlToolTip = TT
        ' Setting Text does not raise DropDownClosed, so Filtratge is not run here and the filter
        ' boxes keep their default position until the user picks an option.
        CMB_Filtre.Text = "Off"
        Me.Cursor = Cursors.Default

    End Sub

#Region "G1"

    ''' <summary>
    ''' AutoGenerateColumns builds the columns from the DataTable in the SELECT order, so indexes 0
    ''' to 6 here must stay in step with CUsuarisM. The code columns of the profile and language are
    ''' hidden, and only their descriptions are shown.
    ''' </summary>
    Private Sub G1_Init()
        Dim CMD As OleDb.OleDbCommand = M_Connexio.BD.CreateCommand
        CMD.CommandText = CUsuarisM()
        DA.SelectCommand = CMD
        DA.Fill(DT)

        BS.DataSource = DT
        G_1.DataSource = BS
        With G_1
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .ReadOnly = True
            .AutoGenerateColumns = True
            .AllowUserToOrderColumns = True
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = True
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
            .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            .MultiSelect = False

            With .Columns(0)
                .DataPropertyName = "CODI_USU"
                .HeaderText = "Codi"
            End With

            With .Columns(1)
                .DataPropertyName = "CLAU_USU"
                .HeaderText = "Clau"
                .Visible = False
            End With

            With .Columns(2)
                .DataPropertyName = "DESCRIPCIO_USU"
                .HeaderText = "Usuari"
            End With

            With .Columns(3)
                .DataPropertyName = "PERFIL_USU"
                .HeaderText = "Perfil"
                .Visible = False
            End With

            With .Columns(4)
                .DataPropertyName = "DESCRIPCIO_PER"
                .HeaderText = "Perfil"
            End With

            With .Columns(5)
                .DataPropertyName = "IDIOMA_USU"
                .HeaderText = "Idioma"
                .Visible = False
            End With

            With .Columns(6)
                .DataPropertyName = "DESCRIPCIO_ID"
                .HeaderText = "Idioma"
            End With

        End With

        FF.DefaultShowDateInBetweenOperator = True
        FF.DefaultShowNumericInBetweenOperator = True

        ' Both the between operator for dates and the one for numbers are turned on before the
        ' factory is handed to the filter extender.
        _extender.FilterFactory = FF
    End Sub

    ''' <summary>
    ''' The RIGHT JOIN keeps every user even when PERFIL_USU matches no profile. The LEFT JOIN keeps
    ''' users whose language has no match. In both cases the description column comes back as
    ''' DBNull.
    ''' </summary>
    Private Function CUsuarisM() As String
        Dim SQL As String = ""
        SQL = "SELECT CODI_USU, CLAU_USU, DESCRIPCIO_USU, PERFIL_USU, DESCRIPCIO_PER, IDIOMA_USU, DESCRIPCIO_ID " & _
              "FROM (PERFILS RIGHT JOIN USUARIS ON PERFILS.CODI_PER = USUARIS.PERFIL_USU) " & _
              "LEFT JOIN IDIOMES ON USUARIS.IDIOMA_USU = IDIOMES.CODI_ID " & _
              "ORDER BY DESCRIPCIO_USU"
        Return SQL
    End Function

#End Region

#Region "Botons"

    Private Sub B_Sortir_Click(sender As Object, e As EventArgs) Handles B_Sortir.Click
        Me.Close()
    End Sub

    Private Sub B_Esborrar_Click(sender As Object, e As EventArgs) Handles B_Esborrar.Click
        Dim Titol As String = Me.Text
        Try
            Dim ResMessage As DialogResult = Windows.Forms.DialogResult.No
            Dim Esborrat As Boolean = False
            Dim Usua As String = ""

            'MSG 01
            ResMessage = MessageBox.Show(M_Forms.MSG(1) & " " & G_1.Item("CODI_USU", G_1.CurrentRow.Index).Value.ToString & " ?", Titol, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ResMessage = Windows.Forms.DialogResult.Yes Then
                Usua = G_1.Item("CODI_USU", G_1.CurrentRow.Index).Value.ToString
                ' The built-in admin account and the logged-in user can never be deleted. For
                ' example, "admin" becomes "ADMIN" and is refused with message 3.
                If UCase(Usua) = "ADMIN" Or Usua = M_Permisos.U_CODI Then
                    'MSG 03
                    MessageBox.Show(M_Forms.MSG(3), Titol, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Else
                    Esborrat = M_Usuaris.Esborrar_Usuari(Usua)
                    If Not Esborrat Then
                        'MSG 02
                        MessageBox.Show(M_Forms.MSG(2), Titol, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Else
                        ' Refrescar runs only after a successful delete, so a failed delete leaves
                        ' the grid as it was.
                        Me.Refrescar()
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Titol, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub B_Refrescar_Click(sender As Object, e As EventArgs) Handles B_Refrescar.Click
        Refrescar()
    End Sub

    ''' <summary>
    ''' "Off" clears the filters and restores the default box position. "And" and "Or" show the
    ''' boxes on top and combine them with that operator. "Reset" only clears the filters and keeps
    ''' the current position and operator. Any other text does nothing.
    ''' </summary>
    Private Sub Filtratge(ByVal cas As String)

        Select Case cas
            Case "Off"
                _extender.ClearFilters()
                _extender.FilterBoxPosition = FilterPosition.[Default]

            Case "And"
                _extender.FilterBoxPosition = FilterPosition.Top
                _extender.Operator = LogicalOperators.And

            Case "Or"
                _extender.FilterBoxPosition = FilterPosition.Top
                _extender.Operator = LogicalOperators.Or

            Case "Reset"
                _extender.ClearFilters()

        End Select
    End Sub

    Private Sub CMB_Filtre_DropDownClosed(sender As Object, e As EventArgs) Handles CMB_Filtre.DropDownClosed
        Filtratge(CMB_Filtre.Text)
    End Sub

    Private Sub B_Nou_Click(sender As Object, e As EventArgs) Handles B_Nou.Click
        Dim Titol As String = Me.Text
        Try

            Dim FRM As F_Usuari = New F_Usuari
            Dim PanellDock As WeifenLuo.WinFormsUI.Docking.DockPanel = Nothing
            ' The cast fails when the MDI parent does not implement I_Principal, and the catch
            ' then shows the error. PanellDock stays Nothing unless the parent is the main form
            ' class.
            Dim MainFM As Dependencies.I_Principal = Me.MdiParent
            If MainFM.Classe_F_Principal(Me.MdiParent) Then PanellDock = MainFM.DPanel
            ' The Tag tells F_Usuari what it is working on: here the value from Crear_Usuari, and
            ' for a double-click the DataRowView of the selected row.
            FRM.Tag = M_Usuaris.Crear_Usuari
            FRM.AZ_5333883349634344 = Me.AZ_5333883349634344
            FRM.MyCaller = Me
            FRM.Show(PanellDock)
            FRM.MdiParent = Me.MdiParent
            Refrescar()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Titol, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub G1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles G_1.CellDoubleClick
        Dim Titol As String = ""
        Try
            ' The grid is disabled while the editor opens and is enabled again on both the success
            ' path and the error path.
            G_1.Enabled = False
            Dim FRM As F_Usuari = New F_Usuari
            Dim PanellDock As WeifenLuo.WinFormsUI.Docking.DockPanel = Nothing
            Dim MainFM As Dependencies.I_Principal = Me.MdiParent
            If MainFM.Classe_F_Principal(Me.MdiParent) Then PanellDock = MainFM.DPanel

            Titol = Me.Text

            FRM.AZ_5333883349634344 = Me.AZ_5333883349634344
            FRM.Tag = BS.Current
            FRM.MyCaller = Me
            FRM.Show(PanellDock)
            FRM.MdiParent = Me.MdiParent
            G_1.Enabled = True

        Catch ex As Exception
            G_1.Enabled = True
            MessageBox.Show(ex.Message, Titol, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub G1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles G_1.CellFormatting
        ' Header cells are formatted too, with row index -1.
        If e.RowIndex < 0 Then Exit Sub
        Dim Codi_usu As Object = G_1.Rows(e.RowIndex).Cells("CODI_USU").Value
        ' The row of the logged-in user is shaded light green, so it is easy to find.
        If CStr(Codi_usu) = M_Permisos.U_CODI Then e.CellStyle.BackColor = Color.LightGreen
    End Sub

#End Region

#Region "Implements"

    Public Sub AplicarPermisos() Implements MelviTor.M_Interfaces.IForms.AplicarPermisos

        ' A super user is given write access by changing the shared M_Permisos value itself, not
        ' just a local copy.
        If M_Permisos.P_SuperUser Then M_Permisos.P_Usuaris = "W"
        Dim QPermis As String = M_Permisos.P_Usuaris
        ' Any value other than this one forces the "X" level, whatever the user's permission is.
        If AZ_5333883349634344 <> 19620328 Then QPermis = "X"

        If QPermis = "X" Then
            G_1.Visible = False
        End If

        ' Only "W" enables deleting and creating. Other levels, such as "R", leave the grid
        ' visible and read-only.
        B_Esborrar.Enabled = IIf(QPermis = "W", True, False)
        B_Nou.Enabled = IIf(QPermis = "W", True, False)
    End Sub

    Public Sub Finalitzar() Implements MelviTor.M_Interfaces.IForms.Finalitzar

        ' Each object is disposed and set to Nothing, so any later call to Refrescar or Filtratge
        ' on this form would fail.
        BS.Dispose()
        BS = Nothing
        DT.Dispose()
        DT = Nothing
        DA.Dispose()
        DA = Nothing

        Me.Dispose()

    End Sub

    Public Sub Guardar(ByVal Registre As DataRow) Implements MelviTor.M_Interfaces.IForms.Guardar

    End Sub

    Public Sub Refrescar() Implements MelviTor.M_Interfaces.IForms.Refrescar
        Dim Fila As Integer
        ' Fila stays 0 when there is no current row. Because 0 equals Nothing for an Integer, the
        ' first row is also not passed to Posicio after the refill.
        If G_1.RowCount >= 0 Then
            If G_1.CurrentRow IsNot Nothing Then
                Fila = G_1.CurrentRow.Index
            End If
            DT.Clear()
            DA.Fill(DT)
            If Fila <> Nothing Then M_Forms.Posicio(G_1, Fila)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Holds the TT tooltip, which is assigned during Load after Carregar_Form has used it.
    ''' </summary>
    Public Property ControlToolTip As ToolTip Implements MelviTor.M_Interfaces.IForms_TT.ControlToolTip

#Region "Control Heretat Forms"
    ''' <summary>
    ''' This value is copied to each F_Usuari opened here and is checked in AplicarPermisos.
    ''' </summary>
    Public AZ_5333883349634344 As Long

#End Region

End Class
