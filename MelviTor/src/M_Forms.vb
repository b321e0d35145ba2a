' Localizes and wires up WinForms forms from a TEXTS table read through DL, matching rows by the
' form's upper-cased name, a control path and the global V_Language. Carregar_Form is the entry
' point: it hooks focus highlighting and Enter-to-Tab handlers, then fills captions, grid headers,
' menu items, tooltips and the MSG array, tags repeated instances in the title, and finally calls
' AplicarPermisos through IForms. Each loader sets the shared Rutina string first so its error box
' carries that title, and catches its own exceptions, so a bad row ends only that loader's loop.
' The other helpers find open forms by name or caption, count instances, close MDI children and
' load report parameter texts.
Imports WeifenLuo.WinFormsUI.Docking
Public Module M_Forms
    Public Const VERSIO = "Escandall by ZALTAREX 1.06"
    Public Const Programari_REST = "Escandall"
    Public Const Versio_REST = "1.06"
    Public Rutina As String

    ''' <summary>
    ''' Slots 0 to 99, filled by Carregar_Missatges. The array is shared by all forms, so loading
    ''' one form overwrites only the numbers it finds and leaves entries from earlier forms in
    ''' place.
    ''' </summary>
    Public MSG(99) As String
    ''' <summary>
    ''' The primary screen size is read once, when the module is first touched, and Maximitzar
    ''' reuses it.
    ''' </summary>
    Public IntX As Integer = Screen.PrimaryScreen.Bounds.Width
    Public IntY As Integer = Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' Reads this form's rows named MSG.n and stores each text at slot n. For example, the row
    ''' MSG.7 lands in MSG(7).
    ''' </summary>
    Public Sub Carregar_Missatges(ByVal i_form As Form)
        Dim DR As OleDb.OleDbDataReader = Nothing
        Try
            Rutina = "Escandall: Messages"

            Dim NomF As String = i_form.Name.ToUpper
            Dim CMD As OleDb.OleDbCommand = DL.CreateCommand
            CMD.CommandText = "SELECT F_CONTROL, F_TEXT FROM TEXTS WHERE F_OBJECT = '" & NomF & "' AND F_CONTROL LIKE 'MSG.%' AND F_LANGUAGE = " & V_Language & " ORDER BY F_CONTROL"
            DR = CMD.ExecuteReader
            Dim NomC As String
            Dim Num As Short
            Dim Contingut As String
            Do While DR.Read = True
                NomC = DR("F_CONTROL").ToString.ToUpper
                Contingut = DR("F_TEXT").ToString
                ' The implicit string-to-Short conversion throws on a suffix that is not a number,
                ' and a number above 99 fails on the next line. Either way the loop ends and an
                ' error box is shown.
                Num = Replace(NomC, "MSG.", "")
                MSG(Num) = Contingut
            Loop
            DR.Close() : DR = Nothing
            CMD = Nothing
        Catch ex As Exception
            If DR IsNot Nothing Then DR.Close()
            MessageBox.Show(ex.Message, Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Covers the full screen bounds from the top-left corner, taskbar area included, rather than
    ''' using WindowState.
    ''' </summary>
    Public Sub Maximitzar(ByVal i_form As Form)
        i_form.Width = IntX
        i_form.Height = IntY
        i_form.Location = New Point(0, 0)
    End Sub
    ''' <summary>
    ''' Selects row registre in the first visible column. If no column is visible, C stays 0. With
    ''' three rows, registre 5 falls into the handler and selects row 2.
    ''' </summary>
    Public Sub Posicio(ByVal DGV As DataGridView, ByVal registre As Integer)
        Dim C As Integer
        Try
            ' The first visible column is used because the current cell must be a visible cell.
            For Each col As DataGridViewColumn In DGV.Columns
                If col.Visible = True Then
                    C = col.Index : Exit For
                End If
            Next
            ' Row 0 is never selected here. An index past the end throws, and the handler then
            ' selects the last row instead, when the grid has one.
            If registre > 0 Then
                DGV.CurrentCell = DGV.Rows(registre).Cells(C)
            End If
        Catch ex As Exception
            If DGV.Rows.Count > 0 Then DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(C)
        End Try
    End Sub
    ''' <summary>
    ''' Order matters here. The title suffix is appended after Carregar_Texts_Form so that the
    ''' translated caption does not erase it, and permissions are applied last, once every control
    ''' has its text.
    ''' </summary>
    Public Sub Carregar_Form(ByVal i_Form As Form, Optional ByVal O_TT As ToolTip = Nothing)
        ' Recorrido de cada control asi como su reconocimiento 
        For Each CTL As Control In i_form.Controls
            If TypeOf CTL Is TextBox Or TypeOf CTL Is ComboBox Or _
               TypeOf CTL Is CheckBox Or TypeOf CTL Is MaskedTextBox Or _
               TypeOf CTL Is DateTimePickerBC Then
                AddHandler CTL.GotFocus, AddressOf Control_GotFocus
                AddHandler CTL.LostFocus, AddressOf Control_LostFocus
            End If

            If TypeOf CTL Is ComboBox Then
                ' Combo boxes also get Enter-to-Tab through their own KeyDown, besides the
                ' form-level KeyPress handler.
                AddHandler CTL.KeyDown, AddressOf TeclatCombo
            End If

            If TypeOf CTL Is TabControl Then ' Conte TabPages
                Dim TC As TabControl = DirectCast(CTL, TabControl)
                For Each TP As TabPage In TC.TabPages
                    ' Each tab page gets its caption and its controls' texts from rows prefixed
                    ' with TabControl.TabPage.
                    Carregar_Texts_TabControl_Form(i_form, TC, TP)
                    For Each TPC As Control In TP.Controls
                        If TypeOf TPC Is TextBox Or TypeOf TPC Is ComboBox Or _
                            TypeOf TPC Is CheckBox Or TypeOf TPC Is MaskedTextBox Or _
                            TypeOf TPC Is DateTimePickerBC Then
                            AddHandler TPC.GotFocus, AddressOf Control_GotFocus
                            AddHandler TPC.LostFocus, AddressOf Control_LostFocus
                        End If
                        If TypeOf TPC Is ComboBox Then
                            AddHandler TPC.KeyDown, AddressOf TeclatCombo
                        End If
                    Next
                Next
            End If
        Next

        ' A form's KeyPress sees keys typed into child controls only when its KeyPreview is on.
        ' Teclat acts on the form's ActiveControl.
        AddHandler i_form.KeyPress, AddressOf Teclat
        Carregar_Texts_Form(i_form)
        If O_TT IsNot Nothing Then
            Carregar_ToolTip(i_form, O_TT)
        End If
        Carregar_Missatges(i_form)
        ' The count includes this form whenever it is already in Application.OpenForms, so a
        ' second open copy gets " (2)" added to its title.
        Dim instancies As Integer = NumInstanciesForm(i_form)
        If instancies > 1 Then
            i_form.Text = i_form.Text & " (" & instancies & ")"
        End If
        ' There is no Try here, so a form that does not implement IForms makes this cast throw to
        ' the caller.
        CType(i_Form, IForms).AplicarPermisos()
    End Sub
    ''' <summary>
    ''' Clears every tip on O_TT, then applies the non-empty TOOLTIP rows for this form.
    ''' ControlCollection looks up a string key without regard to case, so the upper-cased names
    ''' still match the controls.
    ''' </summary>
    Public Sub Carregar_ToolTip(ByVal i_form As Form, ByVal O_TT As ToolTip)
        Dim DR As OleDb.OleDbDataReader = Nothing
        Try
            Rutina = "Escandall: Textes ToolTip Idiomes"
            If O_TT IsNot Nothing Then
                O_TT.RemoveAll()
            End If

            Dim NomF As String = i_form.Name.ToUpper
            Dim CMD As OleDb.OleDbCommand = DL.CreateCommand
            CMD.CommandText = "SELECT F_CONTROL, F_TEXT FROM TEXTS WHERE F_OBJECT = '" & NomF & "' AND F_LANGUAGE = " & V_Language & " AND F_PROPERTY = 'TOOLTIP'"
            DR = CMD.ExecuteReader
            Dim NomC, Contingut As String
            Dim cC As Control
            Do While DR.Read = True
                NomC = DR("F_CONTROL").ToString.ToUpper
                Contingut = DR("F_TEXT").ToString
                If Len(Contingut) > 0 Then
                    ' Names starting with T_ are three-part paths. For example, T_MAIN.TP1.TXTNOM
                    ' resolves to tab control T_MAIN, then page TP1, then control TXTNOM on that
                    ' page.
                    If NomC Like "T_*" Then
                        Dim fin As Integer = NomC.IndexOf(".")
                        Dim NomC1 As String = NomC.Substring(0, fin)
                        cC = i_form.Controls(NomC1)
                        Dim cPag As TabControl
                        ' This is an implicit conversion from Control, so a T_ name that is not a
                        ' TabControl throws here.
                        cPag = cC
                        NomC = Replace(NomC, NomC1 & ".", "")
                        fin = NomC.IndexOf(".")
                        Dim NomC2 As String = NomC.Substring(0, fin)
                        Dim Tps As TabPage = cPag.TabPages(NomC2)
                        NomC = Replace(NomC, NomC2 & ".", "")
                        cC = Tps.Controls(NomC)
                    Else
                        cC = i_form.Controls(NomC)
                    End If
                    ' Clears any earlier tip on the control before setting the new one.
                    O_TT.SetToolTip(cC, Nothing)
                    O_TT.SetToolTip(cC, Contingut)
                End If
            Loop
            DR.Close() : DR = Nothing
        Catch ex As Exception
            If DR IsNot Nothing Then DR.Close()
            MessageBox.Show(ex.Message, Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the control that receives focus. Text-like controls get all their text selected
    ''' and a PaleVioletRed background, while a CheckBox gets that colour as its foreground instead.
    ''' </summary>
    Friend Sub Control_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim txt As TextBox = Nothing
        Dim cmb As ComboBox = Nothing
        Dim chk As CheckBox = Nothing
        Dim msk As MaskedTextBox = Nothing
        Dim dtp As DateTimePickerBC = Nothing
        If TypeOf sender Is TextBox Then
            txt = CType(sender, TextBox)
            With txt
                .SelectAll()
                .BackColor = Color.PaleVioletRed
            End With
        End If
        ' MaskedTextBox derives from TextBoxBase and not from TextBox, so it needs its own branch.
        If TypeOf sender Is MaskedTextBox Then
            msk = CType(sender, MaskedTextBox)
            With msk
                .SelectAll()
                .BackColor = Color.PaleVioletRed
            End With
        End If
        If TypeOf sender Is ComboBox Then
            cmb = CType(sender, ComboBox)
            With cmb
                .SelectAll()
                .BackColor = Color.PaleVioletRed
            End With
        End If
        If TypeOf sender Is CheckBox Then
            chk = CType(sender, CheckBox)
            With chk
                .ForeColor = Color.PaleVioletRed
            End With
        End If
        If TypeOf sender Is DateTimePickerBC Then
            dtp = CType(sender, DateTimePickerBC)
            With dtp
                .BackColor = Color.PaleVioletRed
            End With
        End If
    End Sub
    ''' <summary>
    ''' Restores fixed colours, White background or Black check-box text, not the control's
    ''' design-time colours. A control designed with another colour therefore comes back white.
    ''' </summary>
    Friend Sub Control_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctrl As Control = CType(sender, Control)
        If TypeOf sender Is CheckBox Then
            ctrl.ForeColor = Color.Black
        Else
            ctrl.BackColor = Color.White
        End If
    End Sub
    ''' <summary>
    ''' On Enter, single-line text boxes, masked boxes, date pickers and check boxes move focus on
    ''' by sending TAB. TextBoxes that accept Return, rich text boxes and grids keep the key. Escape
    ''' undoes the last edit in a TextBox.
    ''' </summary>
    Friend Sub Teclat(SENDER As Object, e As KeyPressEventArgs)
        Dim C As Control = CType(SENDER, Form).ActiveControl

        If e.KeyChar.ToString = ChrW(Keys.Return) Then
            If TypeOf C Is TextBox Then
                If CType(C, TextBox).AcceptsReturn = True Then GoTo Fin
                ' Marking Enter handled stops the character from reaching the control once TAB has
                ' been sent.
                e.Handled = True
                SendKeys.Send("{TAB}")
            ElseIf TypeOf C Is MaskedTextBox Then
                e.Handled = True
                SendKeys.Send("{TAB}")
            ElseIf (TypeOf C Is RichTextBox) Then
                GoTo Fin
            ElseIf TypeOf C Is NumericDataGridView Then
                GoTo Fin
            ElseIf TypeOf C Is DataGridView Then
                GoTo Fin
            ElseIf TypeOf C Is DateTimePicker Then
                e.Handled = True
                SendKeys.Send("{TAB}")
            ElseIf TypeOf C Is CheckBox Then
                SendKeys.Send("{TAB}")
            ElseIf TypeOf C Is DateTimePickerBC Then
                e.Handled = True
                SendKeys.Send("{TAB}")
            End If
        ElseIf e.KeyChar.ToString = ChrW(Keys.Escape) Then
            If TypeOf C Is TextBox Then CType(C, TextBox).Undo()
        End If
' Every key reaches this point, including Enter after its branch above, so the numeric filter
' below still runs.
Fin:
        ' A control named TXTN* is treated as a numeric box and must be a TextBox, or the cast
        ' throws. Control characters such as Backspace pass through untouched.
        If C.Name Like "TXTN*" Then
            Dim txt As TextBox = CType(C, TextBox)
            ' The check appends the key to the end of the text, whatever the caret position. Text
            ' "5" plus key "7" gives "57", which is numeric, so the key is kept.
            If IsNumeric(e.KeyChar) And e.KeyChar <> "-" Then
                e.Handled = Not IsNumeric(txt.Text & e.KeyChar)
            ElseIf e.KeyChar = "," Then
                ' A comma is allowed when it replaces a selected comma, or when the text with a
                ' comma appended is still numeric.
                If txt.SelectedText = "," Or IsNumeric(txt.Text & e.KeyChar) Then
                Else
                    e.Handled = True
                End If
            ElseIf e.KeyChar = "-" Then
                ' A minus is allowed only with the caret at the start and no leading minus already
                ' present. Typing "-" after "12" with the caret at position 2 is rejected.
                If txt.SelectionStart <> 0 Or Left(txt.Text, 1) = "-" Then
                    e.Handled = True
                End If
            ElseIf e.KeyChar = "%" Then
                ' A percent sign is allowed only at the end and only once, so typing it into "12%"
                ' is rejected.
                If Right(txt.Text, 1) = "%" Or txt.SelectionStart <> Len(txt.Text) Then
                    e.Handled = True
                End If
            ElseIf Char.IsControl(e.KeyChar) = False Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter sends TAB without marking the key handled.
    ''' </summary>
    Friend Sub TeclatCombo(SENDER As Object, e As KeyEventArgs)
        If e.KeyData = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' After the TabControl.TabPage. prefix is removed, an empty name sets the page caption and
    ''' G_grid.n sets the header of column n. Any other name sets the Text of a control on that
    ''' page. For example, T_MAIN.TP1.G_LIN.2 becomes G_LIN.2, which is column index 2 of grid
    ''' G_LIN.
    ''' </summary>
    Public Sub Carregar_Texts_TabControl_Form(ByVal i_form As Form, ByVal tc As TabControl, ByVal tp As TabPage)
        Dim DR As OleDb.OleDbDataReader = Nothing
        Try
            Rutina = "Escandall: Textes Idiomes"
            Dim NomF As String = i_form.Name.ToUpper
            Dim prefixe As String = tc.Name.ToUpper & "." & tp.Name.ToUpper & "."
            Dim CMD As OleDb.OleDbCommand = DL.CreateCommand
            CMD.CommandText = "SELECT F_CONTROL, F_TEXT FROM TEXTS WHERE F_OBJECT = '" & NomF & "' AND F_CONTROL LIKE '" & prefixe & "%' AND F_LANGUAGE = " & V_Language & " AND F_PROPERTY <> 'TOOLTIP'"
            DR = CMD.ExecuteReader
            Dim NomC, Contingut As String
            Dim PosCaracter As Short
            Dim New_Header_Col As DataGridViewColumn
            Do While DR.Read = True
                NomC = DR("F_CONTROL").ToString.ToUpper
                ' Replace removes every occurrence of the prefix, not just the leading one.
                NomC = Replace(NomC, prefixe, "")
                Contingut = DR("F_TEXT").ToString
                If NomC = "" Then
                    tp.Text = Contingut
                Else
                    If NomC Like "G_*" Then
                        Dim Ctrl As String = NomC
                        NomC = Left(Ctrl, InStr(1, Ctrl, ".") - 1)
                        ' The text after the first dot must convert to a Short column index.
                        ' Otherwise the loop stops with an error box.
                        PosCaracter = Mid(Ctrl, InStr(1, Ctrl, ".") + 1)
                        New_Header_Col = CType(tp.Controls(NomC), DataGridView).Columns(PosCaracter)
                        New_Header_Col.HeaderText = Contingut
                    Else
                        tp.Controls(NomC).Text = Contingut
                    End If
                End If
            Loop
            DR.Close() : DR = Nothing
        Catch ex As Exception
            If DR IsNot Nothing Then DR.Close()
            MessageBox.Show(ex.Message, Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each DOCK_ row is split at its first dot: the part before names a DockContent child of the
    ''' form. An empty remainder sets that pane's TabText, and anything else sets the Text of a
    ''' control inside it. For example, DOCK_LIST. sets the TabText of DOCK_LIST.
    ''' </summary>
    Public Sub Carregar_Texts_Docks_Form(ByVal i_form As Form)
        Dim DR As OleDb.OleDbDataReader = Nothing
        Try
            Rutina = "Escandall: Carregar_Texts_Docks_Form"
            Dim NomF As String = i_form.Name.ToUpper
            Dim CMD As OleDb.OleDbCommand = DL.CreateCommand
            CMD.CommandText = "SELECT F_CONTROL, F_TEXT FROM TEXTS WHERE F_OBJECT = '" & NomF & "' AND F_CONTROL LIKE 'DOCK_%' AND F_LANGUAGE = " & V_Language
            DR = CMD.ExecuteReader
            Dim NomC, Contingut As String
            Dim NomPare As String
            Dim ix As Integer
            Do While DR.Read = True
                NomC = DR("F_CONTROL").ToString.ToUpper
                ix = InStr(NomC, ".")
                ' A row without a dot gives a length of -1 to Mid, which throws and ends the loop.
                NomPare = Mid(NomC, 1, ix - 1)
                NomC = Mid(NomC, ix + 1)
                Contingut = DR("F_TEXT").ToString
                If NomC = "" Then
                    CType(i_form.Controls(NomPare), DockContent).TabText = Contingut
                Else
                    With CType(i_form.Controls(NomPare), DockContent).Controls(NomC)
                        .Text = Contingut
                    End With
                End If
            Loop
            DR.Close() : DR = Nothing
        Catch ex As Exception
            If DR IsNot Nothing Then DR.Close()
            MessageBox.Show(ex.Message, Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches each non-tooltip row by its name. MSG rows and T_ rows are skipped because
    ''' Carregar_Missatges and the tab loader handle them. A row named like the form itself sets its
    ''' caption, M_ rows set menu items, G*.* rows set grid headers, and any other row sets a direct
    ''' child's Text.
    ''' </summary>
    Public Sub Carregar_Texts_Form(ByVal i_form As Form)
        Dim DR As OleDb.OleDbDataReader = Nothing
        Try
            Rutina = "Escandall: Language"
            Dim NomF As String = i_form.Name.ToUpper
            Dim CMD As OleDb.OleDbCommand = DL.CreateCommand
            CMD.CommandText = "SELECT F_CONTROL, F_TEXT FROM TEXTS WHERE F_OBJECT = '" & NomF & "' AND F_LANGUAGE = " & V_Language & " AND F_PROPERTY <> 'TOOLTIP'"
            DR = CMD.ExecuteReader
            Dim NomC, Contingut As String
            Dim PosCaracter As Short
            Dim New_Header_Col As DataGridViewColumn
            Do While DR.Read = True
                NomC = DR("F_CONTROL").ToString.ToUpper
                Contingut = DR("F_TEXT").ToString
                If NomC Like ("MSG.*") Then
                ElseIf NomC Like "T_*" Then
                ElseIf NomC Like ("F_*") AndAlso NomF = NomC Then
                    ' Forms named F_DOCK* are cast to DockContent, so their caption goes to the
                    ' dock tab text.
                    If NomC Like ("F_DOCK*") Then
                        CType(i_form, DockContent).TabText = Contingut
                    Else
                        i_form.Text = Contingut
                    End If

                ElseIf NomC Like "M_*" Then
                    ' If the form has no MainMenuStrip, or no item of that name is found within
                    ' four levels, using IT throws. That ends the remaining rows.
                    Dim C As MenuStrip = i_form.MainMenuStrip
                    Dim IT As ToolStripItem = Ref_ToolStripMenuItem(NomC, C)
                    IT.Text = Contingut
                Else
                    ' Any name starting with "G" and holding a dot, not just "G_", is read as
                    ' Grid.ColumnIndex.
                    If NomC Like "G*.*" Then
                        Dim Ctrl As String = NomC
                        NomC = Left(Ctrl, InStr(1, Ctrl, ".") - 1)
                        PosCaracter = Mid(Ctrl, InStr(1, Ctrl, ".") + 1)
                        New_Header_Col = CType(i_form.Controls(NomC), DataGridView).Columns(PosCaracter)
                        New_Header_Col.HeaderText = Contingut
                    Else
                        ' A name with no matching direct child gives Nothing here, and setting its
                        ' Text throws. The rows after it are then not applied.
                        i_form.Controls(NomC).Text = Contingut
                    End If
                End If
            Loop
            DR.Close() : DR = Nothing
        Catch ex As Exception
            If DR IsNot Nothing Then DR.Close()
            MessageBox.Show(ex.Message, Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Searches depth first through top-level items and up to three levels of drop-downs, comparing
    ''' the upper-cased item names with CTRL, which callers pass already upper-cased. It descends
    ''' only into items whose exact type is ToolStripMenuItem, so drop-downs of derived item types
    ''' are not searched. It returns Nothing when no item matches.
    ''' </summary>
    Friend Function Ref_ToolStripMenuItem(ByVal CTRL As String, ByVal M As MenuStrip) As ToolStripItem
        For Each MI As ToolStripItem In M.Items
            If MI.Name.ToUpper = CTRL Then
                Return MI
            End If

            If MI.GetType Is GetType(ToolStripMenuItem) Then
                For Each MI_2 As ToolStripItem In DirectCast(MI, ToolStripMenuItem).DropDownItems
                    If MI_2.Name.ToUpper = CTRL Then
                        Return MI_2
                    End If

                    If MI_2.GetType Is GetType(ToolStripMenuItem) Then
                        For Each MI_3 As ToolStripItem In DirectCast(MI_2, ToolStripMenuItem).DropDownItems
                            If MI_3.Name.ToUpper = CTRL Then
                                Return MI_3
                            End If

                            If MI_3.GetType Is GetType(ToolStripMenuItem) Then
                                For Each MI_4 As ToolStripItem In DirectCast(MI_3, ToolStripMenuItem).DropDownItems
                                    If MI_4.Name.ToUpper = CTRL Then
                                        Return MI_4
                                    End If
                                Next
                            End If

                        Next
                    End If

                Next
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Compares form names without regard to case and stops at the first open form that matches.
    ''' </summary>
    Public Function FormulariObert(ByVal formulari As String) As Boolean
        Dim Rtn As Boolean = False
        For Each f As Form In Application.OpenForms
            If UCase(f.Name) = UCase(formulari) Then
                Rtn = True
                Exit For
            End If
        Next
        Return Rtn
    End Function
    ''' <summary>
    ''' Drops everything up to and including the first space in texte, then returns the first open
    ''' form whose caption equals the rest, ignoring case. For example, "3 Clients" matches a form
    ''' titled "Clients". With no space, InStr gives 0 and the whole text is compared.
    ''' </summary>
    Public Function Quin_Formulari_Caption(ByVal texte As String) As Form
        For Each F As Form In Application.OpenForms
            Dim ix As Integer = InStr(texte, " ")
            Dim Titol As String = Mid(texte, ix + 1)
            If UCase(F.Text) = UCase(Titol) Then
                Return F
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' MdiChildren returns an array, so closing children during the loop does not disturb the
    ''' iteration. A child that cancels its FormClosing stays open.
    ''' </summary>
    Public Sub TancarFormularis(ByVal FRM As Form)
        For Each f As Form In FRM.MdiChildren
            f.Close()
        Next
    End Sub
    ''' <summary>
    ''' The four listed form names get no tooltip. Any other form is cast to IForms_TT for its
    ''' ControlToolTip, and a form that does not implement IForms_TT falls into the Catch and also
    ''' gets Nothing.
    ''' </summary>
    Public Function Ref_Tooltip(ByVal i_form As Form) As ToolTip
        Ref_Tooltip = Nothing
        Try
            Select Case i_form.Name.ToUpper
                Case "F_DOCK_GESTIO"
                    Return Nothing
                Case "F_DOCK_MESTRES"
                    Return Nothing
                Case "F_HELP"
                    Return Nothing
                Case "F_SUBINICI"
                    Return Nothing
                Case Else
                    Return CType(i_form, IForms_TT).ControlToolTip
            End Select
        Catch
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' A sender that does not implement IForms makes this cast throw.
    ''' </summary>
    Public Sub Form_Requery(ByVal sender As Object)
        CType(sender, IForms).Refrescar()
    End Sub
    ''' <summary>
    ''' Returns the P_ rows of a report as a dictionary keyed by the upper-cased control name, in
    ''' the language passed in rather than V_Language. It returns Nothing after an error box. A
    ''' duplicate key after upper-casing makes Add throw, so a report with such rows yields Nothing.
    ''' </summary>
    Public Function Carregar_Parametres_Report(ByVal Report As String, ByVal Idioma As Short) As Dictionary(Of String, String)
        Dim Dic As New Dictionary(Of String, String)
        Try
            Rutina = "Escandall: Carregar_Parametres_Report"
            Dim NomF As String = Report.ToUpper
            Dim CMD As OleDb.OleDbCommand = DL.CreateCommand
            ' An OleDb command on a connection with a pending local transaction must be enlisted
            ' in that transaction, or executing it fails.
            If TR IsNot Nothing Then CMD.Transaction = TR
            CMD.CommandText = "SELECT F_CONTROL, F_TEXT FROM TEXTS WHERE F_OBJECT = '" & NomF & "' AND F_CONTROL LIKE 'P_%' AND F_LANGUAGE = " & Idioma & " ORDER BY F_CONTROL"
            Dim DR As OleDb.OleDbDataReader = CMD.ExecuteReader
            Dim NomC, Contingut As String
            Do While DR.Read = True
                NomC = DR("F_CONTROL").ToString.ToUpper
                Contingut = DR("F_TEXT").ToString
                Dic.Add(NomC, Contingut)
            Loop
            DR.Close() : DR = Nothing
            CMD = Nothing
            Return Dic
        Catch ex As Exception
            MessageBox.Show(ex.Message, Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Counts open forms whose name matches, ignoring case, including formulari itself when it is
    ''' open. Two open copies give 2.
    ''' </summary>
    Public Function NumInstanciesForm(ByVal formulari As Form) As Integer
        Dim Instancia As Integer
        Dim Form As Form
        Dim Nom As String = UCase(formulari.Name)
        For Each Form In Application.OpenForms()
            If UCase(Form.Name) = Nom Then
                Instancia += 1
            End If
        Next
        Return Instancia
    End Function
End Module
