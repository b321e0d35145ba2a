Public Module M_Usuaris

    ''' <summary>
    ''' Inserts a user with the next free code and returns his row, which F_Usuari opens through Tag.
    ''' </summary>
    Public Function Crear_Usuari() As DataRow
        Dim Codi As String = M_Comuns.Nou_Codi("USUARIS")
        Dim CMD As OleDbCommand = M_Connexio.BD.CreateCommand
        CMD.CommandText = "INSERT INTO USUARIS (CODI_USU) VALUES (?)"
        CMD.Parameters.AddWithValue("@CODI_USU", Codi)
        CMD.ExecuteNonQuery()

        Dim DT As New DataTable
        Dim DA As New OleDbDataAdapter
        DA.SelectCommand = M_Connexio.BD.CreateCommand
        DA.SelectCommand.CommandText = "SELECT * FROM USUARIS WHERE CODI_USU = ?"
        DA.SelectCommand.Parameters.AddWithValue("@CODI_USU", Codi)
        DA.Fill(DT)
        Return DT.Rows(0)
    End Function

    ''' <summary>
    ''' Deletes the user; returns whether a row went.
    ''' </summary>
    Public Function Esborrar_Usuari(ByVal Codi As String) As Boolean
        Dim CMD As OleDbCommand = M_Connexio.BD.CreateCommand
        CMD.CommandText = "DELETE FROM USUARIS WHERE CODI_USU = ?"
        CMD.Parameters.AddWithValue("@CODI_USU", Codi)
        Return CMD.ExecuteNonQuery() > 0
    End Function

End Module
