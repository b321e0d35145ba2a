' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0, a Windows host component):
' the data adapter and command builder; the framework's DbDataAdapter and DbCommandBuilder do
' the filling, the updating and the optimistic-concurrency UPDATE.

Namespace System.Data.OleDb

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As OleDbCommand
            Get
                Return CType(MyBase.UpdateCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' GetUpdateCommand gives UPDATE ... WHERE every original value matches (null-safe), with
    ''' positional "?" parameters; when it changes no row, DbDataAdapter.Update throws
    ''' DBConcurrencyException.
    ''' </summary>
    Public Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New(adapter As OleDbDataAdapter)
            QuotePrefix = "["
            QuoteSuffix = "]"
            DataAdapter = adapter
        End Sub

        Public Shadows Function GetUpdateCommand() As OleDbCommand
            Return CType(MyBase.GetUpdateCommand(), OleDbCommand)
        End Function

        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return "@" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "?"
        End Function

        ' The program sets the adapter's UpdateCommand itself, so no handler builds commands
        ' during Update.
        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
        End Sub

    End Class

End Namespace
