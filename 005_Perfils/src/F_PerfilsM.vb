''' <summary>
''' List of the users' profiles.
''' </summary>
Public Class F_PerfilsM
    Inherits F_LlistaM

    Public Sub New()
        MyBase.New("F_PerfilsM", M_BD.CPerfils_CMB, Function() M_Permisos.P_Perfils)
    End Sub
End Class
