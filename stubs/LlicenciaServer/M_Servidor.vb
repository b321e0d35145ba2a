' Stand-in for the vendor's licence server: it always refuses.
' Listens on 127.0.0.1:<port> and is reached as an HTTP proxy (http_proxy=http://127.0.0.1:<port>), so it
' receives request lines such as "POST http://www.vendor.example/apps/index.php/rest/llicencia HTTP/1.1".
' A request without Authorization gets 401 with a Digest challenge (random nonce, qop="auth");
' one with Authorization gets 403. The connection is closed after each response. Each request is logged to stderr.
' Usage: mono LlicenciaServer.exe <port>

Module M_Servidor

    Sub Main(ByVal args() As String)

        Dim Port As Integer
        If args.Length < 1 OrElse Not Integer.TryParse(args(0), Port) Then
            Console.Error.WriteLine("Usage: mono LlicenciaServer.exe <port>")
            Environment.Exit(2)
        End If

        Dim Escolta As New TcpListener(IPAddress.Loopback, Port)
        Escolta.Start()
        Console.WriteLine("LlicenciaServer listening on 127.0.0.1:" & Port & " (always refuses)")

        While True
            Dim Client As TcpClient = Escolta.AcceptTcpClient()
            Try
                Atendre(Client)
            Catch ex As Exception
                Console.Error.WriteLine("error: " & ex.Message)
            End Try
            Client.Close()
        End While

    End Sub

    Private Sub Atendre(ByVal Client As TcpClient)

        Client.ReceiveTimeout = 5000
        Dim Flux As NetworkStream = Client.GetStream()

        'Capçaleres fins a la línia buida
        Dim Linies As New List(Of String)
        Dim Linia As New StringBuilder
        Do
            Dim B As Integer = Flux.ReadByte()
            If B < 0 Then Exit Do
            If B = 10 Then
                If Linia.ToString() = "" Then Exit Do
                Linies.Add(Linia.ToString())
                Linia.Clear()
            ElseIf B <> 13 Then
                Linia.Append(ChrW(B))
            End If
        Loop
        If Linies.Count = 0 Then Return

        Dim Longitud As Integer = 0
        Dim Autoritzacio As String = Nothing
        Dim Continuar As Boolean = False
        For Each L As String In Linies.Skip(1)
            Dim P As Integer = L.IndexOf(":"c)
            If P < 0 Then Continue For
            Dim Nom As String = L.Substring(0, P).Trim().ToLowerInvariant()
            Dim Valor As String = L.Substring(P + 1).Trim()
            Select Case Nom
                Case "content-length" : Integer.TryParse(Valor, Longitud)
                Case "authorization" : Autoritzacio = Valor
                Case "expect" : Continuar = Valor.ToLowerInvariant() = "100-continue"
            End Select
        Next

        'Cos (Content-Length bytes)
        If Continuar AndAlso Longitud > 0 Then Escriure(Flux, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
        Dim Cos(Longitud - 1) As Byte
        Dim Llegits As Integer = 0
        While Llegits < Longitud
            Dim N As Integer = Flux.Read(Cos, Llegits, Longitud - Llegits)
            If N <= 0 Then Exit While
            Llegits += N
        End While

        Console.Error.WriteLine(Linies(0) & " | Authorization: " & IIf(Autoritzacio Is Nothing, "(none)", Autoritzacio) & " | body: " & Encoding.UTF8.GetString(Cos, 0, Llegits))

        Dim Resposta As String
        If Autoritzacio Is Nothing Then
            Dim Nonce As String = Guid.NewGuid().ToString("N")
            Resposta = "HTTP/1.1 401 Unauthorized" & vbCrLf & _
                       "WWW-Authenticate: Digest realm=""llicencies"", nonce=""" & Nonce & """, qop=""auth"", algorithm=MD5" & vbCrLf
            Console.Error.WriteLine("  -> 401 Digest challenge")
        Else
            Resposta = "HTTP/1.1 403 Forbidden" & vbCrLf
            Console.Error.WriteLine("  -> 403 refused")
        End If
        Dim Missatge As String = "licence refused" & vbLf
        Escriure(Flux, Resposta & "Content-Type: text/plain" & vbCrLf & "Content-Length: " & Missatge.Length & vbCrLf & _
                       "Connection: close" & vbCrLf & vbCrLf & Missatge)

    End Sub

    Private Sub Escriure(ByVal Flux As NetworkStream, ByVal Text As String)
        Dim Bytes() As Byte = Encoding.ASCII.GetBytes(Text)
        Flux.Write(Bytes, 0, Bytes.Length)
        Flux.Flush()
    End Sub

End Module
