Imports System.Data.OleDb
Imports MelviTor.M_Connexio
Imports MelviTor.M_Permisos
Imports MelviTor.M_Forms
Module M_Menus
    ''' <summary>
    ''' Saves the language for the logged-in user U_CODI and, only if exactly one row changed,
    ''' applies it in memory, reloads the texts and tooltips of every open form, and syncs the main
    ''' menu checkmarks; a failed update leaves everything unchanged. LANGUAGE is an Int16, so it is
    ''' inserted into the SQL as digits.
    ''' </summary>
    Friend Sub CanviIdiomaUsuari(ByVal LANGUAGE As Int16)
        Dim SQL As String
        Dim CMD As OleDbCommand = BD.CreateCommand()
        Dim AFECTATS As Long
        Dim FRM As Form
        '
        SQL = "UPDATE USUARIS SET IDIOMA_USU = " & LANGUAGE & " WHERE CODI_USU = ?"
        CMD.CommandText = SQL
        CMD.Parameters.AddWithValue("@CODI_USU", U_CODI)
        AFECTATS = CMD.ExecuteNonQuery()
        If AFECTATS = 1 Then
            V_Language = LANGUAGE
            U_IDIOMA = LANGUAGE
            For Each FRM In My.Application.OpenForms
                Carregar_Form(FRM, Ref_Tooltip(FRM))
            Next
            F_Principal.M_Catala.Checked = False
            F_Principal.M_Castella.Checked = False
            F_Principal.M_Angles.Checked = False
            Select Case V_Language
                Case 0 : F_Principal.M_Catala.Checked = True
                Case 1 : F_Principal.M_Castella.Checked = True
                Case 2 : F_Principal.M_Angles.Checked = True
            End Select
            F_Principal.M_CanviUsuari.Text = U_USUARI
        End If
    End Sub
End Module
