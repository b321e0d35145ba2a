''' <summary>
''' List of the users' profiles.
''' </summary>
Public Class F_PerfilsM
    Inherits MelviTor.F_LlistaM

    Public Sub New()
        Me.Name = "F_PerfilsM"
        Me.SQL = MelviTor.M_BD.CPerfils_CMB
    End Sub

    Protected Overrides Function Permis() As String
        Return MelviTor.M_Permisos.P_Perfils
    End Function
End Class
