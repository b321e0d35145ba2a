' Windows form for activating the product license on this machine: it shows the machine's product
' key and the stored license and grace values, can fetch fresh values from a JaltaTor service, and
' registers and validates them locally. On load the key and license boxes are filled from
' M_Principal and locked. The refresh button fills the license and grace boxes, and the activate
' button saves them through M_Proteccio, recomputes the grace days, then closes both this form and
' the form held in VincDe.
Imports MelviTor

Public Class F_Activacio
    Implements MelviTor.M_Interfaces.IForms
    Implements MelviTor.M_Interfaces.IForms_TT
    ''' <summary>
    ''' Form that opened this one; it has to be set before activation, because B_ACTIVACIO_Click
    ''' closes it unconditionally.
    ''' </summary>
    Public VincDe As Form
    Private Sub F_Activacio_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close goes through the IForms Finalitzar, which disposes the form.
        Dim IFORM As MelviTor.M_Interfaces.IForms = CType(sender, F_Activacio)
        IFORM.Finalitzar()
    End Sub

    Private Sub F_Activacio_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Cursor = Cursors.WaitCursor
        MelviTor.M_Forms.Carregar_Form(Me)
        TXT_PRODUCT_KEY.Text = M_Principal.MachineID
        TXT_PRODUCT_KEY.Enabled = False
        TXT_LICENSE.Text = M_Principal.Llicencia_loc
        TXT_LICENSE.Enabled = False
        TXT_GRACE.Text = M_Principal.Gracia_loc
        ControlToolTip = TT
        Cursor = Cursors.Default
    End Sub

    Private Sub B_Sortir_Click(sender As System.Object, e As System.EventArgs) Handles B_Sortir.Click
        Close()
    End Sub

    Private Sub B_ACTIVACIO_Click(sender As System.Object, e As System.EventArgs) Handles B_ACTIVACIO.Click

        ' Registration needs both boxes filled; if either is empty nothing is saved, yet both
        ' forms still close below.
        If Len(TXT_LICENSE.Text) > 0 And Len(TXT_GRACE.Text) > 0 Then
            M_Proteccio.Registrar_en_Local("YOUR-PRODUCT-GUID", TXT_LICENSE.Text, TXT_GRACE.Text, Today, False)
            M_Principal.Dies_Gracia = M_Proteccio.ValidarLlicencia(True)
            ' Stores one of two fixed codes, chosen by whether validation returned more than zero
            ' grace days.
            M_Principal.AZ_5333883349634344 = IIf(M_Principal.Dies_Gracia > 0, 19620328, 20120804)
        End If
        VincDe.Close()
        Close()
    End Sub

    Public Sub AplicarPermisos() Implements MelviTor.M_Interfaces.IForms.AplicarPermisos

    End Sub

    Public Sub Finalitzar() Implements MelviTor.M_Interfaces.IForms.Finalitzar
        Dispose()
    End Sub

    Public Sub Guardar(Registre As System.Data.DataRow) Implements MelviTor.M_Interfaces.IForms.Guardar

    End Sub

    Public Sub Refrescar() Implements MelviTor.M_Interfaces.IForms.Refrescar

    End Sub

    Private Sub B_REST_Click(sender As System.Object, e As System.EventArgs) Handles B_REST.Click
        Dim Llicencia As String = "", Gracia As String = ""
        Try
            B_ACTIVACIO.Enabled = False
            B_REST.Enabled = False
            Dim GestDll As JaltaTor.NS_JaltaTor.I_JaltaTor = New JaltaTor.NS_JaltaTor.C_JaltaTor()
            Cursor = Cursors.WaitCursor
            ' Sends the product GUID, stored license and grace, machine ID and equipment ID; of
            ' the returned array only elements 2 (license) and 6 (grace) are used.
            Dim LlistaArray() As Object = GestDll.Llicencia_Actualitzar("YOUR-PRODUCT-GUID", NN(M_Principal.Llicencia_loc, "-"), M_Principal.MachineID, M_Principal.EquipId, NN(M_Principal.Gracia_loc, "-"))

            If LlistaArray IsNot Nothing Then
                Llicencia = NN(LlistaArray(2), "")
                TXT_LICENSE.Text = Llicencia
                Gracia = NN(LlistaArray(6), "")
                TXT_GRACE.Text = Gracia

            End If
            B_ACTIVACIO.Enabled = True
            B_REST.Enabled = True
            Cursor = Cursors.Default
        Catch ex As Exception
            B_ACTIVACIO.Enabled = True
            B_REST.Enabled = True
            Cursor = Cursors.Default
        End Try
    End Sub

    Dim _ControlToolTip As ToolTip
    Property ControlToolTip As ToolTip Implements M_Interfaces.IForms_TT.ControlToolTip
        Get
            Return _ControlToolTip
        End Get
        Set(value As ToolTip)
            _ControlToolTip = value
        End Set
    End Property
End Class
