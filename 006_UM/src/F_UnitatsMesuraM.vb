''' <summary>
''' List of the units of measure.
''' </summary>
Public Class F_UnitatsMesuraM
    Inherits F_LlistaM

    Public Sub New()
        MyBase.New("F_UnitatsMesuraM", M_BD.CUnitats_Mesura_CMB, Function() M_Permisos.P_UM)
    End Sub
End Class
