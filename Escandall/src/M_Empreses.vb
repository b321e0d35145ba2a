Imports System.Data.OleDb
Imports MelviTor.M_Connexio

Module M_Empreses
    ''' <summary>
    ''' Returns the RAO_SOCIAL_EMP of the first EMPRESES row whose NIF_EMP equals codi, or "-" when
    ''' no row matches; the value is converted to String implicitly.
    ''' </summary>
    Function Descripcio_Empresa(ByVal codi As String) As String
        Dim SQL As String
        Dim CMD As OleDbCommand
        Dim REG As OleDbDataReader
        '
        SQL = "SELECT RAO_SOCIAL_EMP FROM EMPRESES WHERE NIF_EMP = ?"
        CMD = BD.CreateCommand()
        CMD.CommandText = SQL
        CMD.Parameters.AddWithValue("@NIF_EMP", codi)
        REG = CMD.ExecuteReader()
        If REG.Read Then
            Descripcio_Empresa = REG("RAO_SOCIAL_EMP")
        Else
            Descripcio_Empresa = "-"
        End If
        REG.Close()
        REG = Nothing
        '
    End Function
End Module
