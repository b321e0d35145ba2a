' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0, a Windows host component):
' the connection of System.Data.OleDb over an SQLite file, through Mono.Data.Sqlite.

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Inherits DbConnection

        Friend Cn As SqliteConnection

        Shared Sub New()
            ' Jet's VBA functions that the program's SQL calls; DATE() is SQLite's own.
            SqliteFunction.RegisterFunction(GetType(F_CDBL))
            SqliteFunction.RegisterFunction(GetType(F_CLNG))
            SqliteFunction.RegisterFunction(GetType(F_ISNUMERIC))
        End Sub

        Public Overrides Property ConnectionString As String = ""

        ''' <summary>
        ''' The file named by "Data Source=", with backslashes turned into slashes. Provider,
        ''' password and the other keys are ignored.
        ''' </summary>
        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim CS As New DbConnectionStringBuilder
                CS.ConnectionString = ConnectionString
                Dim Ruta As Object = ""
                CS.TryGetValue("Data Source", Ruta)
                Return CStr(IIf(Ruta Is Nothing, "", Ruta)).Replace("\"c, "/"c)
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Cn Is Nothing Then Return ConnectionState.Closed
                Return Cn.State
            End Get
        End Property

        ''' <summary>
        ''' A missing file fails, as Jet does, instead of SQLite creating an empty database.
        ''' A relative path resolves against the current directory.
        ''' </summary>
        Public Overrides Sub Open()
            Dim Ruta As String = Path.GetFullPath(DataSource)
            If Not File.Exists(Ruta) Then Throw New FileNotFoundException("Could not find file '" & Ruta & "'.", Ruta)
            Cn = New SqliteConnection("Data Source=" & Ruta)
            Cn.Open()
        End Sub

        Public Overrides Sub Close()
            If Cn IsNot Nothing Then
                Cn.Dispose()
                Cn = Nothing
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return New OleDbTransaction(Me, Cn.BeginTransaction())
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Dim CMD As New OleDbCommand
            CMD.Connection = Me
            Return CMD
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

    End Class

    Public Class OleDbTransaction
        Inherits DbTransaction

        Private _Connection As OleDbConnection
        Friend Tx As SqliteTransaction

        Friend Sub New(Connection As OleDbConnection, Tx As SqliteTransaction)
            _Connection = Connection
            Me.Tx = Tx
        End Sub

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return _Connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return Tx.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            Tx.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Tx.Rollback()
        End Sub

    End Class

    ' Jet's CDbl, CLng and IsNumeric, with VBA's conversions. An error inside SQLite's callback
    ' cannot be raised, so a value CDbl or CLng cannot convert gives NULL.
    <SqliteFunction(Name:="CDBL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class F_CDBL
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Try
                Return CDbl(args(0))
            Catch
                Return DBNull.Value
            End Try
        End Function
    End Class

    <SqliteFunction(Name:="CLNG", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class F_CLNG
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Try
                Return CLng(CInt(args(0)))
            Catch
                Return DBNull.Value
            End Try
        End Function
    End Class

    ' True is -1 in Jet.
    <SqliteFunction(Name:="ISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class F_ISNUMERIC
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return IIf(Not IsDBNull(args(0)) AndAlso IsNumeric(args(0)), -1, 0)
        End Function
    End Class

End Namespace
