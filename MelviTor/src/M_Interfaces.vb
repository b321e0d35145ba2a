''' <summary>
''' Declares the contracts forms implement: applying permissions, saving a DataRow, finishing and
''' refreshing, exposing a ToolTip, and reacting when a tree item's parent changes.
''' </summary>
Public Module M_Interfaces
    Public Interface IForms
        Sub AplicarPermisos()
        Sub Guardar(ByVal Registre As DataRow)
        Sub Finalitzar()
        Sub Refrescar()
    End Interface

    Public Interface IForms_TT
        Property ControlToolTip As ToolTip
    End Interface

    Public Interface IForms_Arbre
        Sub CanviPare(ByVal CODI As Integer, ByVal PARE_NOU As Integer, ByVal PARE_VELL As Integer)
    End Interface
End Module
