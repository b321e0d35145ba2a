''' <summary>
''' Class C_JaltaTor
'''
''' Comentaris:
''' NOM_CLASSE:
'''     La logica de les consultes es fara en aquesta classe
'''
'''
''' </summary>
''' <remarks></remarks>
Public Class C_JaltaTor
    Implements I_JaltaTor

    ''' <summary>
    ''' Jet OLE DB connection-string prefix that ends in "Data Source="; ObrirAcc appends the
    ''' database file path read by RutaACC to form the full connection string.
    ''' </summary>
    Private Const String_ACC As String = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;Data Source="   'database password
    ''' <summary>
    ''' INI file whose first line must hold the full path of the Access database; RutaACC ignores
    ''' every later line.
    ''' </summary>
    Private Const RutaINI As String = "c:\welnoria_escandall\escandall.ini"                            'ruta del fitxer INI (on es guarda la ruta fitxer bases dades ACCESS)
    ''' <summary>
    ''' Application code with two roles: it filters ZALTAREX rows through CODI_APLICACIO in Gracia,
    ''' and it is the repeating XOR key in ClauLlicencia, so changing it changes every computed
    ''' license.
    ''' </summary>
    Public Const Codi_Escandall As String = "APP-CODE-PLACEHOLDER"
    Private Const URL_Api As String = "http://www.vendor.example/apps/index.php/rest/"
    ''' <summary>
    ''' Shared by all instances: each query method opens it on demand through ObrirAcc and closes it
    ''' through TancarAcc, so a call on one instance replaces or closes the connection seen by every
    ''' other instance.
    ''' </summary>
    Public Shared CG As OleDb.OleDbConnection                               'CG: CONNEXIO
    ''' <summary>
    ''' Command and reader fields are instance state reused by every query method and overwritten on
    ''' each call; they do not keep results between calls.
    ''' </summary>
    Dim CMDR As System.Data.OleDb.OleDbCommand                              'CMDR: COMMAND DATAREADER
    Dim DR As System.Data.OleDb.OleDbDataReader                             'DR: DATA READER
    Dim SQL As String                                                       'SQL: SQL
    Dim CMD As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' Receives the ESTAT column of the newest row read by Gracia and keeps that value on the
    ''' instance after the call returns.
    ''' </summary>
    Dim BD_Gracia As String = ""

#Region "GRACIA"
    ''' <summary>
    ''' Solicita Gracia/llicencia per un REG en concret
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Gracia(ByVal MacReg As String) As Object Implements I_JaltaTor.Gracia

        ' Stays False until the first (newest) row has been read; after that, every further row
        ' takes the delete branch.
        Dim Ok As Boolean
        Dim NumRegs As Long
        Dim Clau_Obtinguda As String = ""
        Dim Llic_Obtinguda As String = ""
        Dim Equip_Obtingut As String = ""
        Dim Gracia_Reg As String = ""
        NumRegs = 0
        Dim Llicencia_BD As String = ""       'LLICENCIA MOSTRADA
        ' Slots 1 to 8 are filled and slot 0 is never set: 1 machine name, 2 hardware key, 3
        ' stored license, 4 grace, 5 last query date, 6 last result, 7 accepted flag, 8 attempts.
        Dim ArrayR(8) As String               'SEGUN RESULTAT AMB REG EN CONCRET
        Equip_Obtingut = NomEquip()
        ArrayR(1) = Equip_Obtingut           ' Nom de x PC

        ' The hardware key joins the MAC, volume serial and CPU id; the license computed from it
        ' is compared below with the license stored for this machine.
        Clau_Obtinguda = ClauHW(MacReg)
        ArrayR(2) = Clau_Obtinguda
        Llic_Obtinguda = ClauLlicencia(Clau_Obtinguda)

        ' Opens the shared connection only when it does not exist or is not open; TancarAcc leaves
        ' CG closed but not Nothing, so the State check is what triggers a reopen on later calls.
        If Not CG Is Nothing Then
            If CG.State <> ConnectionState.Open Then
                ObrirAcc()
            End If
        Else
            ObrirAcc()
        End If
        ' CONSULTA DESC puts the newest row first, and only that row fills ArrayR; the machine
        ' name goes in as a parameter while the application code is concatenated as a constant.
        Dim SELECT_GRACIA As String = "SELECT * FROM ZALTAREX  WHERE CODI_APLICACIO = '" + Codi_Escandall + "' AND EQUIP = ? ORDER BY CONSULTA DESC"
        CMDR = CG.CreateCommand
        CMDR.CommandText = SELECT_GRACIA
        CMDR.Parameters.AddWithValue("@EQUIP", Equip_Obtingut)
        DR = CMDR.ExecuteReader()

        ' On the first row, the result slots are filled; for each later row, the rows of this
        ' application and machine that carry that row's LLICENCIA are deleted, while the reader
        ' stays open.
        While DR.Read()
            If Ok = True Then   'NO FEM SERVIR DISTINCT: ELIMINEM AQUELLS REGISTRES DUPLICATS, AMB LA MATEIXA LLICENCIA I DIFERENT GRÀCIA
                ' The delete matches on machine and license value only, so it removes every row of
                ' this machine that holds that license, whatever its CONSULTA or ESTAT.
                Dim DELETE_LICENCIACONFLICTE As String = "DELETE * FROM ZALTAREX WHERE CODI_APLICACIO = '" + Codi_Escandall + "' AND EQUIP = ? AND LLICENCIA = ?"
                CMD = CG.CreateCommand
                CMD.CommandText = DELETE_LICENCIACONFLICTE
                CMD.Parameters.AddWithValue("@EQUIP", Equip_Obtingut)
                CMD.Parameters.AddWithValue("@LLICENCIA", CStr(DR("LLICENCIA")))
                NumRegs = CMD.ExecuteNonQuery()

            Else
                BD_Gracia = DR("ESTAT").ToString
                Llicencia_BD = DR("LLICENCIA").ToString
                ArrayR(3) = Llicencia_BD                    'Llicencia de X PC (Des d'una BD) - uniqueidentifier

                ' Grace is reported only when the stored license equals the one computed from this
                ' hardware; for example, a row written under a different MAC yields a different
                ' license, so slot 4 becomes "".
                If Llic_Obtinguda = Llicencia_BD Then
                    Gracia_Reg = BD_Gracia
                Else
                    Gracia_Reg = ""
                End If
                ArrayR(5) = DR("CONSULTA").ToString                  'Data última consulta - datetime (YYYY-MM-DD HH:MM:SS)
                ArrayR(6) = DR("RESULTAT").ToString                  'Resultat de la última consulta - int
                ArrayR(7) = DR("LLICENCIA_ACCEPTADA").ToString       'Llicència acceptada - int (1 = true ; 0 = false)
                ArrayR(8) = DR("INTENTS").ToString                   'Número d'intents al sevidor
                Ok = True
            End If
        End While

        DR.Close()
        DR = Nothing

        ' No row exists for this application and machine, so defaults are returned: empty license
        ' and grace, a date of Nothing, and "0" for result, accepted flag and attempts.
        If Ok = False Then
            ArrayR(3) = ""
            Gracia_Reg = ""
            ArrayR(5) = Nothing                         'Data última consulta - datetime (YYYY-MM-DD HH:MM:SS)
            ArrayR(6) = "0"                             'Resultat de la última consulta - int
            ArrayR(7) = "0"                             'Llicència acceptada - int (1 = true ; 0 = false)
            ArrayR(8) = "0"                             'Número d'intents al sevidor
        End If

        ' The connection is closed before returning, so the next query method reopens it through
        ' ObrirAcc.
        TancarAcc()

        ' Slot 4 is written after both branches, so it holds either the matched ESTAT or "".
        ArrayR(4) = Gracia_Reg

        ' Returned as Object; callers must cast it back to a String array indexed from 1.
        Return ArrayR

    End Function 'GRACIA

#End Region


    ''' <summary>
    '''  Funció que retorna les dades i hora (en funció del FUS) DEL SERVIDOR
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DataServer() As DateTime Implements I_JaltaTor.DataServer

        '############   OBRIM CONNEXIO  ###############

        If Not CG Is Nothing Then
            ' Same open-on-demand rule as in Gracia.
            If CG.State <> ConnectionState.Open Then
                ObrirAcc()
            End If
        Else
            ObrirAcc()
        End If

        ' DATE() is evaluated by the Jet engine and has no time part; TOP 1 with FROM ZALTAREX
        ' needs at least one row in the table for the query to return anything.
        SQL = "SELECT TOP 1 DATE() AS DATA_SERVER FROM ZALTAREX"
        CMDR = CG.CreateCommand
        CMDR.CommandText = SQL
        DR = CMDR.ExecuteReader()

        Dim Data_Servidor As DateTime
        ' An empty ZALTAREX yields no row, and then the local Date.Today is used instead.
        If DR.Read() Then
            Data_Servidor = CDate(DR("DATA_SERVER"))
        Else
            Data_Servidor = Date.Today
        End If

        DR.Close()
        DR = Nothing


        '############   TANQUEM CONNEXIO   ###############
        TancarAcc()

        Return Data_Servidor

    End Function 'DataServer


    ''' <summary>
    ''' Adds one to INTENTS on every row whose EQUIP is this machine name, for any CODI_APLICACIO,
    ''' and returns the number of rows changed; this is 0 when the machine has no row, because no
    ''' row is inserted.
    ''' </summary>
    Public Function IncrementarIntents() As Integer Implements I_JaltaTor.IncrementarIntents

        '############   OBRIM CONNEXIO  ###############

        If Not CG Is Nothing Then
            If CG.State <> ConnectionState.Open Then
                ObrirAcc()
            End If
        Else
            ObrirAcc()
        End If

        ' The increment is done inside the SQL statement, so the value is not read into memory and
        ' written back.
        SQL = "UPDATE ZALTAREX SET INTENTS = INTENTS + 1 WHERE EQUIP = ?"
        CMD = CG.CreateCommand
        CMD.CommandText = SQL
        CMD.Parameters.AddWithValue("@EQUIP", NomEquip())
        Dim records As Integer = CMD.ExecuteNonQuery()
        CMD = Nothing

        '############   TANQUEM CONNEXIO   ###############
        TancarAcc()

        Return records

    End Function 'IncrementarIntents


    ''' <summary>
    ''' Builds a new OleDbConnection from the prefix plus the INI path and opens it; callers invoke
    ''' it only when CG is Nothing or not open, and Open throws if the database file cannot be
    ''' reached.
    ''' </summary>
    Public Shared Sub ObrirAcc()

        'RutaINI: fitxer ini (c:\welnoria_escandall\escandall.ini)
        'En la primera linea: ruta fitxer bases dades ACCESS
        'Ex. c:\welnoria_escandall\escandall.welnoria

        Dim Cadena As String
        Dim StrCon As String

        ' The path is read from the INI on every open, so editing the INI takes effect at the next
        ' query without a restart.
        Cadena = String_ACC & RutaACC(RutaINI)

        StrCon = Cadena
        CG = New OleDb.OleDbConnection
        CG.ConnectionString = StrCon
        CG.Open()

    End Sub 'ObrirAcc

    ''' <summary>
    ''' Close and Dispose leave CG pointing at a closed object, not Nothing, which is why the
    ''' callers check State before reusing it.
    ''' </summary>
    Public Shared Sub TancarAcc()

        If Not CG Is Nothing Then
            CG.Close()
            CG.Dispose()
        End If

    End Sub 'TancarAcc

    ''' <summary>
    ''' Returns the first line of the INI; the loop stops at the first empty line or at end of file,
    ''' because ReadLine returns Nothing there and VB treats Nothing = "" as True.
    ''' </summary>
    Public Shared Function RutaACC(ByVal INI_Ruta As String) As String

        Dim Texto As String
        Dim Linea As Integer
        Dim Ruta As String
        ' Throws if the INI file does not exist, and then no connection can be opened.
        Dim MyFile As New IO.StreamReader(INI_Ruta)
        Ruta = ""

        ' For example, a file holding "d:\data\db.mdb" and then a blank line returns
        ' "d:\data\db.mdb"; if the first line is empty, the loop ends at once and "" is returned.
        Do
            Texto = MyFile.ReadLine()
            Linea = Linea + 1
            Select Case Linea
                Case 1
                    Ruta = Texto
            End Select
        Loop Until Texto = ""

        MyFile.Close()

        Return Ruta

    End Function 'RutaACC

    ''' <summary>
    ''' Produces "MAC-VOLUMESERIAL-CPUID"; for example "001122334455", "1A2B3C4D" and "ABCD1234"
    ''' give "001122334455-1A2B3C4D-ABCD1234", and any change in one of the three parts changes the
    ''' license computed from it.
    ''' </summary>
    Protected Friend Function ClauHW(ByVal MacReg As String) As String

        '####### OBTENCIO DELS ELEMENTS PER CALCULAR LA CLAU ###############
        'LES MANTENIM EN LA DLL PER NO POSAR-LES AL FUNCIONAL
        Dim Clau_Obtinguda As String = ""
        Dim Clau_Volum As String = ""
        Dim Clau_Proc As String = ""

        ' The MAC part is MacReg when one of the adapters matches it, and otherwise the first
        ' adapter's address.
        Clau_Obtinguda = GetMACAddress(MacReg)
        Clau_Volum = GetVolumeSerial("C")
        Clau_Proc = GetCPUId()

        '############## CALCUL DE LA CLAU#########################
        ClauHW = Clau_Obtinguda + "-" + Clau_Volum + "-" + Clau_Proc


    End Function

    ''' <summary>
    ''' Computes the license string by XORing each character of the identifier with the application
    ''' code repeated to the same length, then encoding the result as UTF-8 and Base64 with "/"
    ''' changed to "_".
    ''' </summary>
    Protected Friend Function ClauLlicencia(ByVal Identificador As String) As String

        ' CALCULA UNA LLICENCIA SEGONS LES SEVES VARIABLES Clau DE CLAU
        'ACCEPTAR NOMES PARAMETRES  1-N 
        Dim StrOriginal As String = ""
        Dim StrXEncriptar As Char
        Dim StrEncript As Char
        Dim IntCharOriginal As Integer
        Dim IntCharEncript As Integer
        Dim StrXOutput As String
        Dim StrTmp As String
        Dim LenIdent As Integer
        Dim Bytes() As Byte
        Dim Codificador As System.Text.UTF8Encoding
        Dim B64 As String
        Dim I As Integer

        LenIdent = Len(Identificador)
        StrTmp = Codi_Escandall

        ' Repeats the key until it is at least as long as the identifier; for example, a
        ' 20-character code and a 45-character identifier give 60 characters, which are then cut
        ' to 45.
        While Len(StrTmp) < LenIdent
            StrTmp = StrTmp + Codi_Escandall
        End While

        StrTmp = Left(StrTmp, LenIdent)

        For I = 1 To LenIdent
            StrXEncriptar = Mid(Identificador, I, 1)        'RECORREM LA CADENA A XIFRAR LLETRA A LLETRA
            IntCharOriginal = Asc(StrXEncriptar)                'Llegim el codi ASCII de la llera original
            StrEncript = Mid(StrTmp, I, 1)                  'Agafem lletra a lletra la clau
            IntCharEncript = Asc(StrEncript)                     'Llegim el codi ASCII de la clau
            ' The XOR works on character codes; for example "A" (65) XOR "B" (66) gives Chr(3),
            ' and equal characters give Chr(0). ASCII inputs always give codes below 128.
            StrXOutput = Chr(IntCharOriginal Xor IntCharEncript)        'Realitzem em XOR entre el codi ASCII de l'original i el de la clau
            StrOriginal = StrOriginal & StrXOutput                                    'Anem concatenant la sortida
        Next

        Codificador = New System.Text.UTF8Encoding()
        ' Each XOR result below 128 becomes one UTF-8 byte, so a 45-character ASCII identifier
        ' gives 45 bytes and a 60-character Base64 string.
        Bytes = Codificador.GetBytes(StrOriginal)   'pasar a bytes

        B64 = Convert.ToBase64String(Bytes)         'i a base64
        ' Only "/" is replaced; "+" and "=" padding are kept in the license.
        B64 = B64_a_B64plus(B64)

        ClauLlicencia = B64

    End Function

    Protected Friend Function GetVolumeSerial(ByVal strDriveLetter As String) As String

        ' An empty or Nothing letter falls back to drive C; the value is used without a trailing
        ' colon, because the WMI path below appends ":".
        If (strDriveLetter = "" OrElse strDriveLetter Is Nothing) Then strDriveLetter = "C"
        Dim disk As _
            New System.Management.ManagementObject( _
                "win32_logicaldisk.deviceid=""" + strDriveLetter + ":""")
        ' Get loads the WMI properties of the Win32_LogicalDisk instance; it throws if no disk
        ' with that DeviceID exists.
        disk.Get()
        GetVolumeSerial = CStr(disk("VolumeSerialNumber"))  'i al final ho retorno

    End Function 'GetVolumeSerial

    ''' <summary>
    ''' Looks for an adapter whose address, with colons removed, equals MacReg, and returns MacReg
    ''' on a match; otherwise it returns the address of the first adapter in the list.
    ''' </summary>
    Protected Friend Function GetMACAddress(ByVal MacReg As String) As String

        Dim UnaMac As String = String.Empty
        Dim MacsAct() As Net.NetworkInformation.NetworkInterface = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
        Dim n As Integer

        For n = 0 To UBound(MacsAct) - 1
            UnaMac = MacsAct(n).GetPhysicalAddress.ToString
            UnaMac = UnaMac.Replace(":", "")
            ' Exit For leaves UnaMac equal to MacReg, and that value is what the check after the
            ' loop tests.
            If UnaMac = MacReg Then     'Si 1a MAC coincideix amb el registre, no hace falta buscar més.
                Exit For                'Trobada, surt del bucle
            End If
        Next

        ' Without a match, UnaMac holds the last compared address, so the first adapter's address
        ' is returned and the hardware key differs from the one built with MacReg.
        If UnaMac = MacReg Then
            Return MacReg
        Else
            Return MacsAct(0).GetPhysicalAddress.ToString
        End If

    End Function 'GetMACAddress

    ''' <summary>
    ''' Only the first Win32_Processor instance sets the id; on machines with more than one
    ''' processor, the ProcessorId values of the later ones are ignored.
    ''' </summary>
    Protected Friend Function GetCPUId() As String

        Dim StrCPUID As String = String.Empty
        Dim CPU As System.Management.ManagementClass = New System.Management.ManagementClass("Win32_Processor")
        Dim QueryCollection As System.Management.ManagementObjectCollection = CPU.GetInstances()
        Dim MO As System.Management.ManagementObject
        Dim name As String = String.Empty

        For Each MO In QueryCollection
            If StrCPUID = String.Empty Then
                StrCPUID = MO.Properties("ProcessorId").Value.ToString
            End If
        Next

        Return StrCPUID

    End Function 'GetCPUId

    ''' <summary>
    ''' The machine name is the EQUIP key used by Gracia and IncrementarIntents, so renaming the
    ''' machine makes its existing rows unreachable.
    ''' </summary>
    Protected Friend Function NomEquip() As String

        'Retorna el nom de l'equip
        Dim nomEq As String
        nomEq = System.Environment.MachineName
        Return nomEq

    End Function 'NomEquip

    Protected Friend Function DeCalc_Gracia() As DateTime

        Return Nothing

    End Function 'DeCalc_Gracia

    ''' <summary>
    ''' For example, "ab/c+d==" becomes "ab_c+d==".
    ''' </summary>
    Public Function B64_a_B64plus(ByVal Cadena As String) As String

        'Afegim la funcionalitat de passar "/" a "_", per passar a les funcions URL_API REST (Web Services)
        Return Replace(Cadena, "/", "_")

    End Function

#Region "CERCA LLICENCIES AL SERVIDOR"

    ''' <summary>
    ''' Cerca en el servidor si la llicencia és vàlida
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Llicencia_Actualitzar(ByVal codi_aplicacio As String, ByVal llicencia As String, ByVal clau As String, ByVal equip As String, ByVal gracia As String) As Object Implements I_JaltaTor.Llicencia_Actualitzar

        ' Two-stage request: a basic-auth attempt with HttpWebRequest, then, on any WebException,
        ' a digest-auth attempt through DigestAuthFixer; the XML from whichever stage succeeds is
        ' parsed into llicenciaArr.
        Dim HttpReq As System.Net.HttpWebRequest = Nothing
        Dim HttpResp As System.Net.HttpWebResponse = Nothing
        Dim BrowserURL As String = "http://www.vendor.example/apps/index.php/rest/llicencia"
        ' Slots 1 to 8 are filled by element name; slot 0 is never set, and elements that are
        ' absent leave their slots Nothing.
        Dim llicenciaArr(8) As String
        Dim domain As String = "http://www.vendor.example"
        Dim PostURL As String = "http://www.vendor.example/apps/index.php/rest/llicencia"
        Dim WS_Response_Tipus = ""
        Dim Respost As String = ""

        Try
            Try
                Dim HttpUri As New Uri(BrowserURL)
                ' Creem la petició
                HttpReq = System.Net.WebRequest.Create(HttpUri)

                ' POST_Request and POST_Llicencia act on the request before GetResponse sends it;
                ' the basic credential is registered only for this URI.
                POST_Request(HttpReq)

                ' poso la credencial
                Dim myCache As New System.Net.CredentialCache
                myCache.Add(HttpUri, "basic", New System.Net.NetworkCredential("USERNAME_PLACEHOLDER", "PASSWORD_PLACEHOLDER"))
                HttpReq.Credentials = myCache

                POST_Llicencia(HttpReq, codi_aplicacio, llicencia, clau, equip, gracia)

                'RESPOSTA 
                HttpResp = HttpReq.GetResponse
                ' Marks the response as obtained through the first stage; this value is
                ' overwritten with "digest" or "error" only inside the WebException handler.
                WS_Response_Tipus = "basic"

                Dim reader As New IO.StreamReader(HttpResp.GetResponseStream)
                Respost = reader.ReadToEnd()  'Resposta del servidor amb les dades  XML

            Catch err As System.Net.WebException


                ' The digest stage sends the same fields through GrabResponse_Llicencia with True
                ' as its last argument, while Get_Llicencia passes False; any failure here sets
                ' "error", which makes the method return Nothing.
                Try
                    WS_Response_Tipus = "digest"
                    If HttpResp Is Nothing = False Then HttpResp.Close()
                    Dim _digestAuthFixer As DigestAuthFixer = New DigestAuthFixer(domain, "USERNAME_PLACEHOLDER", "PASSWORD_PLACEHOLDER")
                    Respost = _digestAuthFixer.GrabResponse_Llicencia(PostURL, codi_aplicacio, llicencia, clau, equip, gracia, True)
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                    WS_Response_Tipus = "error"
                End Try
            End Try

            ' Exceptions other than WebException in the first stage skip this check and reach the
            ' outer Catch, which also returns Nothing.
            If WS_Response_Tipus = "error" Then
                Return Nothing
            End If

            Dim tCodi_aplicacio As String = ""
            Dim tLlicencia As String = ""
            Dim tClau As String = ""
            Dim tEquip As String = ""
            Dim tData_fact_pagada As String = ""
            Dim tGracia As String = ""
            Dim tObservacions As String = ""
            Dim tConsulta As String = ""

            If WS_Response_Tipus = "basic" Or WS_Response_Tipus = "digest" Then

                'En funció de la despració del XML cal llegir-lo o no
                Dim r As Xml.XmlTextReader = New Xml.XmlTextReader(New IO.StringReader(Respost))
                ' Clearing XmlResolver stops the reader from resolving external resources
                ' referenced by the response.
                r.XmlResolver = Nothing

                'Llegim el XML
                r.WhitespaceHandling = Xml.WhitespaceHandling.None
                ' Without whitespace nodes, every node reached is an element start or end;
                ' MoveToContent goes to the root element and Read steps to its first child.
                r.MoveToContent()
                r.Read()

                ' Each ReadElementString consumes one whole element and leaves the reader on the
                ' next sibling; the loop stops at the first node whose name is not listed,
                ' including the root's end tag.
                While Not r.EOF
                    Dim NomElement As String
                    NomElement = r.Name

                    Select Case NomElement
                        Case "codi_aplicacio"
                            tCodi_aplicacio = r.ReadElementString("codi_aplicacio").ToString
                            llicenciaArr(1) = tCodi_aplicacio
                        Case "llicencia"
                            tLlicencia = r.ReadElementString("llicencia").ToString
                            llicenciaArr(2) = tLlicencia
                        Case "clau"
                            tClau = r.ReadElementString("clau").ToString
                            llicenciaArr(3) = tClau
                        Case "equip"
                            tEquip = r.ReadElementString("equip").ToString
                            llicenciaArr(4) = tEquip
                        Case "data_fact_pagada"
                            tData_fact_pagada = r.ReadElementString("data_fact_pagada").ToString
                            llicenciaArr(5) = tData_fact_pagada
                        Case "gracia"
                            tGracia = r.ReadElementString("gracia").ToString
                            llicenciaArr(6) = tGracia
                        Case "observacions"
                            tObservacions = r.ReadElementString("observacions").ToString
                            llicenciaArr(7) = tObservacions
                        Case "data_connexio"
                            tConsulta = r.ReadElementString("data_connexio").ToString
                            llicenciaArr(8) = tConsulta
                        Case Else
                            ' An unknown element stops parsing; for example, codi_aplicacio,
                            ' llicencia and then an unlisted element leaves slots 3 to 8 Nothing,
                            ' even if known elements follow it.
                            Exit While
                    End Select
                End While

                Return llicenciaArr

            End If
        Catch ex As Exception
            Return Nothing
        Finally
            If HttpResp Is Nothing = False Then HttpResp.Close()
        End Try


    End Function 'Llicencia_Actualitzar


    ''' <summary>
    ''' Returns the text of the response's root element, or "sense connexio" when both stages fail
    ''' or the XML cannot be read.
    ''' </summary>
    Public Function Get_DataServer() As String Implements I_JaltaTor.Get_DataServer

        Dim HttpReq As System.Net.HttpWebRequest = Nothing
        Dim HttpResp As System.Net.HttpWebResponse = Nothing
        Dim BrowserURL As String = "http://www.vendor.example/apps/index.php/rest/dataservidor"
        Dim domain As String = "http://www.vendor.example"
        Dim PostURL As String = "http://www.vendor.example/apps/index.php/rest/dataservidor"
        Dim WS_Response_Tipus = ""
        Dim Respost As String = ""

        Try
            Try
                Dim HttpUri As New Uri(BrowserURL)
                ' Creem la petició
                HttpReq = System.Net.WebRequest.Create(HttpUri)

                ' Unlike the license methods, this request goes through GET_Request with the
                ' argument 3 and sends no body.
                GET_Request(HttpReq, 3)

                ' poso la credencial
                Dim myCache As New System.Net.CredentialCache
                myCache.Add(HttpUri, "basic", New System.Net.NetworkCredential("USERNAME_PLACEHOLDER", "PASSWORD_PLACEHOLDER"))
                HttpReq.Credentials = myCache

                'RESPOSTA 
                HttpResp = HttpReq.GetResponse
                WS_Response_Tipus = "basic"

                Dim reader As New IO.StreamReader(HttpResp.GetResponseStream)
                Respost = reader.ReadToEnd()  'Resposta del servidor amb les dades  XML

            Catch err As System.Net.WebException

                Try
                    WS_Response_Tipus = "digest"
                    If HttpResp Is Nothing = False Then HttpResp.Close()
                    Dim _digestAuthFixer As DigestAuthFixer = New DigestAuthFixer(domain, "USERNAME_PLACEHOLDER", "PASSWORD_PLACEHOLDER")
                    ' The digest stage calls GrabResponse_DataServer with the URL alone.
                    Respost = _digestAuthFixer.GrabResponse_DataServer(PostURL)
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                    WS_Response_Tipus = "error"
                End Try
            End Try


            If WS_Response_Tipus = "error" Then
                Return "sense connexio"
            End If

            If WS_Response_Tipus = "basic" Or WS_Response_Tipus = "digest" Then
                Dim r As Xml.XmlTextReader = New Xml.XmlTextReader(New IO.StringReader(Respost))
                r.XmlResolver = Nothing
                r.WhitespaceHandling = Xml.WhitespaceHandling.Significant
                While r.Read
                    Select Case r.NodeType
                        Case Xml.XmlNodeType.Element
                            ' The first element met is the root, and ReadElementString("item")
                            ' throws unless its name is "item", so another root name ends in
                            ' "sense connexio"; for example, "<item>value</item>" returns "value".
                            Return r.ReadElementString("item").ToString
                        Case Else
                            r.Read()
                    End Select
                End While
            End If
        Catch ex As Exception
            Return "sense connexio"
        Finally
            If HttpResp Is Nothing = False Then HttpResp.Close()
        End Try

    End Function 'Get_DataServer


    ''' <summary>
    ''' Same two-stage request as Llicencia_Actualitzar, but this method reads only five fields into
    ''' slots 1 to 5 (slot 0 unused); the digest stage passes False as its last argument.
    ''' </summary>
    Public Function Get_Llicencia(ByVal codi_aplicacio As String, ByVal llicencia As String, ByVal clau As String, ByVal equip As String, ByVal gracia As String) As Object Implements I_JaltaTor.Get_Llicencia

        Dim HttpReq As System.Net.HttpWebRequest = Nothing
        Dim HttpResp As System.Net.HttpWebResponse = Nothing
        Dim BrowserURL As String = "http://www.vendor.example/apps/index.php/rest/llicencia"
        Dim llicenciaArr(5) As String
        Dim domain As String = "http://www.vendor.example"
        Dim PostURL As String = "http://www.vendor.example/apps/index.php/rest/llicencia"
        Dim WS_Response_Tipus = ""
        Dim Respost As String = ""

        Try
            Try
                Dim HttpUri As New Uri(BrowserURL)
                ' Creem la petició
                HttpReq = System.Net.WebRequest.Create(HttpUri)

                POST_Request(HttpReq)

                ' poso la credencial
                Dim myCache As New System.Net.CredentialCache
                myCache.Add(HttpUri, "basic", New System.Net.NetworkCredential("USERNAME_PLACEHOLDER", "PASSWORD_PLACEHOLDER"))
                HttpReq.Credentials = myCache

                'RESPOSTA 
                HttpResp = HttpReq.GetResponse
                WS_Response_Tipus = "basic"

                Dim reader As New IO.StreamReader(HttpResp.GetResponseStream)
                Respost = reader.ReadToEnd()  'Resposta del servidor amb les dades  XML

            Catch err As System.Net.WebException

                Try
                    WS_Response_Tipus = "digest"
                    If HttpResp Is Nothing = False Then HttpResp.Close()
                    Dim _digestAuthFixer As DigestAuthFixer = New DigestAuthFixer(domain, "USERNAME_PLACEHOLDER", "PASSWORD_PLACEHOLDER")
                    ' Returns Nothing when the digest stage fails as well.
                    Respost = _digestAuthFixer.GrabResponse_Llicencia(PostURL, codi_aplicacio, llicencia, clau, equip, gracia, False)
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                    WS_Response_Tipus = "error"
                End Try
            End Try


            If WS_Response_Tipus = "error" Then
                Return Nothing
            End If

            Dim tCodi_aplicacio As String = ""
            Dim tLlicencia As String = ""
            Dim tClau As String = ""
            Dim tEquip As String = ""
            Dim tGracia As String = ""

            If WS_Response_Tipus = "basic" Or WS_Response_Tipus = "digest" Then
                ' Whitespace that is not significant is dropped, so the consecutive
                ' ReadElementString calls below land directly on sibling elements.
                Dim r As Xml.XmlTextReader = New Xml.XmlTextReader(New IO.StringReader(Respost))
                r.XmlResolver = Nothing
                r.WhitespaceHandling = Xml.WhitespaceHandling.Significant
                While r.Read
                    Select Case r.NodeType
                        Case Xml.XmlNodeType.Element
                            Select Case r.Name
                                ' An element named "xml" is passed over, and the loop's next Read
                                ' moves into its children.
                                Case "xml"

                                ' After codi_aplicacio, the next four siblings must be llicencia,
                                ' clau, equip and gracia, in that order; any other order or any
                                ' missing element throws, and the outer Catch returns Nothing.
                                Case "codi_aplicacio"
                                    tCodi_aplicacio = r.ReadElementString("codi_aplicacio").ToString
                                    llicenciaArr(1) = tCodi_aplicacio
                                    tLlicencia = r.ReadElementString("llicencia").ToString
                                    llicenciaArr(2) = tLlicencia
                                    tClau = r.ReadElementString("clau").ToString
                                    llicenciaArr(3) = tClau
                                    tEquip = r.ReadElementString("equip").ToString
                                    llicenciaArr(4) = tEquip
                                    tGracia = r.ReadElementString("gracia").ToString
                                    llicenciaArr(5) = tGracia
                            End Select
                    End Select
                End While
                Return llicenciaArr
            End If
        Catch ex As Exception
            Return Nothing
        Finally
            ' The Finally closes the first-stage response on every path, including the early
            ' Return statements inside the Try.
            If HttpResp Is Nothing = False Then HttpResp.Close()
        End Try


    End Function 'Get_Llicencia
#End Region

End Class
