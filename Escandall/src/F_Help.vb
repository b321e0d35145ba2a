''' <summary>
''' Ajuda: shows the program's name and version.
''' </summary>
Public Class F_Help
    Implements MelviTor.M_Interfaces.IForms

    Private Sub F_Help_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        MelviTor.M_Forms.Carregar_Form(Me)
        L_VERSIO.Text = MelviTor.M_Forms.VERSIO
    End Sub

    Private Sub F_Help_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every way of closing the form, the Sortir button included, ends here and disposes it
        ' through Finalitzar.
        Finalitzar()
    End Sub

    Private Sub B_Sortir_Click(sender As System.Object, e As System.EventArgs) Handles B_Sortir.Click
        Close()
    End Sub

    ''' <summary>
    ''' This member and Guardar and Refrescar have empty bodies and do nothing.
    ''' </summary>
    Public Sub AplicarPermisos() Implements MelviTor.M_Interfaces.IForms.AplicarPermisos

    End Sub

    Public Sub Finalitzar() Implements MelviTor.M_Interfaces.IForms.Finalitzar
        ' This runs from FormClosing, so the form is disposed as it closes and cannot be shown
        ' again afterwards.
        Dispose()
    End Sub

    Public Sub Guardar(Registre As System.Data.DataRow) Implements MelviTor.M_Interfaces.IForms.Guardar

    End Sub

    Public Sub Refrescar() Implements MelviTor.M_Interfaces.IForms.Refrescar

    End Sub
End Class
