''' <summary>
''' Sortir: the children, the docks and the connections close.
''' </summary>
Public Class Proves_5_Sortir

    Public Sub Sortir_ho_tanca_tot()
        ' Ajuda is opened so there is a child form to close. M_Exit must dispose the child and the
        ' Mestres dock and leave both the BD and DL connections closed.
        Principal.M_Ajuda.PerformClick()
        Dim Ajuda = Principal.MdiChildren.OfType(Of F_Help).Single
        Dim Mestres = Principal.DP.Contents.OfType(Of F_Dock_Mestres).First
        Principal.M_Exit.PerformClick()
        Comprova(Ajuda.IsDisposed AndAlso Mestres.IsDisposed, "children and docks closed")
        Comprova(M_Connexio.BD.State = ConnectionState.Closed AndAlso M_Connexio.DL.State = ConnectionState.Closed, "connections closed")
    End Sub

End Class
