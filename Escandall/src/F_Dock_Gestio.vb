''' <summary>
''' Docked management form whose only working behaviour forwards the M_Articles_D menu click to
''' F_Principal.M_Articles_Click; its IForms members are all empty, so permissions, saving,
''' refreshing and closing add no steps here.
''' </summary>
Public Class F_Dock_Gestio
    Implements MelviTor.M_Interfaces.IForms

    Public Sub AplicarPermisos() Implements MelviTor.M_Interfaces.IForms.AplicarPermisos

    End Sub

    Public Sub Finalitzar() Implements MelviTor.M_Interfaces.IForms.Finalitzar

    End Sub

    Public Sub Guardar(Registre As System.Data.DataRow) Implements MelviTor.M_Interfaces.IForms.Guardar

    End Sub

    Public Sub Refrescar() Implements MelviTor.M_Interfaces.IForms.Refrescar

    End Sub

    Private Sub M_Articles_D_Click(sender As System.Object, e As System.EventArgs) Handles M_Articles_D.Click
        F_Principal.M_Articles_Click(sender, e)
    End Sub

    Dim _ControlToolTip As ToolTip
End Class
