' Stand-in for the GridViewExtensions grid-filter library: the text filter of one column.

Namespace GridViewExtensions.GridFilters

    ''' <summary>A TextBox whose text becomes a LIKE '%text%' condition on one column.</summary>
    Public Class TextGridFilter

        Private _textBox As New TextBox()

        ''' <summary>The data column the condition is written for.</summary>
        Friend Property ColumnName As String = ""

        ''' <summary>The column's data type; non-string columns are converted to text first.</summary>
        Friend Property DataType As Type = GetType(String)

        Friend ReadOnly Property TextBox As TextBox
            Get
                Return _textBox
            End Get
        End Property

        ''' <summary>The row-filter condition for the box's text, or "" when the box is empty.</summary>
        Friend Function GetFilter() As String
            Dim text As String = _textBox.Text
            If String.IsNullOrEmpty(text) Then Return ""
            Dim column As String = "[" & ColumnName.Replace("\", "\\").Replace("]", "\]") & "]"
            If DataType IsNot GetType(String) Then column = "CONVERT(" & column & ", 'System.String')"
            Return column & " LIKE '%" & EscapeLike(text) & "%'"
        End Function

        ''' <summary>Makes the text literal inside a quoted LIKE pattern.</summary>
        Private Shared Function EscapeLike(text As String) As String
            Dim sb As New System.Text.StringBuilder()
            For Each c As Char In text
                Select Case c
                    Case "'"c : sb.Append("''")
                    Case "["c, "]"c, "*"c, "%"c : sb.Append("["c).Append(c).Append("]"c)
                    Case Else : sb.Append(c)
                End Select
            Next
            Return sb.ToString()
        End Function

    End Class

End Namespace
