''' <summary>
''' Forwards each of five menu-item clicks to the handler of the same name on F_Principal, passing
''' the original sender and event arguments through unchanged, so those handlers receive this form's
''' item rather than their own. The form holds no state, and its four IForms members have empty
''' bodies, so callers that apply permissions, save, refresh or finish it get no effect.
''' </summary>
Public Class F_Dock_Mestres
    Implements MelviTor.M_Interfaces.IForms

    Public Sub AplicarPermisos() Implements MelviTor.M_Interfaces.IForms.AplicarPermisos

    End Sub

    Public Sub Finalitzar() Implements MelviTor.M_Interfaces.IForms.Finalitzar

    End Sub

    ''' <summary>
    ''' The row passed in is ignored.
    ''' </summary>
    Public Sub Guardar(Registre As System.Data.DataRow) Implements MelviTor.M_Interfaces.IForms.Guardar

    End Sub

    Public Sub Refrescar() Implements MelviTor.M_Interfaces.IForms.Refrescar

    End Sub

    ' Each item reuses F_Principal's handler, so the panel and the menu open the same form.
    Private Sub M_Usuaris_D_Click(sender As System.Object, e As System.EventArgs) Handles M_Usuaris_D.Click
        F_Principal.M_Usuaris_Click(sender, e)
    End Sub

    Private Sub M_Perfils_D_Click(sender As System.Object, e As System.EventArgs) Handles M_Perfils_D.Click
        F_Principal.M_Perfils_Click(sender, e)
    End Sub

    Private Sub M_UM_D_Click(sender As System.Object, e As System.EventArgs) Handles M_UM_D.Click
        F_Principal.M_UM_Click(sender, e)
    End Sub

    Private Sub M_Divises_D_Click(sender As System.Object, e As System.EventArgs) Handles M_Divises_D.Click
        F_Principal.M_Divises_Click(sender, e)
    End Sub

    Private Sub M_Propietats_D_Click(sender As System.Object, e As System.EventArgs) Handles M_Propietats_D.Click
        F_Principal.M_Propietats_Click(sender, e)
    End Sub
End Class
