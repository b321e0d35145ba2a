''' <summary>
''' Language and change of user, through F_Principal's own handlers.
''' </summary>
Public Class Proves_4_Idioma_i_Usuari

    Public Sub Canvi_d_idioma_recarrega_els_textos()
        ' This test relies on ADMIN being signed in with Català. The Usuaris list is left open on
        ' purpose, for the next test's check that a change of user closes the children.
        Principal.M_Usuaris.PerformClick()
        Dim Llista = Principal.MdiChildren.OfType(Of Usuaris.F_UsuarisM).Single
        ' Castellà must check only itself, store 1 in IDIOMA_USU and reload the captions of the
        ' main window and of forms already open.
        Principal.M_Castella.PerformClick()
        Comprova(Principal.M_Castella.Checked AndAlso Not Principal.M_Catala.Checked AndAlso Not Principal.M_Angles.Checked, "only Castellà checked")
        Igual("Usuarios", Principal.M_Usuaris.Text, "main window's caption")
        Igual("Salir", Llista.B_Sortir.Text, "open form's caption")
        Igual(1, CInt(Consulta("SELECT IDIOMA_USU FROM USUARIS WHERE CODI_USU = ?", "ADMIN")), "language stored")
        Principal.M_Catala.PerformClick()
        Igual("Usuaris", Principal.M_Usuaris.Text, "back in Català")
    End Sub

    Public Sub Canvi_d_usuari_tanca_i_aplica_el_perfil_del_nou()
        Dim Obert As Boolean = True
        ' The handler runs when the login form appears after M_CanviUsuari. At that moment it
        ' records whether any child or the Usuaris menu is still active, closes F_Activacio with
        ' Sortir, and signs in as 0000000001. The checks below then expect areas R and W enabled
        ' and area X disabled.
        M_Automat.Quan(Of F_SubInici)(
            Sub(Login)
                Obert = Principal.MdiChildren.Any OrElse Principal.M_Usuaris.Enabled
                M_Automat.Quan(Of F_Activacio)(Sub(F) F.B_Sortir.PerformClick())
                Login.TXT_Usuari.Text = "0000000001"
                Login.TXT_Password.Text = "1234"
                Login.B_Inici.PerformClick()
            End Sub)
        Principal.M_CanviUsuari.PerformClick()
        Comprova(Not Obert, "children closed and menus locked before the login")
        Comprova(Principal.M_Usuaris.Enabled AndAlso Principal.M_Divises.Enabled, "areas R and W enabled")
        Comprova(Not Principal.M_Perfils.Enabled, "area X disabled")
        Comprova(Not Principal.DP.Contents.OfType(Of F_Dock_Mestres).First.M_Perfils_D.Enabled, "dock mirrors the menu")
    End Sub

    Public Sub Perfil_R_obre_l_usuari_nomes_lectura()
        M_Principal.AZ_5333883349634344 = 19620328
        ' This runs after the change of user, so 0000000001 is signed in. R must disable Nou and
        ' Esborrar, and the user form opened by double-click must be read-only.
        Principal.M_Usuaris_Click(Nothing, Nothing)
        Dim Llista = Principal.MdiChildren.OfType(Of Usuaris.F_UsuarisM).Last
        Comprova(Not Llista.B_Nou.Enabled AndAlso Not Llista.B_Esborrar.Enabled, "R: no Nou nor Esborrar")
        Invoca(Llista, "G1_CellDoubleClick", Llista.G_1, Nothing)
        Dim Usuari = Principal.MdiChildren.OfType(Of Usuaris.F_Usuari).Last
        Comprova(Usuari.TXT_DESCRIPCIO_USU.ReadOnly AndAlso Not Usuari.CMB_PERFIL_USU.Enabled, "read-only fields")
        Usuari.Close()
        Llista.Close()
    End Sub

    Public Sub Perfil_X_amaga_la_llista()
        M_Principal.AZ_5333883349634344 = 19620328
        ' With area X the list opens, but its grid stays hidden even though the licence gate is
        ' open.
        Principal.M_Perfils_Click(Nothing, Nothing)
        Dim Llista = Principal.MdiChildren.OfType(Of Perfils.F_PerfilsM).Last
        Comprova(Not Llista.G_1.Visible, "rows hidden for X")
        Llista.Close()
    End Sub

End Class
