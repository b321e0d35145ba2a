''' <summary>
''' A DateTimePicker whose BackColor takes effect, so M_Forms can colour it while it has the focus.
''' </summary>
Public Class DateTimePickerBC
    Inherits DateTimePicker

    Public Sub New()
        SetStyle(ControlStyles.UserPaint, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim Boto As New Rectangle(ClientRectangle.Right - 18, 0, 18, ClientRectangle.Height)
        e.Graphics.Clear(BackColor)
        TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(2, 0, Boto.Left - 2, Height), ForeColor, TextFormatFlags.VerticalCenter)
        ControlPaint.DrawComboButton(e.Graphics, Boto, If(Enabled, ButtonState.Normal, ButtonState.Inactive))
    End Sub
End Class
