''' <summary>
''' The other masters' and the articles' list forms, Ajuda and the docks.
''' </summary>
Public Class Proves_3_Llistes

    ''' <summary>
    ''' The type parameter lets one helper open any F_LlistaM from the given menu item, with the
    ''' licence gate opened first. Last picks the newest form of that type.
    ''' </summary>
    Private Function Obrir(Of T As MelviTor.F_LlistaM)(ByVal Item As ToolStripMenuItem) As T
        M_Principal.AZ_5333883349634344 = 19620328
        Item.PerformClick()
        Return Principal.MdiChildren.OfType(Of T).Last
    End Function

    Private Sub Mostra_la_taula(Of T As MelviTor.F_LlistaM)(ByVal Menu As ToolStripMenuItem, ByVal Dock As ToolStripMenuItem, ByVal Taula As String)
        Dim Llista As T = Obrir(Of T)(Menu)
        Comprova(Llista.G_1.Visible, Taula & " shown")
        ' The grid must show every row of the table, counted directly. The table name comes from
        ' this test's own constants.
        Igual(CInt(Consulta("SELECT COUNT(*) FROM " & Taula)), Llista.G_1.Rows.Count, Taula & " rows")
        Llista.Close()
        ' The first list has been closed, so opening from the dock must produce a new form.
        Comprova(Obrir(Of T)(Dock) IsNot Llista, Taula & " opened from the dock")
        Principal.MdiChildren.OfType(Of T).Last.Close()
    End Sub

    Public Sub Cada_llista_mostra_la_seva_taula_des_del_menu_i_del_dock()
        Dim Mestres = Principal.DP.Contents.OfType(Of F_Dock_Mestres).First
        Dim Gestio = Principal.DP.Contents.OfType(Of F_Dock_Gestio).First
        Mostra_la_taula(Of Perfils.F_PerfilsM)(Principal.M_Perfils, Mestres.M_Perfils_D, "PERFILS")
        Mostra_la_taula(Of UM.F_UnitatsMesuraM)(Principal.M_UM, Mestres.M_UM_D, "UNITATS_MESURA")
        Mostra_la_taula(Of Divises.F_DivisesM)(Principal.M_Divises, Mestres.M_Divises_D, "DIVISES")
        Mostra_la_taula(Of Articles.F_PropietatsM)(Principal.M_Propietats, Mestres.M_Propietats_D, "PROPIETATS")
        Mostra_la_taula(Of Articles.F_ArtSel)(Principal.M_Articles, Gestio.M_Articles_D, "ARTICLES")
    End Sub

    Public Sub Ajuda_mostra_el_nom_i_la_versio()
        Principal.M_Ajuda.PerformClick()
        ' Single fails if another F_Help is already open, so the test also checks that Ajuda opens
        ' exactly one.
        Dim Ajuda = Principal.MdiChildren.OfType(Of F_Help).Single
        Igual(M_Forms.VERSIO, Ajuda.L_VERSIO.Text, "version shown")
        Ajuda.Close()
    End Sub

End Class
