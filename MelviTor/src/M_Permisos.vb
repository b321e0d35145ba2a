''' <summary>
''' Holds the signed-in user's identity and per-area permission strings in module-wide fields, and
''' fills the permissions from the PERFILS row whose CODI_PER matches U_PERFIL, so U_PERFIL must be
''' set before PermisosUsuari runs. PermisosUsuari first resets every area to "X", then a superuser
''' row gives "W" everywhere, otherwise each area takes its own column. Finally it passes the main
''' form to Dependencies.I_Principal and disables its menu when Classe_F_Principal returns True.
''' </summary>
Public Module M_Permisos

    Public U_CODI As String
    Public U_USUARI As String
    Public U_IDIOMA As Integer
    Public U_PERFIL As String

    Public V_Language As Integer  ' idioma carrega missatges errors

    Public P_Usuaris, P_Perfils, P_Divises, P_UM, P_Articles, P_Components As String
    Public P_SuperUser As Boolean  'Es superuser
    
    Sub PermisosUsuari(ByVal Formulari_Principal As Form)
        Dim Sql_Sentencia As String
        Dim Registres As OleDb.OleDbDataReader
        Dim Comanda As OleDb.OleDbCommand
        Dim Control_Permisos As String = ""
        InicialitzarPermisos()
        Sql_Sentencia = "SELECT * FROM PERFILS WHERE CODI_PER = ?"
        'EXECUTAR LA SENTENCIA SQLs
        Comanda = BD.CreateCommand 'creem comanda
        Comanda.CommandText = Sql_Sentencia  'inserim sentencia en la comanda
        ' A Nothing profile is sent as an empty string, so the parameter always has a value.
        Comanda.Parameters.AddWithValue("CODI_PER", If(U_PERFIL, ""))
        Registres = Comanda.ExecuteReader  'executem sentencia
        Try
            If Registres.Read Then
                P_SuperUser = Registres.Item("P_SUPERUSER")
                If P_SuperUser Then
                    P_Usuaris = "W"
                    P_Perfils = "W"
                    P_Divises = "W"
                    P_UM = "W"
                    P_Articles = "W"
                    P_Components = "W"
                Else
                    P_Usuaris = Registres.Item("P_USUARIS")
                    P_Perfils = Registres.Item("P_PERFILS")
                    P_Divises = Registres.Item("P_DIVISES")
                    P_UM = Registres.Item("P_UM")
                    P_Articles = Registres.Item("P_ARTICLES")
                    P_Components = Registres.Item("P_COMPONENTS")
                End If
            End If
        Finally
            ' Closing in Finally releases the reader even when a read throws, for example when a
            ' DBNull column cannot be assigned to a String field.
            Registres.Close()
            Registres = Nothing
            Comanda.Dispose()
            Comanda = Nothing
        End Try

        Dim objecteInterface As Dependencies.I_Principal
        ' The implicit cast throws InvalidCastException if the form does not implement
        ' Dependencies.I_Principal.
        objecteInterface = Formulari_Principal
        If objecteInterface.Classe_F_Principal(Formulari_Principal) Then
            objecteInterface.ActivarMenu(False)   ' s'activen al entrar al programa unicament les opcions de canviar contrasenya i un altre usuari.
        End If
    End Sub

    ''' <summary>
    ''' Resetting first means a profile missing from PERFILS leaves "X" and no superuser, not values
    ''' left by a previous user.
    ''' </summary>
    Sub InicialitzarPermisos()
        P_Usuaris = "X"
        P_Perfils = "X"
        P_Divises = "X"
        P_UM = "X"
        P_Articles = "X"
        P_Components = "X"
        P_SuperUser = False
    End Sub
End Module
