' Rewrites one specific key message into a comma when the culture's decimal separator is a comma.
' Unlike NumericDataGridView, every message, rewritten or not, still goes through base
' preprocessing.
Imports System.Threading

Public Class NumericTextBox : Inherits TextBox
    Public Overrides Function PreProcessMessage(ByRef msg As Message) As Boolean
        If msg.Msg = 258 Then
            If msg.WParam.Equals(CType(046, IntPtr)) Then
                If msg.LParam.Equals(CType(5439489, IntPtr)) Then
                    If Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        msg.WParam = CType(Asc(","), IntPtr)
                        msg.LParam = CType(3342337, IntPtr)
                    End If
                End If
            End If
        End If

        Return MyBase.PreProcessMessage(msg)

    End Function
End Class
