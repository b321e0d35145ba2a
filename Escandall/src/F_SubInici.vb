Imports JaltaTor.NS_JaltaTor
Imports System.Data.OleDb
Imports MelviTor
Imports MelviTor.M_Forms
Imports MelviTor.M_Interfaces
Imports MelviTor.M_Connexio
Imports MelviTor.M_Permisos
Imports MelviTor.M_Comuns

Partial Friend Class F_SubInici
    Implements IForms
    ''' <summary>
    ''' Balloon-style tooltip (set in Load) that Carregar_Form fills for this form's controls.
    ''' </summary>
    Friend TT As New ToolTip
    ''' <summary>
    ''' Form whose cursor is switched to wait and back during login; it must be assigned before
    ''' B_Inici is clicked, because the cursor is restored outside the Try.
    ''' </summary>
    Public MyCaller As Form = Nothing

    ''' <summary>
    ''' Runs each time the form gains focus, so the MSG texts follow the current language.
    ''' </summary>
    Private Sub F_SubInici_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Carregar_Missatges(Me)
    End Sub

    Private Sub F_SubInici_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing disposes the form through Finalitzar, including when the login succeeds and
        ' calls Me.Close.
        Finalitzar()
    End Sub

    Private Sub F_SubInici_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor = Cursors.WaitCursor
        TT.IsBalloon = True
        Carregar_Form(Me, TT)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checks the user code and password against USUARIS, loads the session globals and the main
    ''' form's language, menus and permissions, then reads the stored licence for this product and
    ''' machine to decide whether the activation dialog must be shown.
    ''' </summary>
    Private Sub B_Inici_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Inici.Click
        Dim REG As OleDbDataReader = Nothing
        Dim TR As OleDbDataReader = Nothing
        Dim CMD As OleDbCommand
        Dim CMD0 As OleDbCommand
        Dim SQL As String
        Dim CLAU As String
        Dim pass As String

        Cursor = Cursors.WaitCursor
        MyCaller.Cursor = Cursors.WaitCursor

        Try
            Rutina = Me.Text
            pass = IIf(IsDBNull(TXT_Password.Text), "", TXT_Password.Text).ToString


            CMD = BD.CreateCommand
            ' OleDb binds "?" placeholders by position, so the parameter name is ignored and only
            ' the order of Parameters matters.
            SQL = "SELECT * FROM USUARIS WHERE CODI_USU = ?"
            CMD.CommandText = SQL
            CMD.Parameters.AddWithValue("@CODI_USU", TXT_Usuari.Text)

            REG = CMD.ExecuteReader
            If REG.Read Then
                ' A null stored password becomes "", so such a user logs in with an empty password
                ' box.
                CLAU = IIf(IsDBNull(REG("CLAU_USU")), "", REG("CLAU_USU")).ToString
                If pass = CLAU Then
                    U_CODI = REG("CODI_USU").ToString
                    U_USUARI = REG("DESCRIPCIO_USU").ToString
                    U_IDIOMA = CShort(NN(REG("IDIOMA_USU"), 0))
                    U_PERFIL = REG("PERFIL_USU").ToString

                    ' The language must be set before Carregar_Texts_Form so the main form loads
                    ' in the user's language.
                    V_Language = U_IDIOMA
                    '
                    F_Principal.M_Idiomes.Enabled = True
                    Carregar_Texts_Form(F_Principal)
                    ' Messages are reloaded here because MSG(2) is shown below and must use the
                    ' newly chosen language.
                    Carregar_Missatges(Me)

                    ' All three language items are cleared first, so exactly one ends up checked;
                    ' a value outside 0 to 2 leaves none checked.
                    F_Principal.M_Catala.Checked = False
                    F_Principal.M_Castella.Checked = False
                    F_Principal.M_Angles.Checked = False
                    Select Case V_Language
                        Case 0 : F_Principal.M_Catala.Checked = True
                        Case 1 : F_Principal.M_Castella.Checked = True
                        Case 2 : F_Principal.M_Angles.Checked = True
                    End Select
                    F_Principal.M_CanviUsuari.Text = U_USUARI
                    PermisosUsuari(F_Principal)
                    '
                    ' Control de llicencies
                    F_Principal.Text_SS(MSG(2))
                    Dim PID As String = ProductId
                    Dim EID As String = Environment.MachineName

                    Dim Llicencia_Calc As String = ""
                    Dim MID_Calc As String = ""
                    CMD0 = Nothing
                    TR = Nothing

                    'Reocupació
                    SQL = "SELECT * FROM ZALTAREX  WHERE CODI_APLICACIO = ? AND EQUIP = ? ORDER BY CONSULTA DESC"
                    CMD0 = BD.CreateCommand
                    CMD0.CommandText = SQL
                    CMD0.Parameters.AddWithValue("@CODI_APLICACIO", PID)
                    CMD0.Parameters.AddWithValue("@EQUIP", EID)
                    TR = CMD0.ExecuteReader
                    If TR.Read Then
                        Llicencia_Calc = TR.Item("LLICENCIA").ToString
                        MID_Calc = GetMachineIDFromKey(Llicencia_Calc)
                        ' Keeps the text before the first hyphen, e.g. "AB12-XY" gives "AB12"; a
                        ' non-empty value with no hyphen makes InStr return 0 and Left raise an
                        ' exception, which the Catch reports.
                        If Len(MID_Calc) > 0 Then
                            MID_Calc = Strings.Left(MID_Calc, InStr(MID_Calc, "-") - 1)
                        Else
                            ' With no matching row MID_Calc stays "" and is passed to Gracia as
                            ' such.
                            MID_Calc = ""
                        End If
                    End If
                    TR.Close()
                    TR = Nothing
                    CMD0.Dispose()
                    CMD0 = Nothing

                    ' Connects per validar
                    AZ_5333883349634344 = 20120804
                    Dim FREE As I_JaltaTor = New C_JaltaTor
                    ' A null result clears Gracia_loc, skipping validation; otherwise elements 1
                    ' to 8 fill the module-level licence state.
                    Dim CL As Object() = FREE.Gracia(MID_Calc)
                    If (CL Is Nothing) Then
                        Gracia_loc = ""
                    Else
                        EquipId = NN(CL(1), "")
                        MachineID = NN(CL(2), "")
                        Llicencia_loc = NN(CL(3), "")
                        Gracia_loc = NN(CL(4), "")
                        Consulta_loc = NN(CL(5), CDate("01/01/2011"))
                        Resultat_loc = NN(CL(6), 0)
                        Llicencia_Acceptada = NN(CL(7), False)
                        Intents_loc = NN(CL(8), 0)
                    End If


                    ' With grace data, ValidarLlicencia decides: a positive day count selects
                    ' 19620328 and connects only when CalConnectar allows it; otherwise
                    ' Connectar_Actualitzar always runs and the value stays 20120804.
                    If Len(Gracia_loc) > 0 Then
                        Dies_Gracia = 0
                        Dies_Gracia = ValidarLlicencia(False)

                        AZ_5333883349634344 = IIf(Dies_Gracia > 0, 19620328, 20120804)
                        Select Case AZ_5333883349634344
                            Case 19620328
                                If CalConnectar() Then
                                    Connectar_Actualitzar()
                                End If
                            Case Else
                                Connectar_Actualitzar()
                        End Select
                        '
                    Else
                        AZ_5333883349634344 = 20120804
                    End If

                    ' The dialog is modal, so this form closes only after activation is dismissed.
                    If AZ_5333883349634344 = 20120804 Then
                        Dim Activacio As New F_Activacio
                        Activacio.VincDe = Me
                        Activacio.ShowDialog()
                    End If
                    ' Me.Close triggers Finalitzar and disposal, but this method keeps running, so
                    ' the reader is still closed and the status bar cleared afterwards.
                    Me.Close()

                Else

                    ' The same MSG(1) is used for a wrong password and for an unknown user, so the
                    ' message does not reveal which one failed.
                    MessageBox.Show(MSG(1), Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If
            Else

                MessageBox.Show(MSG(1), Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

            REG.Close()
            REG = Nothing

            F_Principal.Text_SS("")

        Catch EX As Exception
            ' Only REG is closed here; the licence reader was either closed already or is left to
            ' the garbage collector.
            If Not (REG Is Nothing) Then
                REG.Close()
                REG = Nothing
            End If
            MessageBox.Show(EX.Message, Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        '
        Cursor = Cursors.Default
        MyCaller.Cursor = Cursors.Default
    End Sub
    '
    Sub AplicarPermisos() Implements MelviTor.M_Interfaces.IForms.AplicarPermisos
    End Sub
    ''' <summary>
    ''' Called from FormClosing; disposing here releases the form and its controls once it closes.
    ''' </summary>
    Sub Finalitzar() Implements MelviTor.M_Interfaces.IForms.Finalitzar
        Dispose()
    End Sub
    Sub Guardar(ByVal registre As System.Data.DataRow) Implements MelviTor.M_Interfaces.IForms.Guardar
    End Sub
    Sub Refrescar() Implements MelviTor.M_Interfaces.IForms.Refrescar
    End Sub
    '
End Class
