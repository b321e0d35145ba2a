' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0, a Windows host component):
' the data reader, holding the rows SQLite returned.

Namespace System.Data.OleDb

    Public Class OleDbDataReader
        Inherits DbDataReader

        Private Noms As String()
        Private Tipus As Type()
        Private Esquema As DataTable
        Private Files As New List(Of Object())
        Private Afectats As Integer
        Private Fila As Integer = -1
        Private Tancat As Boolean

        ''' <summary>
        ''' Every row is copied into memory here, before the first Read, whereas the real reader
        ''' fetches rows as Read advances; of the behavior flags only SchemaOnly is honoured, so
        ''' CloseConnection has no effect.
        ''' </summary>
        Friend Sub New(R As SqliteDataReader, behavior As CommandBehavior)
            Dim N As Integer = R.FieldCount
            ReDim Noms(N - 1), Tipus(N - 1)
            For I As Integer = 0 To N - 1
                Noms(I) = R.GetName(I)
                Tipus(I) = R.GetFieldType(I)
            Next
            If N > 0 Then Esquema = R.GetSchemaTable()
            If (behavior And CommandBehavior.SchemaOnly) = 0 Then
                While R.Read
                    Dim V(N - 1) As Object
                    For I As Integer = 0 To N - 1
                        V(I) = R.GetValue(I)
                    Next
                    Files.Add(V)
                End While
            End If
            Afectats = R.RecordsAffected
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return Noms.Length
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return Files.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return Tancat
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return Afectats
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            Fila += 1
            Return Fila < Files.Count
        End Function

        Public Overrides Function NextResult() As Boolean
            ' Always False, where the real reader moves on to a batch's next result.
            Return False
        End Function

        Public Overrides Sub Close()
            Tancat = True
        End Sub

        Public Overrides Function GetSchemaTable() As DataTable
            Return Esquema
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return Noms(ordinal)
        End Function

        ''' <summary>
        ''' Names match in any letter case, as in Jet.
        ''' </summary>
        Public Overrides Function GetOrdinal(name As String) As Integer
            For ix As Integer = 0 To Noms.Length - 1
                If String.Equals(Noms(ix), name, StringComparison.OrdinalIgnoreCase) Then Return ix
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        ''' <summary>
        ''' The .NET type name, such as Int64, where the real reader gives a provider name such as
        ''' DBTYPE_I4.
        ''' </summary>
        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return Tipus(ordinal).Name
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return Tipus(ordinal)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return Files(Fila)(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim N As Integer = Math.Min(values.Length, FieldCount)
            Array.Copy(Files(Fila), values, N)
            Return N
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function
        ''' <summary>
        ''' VB conversions: GetInt32 on the string "12" gives 12 here, where the real reader throws
        ''' InvalidCastException for a column of another type.
        ''' </summary>
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return CBool(GetValue(ordinal))
        End Function
        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return CByte(GetValue(ordinal))
        End Function
        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return CChar(GetValue(ordinal))
        End Function
        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return CDate(GetValue(ordinal))
        End Function
        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return CDec(GetValue(ordinal))
        End Function
        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return CDbl(GetValue(ordinal))
        End Function
        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return CSng(GetValue(ordinal))
        End Function
        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return CType(GetValue(ordinal), Guid)
        End Function
        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return CShort(GetValue(ordinal))
        End Function
        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return CInt(GetValue(ordinal))
        End Function
        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return CLng(GetValue(ordinal))
        End Function
        Public Overrides Function GetString(ordinal As Integer) As String
            Return CStr(GetValue(ordinal))
        End Function
        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Throw New NotSupportedException()
        End Function
        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

    End Class

End Namespace
