''' <summary>
''' Class DigestAuthFixer
'''
''' Comentaris:
'''     Autenticació HTTP Digest (RFC 2617, MD5, qop=auth o sense qop) davant del servidor de llicències.
'''     Fa la petició; si el servidor respon 401 amb un repte "WWW-Authenticate: Digest", calcula la
'''     resposta i repeteix la petició amb la capçalera Authorization. Retorna el cos de la resposta.
'''     Qualsevol fallada (un segon 401, sense connexió...) llança l'excepció: la recull qui crida.
''' </summary>
''' <remarks></remarks>
Public Class DigestAuthFixer

    Private _user As String
    Private _password As String

    ''' <param name="host">Domini del servidor (les URL de les peticions ja arriben senceres)</param>
    Public Sub New(ByVal host As String, ByVal user As String, ByVal password As String)
        _user = user
        _password = password
    End Sub

    ''' <summary>
    ''' POST de la llicència. EnviarCamps: True envia els camps com a cos del formulari (com fa
    ''' Llicencia_Actualitzar abans de provar Digest); False fa el POST sense cos (com Get_Llicencia).
    ''' </summary>
    Public Function GrabResponse_Llicencia(ByVal url As String, ByVal codi_aplicacio As String, ByVal llicencia As String, ByVal clau As String, ByVal equip As String, ByVal gracia As String, ByVal EnviarCamps As Boolean) As String

        Dim Camps() As String = Nothing
        If EnviarCamps Then Camps = New String() {codi_aplicacio, llicencia, clau, equip, gracia}
        Return GrabResponse(url, "POST", Camps)

    End Function 'GrabResponse_Llicencia

    ''' <summary>
    ''' GET de la data del servidor
    ''' </summary>
    Public Function GrabResponse_DataServer(ByVal url As String) As String

        Return GrabResponse(url, "GET", Nothing)

    End Function 'GrabResponse_DataServer

    ''' <param name="Camps">Camps de la llicència per al cos del POST (Nothing: sense cos)</param>
    Private Function GrabResponse(ByVal url As String, ByVal Metode As String, ByVal Camps() As String) As String

        Dim HttpUri As New Uri(url)
        Dim Repte As String = Nothing
        Dim Primera As System.Net.HttpWebRequest = Crear(HttpUri, Metode, Camps, Nothing)

        'Primer intent, sense Authorization
        Try
            Return Llegir(Primera)
        Catch ex As System.Net.WebException
            Dim Resp As System.Net.HttpWebResponse = TryCast(ex.Response, System.Net.HttpWebResponse)
            If Resp Is Nothing OrElse Resp.StatusCode <> System.Net.HttpStatusCode.Unauthorized Then Throw
            Repte = Resp.Headers("WWW-Authenticate")
            Resp.Close()
            If Repte Is Nothing OrElse Not Repte.TrimStart().StartsWith("Digest", StringComparison.OrdinalIgnoreCase) Then Throw
        End Try

        'Segon intent, amb la resposta al repte Digest (un altre 401 llança l'excepció)
        Return Llegir(Crear(HttpUri, Metode, Camps, Autoritzacio(Repte, Metode, HttpUri)))

    End Function 'GrabResponse

    Private Shared Function Crear(ByVal HttpUri As Uri, ByVal Metode As String, ByVal Camps() As String, ByVal Authorization As String) As System.Net.HttpWebRequest

        Dim HttpReq As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(HttpUri), System.Net.HttpWebRequest)
        If Authorization IsNot Nothing Then HttpReq.Headers.Add("Authorization", Authorization)
        'Després de posar capçaleres: pot escriure el cos
        If Metode = "GET" Then
            C_JaltaTor.GET_Request(HttpReq, 3)
        Else
            C_JaltaTor.POST_Request(HttpReq)
            If Camps Is Nothing Then
                HttpReq.ContentLength = 0
            Else
                C_JaltaTor.POST_Llicencia(HttpReq, Camps(0), Camps(1), Camps(2), Camps(3), Camps(4))
            End If
        End If
        Return HttpReq

    End Function 'Crear

    Private Shared Function Llegir(ByVal HttpReq As System.Net.HttpWebRequest) As String

        Dim HttpResp As System.Net.WebResponse = HttpReq.GetResponse()
        Dim reader As New IO.StreamReader(HttpResp.GetResponseStream)
        Dim Cos As String = reader.ReadToEnd()
        reader.Close()
        HttpResp.Close()
        Return Cos

    End Function 'Llegir

    ''' <summary>
    ''' Calcula la capçalera Authorization (RFC 2617 3.2.2) per al repte rebut
    ''' </summary>
    Private Function Autoritzacio(ByVal Repte As String, ByVal Metode As String, ByVal HttpUri As Uri) As String

        Dim realm As String = Parametre(Repte, "realm")
        Dim nonce As String = Parametre(Repte, "nonce")
        Dim opaque As String = Parametre(Repte, "opaque")
        Dim qop As String = Parametre(Repte, "qop")
        Dim digestUri As String = HttpUri.PathAndQuery

        If qop IsNot Nothing Then
            Dim Auth As Boolean = False
            For Each q As String In qop.Split(","c)
                If q.Trim().Equals("auth", StringComparison.OrdinalIgnoreCase) Then Auth = True
            Next
            If Not Auth Then Throw New System.Net.WebException("Digest: qop no suportat (" & qop & ")")
            qop = "auth"
        End If

        Dim HA1 As String = MD5Hex(_user & ":" & realm & ":" & _password)
        Dim HA2 As String = MD5Hex(Metode & ":" & digestUri)
        Dim Capcalera As String = "Digest username=""" & _user & """, realm=""" & realm & """, nonce=""" & nonce & """, uri=""" & digestUri & """"

        If qop Is Nothing Then
            Capcalera &= ", response=""" & MD5Hex(HA1 & ":" & nonce & ":" & HA2) & """"
        Else
            Dim nc As String = "00000001"                       'Un sol ús de cada nonce: cada repte és nou
            Dim cnonce As String = Guid.NewGuid().ToString("N").Substring(0, 16)
            Capcalera &= ", qop=auth, nc=" & nc & ", cnonce=""" & cnonce & """" & _
                         ", response=""" & MD5Hex(HA1 & ":" & nonce & ":" & nc & ":" & cnonce & ":auth:" & HA2) & """"
        End If
        If opaque IsNot Nothing Then Capcalera &= ", opaque=""" & opaque & """"

        Return Capcalera & ", algorithm=MD5"

    End Function 'Autoritzacio

    ''' <summary>
    ''' Valor d'un paràmetre del repte (nom="valor" o nom=valor); Nothing si no hi és
    ''' </summary>
    Private Shared Function Parametre(ByVal Repte As String, ByVal Nom As String) As String

        Dim M As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(Repte, _
            "[\s,]" & Nom & "\s*=\s*(?:""([^""]*)""|([^\s,]+))", Text.RegularExpressions.RegexOptions.IgnoreCase)
        If Not M.Success Then Return Nothing
        Return IIf(M.Groups(1).Success, M.Groups(1).Value, M.Groups(2).Value)

    End Function 'Parametre

    Private Shared Function MD5Hex(ByVal Cadena As String) As String

        Dim Md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        Dim Hash() As Byte = Md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Cadena))
        Md5.Clear()
        Return BitConverter.ToString(Hash).Replace("-", "").ToLowerInvariant()

    End Function 'MD5Hex

End Class
