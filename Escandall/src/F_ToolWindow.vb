''' <summary>
''' The DockContent base of the tool windows that dock beside the main window (F_Dock_Mestres,
''' F_Dock_Gestio).
''' </summary>
Public Class F_ToolWindow
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
End Class
