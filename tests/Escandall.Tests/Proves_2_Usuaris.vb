''' <summary>
''' Users: F_UsuarisM and F_Usuari as Mestres > Usuaris opens them, signed in as ADMIN and
''' with the licence gate opened by the test itself.
''' </summary>
Public Class Proves_2_Usuaris

    Private Function ObrirLlista() As Usuaris.F_UsuarisM
        ' The gate value is set before every opening. Without it the grid stays hidden, as
        ' Proves_1 shows. Last is used because earlier tests may have left other lists among
        ' MdiChildren.
        M_Principal.AZ_5333883349634344 = 19620328
        Principal.M_Usuaris_Click(Nothing, Nothing)
        Return Principal.MdiChildren.OfType(Of Usuaris.F_UsuarisM).Last
    End Function

    Private Sub Seleccionar(ByVal Llista As Usuaris.F_UsuarisM, ByVal Codi As String)
        ' First throws if no row has the code. The current cell is placed in the DESCRIPCIO_USU
        ' column, so the row becomes the grid's current row.
        Dim Fila = Llista.G_1.Rows.Cast(Of DataGridViewRow).First(Function(R) CStr(R.Cells("CODI_USU").Value) = Codi)
        Llista.G_1.CurrentCell = Fila.Cells("DESCRIPCIO_USU")
    End Sub

    Private Function ObrirUsuari(ByVal Llista As Usuaris.F_UsuarisM, ByVal Codi As String) As Usuaris.F_Usuari
        Seleccionar(Llista, Codi)
        ' The double-click handler is called by name with Nothing as its event arguments. It
        ' therefore has to work from the grid's current row, which Seleccionar has just set.
        Invoca(Llista, "G1_CellDoubleClick", Llista.G_1, Nothing)
        Return Principal.MdiChildren.OfType(Of Usuaris.F_Usuari).Last
    End Function

    ' The filter box the extender lays over a column.
    Private Function Caixa(ByVal Llista As Usuaris.F_UsuarisM, ByVal Columna As String) As TextBox
        ' X is the column's left edge in the form's coordinates: the grid's Left plus the column's
        ' display offset. The filter box whose Left lies closest to X is taken to be that column's
        ' box.
        Dim X As Integer = Llista.G_1.Left + Llista.G_1.GetColumnDisplayRectangle(Llista.G_1.Columns(Columna).Index, False).Left
        Return Llista.Controls.OfType(Of TextBox).OrderBy(Function(T) Math.Abs(T.Left - X)).First
    End Function

    Public Sub Llista_amb_noms_de_perfil_i_idioma()
        Dim Llista = ObrirLlista()
        Comprova(Llista.G_1.Visible, "grid shown")
        Dim Fila = Llista.G_1.Rows.Cast(Of DataGridViewRow).First(Function(R) CStr(R.Cells("CODI_USU").Value) = "ADMIN")
        Igual("Administradors", Fila.Cells("DESCRIPCIO_PER").Value, "profile name")
        Igual("Català", Fila.Cells("DESCRIPCIO_ID").Value, "language name")
        ' A header cell is formatted with row index -1.
        Invoca(Llista, "G1_CellFormatting", Llista.G_1, New DataGridViewCellFormattingEventArgs(0, -1, "Codi", GetType(String), New DataGridViewCellStyle))
        Llista.Close()
    End Sub

    Public Sub Filtre_And_restringeix_i_Off_ho_torna()
        Dim Llista = ObrirLlista()
        ' The unfiltered row count is kept so the test can check that Off restores every row.
        Dim Totes As Integer = Llista.G_1.Rows.Count
        ' In Or mode the two filter boxes together leave 2 rows. Switching to And leaves 0, since
        ' no row matches both. Off clears the filtering.
        Invoca(Llista, "Filtratge", "Or")
        Caixa(Llista, "DESCRIPCIO_USU").Text = "prova"
        Caixa(Llista, "DESCRIPCIO_PER").Text = "Administradors"
        Igual(2, Llista.G_1.Rows.Count, "rows with either filter")
        Invoca(Llista, "Filtratge", "And")
        Igual(0, Llista.G_1.Rows.Count, "rows with both filters")
        Invoca(Llista, "Filtratge", "Off")
        Igual(Totes, Llista.G_1.Rows.Count, "rows after Off")
        Llista.Close()
    End Sub

    Public Sub Nou_crea_el_codi_seguent_i_l_obre()
        Dim Llista = ObrirLlista()
        ' Nou stores the new user at once and opens it. The fixture's 0000000001 makes the next
        ' code 0000000002, zero-padded to ten digits.
        Llista.B_Nou.PerformClick()
        Dim Usuari = Principal.MdiChildren.OfType(Of Usuaris.F_Usuari).Last
        Igual("0000000002", Usuari.TXT_CODI_USU.Text, "new user's code")
        Igual(1L, CLng(Consulta("SELECT COUNT(*) FROM USUARIS WHERE CODI_USU = ?", "0000000002")), "user stored")
        Usuari.Close()
        Llista.Close()
    End Sub

    Public Sub Esborrar_refusa_ADMIN_i_esborra_un_altre()
        Dim Llista = ObrirLlista()
        ' Resposta answers Yes to the confirmation for both deletions. ADMIN must be refused with
        ' the message and kept. The 0000000002 created by the previous test must then be deleted.
        M_Automat.Resposta = DialogResult.Yes
        Seleccionar(Llista, "ADMIN")
        Llista.B_Esborrar.PerformClick()
        Igual("No es pot esborrar l'usuari ADMIN ni l'usuari actual.", M_Automat.Missatges.Last, "ADMIN refused")
        Igual(1L, CLng(Consulta("SELECT COUNT(*) FROM USUARIS WHERE CODI_USU = ?", "ADMIN")), "ADMIN kept")
        Seleccionar(Llista, "0000000002")
        Llista.B_Esborrar.PerformClick()
        Igual(0L, CLng(Consulta("SELECT COUNT(*) FROM USUARIS WHERE CODI_USU = ?", "0000000002")), "other user deleted")
        Llista.Close()
    End Sub

    Public Sub Un_camp_canviat_es_desa_en_tancar()
        Dim Llista = ObrirLlista()
        Dim Usuari = ObrirUsuari(Llista, "0000000001")
        Usuari.TXT_DESCRIPCIO_USU.Text = "Usuari canviat"
        ' WriteValue pushes the text into the bound data, because setting Text from code does not
        ' commit the binding. Close then saves that pending change.
        Usuari.TXT_DESCRIPCIO_USU.DataBindings("Text").WriteValue()
        Usuari.Close()
        Igual("Usuari canviat", Consulta("SELECT DESCRIPCIO_USU FROM USUARIS WHERE CODI_USU = ?", "0000000001"), "saved name")
        Llista.Close()
    End Sub

    Public Sub Un_canvi_alhora_avisa_i_no_tanca()
        Dim Llista = ObrirLlista()
        Dim Usuari = ObrirUsuari(Llista, "0000000001")
        Usuari.TXT_DESCRIPCIO_USU.Text = "Meu"
        Usuari.TXT_DESCRIPCIO_USU.DataBindings("Text").WriteValue()
        ' Changing the row directly, between the edit and Close, makes the save meet a row that no
        ' longer matches. The form shows MSG(1) once and stays open. Refrescar reloads the stored
        ' "Seu", so the second Close has nothing left to save and succeeds.
        Consulta("UPDATE USUARIS SET DESCRIPCIO_USU = ? WHERE CODI_USU = ?", "Seu", "0000000001")
        Usuari.Close()
        Igual(M_Forms.MSG(1), M_Automat.Missatges.Single, "concurrency message")
        Comprova(Not Usuari.IsDisposed AndAlso Usuari.Visible, "the form stays open")
        Usuari.B_Refrescar.PerformClick()
        Igual("Seu", Usuari.TXT_DESCRIPCIO_USU.Text, "Refrescar reads the other's change")
        Usuari.Close()
        Comprova(Usuari.IsDisposed, "closes after Refrescar")
        Llista.Close()
    End Sub

    Public Sub Un_usuari_esborrat_alhora_avisa_i_tanca_despres()
        ' A user is inserted only for this test and deleted while its form holds an edit. The
        ' first Close warns and stays open; the second Close closes without any Refrescar.
        Consulta("INSERT INTO USUARIS (CODI_USU, DESCRIPCIO_USU, PERFIL_USU) VALUES (?, ?, ?)", "0000000009", "Esborrable", "0000000002")
        Dim Llista = ObrirLlista()
        Dim Usuari = ObrirUsuari(Llista, "0000000009")
        Usuari.TXT_DESCRIPCIO_USU.Text = "Meu"
        Usuari.TXT_DESCRIPCIO_USU.DataBindings("Text").WriteValue()
        Consulta("DELETE FROM USUARIS WHERE CODI_USU = ?", "0000000009")
        Usuari.Close()
        Igual(M_Forms.MSG(1), M_Automat.Missatges.Single, "concurrency message")
        Comprova(Not Usuari.IsDisposed, "the form stays open")
        Usuari.Close()
        Comprova(Usuari.IsDisposed, "closes the second time")
        Llista.Close()
    End Sub

    Public Sub Un_error_en_desar_avisa_i_no_tanca()
        Dim Llista = ObrirLlista()
        Dim Usuari = ObrirUsuari(Llista, "0000000001")
        ' Giving this user the code ADMIN, which already exists, makes the save fail. One message
        ' is shown and the form keeps the edit until Refrescar discards it.
        Usuari.TXT_CODI_USU.Text = "ADMIN"
        Usuari.TXT_CODI_USU.DataBindings("Text").WriteValue()
        Usuari.Close()
        Igual(1, M_Automat.Missatges.Count, "the error shown")
        Comprova(Not Usuari.IsDisposed AndAlso Usuari.TXT_CODI_USU.Text = "ADMIN", "the form stays open with the edit")
        Usuari.B_Refrescar.PerformClick()
        Usuari.Close()
        Comprova(Usuari.IsDisposed, "closes after Refrescar")
        Llista.Close()
    End Sub

End Class
