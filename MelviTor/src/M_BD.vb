''' <summary>
''' Holds OleDb helpers: two functions derive the next numeric code in a table column, five return
''' fixed SELECT texts pairing a code with a description, and three read or update CONFIG
''' parameter/value rows. Commands are created from BD; the code helpers always set TR as the
''' transaction, while the CONFIG helpers set it only when TR is not Nothing.
''' </summary>
Public Module M_BD

    ''' <summary>
    ''' CarregarConfig clears and refills whichever dictionary it receives, so passing this one
    ''' loads all CONFIG rows into it.
    ''' </summary>
    Public DictConfig As New Dictionary(Of String, String)


    ''' <summary>
    ''' Returns the lowest non-negative whole number absent from CAMP's numeric values.
    ''' </summary>
    Public Function Forat(TAULA As String, CAMP As String, tamany As Int16) As String
        Dim COM As OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader
        Dim SQL_CODI As String
        Dim I As Double

        COM = Nothing
        RD = Nothing
        SQL_CODI = ""

        ' ISNUMERIC drops non-numeric codes and CDBL sorts numerically, so 10 follows 9.
        SQL_CODI = "SELECT CDBL(" & CAMP & ") AS VALOR FROM " & TAULA & " WHERE ISNUMERIC(" & CAMP & ") ORDER BY CDBL(" & CAMP & ")"

        'Filtrem pels que són numerics
        COM = BD.CreateCommand
        COM.CommandText = SQL_CODI
        COM.Transaction = TR
        RD = COM.ExecuteReader

        I = 0
        While RD.Read
            If IsNumeric(RD("VALOR")) Then
                ' Stops at the first gap: for 0, 1, 3 the counter reaches 2, which 3 does not
                ' match, so 2 is returned.
                If CDbl(RD("VALOR")) <> I Then Exit While
                I += 1
            End If
        End While
        RD.Close()
        RD = Nothing
        COM.Dispose()
        COM = Nothing
        ' Pads to tamany digits: 7 with tamany 3 gives 007.
        Return Right(CStr(I).PadLeft(tamany, "0"), tamany)
    End Function


    Public Function Nou_Codi_String_Ultim(TAULA As String, CAMP As String, tamany As Int16) As String
        Dim COM As OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader
        Dim SQL_CODI As String
        Dim I As Long

        COM = Nothing
        RD = Nothing
        SQL_CODI = ""

        SQL_CODI = "SELECT MAX(CLNG(" & CAMP & ")) AS MAXIM FROM " & TAULA & " WHERE ISNUMERIC(" & CAMP & ")"

        'Filtrem pels que són numerics
        COM = BD.CreateCommand
        COM.CommandText = SQL_CODI
        COM.Transaction = TR
        RD = COM.ExecuteReader

        I = 0
        If RD.Read Then
            ' MAX over no numeric rows returns NULL, giving 1; a maximum of 41 gives 42, or 0042
            ' with tamany 4.
            If IsDBNull(RD("MAXIM")) Then
                I = 1
            Else
                I = CLng(RD("MAXIM")) + 1
            End If
        Else
            I = 1
        End If
        RD.Close()
        RD = Nothing
        COM.Dispose()
        COM = Nothing
        Return Right(CStr(I).PadLeft(tamany, "0"), tamany)
    End Function


    ''' <summary>
    ''' These five only build SQL text; PERFILS and IDIOMES sort by description, the rest by code.
    ''' </summary>
    Public Function CPerfils_CMB() As String
        Dim SQL As String
        SQL = "SELECT CODI_PER, DESCRIPCIO_PER FROM PERFILS ORDER BY DESCRIPCIO_PER"
        Return SQL
    End Function


    Public Function CIdiomes_CMB() As String
        Dim SQL As String
        SQL = "SELECT CODI_ID, DESCRIPCIO_ID FROM IDIOMES ORDER BY DESCRIPCIO_ID"
        Return SQL
    End Function


    Public Function CDivises_CMB() As String
        Dim SQL As String
        SQL = "SELECT CODI_DIV, DESC_DIV FROM DIVISES ORDER BY CODI_DIV"
        Return SQL
    End Function


    Public Function CUnitats_Mesura_CMB() As String
        Dim SQL As String
        SQL = "SELECT CODI_UM, DESCRIPCIO_UM FROM UNITATS_MESURA ORDER BY CODI_UM"
        Return SQL
    End Function


    Public Function CPropietats_CMB() As String
        Dim SQL As String
        SQL = "SELECT CODI_PR, DESCRIPCIO_PR FROM PROPIETATS ORDER BY CODI_PR"
        Return SQL
    End Function


    Public Function CarregarParametreConfig(QUIN As String) As String
        Dim SQL As String = ""
        Dim COM As OleDb.OleDbCommand = Nothing
        Dim RD As OleDb.OleDbDataReader = Nothing

        SQL = "SELECT * FROM CONFIG WHERE PARAMETRE_CFG = ?"
        COM = BD.CreateCommand
        COM.CommandText = SQL
        ' OleDb binds ? placeholders by position, not name; a null QUIN is sent as an empty
        ' string.
        COM.Parameters.AddWithValue("@QUIN", If(QUIN, ""))
        If TR IsNot Nothing Then COM.Transaction = TR
        RD = COM.ExecuteReader
        Try
            If RD.Read Then
                Return RD.Item("VALOR_CFG")
            Else
                Return ""
            End If
        Finally
            ' Runs on both Return paths, releasing the reader and command.
            RD.Close()
            COM.Dispose()
        End Try
    End Function


    Public Function CarregarConfig(Diccionari As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim SQL As String = ""
        Dim COM As OleDb.OleDbCommand = Nothing
        Dim RD As OleDb.OleDbDataReader = Nothing

        ' The given dictionary is emptied, refilled and returned; a repeated PARAMETRE_CFG makes
        ' Add throw.
        Diccionari.Clear()

        SQL = "SELECT * FROM CONFIG"
        COM = BD.CreateCommand
        COM.CommandText = SQL
        If TR IsNot Nothing Then COM.Transaction = TR
        RD = COM.ExecuteReader
        Try
            While RD.Read
                Diccionari.Add(RD.Item("PARAMETRE_CFG"), RD.Item("VALOR_CFG"))
            End While
        Finally
            RD.Close()
            COM.Dispose()
        End Try
        Return Diccionari
    End Function


    Public Sub GrabarConfig(Parametre As String, Valor As String)
        Dim SQL As String = ""
        Dim COM As OleDb.OleDbCommand = Nothing

        SQL = "UPDATE CONFIG SET VALOR_CFG = ? WHERE PARAMETRE_CFG = ?"
        COM = BD.CreateCommand
        COM.CommandText = SQL
        ' Order matches the ? marks: value first, then parameter name.
        COM.Parameters.AddWithValue("@Valor", If(Valor, ""))
        COM.Parameters.AddWithValue("@Parametre", If(Parametre, ""))
        If TR IsNot Nothing Then COM.Transaction = TR
        ' An unknown parameter updates no row and nothing is inserted.
        COM.ExecuteNonQuery()
        COM.Dispose()
        COM = Nothing
    End Sub


End Module
