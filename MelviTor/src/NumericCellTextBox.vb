' Provides a DataGridView and a text column whose cells are edited through NumericCellTextBox, a
' NumericTextBox hosted as the grid's editing control. The grid rewrites one specific key message
' into a comma when the current culture's decimal separator is a comma, and makes Enter move like
' Tab in both dialog-key and grid-key handling. The column's template cell tells the grid which
' editing control to host and that values are Strings. While editing, the control marks the
' current cell dirty on every text change, which needs the grid to have set
' EditingControlDataGridView first.
Imports System.Threading

Public Class NumericDataGridView
    Inherits DataGridView
    ''' <summary>
    ''' Only when the message number, WParam and LParam all equal the fixed values tested below and
    ''' the decimal separator is ",", msg is rewritten in place to carry the comma's character code
    ''' and a different LParam. Returning False then lets that rewritten message go on to normal
    ''' dispatch without base preprocessing. Every other message goes to the base class unchanged.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As Message) As Boolean
        If msg.Msg = 258 Then
            If msg.WParam.Equals(CType(046, IntPtr)) Then
                If msg.LParam.Equals(CType(5439489, IntPtr)) Then
                    If Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        msg.WParam = CType(Asc(","), IntPtr)
                        msg.LParam = CType(3342337, IntPtr)
                        Return False
                    End If
                End If
            End If
        End If

        Return MyBase.PreProcessMessage(msg)

    End Function

    ' Solucionem problema EnterRaw amb sistema de ComboBox
    <Security.Permissions.UIPermission(Security.Permissions.SecurityAction.LinkDemand, Window:=Security.Permissions.UIPermissionWindow.AllWindows)> _
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        ' Masking with KeyCode strips Shift, Ctrl and Alt, so Shift+Enter also counts as Enter.
        ' The full keyData still reaches ProcessTabKey, where Shift makes the move go backwards.
        Dim key As Keys = (keyData And Keys.KeyCode)
        If key = Keys.Enter Then
            Return Me.ProcessTabKey(keyData)
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    ' Solucionem problema EnterRaw
    <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.LinkDemand, Flags:=Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean

        ' KeyCode ignores modifiers here too, so any Enter combination moves like Tab instead of
        ' the grid's default move to the row below.
        If e.KeyCode = Keys.Enter Then
            Return Me.ProcessTabKey(e.KeyData)
        Else
            Return MyBase.ProcessDataGridViewKey(e)
        End If
    End Function
End Class
''' <summary>
''' Passing a new cell to the base constructor makes it the CellTemplate, so every row of this
''' column gets a NumericDataGridViewTextBoxCell.
''' </summary>
Public Class NumericDataGridViewTextBoxColumn : Inherits DataGridViewColumn ' CONTROL 
    Public Sub New()
        MyBase.New(New NumericDataGridViewTextBoxCell)
    End Sub


End Class
Public Class NumericDataGridViewTextBoxCell : Inherits DataGridViewTextBoxCell  ' CELDA 

    ''' <summary>
    ''' When a cell of this type enters edit mode, the grid hosts a NumericCellTextBox to edit it.
    ''' </summary>
    Public Overrides ReadOnly Property EditType() As System.Type
        Get
            Return GetType(NumericCellTextBox)
        End Get
    End Property

    ''' <summary>
    ''' The edited text is kept as a String, not parsed into a number, when it is committed.
    ''' </summary>
    Public Overrides ReadOnly Property ValueType() As System.Type
        Get
            Return GetType(String)
        End Get
    End Property
End Class

''' <summary>
''' Bridges NumericTextBox to the grid's editing-control contract: the grid assigns the owning grid
''' and row, reads Text as the formatted value, and reads and resets the changed flag.
''' </summary>
Public Class NumericCellTextBox : Inherits NumericTextBox : Implements IDataGridViewEditingControl
    Private _dataGridView As DataGridView
    Private _rowIndex As Integer
    ''' <summary>
    ''' Set by OnTextChanged; the grid reads and clears it through EditingControlValueChanged.
    ''' </summary>
    Private _valueChanged As Boolean

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle) Implements System.Windows.Forms.IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.BackColor = dataGridViewCellStyle.BackColor
        Me.Font = dataGridViewCellStyle.Font
        Me.ForeColor = dataGridViewCellStyle.ForeColor
    End Sub

    Public Property EditingControlDataGridView() As System.Windows.Forms.DataGridView Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return Me._dataGridView
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridView)
            Me._dataGridView = value
        End Set
    End Property

    Public Property EditingControlFormattedValue() As Object Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return Me.Text
        End Get
        Set(ByVal value As Object)
            ' Needs a non-Nothing value, since ToString is called on it.
            Me.Text = value.ToString
        End Set
    End Property

    Public Property EditingControlRowIndex() As Integer Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return Me._rowIndex
        End Get
        Set(ByVal value As Integer)
            Me._rowIndex = value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return Me._valueChanged
        End Get
        Set(ByVal value As Boolean)
            Me._valueChanged = value
        End Set
    End Property

    Public Function EditingControlWantsInputKey(ByVal keyData As System.Windows.Forms.Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Returning True for every key leaves arrow and other navigation keys to the text box
        ' while a cell is being edited.
        Return True
    End Function

    Public ReadOnly Property EditingPanelCursor() As System.Windows.Forms.Cursor Implements System.Windows.Forms.IDataGridViewEditingControl.EditingPanelCursor
        Get
            ' The editing panel shows the text box's own cursor.
            Return MyBase.Cursor
        End Get
    End Property

    ''' <summary>
    ''' The context is ignored: the raw Text is returned the same way for display, parsing or
    ''' commit.
    ''' </summary>
    Public Function GetEditingControlFormattedValue(ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object Implements System.Windows.Forms.IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Me.Text
    End Function

    ''' <summary>
    ''' selectAll is ignored, so the text selection is left as it is when editing starts.
    ''' </summary>
    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements System.Windows.Forms.IDataGridViewEditingControl.PrepareEditingControlForEdit
    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' After the base raises TextChanged, the flag is set and the grid is told that the current
    ''' cell has uncommitted edits. This requires EditingControlDataGridView to be set before any
    ''' text change; otherwise _dataGridView is Nothing here.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)


        MyBase.OnTextChanged(e)
        Me._valueChanged = True
        Me._dataGridView.NotifyCurrentCellDirty(True)
    End Sub
End Class
