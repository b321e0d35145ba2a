''' <summary>
''' Start, login and licence check, through F_Principal as Sub Main starts it.
''' </summary>
Public Class Proves_1_Inici

    ''' <summary>
    ''' The INI is renamed for the length of the test and renamed back in Finally, so it returns
    ''' even when Conectar throws or the check fails. OFFLINE is reset there too, because M_Connexio
    ''' keeps it between tests.
    ''' </summary>
    Public Sub Sense_INI_queda_OFFLINE()
        Dim INI As String = "c:/welnoria_escandall/escandall.ini"
        IO.File.Move(INI, INI & ".bak")
        Try
            M_Connexio.Conectar()
            Comprova(M_Connexio.OFFLINE, "OFFLINE without the INI")
        Finally
            IO.File.Move(INI & ".bak", INI)
            M_Connexio.OFFLINE = False
        End Try
    End Sub

    Public Sub Login_incorrecte_i_ADMIN_sense_llicencia()
        Dim MenuAbans As Boolean = True, MissatgeError As String = "", Activacio As Boolean
        ' Quan registers a handler that runs when the F_SubInici login form appears. It first
        ' signs in with a wrong password and records the messages and the state of the Usuaris
        ' menu. It then registers a second handler for F_Activacio, which records that the dialog
        ' opened and leaves with Sortir. Only after that does it sign in with the right password.
        M_Automat.Quan(Of F_SubInici)(
            Sub(Login)
                Login.TXT_Usuari.Text = "ADMIN"
                Login.TXT_Password.Text = "no"
                Login.B_Inici.PerformClick()
                MissatgeError = String.Join("|", M_Automat.Missatges)
                MenuAbans = Principal.M_Usuaris.Enabled
                M_Automat.Quan(Of F_Activacio)(Sub(F)
                                                     Activacio = True
                                                     F.B_Sortir.PerformClick()
                                                 End Sub)
                Login.TXT_Password.Text = "admin"
                Login.B_Inici.PerformClick()
            End Sub)
        ' Show starts the sequence that opens the login form, so both handlers must be registered
        ' before this line.
        Principal.Tag = "1"
        Principal.Show()

        ' The messages were joined with "|" inside the handler. Equality with MSG(1) therefore
        ' also proves that the wrong login showed exactly one message.
        Igual(M_Forms.MSG(1), MissatgeError, "wrong password message")
        Comprova(Not MenuAbans, "no menu enabled after a wrong password")
        Comprova(Principal.Text = "Escandall by ZALTAREX 1.06", "connected title: " & Principal.Text)
        Comprova(Principal.M_Usuaris.Enabled AndAlso Principal.M_Articles.Enabled AndAlso Principal.M_CanviUsuari.Enabled, "ADMIN's menus enabled")
        Comprova(Principal.M_Catala.Checked AndAlso Not Principal.M_Castella.Checked, "his language checked")
        Igual("Administrador", Principal.M_CanviUsuari.Text, "user's name on the menu")
        Comprova(Principal.DP.Contents.OfType(Of F_Dock_Mestres).Any AndAlso Principal.DP.Contents.OfType(Of F_Dock_Gestio).Any, "both docks")
        Igual(WeifenLuo.WinFormsUI.Docking.DockState.DockLeftAutoHide, Principal.DP.Contents.OfType(Of F_Dock_Mestres).First.DockState, "Mestres auto-hidden on the left")
        Comprova(Activacio, "activation dialog opened")
        ' Leaving the activation dialog with Sortir must leave the licence field at the value this
        ' test reads as unlicensed.
        Igual(20120804L, M_Principal.AZ_5333883349634344, "unlicensed")
    End Sub

    Public Sub Sense_llicencia_les_llistes_queden_tancades()
        ' This test relies on the previous one leaving the licence field unlicensed, which keeps
        ' the grid hidden.
        Principal.M_Divises_Click(Nothing, Nothing)
        Dim Llista = Principal.MdiChildren.OfType(Of Divises.F_DivisesM).Last
        Comprova(Not Llista.G_1.Visible, "rows hidden while unlicensed")
        Llista.Close()
    End Sub

    Public Sub Activacio_desa_els_codis_i_valida_a_zero()
        ' VincDe gets a throwaway Form, so the dialog has a form to return to when it is shown
        ' outside the start sequence.
        Dim Activacio As New F_Activacio With {.VincDe = New Form}
        Activacio.Show()
        Activacio.TXT_LICENSE.Text = "L"
        Activacio.TXT_GRACE.Text = "G"
        Activacio.B_ACTIVACIO.PerformClick()
        Dim CMD As OleDbCommand = M_Connexio.BD.CreateCommand
        ' OleDb binds "?" parameters by position, not by name, so they must be added in the order
        ' of the placeholders.
        CMD.CommandText = "SELECT COUNT(*) FROM ZALTAREX WHERE EQUIP = ? AND LLICENCIA = ? AND ESTAT = ?"
        CMD.Parameters.AddWithValue("@EQUIP", Environment.MachineName)
        CMD.Parameters.AddWithValue("@LLICENCIA", "L")
        CMD.Parameters.AddWithValue("@ESTAT", "G")
        Igual(1L, CLng(CMD.ExecuteScalar), "ZALTAREX row for this machine")
        ' Storing the codes must leave zero days of grace and the licence field unchanged.
        Igual(0L, M_Principal.Dies_Gracia, "days of grace")
        Igual(20120804L, M_Principal.AZ_5333883349634344, "still unlicensed")
    End Sub

End Class
