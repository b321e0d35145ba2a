''' <summary>
''' The library's extended grid (NumericDataGridView) as the designers create it, within the
''' form's components container.
''' </summary>
Public Class dgvExtended
    Inherits NumericDataGridView

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        container.Add(Me)
    End Sub
End Class
