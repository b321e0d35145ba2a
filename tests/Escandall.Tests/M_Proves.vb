''' <summary>
''' Runs every Public Sub of the test classes (names starting "Proves_") in the order written, one
''' process, the program's state shared as when it runs; prints "N passed, N failed".
''' </summary>
Module M_Proves

    Function Main() As Integer
        Dim Passades As Integer, Fallades As Integer
        M_Automat.Netejar()
        Dim Classes = GetType(M_Proves).Assembly.GetTypes().Where(Function(T) T.Name.StartsWith("Proves_")).OrderBy(Function(T) T.Name)
        For Each Classe As Type In Classes
            Dim Objecte As Object = Activator.CreateInstance(Classe)
            For Each Metode In Classe.GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly).OrderBy(Function(M) M.MetadataToken)
                Dim Nom As String = Classe.Name & "." & Metode.Name
                Try
                    Metode.Invoke(Objecte, Nothing)
                    Passades += 1
                    Console.WriteLine("PASS " & Nom)
                Catch ex As Reflection.TargetInvocationException
                    Fallades += 1
                    Console.WriteLine("FAIL " & Nom & ": " & ex.InnerException.ToString)
                Finally
                    M_Automat.Netejar()
                End Try
            Next
        Next
        Console.WriteLine(Passades & " passed, " & Fallades & " failed")
        Return If(Fallades = 0, 0, 1)
    End Function

    ''' <summary>The main window the program's own code addresses (My.Forms' default instance).</summary>
    ReadOnly Property Principal As F_Principal
        Get
            Return Escandall.My.MyProject.Forms.F_Principal
        End Get
    End Property

    ''' <summary>Runs a form's private handler, as its control's event would.</summary>
    Function Invoca(ByVal Objecte As Object, ByVal Nom As String, ByVal ParamArray Arguments() As Object) As Object
        Return Objecte.GetType.GetMethod(Nom, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Objecte, Arguments)
    End Function

    Function Consulta(ByVal SQL As String, ByVal ParamArray Valors() As Object) As Object
        Dim CMD As OleDbCommand = M_Connexio.BD.CreateCommand
        CMD.CommandText = SQL
        CMD.Transaction = M_Connexio.TR
        For Each V In Valors
            CMD.Parameters.AddWithValue("@P", V)
        Next
        Return CMD.ExecuteScalar
    End Function

    Sub Comprova(ByVal Condicio As Boolean, ByVal Que As String)
        If Not Condicio Then Throw New Exception("expected: " & Que)
    End Sub

    Sub Igual(ByVal Esperat As Object, ByVal Obtingut As Object, ByVal Que As String)
        If Not Object.Equals(Esperat, Obtingut) Then Throw New Exception(Que & ": expected <" & CStr(Esperat) & "> got <" & CStr(Obtingut) & ">")
    End Sub

End Module
