''' <summary>
''' List of the articles' properties.
''' </summary>
Public Class F_PropietatsM
    Inherits MelviTor.F_LlistaM

    Public Sub New()
        Me.Name = "F_PropietatsM"
        Me.SQL = MelviTor.M_BD.CPropietats_CMB
    End Sub

    Protected Overrides Function Permis() As String
        Return MelviTor.M_Permisos.P_Articles
    End Function
End Class
