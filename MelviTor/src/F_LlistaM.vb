''' <summary>
''' What the masters' list forms share: the rows of one table in a read-only grid, Refrescar and
''' Sortir, the texts of the form from TEXTS, and the permission of its area behind the licence.
''' Each list form sets its SQL in its New and returns the permission that governs it from Permis.
''' </summary>
Public MustInherit Class F_LlistaM
    Implements M_Interfaces.IForms, M_Interfaces.IForms_TT

    Public MyCaller As Form = Nothing
    Public AZ_5333883349634344 As Long

    Private DA As New OleDb.OleDbDataAdapter
    Private DT As New DataTable
    Protected SQL As String

    Protected MustOverride Function Permis() As String

    Private Sub F_LlistaM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        DA.SelectCommand = M_Connexio.BD.CreateCommand
        DA.SelectCommand.CommandText = SQL
        DA.Fill(DT)
        G_1.DataSource = DT
        M_Forms.Carregar_Form(Me, TT)
        ControlToolTip = TT
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub F_LlistaM_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Finalitzar()
    End Sub

    Private Sub B_Sortir_Click(sender As Object, e As EventArgs) Handles B_Sortir.Click
        Me.Close()
    End Sub

    Private Sub B_Refrescar_Click(sender As Object, e As EventArgs) Handles B_Refrescar.Click
        Refrescar()
    End Sub

    Public Sub AplicarPermisos() Implements M_Interfaces.IForms.AplicarPermisos
        Dim QPermis As String = Permis()
        If AZ_5333883349634344 <> 19620328 Then QPermis = "X"
        G_1.Visible = QPermis <> "X"
    End Sub

    Public Sub Finalitzar() Implements M_Interfaces.IForms.Finalitzar
        DT.Dispose()
        DA.Dispose()
        Me.Dispose()
    End Sub

    Public Sub Guardar(ByVal Registre As DataRow) Implements M_Interfaces.IForms.Guardar
    End Sub

    Public Sub Refrescar() Implements M_Interfaces.IForms.Refrescar
        DT.Clear()
        DA.Fill(DT)
    End Sub

    Public Property ControlToolTip As ToolTip Implements M_Interfaces.IForms_TT.ControlToolTip

End Class
