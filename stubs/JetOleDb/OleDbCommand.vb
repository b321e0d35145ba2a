' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0, a Windows host component):
' commands and positional "?" parameters, with the Jet SQL the program uses rewritten for SQLite.

Namespace System.Data.OleDb

    Public Class OleDbCommand
        Inherits DbCommand

        Private _Parameters As New OleDbParameterCollection

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' CommandType is never read, so the text always goes to SQLite as SQL, unlike
        ''' OleDbCommand, which treats StoredProcedure and TableDirect text as a procedure or table
        ''' name.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        ''' <summary>
        ''' Defaults to False here, while OleDbCommand starts as True.
        ''' </summary>
        Public Overrides Property DesignTimeVisible As Boolean
        ''' <summary>
        ''' Defaults to None and is never read, while OleDbCommand defaults to Both.
        ''' </summary>
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Public Shadows Property Connection As OleDbConnection
        Public Shadows Property Transaction As OleDbTransaction

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return Connection
            End Get
            Set(value As DbConnection)
                Connection = CType(value, OleDbConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Transaction
            End Get
            Set(value As DbTransaction)
                Transaction = CType(value, OleDbTransaction)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _Parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _Parameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter
        End Function

        ''' <summary>
        ''' Does nothing, unlike OleDbCommand, which asks the provider to stop a running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing, unlike OleDbCommand, which prepares the command on the data source.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim C As SqliteCommand = ComandaSqlite()
            Try
                Return C.ExecuteNonQuery()
            Finally
                C.Dispose()
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Dim R As OleDbDataReader = ExecuteReader()
            Dim Valor As Object = Nothing
            If R.Read Then Valor = R.GetValue(0)
            R.Close()
            Return Valor
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        ''' <summary>
        ''' The rows are read at once and the SQLite statement is finished, so a reader left open
        ''' holds no lock on the file (Jet let the program leave readers open).
        ''' </summary>
        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Dim DR As OleDbDataReader
            Dim C As SqliteCommand = ComandaSqlite()
            Dim R As SqliteDataReader = Nothing
            Try
                R = C.ExecuteReader(behavior And Not CommandBehavior.CloseConnection)
                DR = New OleDbDataReader(R, behavior)
            Finally
                If R IsNot Nothing Then R.Close()
                C.Dispose()
            End Try
            ' The connection closes right after the rows are read, while OleDbCommand closes it
            ' only when the returned reader is closed.
            If (behavior And CommandBehavior.CloseConnection) <> 0 Then Connection.Close()
            Return DR
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        ''' <summary>
        ''' The n-th "?" takes the n-th parameter, whatever its name.
        ''' </summary>
        Private Function ComandaSqlite() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Cn Is Nothing Then
                Throw New InvalidOperationException("The command requires an open and available Connection.")
            End If
            Dim N As Integer
            Dim C As New SqliteCommand(JetSQL.Traduir(CommandText, N), Connection.Cn)
            C.CommandTimeout = CommandTimeout
            If Transaction IsNot Nothing Then C.Transaction = Transaction.Tx
            For I As Integer = 0 To N - 1
                Dim Valor As Object = Nothing
                If I < _Parameters.Llista.Count Then Valor = _Parameters.Llista(I).Value
                ' Values go in by position only and nothing is copied back, so Output and
                ' ReturnValue parameters keep what they held, unlike OleDbCommand, which fills
                ' them after execution.
                C.Parameters.AddWithValue("@p" & I, JetSQL.Valor(Valor))
            Next
            Return C
        End Function

    End Class

    Public Class OleDbParameter
        Inherits DbParameter

        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub

    End Class

    Public Class OleDbParameterCollection
        Inherits DbParameterCollection

        Friend Llista As New List(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim P As New OleDbParameter
            P.ParameterName = parameterName
            P.Value = value
            Llista.Add(P)
            Return P
        End Function

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return Llista.Count
            End Get
        End Property
        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return Llista
            End Get
        End Property
        Public Overrides Function Add(value As Object) As Integer
            Llista.Add(CType(value, OleDbParameter))
            Return Llista.Count - 1
        End Function
        Public Overrides Sub AddRange(values As Array)
            For Each V As Object In values
                Add(V)
            Next
        End Sub
        Public Overrides Sub Clear()
            Llista.Clear()
        End Sub
        Public Overrides Function Contains(value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(Llista, ICollection).CopyTo(array, index)
        End Sub
        Public Overrides Function GetEnumerator() As IEnumerator
            Return Llista.GetEnumerator()
        End Function
        Public Overrides Function IndexOf(value As Object) As Integer
            Return Llista.IndexOf(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function IndexOf(parameterName As String) As Integer
            For I As Integer = 0 To Llista.Count - 1
                If String.Equals(Llista(I).ParameterName, parameterName, StringComparison.OrdinalIgnoreCase) Then Return I
            Next
            Return -1
        End Function
        Public Overrides Sub Insert(index As Integer, value As Object)
            Llista.Insert(index, CType(value, OleDbParameter))
        End Sub
        Public Overrides Sub Remove(value As Object)
            Llista.Remove(CType(value, OleDbParameter))
        End Sub
        Public Overrides Sub RemoveAt(index As Integer)
            Llista.RemoveAt(index)
        End Sub
        Public Overrides Sub RemoveAt(parameterName As String)
            Llista.RemoveAt(IndexOf(parameterName))
        End Sub
        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return Llista(index)
        End Function
        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return Llista(IndexOf(parameterName))
        End Function
        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            Llista(index) = CType(value, OleDbParameter)
        End Sub
        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            SetParameter(IndexOf(parameterName), value)
        End Sub

    End Class

    ''' <summary>
    ''' What Jet reads differently from SQLite, in the SQL the program writes.
    ''' </summary>
    Friend Module JetSQL

        ' Outside string literals: "?" placeholders, #MM-dd-yyyy# dates and the words True/False.
        Private Peces As New Regex("('[^']*'|""[^""]*"")|(\?)|#(\d{1,2})[-/](\d{1,2})[-/](\d{4})#|\b(TRUE|FALSE)\b", RegexOptions.IgnoreCase)
        Private SelectTop As New Regex("^\s*SELECT\s+TOP\s+(\d+)\s", RegexOptions.IgnoreCase)
        Private DeleteTot As New Regex("^\s*DELETE\s+\*\s+FROM\s", RegexOptions.IgnoreCase)

        ''' <summary>
        ''' SELECT TOP n becomes LIMIT n, DELETE * FROM becomes DELETE FROM, #02-03-2024# becomes
        ''' '2024-02-03' (the form dates are stored in), True/False become -1/0 (Jet's values) and
        ''' the n-th "?" becomes @pn. N returns the number of placeholders.
        ''' </summary>
        Friend Function Traduir(SQL As String, ByRef N As Integer) As String
            Dim Limit As String = ""
            Dim M As Match = SelectTop.Match(SQL)
            If M.Success Then
                ' LIMIT stops at exactly n rows, while Jet's TOP n also keeps rows that tie with
                ' the last one under ORDER BY.
                Limit = " LIMIT " & M.Groups(1).Value
                SQL = "SELECT " & SQL.Substring(M.Length)
            End If
            SQL = DeleteTot.Replace(SQL, "DELETE FROM ")
            K = 0
            ' Only month-first dates with the four-digit year last are rewritten; other date
            ' literals Jet accepts, such as year-first ones or ones with a time, reach SQLite
            ' unchanged.
            SQL = Peces.Replace(SQL, AddressOf Peca)
            N = K
            If Limit <> "" Then SQL = SQL.TrimEnd.TrimEnd(";"c) & Limit
            Return SQL
        End Function

        ' Placeholders numbered so far in the SQL Traduir is rewriting.
        Private K As Integer

        Private Function Peca(P As Match) As String
            If P.Groups(1).Success Then Return P.Value
            If P.Groups(2).Success Then
                K += 1
                Return "@p" & (K - 1)
            End If
            If P.Groups(6).Success Then Return IIf(P.Groups(6).Value.ToUpper = "TRUE", "-1", "0")
            Return "'" & P.Groups(5).Value & "-" & P.Groups(3).Value.PadLeft(2, "0"c) & "-" & P.Groups(4).Value.PadLeft(2, "0"c) & "'"
        End Function

        ''' <summary>
        ''' A parameter value as Jet stores it: True -1, False 0, a date 'yyyy-MM-dd' (with the
        ''' time only when it has one), Nothing NULL.
        ''' </summary>
        Friend Function Valor(V As Object) As Object
            If V Is Nothing Then Return DBNull.Value
            If TypeOf V Is Boolean Then Return IIf(CBool(V), -1, 0)
            If TypeOf V Is Date Then
                Dim D As Date = CDate(V)
                Return D.ToString(CStr(IIf(D.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss")), CultureInfo.InvariantCulture)
            End If
            Return V
        End Function

    End Module

End Namespace
