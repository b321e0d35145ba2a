Imports MelviTor
Imports Dependencies

Imports System.Data.OleDb

Public Class F_Usuari
    Implements MelviTor.M_Interfaces.IForms
    Implements MelviTor.M_Interfaces.IForms_TT
    Implements I_Usuari

    Private DA As New OleDbDataAdapter      'DataAdapter
    Private DT As New DataTable             'DataTable
    Private BS As New BindingSource         'BindingSource

    Private DA_PER As New OleDbDataAdapter      'Perfils
    Private DT_PER As New DataTable             'Perfils
    Private DA_IDI As New OleDbDataAdapter      'Idiomes
    Private DT_IDI As New DataTable             'Idiomes

    Public MyCaller As Form = Nothing       'Formulari que invoca aquest

    Private CalRefrescar As Boolean = False 'Indica si cal refrescar en sortir del formulari (Perque s'ha produït un bloqueig).
    Private Rutina As String                'Títol del diàleg dels missatges d'avís d'error

    Public AZ_5333883349634344 As Int64

    Private Sub F_Usuari_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        'Carrega els missatges d'Avis.
        M_Forms.Carregar_Missatges(Me)

    End Sub
    Private Sub F_Usuari_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        'Guarda el registre Actual.
        Try

            'Si el registre s'ha eliminat des d'un altre lloc, la DT ja no el té (veure Guardar).
            If DT.Rows.Count > 0 Then Guardar(DT.Rows(0))

            'Guarda perque ha sortit correctament; aixi neteja l'origen.
            Finalitzar()

            'Si cal refrescar ho comuniquem al formulari que ha invocat.
            If CalRefrescar Then
                CType(MyCaller, M_Interfaces.IForms).Refrescar()
            End If

        Catch ex As DBConcurrencyException
            'Si hi ha un error avisem a l'usuari i per evitar que es perdin dades NO sortim,
            '|| indiquem que aquest formulari cal refrescar.
            MessageBox.Show(M_Forms.MSG(1), Rutina, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
            CalRefrescar = True
            'Si estem en aquest punt no sortim! (el cancela).
            e.Cancel = True
        Catch ex As Exception
            'Guardar ja ha mostrat l'error; no sortim, perquè no es perdin les dades.
            e.Cancel = True
        End Try

    End Sub
    Private Sub F_Usuari_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        'Mostra el cursor d'espera fins que no finalitzi la càrrega del formulari.
        Me.Cursor = Cursors.WaitCursor

        'Mostrem i centrem el formulari.
        M_Forms.Carregar_Form(Me, TT) 'Apliquem mida y posicio, ademes de, preparar el Tooltip

        'Aquest mètode carrega les dades i els Bindings del formulari.
        Form_Bindings()

        'El usuari ADMIN te tots els drets (El tractem com si fos un Superusuari).
        EsADMIN()

        'ToolTip per defecte d'aquest form.
        Me.ControlToolTip = TT

        'Mostra el cursor
        Me.Cursor = Cursors.Default

    End Sub
    'Funcions Interficie!!

    Private Function CUsuari(ByVal COM As OleDbCommand) As String

        Dim Codi As String
        If TypeOf Me.Tag Is DataRowView Then
            Codi = CType(Me.Tag, DataRowView)("CODI_USU").ToString
        Else
            Codi = CType(Me.Tag, DataRow)("CODI_USU").ToString
        End If

        COM.Parameters.AddWithValue("CODI_USU", Codi)

        Dim SQL = "SELECT * FROM " _
                & "USUARIS" _
                & " WHERE CODI_USU = ?"

        Return SQL

    End Function

    Private Sub Form_Bindings()
        'Variable per el constructor del DataAdapter
        Dim CB As OleDbCommandBuilder

#Region "Usuari"
        'Creem el SQL de consulta principal amb el que omplirem el DT
        Dim COM As OleDbCommand = M_Connexio.BD.CreateCommand
        COM.CommandText = CUsuari(COM)

        DA.SelectCommand = COM  'Li indiquem al DataAdapter el SQL que li pertoca.

        'Afegim el constructor amb el DataAdapter ja formatat
        CB = New OleDbCommandBuilder(DA)

        DA.UpdateCommand = CB.GetUpdateCommand()    'Li indiquem com actualitzar
        DA.Fill(DT)                                 'omplim el DT (DataTable)
        BS.DataSource = DT

#End Region

#Region "Perfil"

        'Carreguem Perfils CMB_PERFIL_USU
        Dim COM_PER As OleDbCommand = M_Connexio.BD.CreateCommand      'Predefinit a class Connexió
        COM_PER.CommandText = M_BD.CPerfils_CMB
        DA_PER.SelectCommand = COM_PER
        DA_PER.Fill(DT_PER)

#End Region

#Region "Idiomes"
        'Carreguem Idiomes CMB_IDIOMA_USU
        Dim COM_IDI As OleDbCommand
        COM_IDI = M_Connexio.BD.CreateCommand      'Predefinit a class Connexió
        COM_IDI.CommandText = M_BD.CIdiomes_CMB
        DA_IDI.SelectCommand = COM_IDI
        DA_IDI.Fill(DT_IDI)

#End Region

        '* Validem format camps *
        TXT_CODI_USU.DataBindings.Add(New System.Windows.Forms.Binding("Text", BS, "CODI_USU", True))
        TXT_CODI_USU.MaxLength = 10

        TXT_DESCRIPCIO_USU.DataBindings.Add(New System.Windows.Forms.Binding("Text", BS, "DESCRIPCIO_USU", True))
        TXT_DESCRIPCIO_USU.MaxLength = 50

        TXT_CLAU_USU.DataBindings.Add(New System.Windows.Forms.Binding("Text", BS, "CLAU_USU", True))
        TXT_CLAU_USU.MaxLength = 10

        CMB_PERFIL_USU.AutoCompleteMode = Windows.Forms.AutoCompleteMode.Suggest
        CMB_PERFIL_USU.AutoCompleteSource = Windows.Forms.AutoCompleteSource.ListItems
        CMB_PERFIL_USU.FormattingEnabled = True

        CMB_PERFIL_USU.DataSource = DT_PER
        CMB_PERFIL_USU.DisplayMember = "DESCRIPCIO_PER"      'Mostrem la descripcio
        CMB_PERFIL_USU.ValueMember = "CODI_PER"             'Passem el PK
        CMB_PERFIL_USU.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", BS, "PERFIL_USU", True))

        CMB_IDIOMA_USU.AutoCompleteMode = Windows.Forms.AutoCompleteMode.Suggest
        CMB_IDIOMA_USU.AutoCompleteSource = Windows.Forms.AutoCompleteSource.ListItems
        CMB_IDIOMA_USU.FormattingEnabled = True

        CMB_IDIOMA_USU.DataSource = DT_IDI
        CMB_IDIOMA_USU.DisplayMember = "DESCRIPCIO_ID"      'Mostrem la descripcio
        CMB_IDIOMA_USU.ValueMember = "CODI_ID"             'Passem el PK
        CMB_IDIOMA_USU.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", BS, "IDIOMA_USU", True))

        '* End * Validem format camps *

    End Sub

    Private Sub B_Sortir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_Sortir.Click
        Me.Close()
    End Sub
    Private Sub B_Refrescar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_Refrescar.Click
        Refrescar()
    End Sub
    Sub AplicarPermisos() Implements I_Usuari.AplicarPermisos

        Dim Perm As String
        Perm = M_Permisos.P_Usuaris

        If AZ_5333883349634344 <> 19620328 Then
            Perm = "X"
        ElseIf M_Permisos.P_SuperUser Then
            Perm = "W"
        End If

        Dim C As Control
        Select Case Perm
            Case "R", "X"
                For Each C In Me.Controls
                    Select Case C.Name.ToUpper
                        Case "B_REFRESCAR" 'Mantenim el boto refresca per no inhabilitar els bloqueigs del registre.
                        Case "B_SORTIR" 'Mantenim el boto Sortir per a que pugui sortir.
                        Case Else
                            If TypeOf C Is TextBox Then
                                CType(C, TextBox).ReadOnly = True
                                CType(C, TextBox).BackColor = Color.White
                            ElseIf TypeOf C Is ComboBox Then
                                CType(C, ComboBox).Enabled = False
                            ElseIf TypeOf C Is CheckBox Then
                                CType(C, CheckBox).Enabled = False
                            ElseIf TypeOf C Is Button Then
                                CType(C, Button).Enabled = False
                            End If
                    End Select
                Next
            Case "W"
                For Each C In Me.Controls
                    Select Case C.Name.ToUpper
                        Case "B_REFRESCAR" 'Mantenim el boto refresca per no inhabilitar els bloqueigs del registre.
                        Case "B_SORTIR" 'Mantenim el boto Sortir per a que pugui sortir.
                        Case Else
                            C.Enabled = True
                    End Select
                Next
        End Select
    End Sub
    Sub Finalitzar() Implements I_Usuari.Finalitzar

        'Habilita El Formulari que l'ha cridat (En la creació del formulari ha d'identificar el caller,
        '|| indica MyCaller = qui la crea )
        If M_Forms.FormulariObert(MyCaller.Name) Then
            MyCaller.Enabled = True
        End If

        'Destrueix el BindingSource
        If Not BS Is Nothing Then
            BS.Dispose()
            BS = Nothing
        End If

        'Destrueix el DataAdapter
        If Not DA Is Nothing Then
            DA.Dispose()
            DA = Nothing
        End If

        Me.Dispose()                    'Destrueix el formulari

    End Sub
    Sub Guardar(ByVal Registre As System.Data.DataRow) Implements I_Usuari.Guardar

        Try
            'Capturem RUTINA
            Rutina = Me.Text

            'Finalitza el seu canvi
            DT.Rows(0).EndEdit()

            Dim DT_GetChanges = DT.GetChanges(DataRowState.Modified)

            If Not DT_GetChanges Is Nothing Then

                'S'actualitzen els registres canviats.
                DA.Update(DT_GetChanges)
                'S'informa al formulari Caller perque ha de mostrar els canvis.
                CType(MyCaller, M_Interfaces.IForms).Refrescar()
            End If

        Catch Ex As DBConcurrencyException
            'Aquest error es dona quan la DB ha estat modificada desde que estem editant.

            'Mirem si el registre s'ha eliminat
            '|| És que la sentencia Update no ha afectat a cap registre.
            Dim DT_BD As New DataTable
            If DA.Fill(DT_BD) = 0 Then
                'Comprovem si s'ha eliminat el registre que estavem editant.
                If Registre.RowState = DataRowState.Deleted Then
                    'S'ha eliminat el registre que estàvem editant.

                    'Actualitzem el DT a Deleted
                    Registre.AcceptChanges()

                    'Tornem a Iniciar.
                    Guardar(DT.Rows(0))

                Else
                    'Els canvis fets es perdràn.

                    'Eliminem els canvis de la DT
                    Registre.Delete()
                    Registre.AcceptChanges()

                    'Generem l'error i l'enviem al formulari que ens ha cridat.
                    Throw Ex

                End If
            Else
                'S'ha modificat el registre editat!!!

                'Marquem en ROJO els camps que s'hagin canviat.

                'Mirem els canvis fets en el registre.
                Dim DT_R As DataRow = Me.DT.Rows(0)

                'Check for changes
                For I = 0 To Me.DT.Columns.Count - 1
                    'mirem la base de dades amb el registre en edició
                    If DT_BD.Rows(0).Item(I).ToString <> DT_R.Item(I, DataRowVersion.Original).ToString Then

                        'Posem els camps canviats en vermell.
                        Select Case DT.Columns(I).ColumnName
                            Case "CODI_USU"
                                Me.TXT_CODI_USU.BackColor = Color.Red
                            Case "CLAU_USU"
                                Me.TXT_CLAU_USU.BackColor = Color.Red
                            Case "DESCRIPCIO_USU"
                                Me.TXT_DESCRIPCIO_USU.BackColor = Color.Red
                            Case "PERFIL_USU"
                                Me.CMB_PERFIL_USU.BackColor = Color.Red
                            Case "IDIOMA_USU"
                                Me.CMB_IDIOMA_USU.BackColor = Color.Red
                        End Select

                    End If

                Next

                'informem de l'error des de l'origen.
                Throw Ex

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, Rutina, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
            'L'enviem al formulari, que no es tanca.
            Throw

        End Try

    End Sub
    Sub Refrescar() Implements I_Usuari.Refrescar
        'Metode de la interficie al que cridara el formulari que l'ha invocat.
        '|| Ell li dirà quan refrescar.

        DT.Clear()
        DA.Fill(DT)

    End Sub
    'ToolTip del formulari.
    Public Property ControlToolTip As System.Windows.Forms.ToolTip Implements I_Usuari.ControlToolTip
    Function Classe_F_Usuari(ByVal Formulari As Form) As Boolean Implements I_Usuari.Classe_F_Usuari

        If TypeOf Formulari Is F_Usuari Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub EsADMIN()
        'El usuari ADMIN te tots els drets (El tractem com si fos un Superusuari.)
        '|| ADMIN només pot canviar la clau, el nom i el idioma; el codi i el perfil no.

        If TXT_CODI_USU.Text = "ADMIN" Then
            'Clau
            TXT_CODI_USU.Enabled = False
            TXT_CLAU_USU.Enabled = True
            'Nom_Usu
            TXT_DESCRIPCIO_USU.Enabled = True
            'Perfil
            CMB_PERFIL_USU.Enabled = False
            'Idioma
            CMB_IDIOMA_USU.Enabled = True

        End If

    End Sub


End Class
