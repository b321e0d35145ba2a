''' <summary>
''' Answers the modal windows that a test's action opens, as a user would: each answer waits for a
''' form of its type; message boxes are read, kept in Missatges, and answered with Resposta.
''' </summary>
Module M_Automat

    Public Missatges As New List(Of String)
    Public Resposta As DialogResult = DialogResult.OK
    Private ReadOnly Respostes As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private WithEvents Rellotge As New Timer With {.Interval = 50}

    ''' <summary>When a form of type T opens, Accio runs on it (once).</summary>
    Sub Quan(Of T As Form)(ByVal Accio As Action(Of T))
        Respostes.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(F) Accio(DirectCast(F, T))))
        Rellotge.Start()
    End Sub

    Sub Netejar()
        Respostes.Clear()
        Missatges.Clear()
        Resposta = DialogResult.OK
        Rellotge.Start()
    End Sub

    Private Sub Rellotge_Tick(sender As Object, e As EventArgs) Handles Rellotge.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not F.Visible Then Continue For
            If F.GetType.Name = "MessageBoxForm" Then
                Missatges.Add(CStr(F.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F)))
                F.DialogResult = Resposta
                Continue For
            End If
            Dim Index As Integer = Respostes.FindIndex(Function(R) R.Key Is F.GetType)
            If Index >= 0 Then
                Dim Accio = Respostes(Index).Value
                Respostes.RemoveAt(Index)
                ' Run from the message loop, not inside Tick, so that the windows it opens are answered too.
                F.BeginInvoke(Accio, F)
            End If
        Next
    End Sub

End Module
