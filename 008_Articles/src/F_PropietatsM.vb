''' <summary>
''' List of the articles' properties.
''' </summary>
Public Class F_PropietatsM
    Inherits F_LlistaM

    Public Sub New()
        MyBase.New("F_PropietatsM", M_BD.CPropietats_CMB, Function() M_Permisos.P_Articles)
    End Sub
End Class
