''' <summary>
''' Class C_JaltaTor (peticions)
'''
''' Comentaris:
'''     Preparació de les peticions HTTP al servidor de llicències (URL_API REST).
'''     Les fan servir C_JaltaTor i DigestAuthFixer.
''' </summary>
''' <remarks></remarks>
Partial Class C_JaltaTor

    Private Const Segons_POST As Integer = 10                   'Temps màxim d'una petició POST (segons)

    ''' <summary>
    ''' Prepara una petició POST amb cos de formulari (application/x-www-form-urlencoded)
    ''' </summary>
    Friend Shared Sub POST_Request(ByVal HttpReq As System.Net.HttpWebRequest)

        HttpReq.Method = "POST"
        HttpReq.ContentType = "application/x-www-form-urlencoded"
        HttpReq.Timeout = Segons_POST * 1000
        HttpReq.ReadWriteTimeout = Segons_POST * 1000

    End Sub 'POST_Request

    ''' <summary>
    ''' Prepara una petició GET que espera com a màxim Segons segons
    ''' </summary>
    Friend Shared Sub GET_Request(ByVal HttpReq As System.Net.HttpWebRequest, ByVal Segons As Integer)

        HttpReq.Method = "GET"
        HttpReq.Timeout = Segons * 1000
        HttpReq.ReadWriteTimeout = Segons * 1000

    End Sub 'GET_Request

    ''' <summary>
    ''' Escriu els camps de la llicència com a cos del formulari d'una petició POST
    ''' </summary>
    Friend Shared Sub POST_Llicencia(ByVal HttpReq As System.Net.HttpWebRequest, ByVal codi_aplicacio As String, ByVal llicencia As String, ByVal clau As String, ByVal equip As String, ByVal gracia As String)

        Dim Cos As String = "codi_aplicacio=" & Uri.EscapeDataString(If(codi_aplicacio, "")) & _
                            "&llicencia=" & Uri.EscapeDataString(If(llicencia, "")) & _
                            "&clau=" & Uri.EscapeDataString(If(clau, "")) & _
                            "&equip=" & Uri.EscapeDataString(If(equip, "")) & _
                            "&gracia=" & Uri.EscapeDataString(If(gracia, ""))
        Dim Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Cos)

        HttpReq.ContentLength = Bytes.Length
        Using Flux As IO.Stream = HttpReq.GetRequestStream()
            Flux.Write(Bytes, 0, Bytes.Length)
        End Using

    End Sub 'POST_Llicencia

End Class
