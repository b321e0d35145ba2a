Namespace Global.Dependencies

    ''' <summary>
    ''' What the libraries ask of the main window: its dock panel, its status text, and its menus.
    ''' </summary>
    Public Interface I_Principal
        Inherits MelviTor.M_Interfaces.IForms_TT
        Property DPanel() As WeifenLuo.WinFormsUI.Docking.DockPanel
        Sub Text_SS(ByVal Text As String)
        Function Classe_F_Principal(ByVal Formulari As Form) As Boolean
        Sub ActivarMenu(ByVal Inici As Boolean)
    End Interface

    Public Interface I_Usuari
        Inherits MelviTor.M_Interfaces.IForms, MelviTor.M_Interfaces.IForms_TT
        Function Classe_F_Usuari(ByVal Formulari As Form) As Boolean
    End Interface

End Namespace
