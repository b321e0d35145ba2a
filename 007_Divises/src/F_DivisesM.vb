''' <summary>
''' List of the currencies.
''' </summary>
Public Class F_DivisesM
    Inherits F_LlistaM

    Public Sub New()
        MyBase.New("F_DivisesM", M_BD.CDivises_CMB, Function() M_Permisos.P_Divises)
    End Sub
End Class
