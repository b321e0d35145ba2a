''' <summary>
''' MelviTor's public calls on the program's data. Each change to the data runs inside a
''' transaction (M_Connexio.TR, which the calls join) that is rolled back.
''' </summary>
Public Class Proves_6_MelviTor

    Private Sub DinsTransaccio(ByVal Prova As Action)
        ' BD is reopened if an earlier test, such as Sortir, closed it. TR is set so the called
        ' code joins the transaction. Rollback in Finally undoes every change even when an
        ' assertion fails, and TR is cleared so later code does not use a finished transaction.
        If M_Connexio.BD.State <> ConnectionState.Open Then M_Connexio.Conectar()
        M_Connexio.TR = M_Connexio.BD.BeginTransaction()
        Try
            Prova()
        Finally
            M_Connexio.TR.Rollback()
            M_Connexio.TR = Nothing
        End Try
    End Sub

    Public Sub Nou_Codi_forat_taula_buida_i_taula_desconeguda()
        DinsTransaccio(
            Sub()
                ' With 0000000004 inserted, the first free code in PERFILS is 0000000003. Once
                ' ARTICLES is emptied the first code is 0000000001. A table Nou_Codi does not
                ' handle gives -1.
                Consulta("INSERT INTO PERFILS (CODI_PER) VALUES (?)", "0000000004")
                Igual("0000000003", M_Comuns.Nou_Codi("PERFILS"), "first gap")
                Consulta("DELETE FROM ARTICLES")
                Igual("0000000001", M_Comuns.Nou_Codi("ARTICLES"), "empty table")
                Igual(-1, M_Comuns.Nou_Codi("CLIENTS"), "unknown table")
            End Sub)
    End Sub

    Public Sub Nou_Codi_Num_Ultim_maxim_mes_u_o_u()
        DinsTransaccio(
            Sub()
                ' Nou_Codi_Num_Ultim returns the column's maximum plus one as a number. IDIOMES
                ' holds up to 2, so it returns 3; on an empty table it returns 1.
                Igual(3, M_Comuns.Nou_Codi_Num_Ultim("IDIOMES", "CODI_ID"), "after 2")
                Consulta("DELETE FROM IDIOMES")
                Igual(1, M_Comuns.Nou_Codi_Num_Ultim("IDIOMES", "CODI_ID"), "empty table")
            End Sub)
    End Sub

    Public Sub Forat_i_Nou_Codi_String_Ultim_sobre_els_codis_numerics()
        DinsTransaccio(
            Sub()
                ' Over codes 0, 1, 2 and 4, Forat finds the missing 3 and pads it to width 4,
                ' giving "0003". Nou_Codi_String_Ultim takes the maximum 4 plus one, giving
                ' "0005". After 1233 is inserted, 1233+1=1234, and width 3 keeps the rightmost
                ' three digits, "234".
                For Each Codi In {"0", "1", "2", "4"}
                    Consulta("INSERT INTO UNITATS_MESURA (CODI_UM) VALUES (?)", Codi)
                Next
                Igual("0003", M_BD.Forat("UNITATS_MESURA", "CODI_UM", 4), "gap, padded")
                Igual("0005", M_BD.Nou_Codi_String_Ultim("UNITATS_MESURA", "CODI_UM", 4), "after the maximum, padded")
                Consulta("INSERT INTO UNITATS_MESURA (CODI_UM) VALUES (?)", "1233")
                Igual("234", M_BD.Nou_Codi_String_Ultim("UNITATS_MESURA", "CODI_UM", 3), "truncated on the left")
            End Sub)
    End Sub

    Public Sub NN_i_DataSQL()
        ' NN returns its second argument for DBNull and for an empty string. Otherwise it returns
        ' the value itself.
        Igual("x", M_Comuns.NN(DBNull.Value, "x"), "DBNull")
        Igual("0", M_Comuns.NN("", "0"), "empty string")
        Igual("", M_Comuns.NN("", ""), "empty for empty")
        Igual("a", M_Comuns.NN("a", "0"), "a value")
        ' DataSQL writes month first as #MM-dd-yyyy# and drops the time, so 3 February 2024 15:30
        ' becomes #02-03-2024#.
        Igual("#02-03-2024#", M_Comuns.DataSQL(New Date(2024, 2, 3, 15, 30, 0)), "month first, no time")
    End Sub

    Public Sub Condicions_de_dates_i_preus()
        Dim D1 As New DateTimePicker With {.ShowCheckBox = True, .Value = New Date(2024, 2, 3)}
        Dim D2 As New DateTimePicker With {.ShowCheckBox = True, .Value = New Date(2024, 3, 4)}
        D1.Checked = False : D2.Checked = False
        ' CONDICIO_DATA reads the pickers' check boxes. Neither checked gives "", the end alone
        ' gives "<=", the start alone gives ">=", and both give BETWEEN. The NOSQL variant puts
        ' CStr of each value in place of the # literal.
        Igual("", M_Comuns.CONDICIO_DATA("DATA", D1, D2), "no date")
        D2.Checked = True
        Igual("DATA<=#03-04-2024#", M_Comuns.CONDICIO_DATA("DATA", D1, D2), "end date only")
        Igual("DATA<=" & CStr(D2.Value), M_Comuns.CONDICIO_DATA_NOSQL("DATA", D1, D2), "end date only, no SQL")
        D1.Checked = True : D2.Checked = False
        Igual("DATA>=#02-03-2024#", M_Comuns.CONDICIO_DATA("DATA", D1, D2), "start date only")
        D2.Checked = True
        Igual("DATA BETWEEN #02-03-2024# AND #03-04-2024#", M_Comuns.CONDICIO_DATA("DATA", D1, D2), "both dates")
        Igual("DATA BETWEEN " & CStr(D1.Value) & " AND " & CStr(D2.Value), M_Comuns.CONDICIO_DATA_NOSQL("DATA", D1, D2), "both dates, no SQL")

        ' CONDICIO_PREUS treats "0" and an empty box alike as no bound. A decimal comma in the box
        ' is written as a point in the condition: "12,5" becomes 12.5.
        Dim P1 As New NumericTextBox With {.Text = "0"}, P2 As New NumericTextBox With {.Text = "0"}
        Igual("", M_Comuns.CONDICIO_PREUS("PREU", P1, P2), "no price")
        P2.Text = "12,5"
        Igual("PREU<=12.5", M_Comuns.CONDICIO_PREUS("PREU", P1, P2), "upper price only")
        P1.Text = "3" : P2.Text = "0"
        Igual("PREU>=3", M_Comuns.CONDICIO_PREUS("PREU", P1, P2), "lower price only")
        P2.Text = "12,5"
        Igual("PREU BETWEEN 3 AND 12.5", M_Comuns.CONDICIO_PREUS("PREU", P1, P2), "both prices")
        P1.Text = "" : P2.Text = ""
        Igual("", M_Comuns.CONDICIO_PREUS("PREU", P1, P2), "empty boxes, no price")
    End Sub

    Public Sub Columnes_Excel_i_files_de_matriu()
        ' ColRef is case-insensitive, with A=1 and AB=1*26+2=28. IV=9*26+22=256 is the last column
        ' accepted; IW would be 257 and gives -1. Three letters give 0.
        Igual(1, M_Comuns.ColRef("a"), "A")
        Igual(28, M_Comuns.ColRef("AB"), "AB")
        Igual(256, M_Comuns.ColRef("IV"), "IV")
        Igual(-1, M_Comuns.ColRef("IW"), "past 256")
        Igual(0, M_Comuns.ColRef("ABC"), "three letters")
        Dim Matriu(2, 3) As String
        ' The first index is the column and the second is the row, both used from 1. Each search
        ' value sits at the same position in the values array, with position 0 unused. The result
        ' is the first row whose first n columns all match, or 0. For example, "a" and "y" match
        ' row 2, and "b" alone matches row 3.
        Matriu(1, 1) = "a" : Matriu(2, 1) = "x"
        Matriu(1, 2) = "a" : Matriu(2, 2) = "y"
        Matriu(1, 3) = "b" : Matriu(2, 3) = "y"
        Igual(2, M_Comuns.Index_Valor_Matriu(Matriu, {"", "a", "y"}, 2, 3), "row matching both columns")
        Igual(3, M_Comuns.Index_Valor_Matriu(Matriu, {"", "b"}, 1, 3), "row matching the first column")
        Igual(0, M_Comuns.Index_Valor_Matriu(Matriu, {"", "c", "y"}, 2, 3), "no row")
        Igual(0, M_Comuns.Index_Valor_Matriu(Matriu, {"", "a"}, 0, 3), "no column")
    End Sub

    Public Sub Configuracio_llegir_i_desar()
        DinsTransaccio(
            Sub()
                ' A missing parameter reads as an empty string.
                Igual("", M_BD.CarregarParametreConfig("NO_HI_ES"), "missing parameter")
                Igual("EUR", M_BD.CarregarParametreConfig("DIVISA"), "stored parameter")
                Dim Diccionari = M_BD.CarregarConfig(New Dictionary(Of String, String) From {{"VELL", "1"}})
                ' The dictionary's count must equal CONFIG's row count, so the "VELL" entry passed
                ' in must not be kept.
                Igual(CInt(Consulta("SELECT COUNT(*) FROM CONFIG")), Diccionari.Count, "every row, nothing else")
                Igual("KG", Diccionari("UM"), "a row's value")
                ' GrabarConfig updates an existing key, but does not create a row for a key that
                ' is not stored.
                M_BD.GrabarConfig("DIVISA", "USD")
                Igual("USD", M_BD.CarregarParametreConfig("DIVISA"), "updated")
                M_BD.GrabarConfig("NOU", "x")
                Igual("", M_BD.CarregarParametreConfig("NOU"), "no row created")
            End Sub)
    End Sub

    Public Sub Fitxers_en_una_carpeta_temporal()
        ' A folder left by an earlier run is removed first, so the existence checks start clean.
        ' The copy goes into a sibling folder through "../".
        Dim Carpeta As String = IO.Path.Combine(IO.Path.GetTempPath, "escandall_proves") & "/"
        If IO.Directory.Exists(Carpeta) Then IO.Directory.Delete(Carpeta, True)
        IO.Directory.CreateDirectory(Carpeta & "sub")
        IO.File.WriteAllText(Carpeta & "a.txt", "a")
        IO.File.WriteAllText(Carpeta & "sub/b.txt", "b")
        Comprova(M_Fitxers.FitxerExisteix(Carpeta & "a.txt") AndAlso Not M_Fitxers.FitxerExisteix(Carpeta & "c.txt"), "FitxerExisteix")
        M_Fitxers.CopiarFitxer(Carpeta & "a.txt", Carpeta & "c.txt")
        M_Fitxers.MoureFitxer(Carpeta & "c.txt", Carpeta & "d.txt")
        Comprova(Not IO.File.Exists(Carpeta & "c.txt") AndAlso IO.File.ReadAllText(Carpeta & "d.txt") = "a", "copied then moved")
        M_Fitxers.EsborrarArxiu(Carpeta & "d.txt")
        Comprova(Not IO.File.Exists(Carpeta & "d.txt"), "deleted")
        Igual("z.txt", M_Fitxers.NomArxiu("c:\x\y\z.txt"), "file name")
        M_Fitxers.DirectoryCopy(Carpeta, Carpeta & "../escandall_copia", True)
        Comprova(IO.File.Exists(Carpeta & "../escandall_copia/sub/b.txt"), "copied with its subfolders")
        ' EsborrarDirectori deletes the files at the top of the folder but keeps the subfolder and
        ' its contents.
        M_Fitxers.EsborrarDirectori(Carpeta)
        Comprova(Not IO.File.Exists(Carpeta & "a.txt") AndAlso IO.File.Exists(Carpeta & "sub/b.txt"), "files deleted, subfolder kept")
        IO.Directory.Delete(Carpeta, True)
        IO.Directory.Delete(Carpeta & "../escandall_copia", True)
    End Sub

    Public Sub Format_del_text_enriquit()
        Dim RTB As New RichTextBox With {.Text = "hola"}
        ' Each Font_ call toggles its own style on the selection and keeps the other styles.
        RTB.SelectAll()
        M_Format_RichTextBox.Font_Negreta(RTB)
        M_Format_RichTextBox.Font_Italica(RTB)
        M_Format_RichTextBox.Font_Underline(RTB)
        Comprova(RTB.SelectionFont.Bold AndAlso RTB.SelectionFont.Italic AndAlso RTB.SelectionFont.Underline, "bold, italic and underline on")
        M_Format_RichTextBox.Font_Negreta(RTB)
        Comprova(Not RTB.SelectionFont.Bold AndAlso RTB.SelectionFont.Italic AndAlso RTB.SelectionFont.Underline, "bold off, the others kept")
        RTB.Select(0, 2)
        RTB.SelectionFont = New Font(RTB.Font, FontStyle.Regular)
        ' Characters 0 and 1 are now regular, while 2 and 3 keep italic and underline. The
        ' selection 1–2 therefore spans two fonts, SelectionFont is Nothing, and the calls must
        ' leave it unchanged.
        RTB.Select(1, 2)
        M_Format_RichTextBox.Font_Negreta(RTB)
        M_Format_RichTextBox.Font_Italica(RTB)
        Comprova(RTB.SelectionFont Is Nothing, "a selection of two fonts left as it is")
        ' Mono's RichTextBox keeps neither bullets nor indents, so Font_Bullets and Indentacio show nothing here.
        ' Mono ends the text of an RTF document with its closing paragraph mark.
        Igual("hola", M_Format_RichTextBox.PlainText(M_Format_RichTextBox.RTFText("hola")).TrimEnd(), "RTF round trip")
    End Sub

    Private Sub ExecutarDL(ByVal SQL As String, ByVal ParamArray Valors() As Object)
        ' This runs on DL, the other connection, outside M_Connexio.TR. Every value is named "@P"
        ' because OleDb binds by position.
        Dim CMD As OleDbCommand = M_Connexio.DL.CreateCommand
        CMD.CommandText = SQL
        For Each V In Valors
            CMD.Parameters.AddWithValue("@P", V)
        Next
        CMD.ExecuteNonQuery()
    End Sub

    Public Sub Textos_de_docks_i_de_controls_en_G()
        Dim Formulari As New Form
        Dim Dock As New WeifenLuo.WinFormsUI.Docking.DockContent
        Dock.Name = "DOCK_A"
        ' TopLevel False lets the DockContent be added to another form's Controls.
        Dock.TopLevel = False
        Dim Dins As New Label
        Dins.Name = "L_A"
        Dock.Controls.Add(Dins)
        Dim General As New Label
        General.Name = "GENERAL"
        Dim Nom As New Label
        Nom.Name = "L_NOM"
        Formulari.Controls.AddRange(New Control() {Dock, General, Nom})
        ' TEXTS rows are keyed by form name and control name in the current V_Language. "DOCK_A."
        ' with its trailing dot targets the dock's own TabText, and "DOCK_A.L_A" targets a label
        ' inside it.
        Dim Files(,) As String = {{"F_PROVA_DOCK", "DOCK_A."}, {"F_PROVA_DOCK", "DOCK_A.L_A"}, {"F_PROVA_TEXTS", "GENERAL"}, {"F_PROVA_TEXTS", "L_NOM"}}
        For I As Integer = 0 To 3
            ExecutarDL("INSERT INTO TEXTS (F_OBJECT, F_CONTROL, F_LANGUAGE, F_TEXT) VALUES (?, ?, ?, ?)", Files(I, 0), Files(I, 1), M_Permisos.V_Language, "Text " & I)
        Next
        Try
            Formulari.Name = "F_PROVA_DOCK"
            M_Forms.Carregar_Texts_Docks_Form(Formulari)
            Igual("Text 0", Dock.TabText, "the dock's tab")
            Igual("Text 1", Dins.Text, "a control in the dock")
            Formulari.Name = "F_PROVA_TEXTS"
            M_Forms.Carregar_Texts_Form(Formulari)
            Igual("Text 2", General.Text, "a control whose name starts with G")
            Igual("Text 3", Nom.Text, "the row after it")
            Igual(0, M_Automat.Missatges.Count, "no error shown")
        Finally
            ' The inserted rows are deleted in Finally, so the TEXTS table is left as it was even
            ' when a check fails.
            ExecutarDL("DELETE FROM TEXTS WHERE F_OBJECT IN (?, ?)", "F_PROVA_DOCK", "F_PROVA_TEXTS")
        End Try
    End Sub

    Public Sub Posicio_en_una_graella_buida()
        Dim Graella As New DataGridView
        Graella.AllowUserToAddRows = False
        Graella.Columns.Add("A", "A")
        ' Posicio on a grid with columns but no rows must not fail, and must select nothing.
        M_Forms.Posicio(Graella, 1)
        Comprova(Graella.CurrentCell Is Nothing, "no row selected")
    End Sub

    Public Sub Teclat_de_les_caixes_numeriques()
        Dim Caixa As New TextBox With {.Name = "TXTN_PREU"}
        Dim Formulari As New Form
        Formulari.Controls.Add(Caixa)
        Formulari.Show()
        Formulari.ActiveControl = Caixa
        ' Refusa places the text and the caret, passes the key to Teclat, and returns Handled,
        ' which is true when the key is refused. Minus is accepted only at position 0 when none is
        ' present. Percent is accepted only at the end when none is present.
        Dim Refusa = Function(Text As String, Posicio As Integer, Tecla As Char) As Boolean
                         Caixa.Text = Text
                         Caixa.SelectionStart = Posicio
                         Dim E As New KeyPressEventArgs(Tecla)
                         M_Forms.Teclat(Formulari, E)
                         Return E.Handled
                     End Function
        Comprova(Not Refusa("12", 2, "3"c), "a digit")
        Comprova(Refusa("12", 2, "a"c), "a letter")
        Comprova(Not Refusa("12", 2, ","c), "a decimal comma")
        Comprova(Not Refusa("12", 0, "-"c) AndAlso Refusa("12", 1, "-"c) AndAlso Refusa("-12", 0, "-"c), "minus only first, once")
        Comprova(Not Refusa("12", 2, "%"c) AndAlso Refusa("12%", 3, "%"c) AndAlso Refusa("12", 1, "%"c), "percent only last, once")
        Comprova(Not Refusa("12", 2, ChrW(8)), "backspace")
        Formulari.Close()
    End Sub

    Public Sub MyCombo_completa_la_llista()
        Dim Combo As New M_Class.MyCombo
        Combo.Items.AddRange({"Barcelona", "Girona", "Lleida"})
        Dim Formulari As New Form
        Formulari.Controls.Add(Combo)
        Formulari.Show()
        Dim E As New KeyPressEventArgs("g"c)
        ' With the list limit on, "g" completes to Girona and selects it, leaving the caret after
        ' the typed letter. A "z" that matches nothing is refused and the text is kept; with the
        ' limit off the key passes. Backspace with the caret at 1 clears the text.
        Combo.AutoComplete(E, True)
        Comprova(E.Handled AndAlso Combo.SelectedIndex = 1 AndAlso Combo.SelectionStart = 1, "completed to Girona")
        E = New KeyPressEventArgs("z"c)
        Combo.AutoComplete(E, True)
        Comprova(E.Handled AndAlso Combo.Text = "Girona", "no match refused with the list limit")
        E = New KeyPressEventArgs("z"c)
        Combo.AutoComplete(E, False)
        Comprova(Not E.Handled, "no match let through without the limit")
        Combo.SelectionStart = 1
        Combo.AutoComplete(New KeyPressEventArgs(ChrW(8)))
        Igual("", Combo.Text, "backspace at the start clears")
        Formulari.Close()
    End Sub

End Class
