''' <summary>
''' Class C_JaltaTor (peticions)
'''
''' Comentaris:
'''     Preparació de les peticions HTTP al servidor de llicències (URL_API REST).
'''     Les fan servir C_JaltaTor i DigestAuthFixer.
''' </summary>
''' <remarks></remarks>
Partial Class C_JaltaTor

    ''' <summary>
    ''' Prepara una petició POST amb cos de formulari (application/x-www-form-urlencoded)
    ''' </summary>
    Public Shared Sub POST_Request(ByVal HttpReq As System.Net.HttpWebRequest)

        HttpReq.Method = "POST"
        HttpReq.ContentType = "application/x-www-form-urlencoded"

    End Sub 'POST_Request

    ''' <summary>
    ''' Prepara una petició GET que espera com a màxim Segons segons
    ''' </summary>
    Public Shared Sub GET_Request(ByVal HttpReq As System.Net.HttpWebRequest, ByVal Segons As Integer)

        HttpReq.Method = "GET"
        HttpReq.Timeout = Segons * 1000

    End Sub 'GET_Request

    ''' <summary>
    ''' Escriu els camps de la llicència com a cos del formulari d'una petició POST
    ''' </summary>
    Public Shared Sub POST_Llicencia(ByVal HttpReq As System.Net.HttpWebRequest, ByVal codi_aplicacio As String, ByVal llicencia As String, ByVal clau As String, ByVal equip As String, ByVal gracia As String)

        Dim Cos As String = "codi_aplicacio=" & Uri.EscapeDataString(IIf(codi_aplicacio Is Nothing, "", codi_aplicacio)) & _
                            "&llicencia=" & Uri.EscapeDataString(IIf(llicencia Is Nothing, "", llicencia)) & _
                            "&clau=" & Uri.EscapeDataString(IIf(clau Is Nothing, "", clau)) & _
                            "&equip=" & Uri.EscapeDataString(IIf(equip Is Nothing, "", equip)) & _
                            "&gracia=" & Uri.EscapeDataString(IIf(gracia Is Nothing, "", gracia))
        Dim Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Cos)

        HttpReq.ContentLength = Bytes.Length
        Dim Flux As IO.Stream = HttpReq.GetRequestStream()
        Flux.Write(Bytes, 0, Bytes.Length)
        Flux.Close()

    End Sub 'POST_Llicencia

End Class
