' Main MDI window of the application. On load it connects, sets the title, locks the menus, loads
' the form settings and docks two panels on the left. It then hands its tooltip and dock panel to
' other code through I_Principal, and when online it shows F_SubInici modally. Menu availability
' is driven by ActivarMenu, and PermisosDocks copies each menu item's Enabled state onto the
' matching dock button, so it runs after every menu change. Each menu handler follows one pattern:
' create the child form, pass Me as MyCaller and the shared AZ_5333883349634344 value, show it in
' DP and make it an MDI child.
Imports MelviTor
Imports WeifenLuo.WinFormsUI.Docking
Imports Dependencies
Imports Escandall.M_Menus

Public Class F_Principal
    Implements M_Interfaces.IForms
    Implements M_Interfaces.IForms_TT
    Implements Dependencies.I_Principal


    ''' <summary>
    ''' Both dock panels exist from construction because ActivarMenu and PermisosDocks use them
    ''' during Load, before Carregar_Panels shows them.
    ''' </summary>
    Dim Dock_Mestres As New F_Dock_Mestres
    Dim Dock_Gestio As New F_Dock_Gestio

    ''' <summary>
    ''' These are filled in Load from the designer's TT and DP, so code that reads them through
    ''' I_Principal gets Nothing before that point.
    ''' </summary>
    Public Property ControlToolTip() As System.Windows.Forms.ToolTip Implements Dependencies.I_Principal.ControlToolTip

    Public Property DPanel() As WeifenLuo.WinFormsUI.Docking.DockPanel Implements Dependencies.I_Principal.DPanel

    Private Sub M_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Exit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' MDI children close first, then the docks, and only then the connection is dropped, so
    ''' closing handlers in child forms still run while connected.
    ''' </summary>
    Private Sub F_Principal_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        For Each Formulario As Form In Me.MdiChildren
            Formulario.Close()
        Next
        ' In a single-line If, the statements after the colon are also conditional, so Dispose
        ' runs only when the field is not Nothing.
        If Dock_Mestres IsNot Nothing Then Dock_Mestres.Close() : Dock_Mestres.Dispose()
        If Dock_Gestio IsNot Nothing Then Dock_Gestio.Close() : Dock_Gestio.Dispose()
        M_Connexio.Desconectar()
    End Sub

    Private Sub F_Principal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Rutina is set before Conectar so that the error box in the Catch has a caption even
            ' if connecting fails.
            M_Forms.Rutina = M_Forms.VERSIO
            M_Connexio.Conectar()

            ' When offline, the title becomes VERSIO followed by " [OFFLINE]".
            If M_Connexio.OFFLINE Then Me.Text = M_Forms.VERSIO & " [OFFLINE]" Else Me.Text = M_Forms.VERSIO

            'Visibilitat Inicial dels Menus
            ActivarMenu(True)
            ' Offline, a second call with False takes ActivarMenu's offline branch: M_Gestio is
            ' enabled, while articles, user change, languages and both docks stay disabled.
            If M_Connexio.OFFLINE Then ActivarMenu(False)

            M_Forms.Carregar_Form(Me)

            ' Carregar_Panels ends in PermisosDocks, so the dock buttons start with the locked
            ' menu state just applied.
            Carregar_Panels()
            Me.MinimumSize = New Size(M_Forms.IntX, M_Forms.IntY)

            ControlToolTip = TT ' Important
            DPanel = DP
            DP.Visible = True

            ' The login dialog is modal, so Load does not finish until it closes. The wait cursor
            ' is set only after it returns.
            If Not M_Connexio.OFFLINE Then
                Dim frm As New F_SubInici()
                frm.MyCaller = Me
                frm.ShowDialog()
                Cursor.Current = Cursors.WaitCursor
            End If

        Catch ex As Exception
            ' Any startup failure shows the full exception, disconnects and closes the main
            ' window.
            MessageBox.Show(ex.ToString & " - " & ex.Message, M_Forms.Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
            M_Connexio.Desconectar()
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each dock is shown in DP first and then switched to left auto-hide, so both start collapsed
    ''' as tabs on the left edge.
    ''' </summary>
    Private Sub Carregar_Panels()
        Dock_Mestres.Show(DP)
        Dock_Mestres.DockState = DockState.DockLeftAutoHide

        Dock_Gestio.Show(DP)
        Dock_Gestio.DockState = DockState.DockLeftAutoHide

        'Poso els permisos sobre els botons
        PermisosDocks()
    End Sub

    Friend Sub FerloVisible(ARG As Boolean)
        Me.Visible = ARG
    End Sub
    Private Sub M_Ajuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Ajuda.Click
        Dim Frm As New F_Help
        Frm.Show(DP)
        Frm.MdiParent = Me
    End Sub

    ''' <summary>
    ''' Returns True for an F_Principal instance (or a subclass) and False otherwise, including for
    ''' Nothing.
    ''' </summary>
    Public Function Classe_F_Principal(ByVal Formulari As System.Windows.Forms.Form) As Boolean Implements Dependencies.I_Principal.Classe_F_Principal
        If TypeOf Formulari Is F_Principal Then Return True Else Return False
    End Function
    Public Sub AplicarPermisos() Implements M_Interfaces.IForms.AplicarPermisos

    End Sub

    Public Sub Finalitzar() Implements M_Interfaces.IForms.Finalitzar

    End Sub

    Public Sub Guardar(ByVal Registre As System.Data.DataRow) Implements M_Interfaces.IForms.Guardar

    End Sub

    Public Sub Refrescar() Implements M_Interfaces.IForms.Refrescar

    End Sub

    ''' <summary>
    ''' With Inici True, only the language menu stays usable. With Inici False while offline, only
    ''' M_Gestio is enabled. Otherwise each master menu is disabled only when its permission equals
    ''' "X". For example, P_Usuaris = "X" disables M_Usuaris, and any other value enables it.
    ''' M_Propietats follows P_Articles. The Inici branch leaves M_Articles unchanged.
    ''' </summary>
    Public Sub ActivarMenu(ByVal Inici As Boolean) Implements Dependencies.I_Principal.ActivarMenu
        If Inici Then
            Me.M_CanviUsuari.Enabled = False
            Me.M_Idiomes.Enabled = True
            Me.M_Usuaris.Enabled = False
            Me.M_Perfils.Enabled = False
            Me.M_UM.Enabled = False
            Me.M_Divises.Enabled = False
            Me.M_Propietats.Enabled = False
            Me.M_Gestio.Enabled = False
            Me.Dock_Gestio.Enabled = False
            Me.Dock_Mestres.Enabled = False
        ElseIf M_Connexio.OFFLINE Then
            Me.M_Gestio.Enabled = True
            Me.M_Articles.Enabled = False
            Me.M_CanviUsuari.Enabled = False
            Me.M_Idiomes.Enabled = False
            Me.Dock_Gestio.Enabled = False
            Me.Dock_Mestres.Enabled = False
        Else
            Me.M_CanviUsuari.Enabled = True
            Me.M_Idiomes.Enabled = True
            Me.M_Usuaris.Enabled = IIf(M_Permisos.P_Usuaris = "X", False, True)
            Me.M_Perfils.Enabled = IIf(M_Permisos.P_Perfils = "X", False, True)
            Me.M_UM.Enabled = IIf(M_Permisos.P_UM = "X", False, True)
            Me.M_Divises.Enabled = IIf(M_Permisos.P_Divises = "X", False, True)
            Me.M_Propietats.Enabled = IIf(M_Permisos.P_Articles = "X", False, True)
            Me.M_Gestio.Enabled = True
            Me.M_Articles.Enabled = IIf(M_Permisos.P_Articles = "X", False, True)
            Me.Dock_Gestio.Enabled = True
            Me.Dock_Mestres.Enabled = True
        End If
        PermisosDocks()
    End Sub

    Private Sub M_Catala_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles M_Catala.Click
        ' Each language item passes a fixed index: 0, 1 or 2.
        CanviIdiomaUsuari(0)
    End Sub
    Private Sub M_Castella_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles M_Castella.Click
        CanviIdiomaUsuari(1)
    End Sub
    Private Sub M_Angles_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles M_Angles.Click
        CanviIdiomaUsuari(2)
    End Sub

    ''' <summary>
    ''' Changing user closes the open forms, resets permissions and locks the menus before showing
    ''' the login dialog again, so nothing stays open under the previous user's rights.
    ''' </summary>
    Private Sub M_CanviUsuari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_CanviUsuari.Click
        M_Forms.TancarFormularis(Me)
        M_Permisos.InicialitzarPermisos()
        Me.ActivarMenu(True)
        Dim Frm As New F_SubInici()
        Frm.MyCaller = Me
        Frm.ShowDialog()
    End Sub

    Public Sub Text_SS(Text As String) Implements Dependencies.I_Principal.Text_SS
        Me.SS_LABEL.Text = Text
        ' Refresh repaints right away, so the status text is visible even during long synchronous
        ' work on the UI thread.
        Me.Refresh()
    End Sub

    Friend Sub M_Perfils_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles M_Perfils.Click

        Dim Frm As New Perfils.F_PerfilsM
        Frm.MyCaller = Me
        Frm.AZ_5333883349634344 = Global.Escandall.M_Principal.AZ_5333883349634344
        Frm.Show(DP)
        ' MdiParent is assigned after Show(DP), once the dock panel has taken the form.
        Frm.MdiParent = Me
    End Sub
    Friend Sub M_Usuaris_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles M_Usuaris.Click

        Dim Frm As New Usuaris.F_UsuarisM
        Frm.MyCaller = Me
        Frm.AZ_5333883349634344 = Global.Escandall.M_Principal.AZ_5333883349634344
        Frm.Show(DP)
        Frm.MdiParent = Me
    End Sub
    ''' <summary>
    ''' Only the individual dock buttons are synced here. The Enabled state of the dock containers
    ''' themselves is set in ActivarMenu.
    ''' </summary>
    Private Sub PermisosDocks()
        Dock_Mestres.M_Usuaris_D.Enabled = M_Usuaris.Enabled
        Dock_Mestres.M_Perfils_D.Enabled = M_Perfils.Enabled
        Dock_Mestres.M_UM_D.Enabled = M_UM.Enabled
        Dock_Mestres.M_Divises_D.Enabled = M_Divises.Enabled
        Dock_Mestres.M_Propietats_D.Enabled = M_Propietats.Enabled

        Dock_Gestio.M_Articles_D.Enabled = M_Articles.Enabled
    End Sub
    Friend Sub M_UM_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles M_UM.Click

        Dim Frm As New UM.F_UnitatsMesuraM
        Frm.MyCaller = Me
        Frm.AZ_5333883349634344 = Global.Escandall.M_Principal.AZ_5333883349634344
        Frm.Show(DP)
        Frm.MdiParent = Me
    End Sub
    Friend Sub M_Divises_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles M_Divises.Click

        Dim Frm As New Divises.F_DivisesM
        Frm.MyCaller = Me
        Frm.AZ_5333883349634344 = Global.Escandall.M_Principal.AZ_5333883349634344
        Frm.Show(DP)
        Frm.MdiParent = Me
    End Sub
    Friend Sub M_Articles_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles M_Articles.Click

        Dim Frm As New Articles.F_ArtSel
        Frm.MyCaller = Me
        Frm.AZ_5333883349634344 = Global.Escandall.M_Principal.AZ_5333883349634344
        Frm.Show(DP)
        Frm.MdiParent = Me
    End Sub
    Friend Sub M_Propietats_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles M_Propietats.Click

        ' The properties form lives under Articles, and its menu item is gated by P_Articles
        ' rather than by a permission of its own.
        Dim Frm As New Articles.F_PropietatsM
        Frm.MyCaller = Me
        Frm.AZ_5333883349634344 = Global.Escandall.M_Principal.AZ_5333883349634344
        Frm.Show(DP)
        Frm.MdiParent = Me

    End Sub

End Class
