''' <summary>
''' List of the currencies.
''' </summary>
Public Class F_DivisesM
    Inherits MelviTor.F_LlistaM

    Public Sub New()
        Me.Name = "F_DivisesM"
        ' The query text comes from the shared M_BD field rather than an inline SELECT.
        Me.SQL = MelviTor.M_BD.CDivises_CMB
    End Sub

    Protected Overrides Function Permis() As String
        Return MelviTor.M_Permisos.P_Divises
    End Function
End Class
