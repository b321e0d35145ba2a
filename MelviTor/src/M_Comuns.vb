Public Module M_Comuns
    Public Class Tipus
        Private _valor As String
        Private _Desc As String
        Property Valor() As String
            Get
                Return _valor
            End Get
            Set(ByVal value As String)
                _valor = value
            End Set
        End Property
        Property Descripcio() As String
            Get
                Return _Desc
            End Get
            Set(ByVal value As String)
                _Desc = value
            End Set
        End Property
    End Class

    Public LLista1 As New List(Of Tipus)
    Public LLista2 As New List(Of Tipus)
    Public LLista3 As New List(Of Tipus)
    Public LLista4 As New List(Of Tipus)
    Public LLista5 As New List(Of Tipus)
    Public LLista6 As New List(Of Tipus)


    ' # P > Ve una taula que retorna un numero únic comptabilitzant amb la quantitat de dígits que es desitgin.
    ' # R > El nou codi, capçalera comptabilitzada amb tants zeros com hagi calgut.
    Public Function Nou_Codi(ByVal TAULA As String) As Object
        ' Returns the lowest free code as a zero-padded string. For example, codes 0000000001,
        ' 0000000002 and 0000000004 give "0000000003", and an empty table gives "0000000001". Any
        ' error returns -1, so the result is an Object.

        Dim NOM_CAMP As String = ""
        Dim CMD As OleDb.OleDbCommand
        Dim RDR As OleDb.OleDbDataReader
        Dim SQL As String = ""

        Dim INDEX As Long

        Dim SQL_Dig As String

        Dim DIGIT_SEL As Boolean = False

        Dim DIGITS As Short = 0

        INDEX = 1

        Try
            M_Forms.Rutina = "Escandall: Nou Codi"

            ' Only these three table names are mapped. Any other name leaves the field name empty,
            ' the query cannot run and the catch returns -1.
            Select Case TAULA.ToUpper
                Case "ARTICLES"
                    NOM_CAMP = "CODI_ART"
                    DIGIT_SEL = False
                    DIGITS = 10

                Case "PERFILS"
                    NOM_CAMP = "CODI_PER"
                    DIGIT_SEL = False
                    DIGITS = 10

                Case "USUARIS"
                    NOM_CAMP = "CODI_USU"
                    DIGIT_SEL = False
                    DIGITS = 10

            End Select

            '*** Creo la creació de la talva a partir de les sèries una a una ***
            '*** Si diu que no és amb dígit, genere la cadena en text.         ***
            If DIGIT_SEL = False Then
                SQL_Dig = ""
                ' Codes are compared and sorted as text, which matches numeric order only while
                ' every code keeps the same ten-digit width.
                SQL = "SELECT " & NOM_CAMP & " AS CODI FROM " & TAULA & " WHERE " & NOM_CAMP & " > '" & SQL_Dig.PadLeft(DIGITS, "0") & "' ORDER BY " & NOM_CAMP
            Else
                If DIGIT_SEL = True Then
                    SQL = "SELECT " & NOM_CAMP & " AS CODI FROM " & TAULA & " WHERE " & NOM_CAMP & " > 0 ORDER BY " & NOM_CAMP
                End If
            End If

            CMD = BD.CreateCommand
            ' Commands on BD must carry TR while a transaction is open on that connection, or OLE
            ' DB refuses to run them.
            CMD.Transaction = TR
            CMD.CommandText = SQL
            RDR = CMD.ExecuteReader
            ' Rows arrive in ascending order, so the first code that differs from the running
            ' counter marks a gap.
            Do While RDR.Read

                If DIGIT_SEL Then
                    If Val(RDR("CODI")) = INDEX Then
                        INDEX += 1
                    Else
                        Return INDEX
                    End If
                Else
                    ' Val reads the padded text as a number, so "0000000003" compares equal to 3.
                    If Val(RDR("CODI")) = INDEX Then
                        INDEX += 1
                    Else
                        Return CStr(INDEX).PadLeft(DIGITS, "0")
                    End If
                End If

            Loop
            RDR.Close()
            RDR = Nothing

            If DIGIT_SEL Then
                Return INDEX
            Else
                Return CStr(INDEX).PadLeft(DIGITS, "0")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, M_Forms.Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        Finally
            ' Also runs on the Return inside the loop and on an error, so the reader and command
            ' are always released.
            If RDR IsNot Nothing Then RDR.Close()
            If CMD IsNot Nothing Then CMD.Dispose()
        End Try

    End Function

    ' # P > Va una taula i un camp del tipus numèric i retorna el seu número + 1, no suporta zero davant!
    ' # R > El nou codi numèric únic.
    Public Function Nou_Codi_Num_Ultim(ByVal TAULA As String, ByVal CAMP As String) As Object
        Dim RDR As OleDb.OleDbDataReader = Nothing
        Dim CMD As OleDb.OleDbCommand = Nothing
        Dim SQL As String = ""

        Try
            M_Forms.Rutina = "Escandall: Nou Codi Últim"
            ' MAX always yields one row. An empty table, or one with no positive codes, gives
            ' NULL, which becomes 1. A maximum of 41 returns 42.
            SQL = "SELECT MAX(" & CAMP & ") AS CODI FROM " & TAULA & " WHERE " & CAMP & " > 0"
            CMD = BD.CreateCommand
            CMD.Transaction = TR
            CMD.CommandText = SQL
            RDR = CMD.ExecuteReader
            If RDR.HasRows = False Then
                Nou_Codi_Num_Ultim = 1
                Exit Function
            End If
            If RDR.Read Then
                If IsDBNull(RDR("CODI")) Then
                    Nou_Codi_Num_Ultim = 1
                Else
                    ' A maximum beyond the Integer range makes CInt throw, and the catch returns
                    ' -1.
                    Nou_Codi_Num_Ultim = CInt(RDR("CODI")) + 1
                End If
            Else
                Nou_Codi_Num_Ultim = -1
            End If
            Exit Function
        Catch ex As Exception
            MessageBox.Show(ex.Message, M_Forms.Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        Finally
            ' Runs on every exit, including the Exit Function paths, so the reader and command are
            ' always released.
            If RDR IsNot Nothing Then
                RDR.Close()
                RDR = Nothing
            End If
            If CMD IsNot Nothing Then
                CMD.Dispose()
                CMD = Nothing
            End If
        End Try
    End Function

    ' # P > Torna un valor No Null pels objectes que ho puguin permetre.
    ' # R > OBJ, en cas que sigui null torna OBJNN.
    Public Function NN(ByVal OBJ As Object, ByVal OBJNN As Object) As Object
        ' Returns OBJNN for DBNull, and for an empty string unless OBJNN is empty too. NN("", "0")
        ' gives "0", and NN("", "") gives "".
        If IsDBNull(OBJ) Then Return OBJNN
        If CStr(OBJ) = "" And CStr(OBJ) <> CStr(OBJNN) Then Return OBJNN
        Return OBJ
    End Function

    ' # P > Passa DOS Datapicker i fa la condicio del principi al final de la selecció per passar-la a l'SQL
    ' # R > Condició canviada de Datapicker a text i canviat el format a SQL
    Public Function CONDICIO_DATA(ByVal CAMP As String, ByVal DAT1 As DateTimePicker, ByVal DAT2 As DateTimePicker) As String
        Dim DATA1 As Boolean
        Dim DATA2 As Boolean
        Dim DAT_1 As Date
        Dim DAT_2 As Date

        ' Used as bit flags: 2 when the start date is checked, plus 1 for the end date, so 3 means
        ' both.
        Dim CON_SQL As Integer
        Dim CONDI As String = ""

        DATA1 = False
        DATA2 = False

        If DAT1.Checked = True Then
            DATA1 = True
            CON_SQL = 2
            DAT_1 = DAT1.Value
        End If

        If DAT2.Checked = True Then
            DATA2 = True
            CON_SQL = CON_SQL + 1
            DAT_2 = DAT2.Value
        End If

        Select Case CON_SQL
            Case 0 'No hi ha cap data
                ' An empty result means no filter, so the caller must not add a WHERE or AND for
                ' it.
                CONDI = ""

            Case 1 'Només utilitza la data 2 <
                CONDI = CAMP & "<=" & DataSQL(DAT_2)

            Case 2 'Només utilitza la data 1 >
                CONDI = CAMP & ">=" & DataSQL(DAT_1)

            Case 3 'Suposa el filtre de 2 dates.
                ' BETWEEN is inclusive at both ends. DataSQL drops the time of day, so values
                ' later than midnight on the end date fall outside.
                CONDI = CAMP & " BETWEEN " & DataSQL(DAT_1) & " AND " & DataSQL(DAT_2)

        End Select

        Return CONDI
    End Function

    Public Function CONDICIO_PREUS(ByVal CAMP As String, ByVal PREU1 As NumericTextBox, ByVal PREU2 As NumericTextBox) As String
        Dim PREU_1 As Boolean
        Dim PREU_2 As Boolean
        Dim PREU_SQL_1 As String
        Dim PREU_SQL_2 As String

        Dim CON_SQL As Integer
        Dim CONDI As String = ""

        PREU_1 = False
        PREU_2 = False

        ' An empty box is read as "0".
        PREU_SQL_1 = NN(PREU1.Text, "0").ToString
        PREU_SQL_2 = NN(PREU2.Text, "0").ToString
        ' Decimal commas become points, so "12,5" becomes 12.5, the decimal form SQL reads.
        PREU_SQL_1 = Replace(PREU_SQL_1, ",", ".")
        PREU_SQL_2 = Replace(PREU_SQL_2, ",", ".")

        'Segons els dos preus que cal treure per pantalla, intento montar-me primer la condició

        If PREU_SQL_1 <> "0" Then
            PREU_1 = True
            CON_SQL = 2
        End If

        If PREU_SQL_2 <> "0" Then
            PREU_2 = True
            CON_SQL = CON_SQL + 1
        End If

        Select Case CON_SQL
            Case 0
                CONDI = ""

            Case 1
                CONDI = CAMP & "<=" & PREU_SQL_2

            Case 2
                CONDI = CAMP & ">=" & PREU_SQL_1

            Case 3
                CONDI = CAMP & " BETWEEN " & PREU_SQL_1 & " AND " & PREU_SQL_2

        End Select
        Return CONDI
    End Function

    ' # P > Passa DOS Datapicker i fa la condicio del principi al final de la selecció sense passar-la a SQL
    ' # R > Condició amb el format seleccionat a l'ODBC, acceso > algunes taules anteriors.
    Public Function CONDICIO_DATA_NOSQL(ByVal CAMP As String, ByVal DAT1 As DateTimePicker, ByVal DAT2 As DateTimePicker) As String
        Dim DATA1 As Boolean
        Dim DATA2 As Boolean
        Dim DAT_1 As Date
        Dim DAT_2 As Date

        Dim CON_SQL As Integer
        Dim CONDI As String = ""

        DATA1 = False
        DATA2 = False

        'Condició de la data 1 de l'SQL
        If DAT1.Checked = True Then
            DATA1 = True
            CON_SQL = 2
            DAT_1 = DAT1.Value
        End If

        'Condició de la data 2 de l'SQL
        If DAT2.Checked = True Then
            DATA2 = True
            CON_SQL = CON_SQL + 1
            DAT_2 = DAT2.Value
        End If

        Select Case CON_SQL
            Case 0    'No hi ha cap data
                CONDI = ""

            Case 1    'Només utilitza la data 2 <
                ' Unlike CONDICIO_DATA, the dates are turned to text in the current culture's
                ' format and get no # delimiters.
                CONDI = CAMP & "<=" & DAT_2

            Case 2    'Només utilitza la data 1 >
                CONDI = CAMP & ">=" & DAT_1

            Case 3    'Suposa el filtre de 2 dates.
                CONDI = CAMP & " BETWEEN " & DAT_1 & " AND " & DAT_2

        End Select

        Return CONDI
    End Function

    ' Funció que passa la data a format SQL Access.
    Public Function DataSQL(ByVal DATA As Date) As String
        Dim DAT As String
        ' Jet reads #...# literals month first whatever the machine's locale, so the 3rd of
        ' February is written #02-03-yyyy#. The time of day is dropped.
        DAT = "#" & Format(DATA, "MM-dd-yyyy") & "#"
        Return DAT
    End Function

    ' # P > Passa les matrius d'Excel de seleccio i la llista d'escandall.
    ' # R > Applica el seu valor a la matriu d'objectes tractats.
    Public Function Index_Valor_Matriu(ByVal Objecte_Original As String(,), ByVal Objecte_Valors As String(), ByVal Columnes As Integer, ByVal Registres As Integer) As Integer
        ' Returns the 1-based number of the first row whose first Columnes cells all equal
        ' Objecte_Valors, or 0 when none matches. Arrays are indexed (column, row) from 1, so
        ' index 0 is never read.
        Dim Trobat As Boolean

        For I As Integer = 1 To Registres
            Trobat = False
            ' Stops at the first mismatching column. With Columnes = 0 no row can match.
            For Columna As Integer = 1 To Columnes
                If Objecte_Original(Columna, I) = Objecte_Valors(Columna) Then
                    Trobat = True
                Else
                    Trobat = False
                    Exit For
                End If
            Next

            If Trobat = True Then
                Return I
            End If

        Next

        Return 0

    End Function

    'Funcio que ens introdueixes una columna i ens retorna la seva posició Excel
    Public Function ColRef(ByVal Col As String) As Integer
        Dim Primero As String            'No me quedo la primera posición de la columna que tenga
        Dim Primero_Asc As Integer
        Dim Segundo As String            'No me quedo la segona posición de la columna que tenga
        Dim Resultat_Final As Integer    'Resultat final de columna

        Col = UCase(Col)

        'Exemple de inserció de Columnes: A-B-C-D(tir d'ajut).....AA-AB-AC-AD
        If Len(Col) = 1 Then
            ' Asc("A") is 65, so subtracting 64 maps A to 1 and Z to 26.
            Resultat_Final = Asc(Col) - 64
        ElseIf Len(Col) = 2 Then
            Primero = Left(Col, 1)
            ' The first letter counts in blocks of 26. "AB" gives 1 * 26 + 2 = 28, and "IV" gives
            ' 9 * 26 + 22 = 256.
            Primero_Asc = (Asc(Primero) - 64) * 26
            Segundo = Right(Col, 1)
            Resultat_Final = Primero_Asc + (Asc(Segundo) - 64)
        End If

        ' -1 marks anything past column 256. Names of three or more letters, and empty text, stay
        ' 0.
        If Resultat_Final > 256 Then
            Resultat_Final = -1 'Rang no admés, no excel no ho suporta per a versions 2007.
        End If

        Return Resultat_Final
    End Function

    Public Sub GenerarLlista(ByVal QuinaLlista As List(Of Tipus))
        ' The list is cleared first so repeated calls do not add the entries twice.
        QuinaLlista.Clear()

        Dim TIPUS1 As New Tipus
        TIPUS1.Valor = "R"
        TIPUS1.Descripcio = M_Forms.MSG(2)
        QuinaLlista.Add(TIPUS1)

        Dim TIPUS2 As New Tipus
        TIPUS2.Valor = "W"
        TIPUS2.Descripcio = M_Forms.MSG(3)
        QuinaLlista.Add(TIPUS2)

        Dim TIPUS3 As New Tipus
        TIPUS3.Valor = "X"
        TIPUS3.Descripcio = M_Forms.MSG(4)
        QuinaLlista.Add(TIPUS3)
    End Sub

End Module
