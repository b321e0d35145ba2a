''' <summary>
''' List of the units of measure.
''' </summary>
Public Class F_UnitatsMesuraM
    Inherits MelviTor.F_LlistaM

    Public Sub New()
        Me.Name = "F_UnitatsMesuraM"
        Me.SQL = MelviTor.M_BD.CUnitats_Mesura_CMB
    End Sub

    Protected Overrides Function Permis() As String
        Return MelviTor.M_Permisos.P_UM
    End Function
End Class
