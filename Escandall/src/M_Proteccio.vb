Imports System.Data.OleDb
Imports MelviTor.M_Comuns
Imports JaltaTor.NS_JaltaTor.C_JaltaTor

''' <summary>
''' Builds a machine identity from the first network adapter's physical address, a hash of a
''' fixed-disk serial and the processor ID, and turns it into a licence key and back with a
''' repeating-key XOR plus a Base64 variant. ValidarLlicencia checks the decoded stored licence
''' against MachineID, decodes the grace string into an expiry date and returns the days left
''' against a server-supplied date. Connectar_Actualitzar asks the server for fresh licence data,
''' saves it through Registrar_en_Local, then recomputes Dies_Gracia. The routines share
''' module-level state (Llicencia_loc, Gracia_loc, Consulta_loc, Intents_loc, Data_Server,
''' MachineID, EquipId, CG), so Registrar_en_Local must run before ValidarLlicencia rereads them.
''' </summary>
Module M_Proteccio

    'ACTUALITZAT 20120702
    'TOT EL QUE TÉ QUE VEURE AMB  LLICENCIES I PROTECCIÓ SERÀ COMÚ PER a TOTES LES APLICACIONS

#Region "MAQUINES"
    '//CODIGO PARA CALCULAR EL MACADDRESS

    Public Function GetMACs_AdaptInfo() As String
        ' Stays empty when the system reports no interfaces, so the machine ID then starts
        ' directly with the drive part.
        Dim adaptInfo As String = ""

        'FUNCIÓ QUE RETORNA LA MAC DELS ADAPTADORS QUE RETORNI
        Dim infoDeRed As System.Net.NetworkInformation.NetworkInterface()
        Dim interfazRed As System.Net.NetworkInformation.NetworkInterface
        Dim cont As Integer
        infoDeRed = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        ' Only the first interface in enumeration order is used; the GoTo leaves the loop after
        ' the first assignment.
        For Each interfazRed In infoDeRed
            ' PhysicalAddress.ToString yields the hex digits with no separators.
            adaptInfo = interfazRed.GetPhysicalAddress.ToString
            GoTo Etq_OK
        Next
Etq_OK:
        GetMACs_AdaptInfo = adaptInfo

    End Function

    Public Function GetDriveSerial() As String
        Dim ComputerMacAddrs As String = "", MacId As String = ""
        Dim SerialSearcher As Management.ManagementObjectSearcher
        Dim resultShareCollection As Management.ManagementObjectCollection
        Dim resultShare As Management.ManagementObject = Nothing
        ' Each Win32_PhysicalMedia instance is enumerated, and every property that is present is
        ' shown to the user in its own message box.
        SerialSearcher = New Management.ManagementObjectSearcher("Select * From Win32_PhysicalMedia")
        resultShareCollection = SerialSearcher.Get()

        For Each resultShare In resultShareCollection

            ' Each property is tested for Nothing first because calling ToString on a missing WMI
            ' value would throw.
            If Not (resultShare("Caption") Is Nothing) Then
                '                            Caption
                MsgBox("Caption:" + NN(resultShare("Caption").ToString, "").ToString)
            End If
            If Not (resultShare("Description") Is Nothing) Then
                '                            Description
                MsgBox("Description:" + resultShare("Description").ToString)
            End If
            If Not (resultShare("InstallDate") Is Nothing) Then
                '                            InstallDate
                MsgBox("InstallDate:" + resultShare("InstallDate").ToString)
            End If
            If Not (resultShare("Name") Is Nothing) Then
                '                            Name
                MsgBox("Name:" + resultShare("Name").ToString)
            End If
            If Not (resultShare("Status") Is Nothing) Then
                '                            Status
                MsgBox("Status:" + resultShare("Status").ToString)
            End If
            If Not (resultShare("CreationClassName") Is Nothing) Then
                '                            CreationClassName
                MsgBox("CreationClassName:" + resultShare("CreationClassName").ToString)
            End If
            If Not (resultShare("Manufacturer") Is Nothing) Then
                '                            Manufacturer
                MsgBox("Manufacturer:" + resultShare("Manufacturer").ToString)
            End If
            If Not (resultShare("Model") Is Nothing) Then
                '                            Model
                MsgBox("Model:" + resultShare("Model").ToString)
            End If
            If Not (resultShare("SKU") Is Nothing) Then
                '                            SKU
                MsgBox("SKU:" + resultShare("SKU").ToString)
            End If
            If Not (resultShare("SerialNumber") Is Nothing) Then
                '                            SerialNumber
                MsgBox("SerialNumber:" + resultShare("SerialNumber").ToString)
            End If
            If Not (resultShare("Tag") Is Nothing) Then
                '                            Tag
                MsgBox("Tag:" + resultShare("Tag").ToString)
            End If
            If Not (resultShare("Version") Is Nothing) Then
                '                            Version
                MsgBox("Version:" + resultShare("Version").ToString)
            End If
            If Not (resultShare("PartNumber") Is Nothing) Then
                '                            PartNumber
                MsgBox("PartNumber:" + resultShare("PartNumber").ToString)
            End If
            If Not (resultShare("OtherIdentifyingInfo") Is Nothing) Then
                '                            OtherIdentifyingInfo
                MsgBox("OtherIdentifyingInfo:" + resultShare("OtherIdentifyingInfo").ToString)
            End If
            If Not (resultShare("PoweredOn") Is Nothing) Then
                '                            PoweredOn
                MsgBox("PoweredOn:" + resultShare("PoweredOn").ToString)
            End If
            If Not (resultShare("Removable") Is Nothing) Then
                '                            Removable
                MsgBox("Removable:" + resultShare("Removable").ToString)
            End If
            If Not (resultShare("Replaceable") Is Nothing) Then
                '                            Replaceable
                MsgBox("Replaceable:" + resultShare("Replaceable").ToString)
            End If
            If Not (resultShare("HotSwappable") Is Nothing) Then
                '                            HotSwappable
                MsgBox("HotSwappable:" + resultShare("HotSwappable").ToString)
            End If
            If Not (resultShare("Capacity") Is Nothing) Then
                '                            Capacity
                MsgBox("Capacity:" + resultShare("Capacity").ToString)
            End If
            If Not (resultShare("MediaType") Is Nothing) Then
                '                            MediaType
                MsgBox("MediaType:" + resultShare("MediaType").ToString)
            End If
            If Not (resultShare("MediaDescription") Is Nothing) Then
                '                            MediaDescription
                MsgBox("MediaDescription:" + resultShare("MediaDescription").ToString)
            End If
            If Not (resultShare("WriteProtectOn") Is Nothing) Then
                '                            WriteProtectOn
                MsgBox("WriteProtectOn:" + resultShare("WriteProtectOn").ToString)
            End If
            If Not (resultShare("CleanerMedia") Is Nothing) Then
                '                            CleanerMedia
                MsgBox("CleanerMedia:" + resultShare("CleanerMedia").ToString)
            End If
        Next
        SerialSearcher.Dispose()
        SerialSearcher = Nothing

        If resultShare IsNot Nothing Then
            resultShare.Dispose()
        End If
        resultShare = Nothing

        GetDriveSerial = ComputerMacAddrs

    End Function

    Function GetDriveSerial2() As String

        Dim HDDId As Integer = 0
        ' Add a reference to System.Management.dll.
        '
        ' Use the Win32_DiskDrivePhysicalMedia class to find the
        ' GUID of each physical drive.
        Dim physicalDriveClass As Management.ManagementClass =
            New Management.ManagementClass("Win32_DiskDrivePhysicalMedia")

        Try
            ' Each instance links a disk drive (Dependent) to its physical medium (Antecedent);
            ' both are wrapped in typed classes so InterfaceType and SerialNumber can be read.
            For Each Mo As Management.ManagementObject In _
                physicalDriveClass.GetInstances
                Dim removableMedia As ROOT.CIMV2.Win32.DiskDrivePhysicalMedia =
                    New ROOT.CIMV2.Win32.DiskDrivePhysicalMedia(Mo)
                Dim removableDrive As ROOT.CIMV2.Win32.DiskDrive =
                    New ROOT.CIMV2.Win32.DiskDrive(removableMedia.Dependent)
                Dim physicalMedia As ROOT.CIMV2.Win32.PhysicalMedia =
                    New ROOT.CIMV2.Win32.PhysicalMedia(removableMedia.Antecedent)
                Dim InterfaceType As String = removableDrive.InterfaceType
                Dim HDDSerialNumber As String = physicalMedia.SerialNumber
                ' The two strings are already copied, so the wrappers and the instance can be
                ' disposed before the test.
                removableDrive.Dispose()
                physicalMedia.Dispose()
                Mo.Dispose()
                ' Only IDE or SCSI drives count; the first one with a serial ends the search.
                If InterfaceType = "IDE" OrElse InterfaceType = "SCSI" Then
                    ' In VB a string compared with Nothing is treated as empty, so this rejects
                    ' both null and empty serials.
                    If HDDSerialNumber <> Nothing Then
                        ' The serial becomes a 32-bit string hash, so the value depends on the
                        ' runtime's string hashing. A hash such as -12345 gives "-12345", and
                        ' GetMachineID later strips the minus sign.
                        HDDId = HDDSerialNumber.GetHashCode
                        Exit For
                    End If
                End If
            Next
        Finally
            ' The Finally block disposes the class even if enumeration throws; the exception still
            ' reaches the caller.
            physicalDriveClass.Dispose()

        End Try
        ' With no qualifying drive, or a serial whose hash is exactly 0, the computer name's hash
        ' is used instead.
        If HDDId = 0 Then
            HDDId = My.Computer.Name.GetHashCode()
        End If
        Return HDDId.ToString()
    End Function

    Public Function GetCpuID() As String
        Dim ComputerMacAddrs As String = "", MacId As String = ""
        Dim resultShare As Management.ManagementObject = Nothing

        Dim oMC As Management.SelectQuery = New Management.SelectQuery("Win32_processor")
        Dim oMOS As Management.ManagementObjectSearcher =
        New Management.ManagementObjectSearcher(oMC)

        ' Only the first Win32_Processor instance is read. On a multi-processor machine the other
        ' IDs are ignored, and with no instance the result stays empty.
        For Each resultShare In oMOS.Get()

            ComputerMacAddrs = resultShare("processorId").ToString()
            Exit For

        Next

        GetCpuID = ComputerMacAddrs
    End Function

    Public Function GetMachineID() As String
        Dim id As String = ""
        ' The three parts are also stored in shared variables, and hyphens are removed from the
        ' drive part so a negative hash adds no sign.
        MACaddress = Replace(GetMACs_AdaptInfo(), ":", "")
        DriveSerial = Replace(GetDriveSerial2(), "-", "")
        CPUId = GetCpuID()
        ' Plain concatenation with no separator. For example, "001A2B3C4D5E" & "12345" &
        ' "BFEBFBFF000306A9" gives one continuous string.
        id = MACaddress & DriveSerial & CPUId
        GetMachineID = id
    End Function

    Public Function GetMachineIDFromKey(ByVal KEY As String) As String
        Dim x As String = ""
        Dim y As String = ""
        ' This reverses GetKeyFromMachineID: it undoes the Base64 variant, then applies the same
        ' XOR, which cancels because x Xor k Xor k = x.
        x = B64plusToString(KEY)
        y = Codificacio(x, "YOUR-APPLICATION-KEY")
        GetMachineIDFromKey = y
    End Function

    Public Function GetKeyFromMachineID(ByVal identificador As String) As String
        Dim ext As String = ""
        Dim encr As String = ""
        ' If both the identifier and the key text are ASCII, each XOR result stays within 0–127.
        ' That lets the ASCII byte conversion inside StringToB64plus round-trip without loss.
        encr = Codificacio(identificador, "YOUR-APPLICATION-KEY")
        ext = StringToB64plus(encr)
        GetKeyFromMachineID = ext
    End Function

#End Region

#Region "LLICENCIES"

    ''' <summary>
    ''' Returns the days remaining until the expiry date encoded in the grace string. It returns 0
    ''' when the licence does not match this machine, when the date has passed, or when any step
    ''' throws. DataRest chooses between the cached server date and a fresh server query.
    ''' </summary>
    Public Function ValidarLlicencia(DataRest As Boolean) As Long

        'FUNCIÓ QUE RETORNA EL NOMBRE DE DIES QUE LI QUEDA DE GUBANCIA DE CONSULTA
        'DEVOLVEMOS EL NÚMERO DE DÍAS DEL QUE NO TIENE LIMITE, ES NUMERO AUTOBASICO INDICA QUE NO TIENE LIMITE.

        Dim llic_temp As String
        Dim DataServer As Date, DataEstat As Date
        Dim valor As String
        Dim PrimerD As String
        Dim PrimerM As String
        Dim AMBDATA As Boolean = True
        Dim resposta As Integer
        'obtenemos la key de la base de datos
        Try
            Dim LG As String
            Dim IB As Integer
            Dim PA As String


            Dim KEY_LLICENCIA As String
            Dim KEY_MACHINEID As String


            KEY_LLICENCIA = GetMachineIDFromKey(Llicencia_loc)
            ' Both values are compared from their first hyphen onward, hyphen included, up to 255
            ' characters. If either has no hyphen, InStr gives 0, Mid throws, and the Catch
            ' returns 0.
            IB = InStr(1, KEY_LLICENCIA, "-")
            KEY_LLICENCIA = Mid(KEY_LLICENCIA, IB, 255)

            IB = InStr(1, MachineID, "-")
            KEY_MACHINEID = Mid(MachineID, IB, 255)

            If KEY_LLICENCIA = KEY_MACHINEID Then

                'BASE 64 PLUS -> TEXT: SI ÉS NUL·L GENERA ERROR I SURT

                LG = B64plusToString(Gracia_loc)
                ' The stored licence text itself is the XOR key stream for the decoded grace
                ' string, so a grace string decodes correctly only together with its own licence.
                llic_temp = Codificacio(LG, Llicencia_loc)

                'COMPROVEM SI ÉS CORRECTA
                valor = Mid(llic_temp, 6, 1) & Mid(llic_temp, 12, 1)
                PrimerD = Mid(llic_temp, 18, 1)
                PrimerM = Mid(llic_temp, 24, 1)

                PA = Mid(llic_temp, 32, 1) & Mid(llic_temp, 38, 1) & Mid(llic_temp, 42, 1) & Mid(llic_temp, 48, 1)

                DataEstat = CDate(valor & "-" & PrimerD & PrimerM & "-" & PA)

                Dim utilitats As JaltaTor.NS_JaltaTor.I_JaltaTor
                utilitats = New JaltaTor.NS_JaltaTor.C_JaltaTor

                ' Without a fresh query, the cached server date is accepted only if the last check
                ' was within 7 days, is not in the future, and fewer than 51 attempts have been
                ' made. Otherwise Data_Server is forced to a fixed constant date. For example,
                ' last check on day D and server date D+8 means D+7 < D+8, so the constant is
                ' used.
                If DataRest = False Then

                    DataServer = utilitats.DataServer

                    If DateAdd("d", 7, Consulta_loc) < DataServer Then
                        Data_Server = CDate("28/03/2062")
                    ElseIf Consulta_loc > DataServer Then
                        Data_Server = CDate("28/03/2062")
                    ElseIf Intents_loc > 50 Then
                        Data_Server = CDate("28/03/2062")
                    Else
                        Data_Server = DataServer
                        ' Each accepted use without a fresh check increments the attempts counter
                        ' through the helper.
                        resposta = utilitats.IncrementarIntents
                    End If
                Else

                    If DataRest = AMBDATA Then
                        Dim consultaD As String
                        ' Get_DataServer returns either the literal "sense connexio" or an encoded
                        ' date string; DataServer is read after this call.
                        consultaD = utilitats.Get_DataServer

                        DataServer = utilitats.DataServer
                        Select Case consultaD
                            Case "sense connexio"
                                ' Same three limits as the cached path: 7 days since the last
                                ' check, no future check date, and at most 50 attempts.
                                If DateAdd("d", 7, Consulta_loc) < DataServer Then
                                    'SI NO PODEM CONNECTAR, DONAREM UN DIES DE GRACIA MES DESPRES DE LA
                                    'ULTIMA CONSULTA
                                    Data_Server = CDate("28/03/2062")
                                ElseIf Consulta_loc > DataServer Then
                                    'EN EL CAS QUE LA DATA DE CONSULTA SIGUI POSTERIOR
                                    'AL DIA D'AVUI NO CALDRÀ FER CONNEXIO ALGUNA MÉS I TINDREM MÉS DIES DE GRACIA
                                    Data_Server = CDate("28/03/2062")
                                ElseIf Intents_loc > 50 Then
                                    'NO DEIXEM QUE S'INTENTI MÉS DE 50 VEGADES
                                    Data_Server = CDate("28/03/2062")
                                Else
                                    'ACTUALITZAR EN EL LLOC QUE SIGUI PERTINENT
                                    'ES POT FER EN EL MOMENT DE CONNECTAR, NO FINS ARA
                                    Data_Server = DataServer
                                    resposta = utilitats.IncrementarIntents
                                End If
                            Case Else
                                'SI LA DATA CONSULTADA COINCIDEIX AMB LA GUARDADA EN LOCAL NO CALDRÀ CONNECTAR
                                'SI NO ÉS AIXÍ NO L'ACTUALITZO, INO FINS QUE LI APLICO ALGUN PAS DE GESTIÓN
                                'EN AQUEST PUNT NO FARÀ RES.
                                'CALDRÀ ACTUALITZAR EN LLOC QUE SIGUI PERTINENT
                                '
                                'EN AQUEST LLOC NO L'HE DE CONNECTAR PER EL LOCK
                                'L'ACTUALITZO DEL LLOC CORRECTE
                                consultaD = B64plusToString(consultaD)
                                consultaD = Codificacio("zaltarex ", consultaD)

                                Data_Server = CDate(consultaD)
                        End Select

                    End If

                End If

                ' DateDiff with "d" counts day boundaries, and the week-start argument has no
                ' effect for that interval. Server day 10 and expiry day 25 give 15; equal dates
                ' give 0.
                If Data_Server <= DataEstat Then
                    ValidarLlicencia = DateDiff("d", Data_Server, DataEstat, FirstDayOfWeek.Sunday)
                Else
                    ValidarLlicencia = 0
                End If
            Else
                ValidarLlicencia = 0
            End If

        Catch ex As Exception
            'PODRÍEM APLICAR LA FUNCIÓ NT.CONNEXIO COM A CONTROLADOR PER TANCAR SI NO HI HA CONNEXIÓ
            ValidarLlicencia = 0
        End Try

    End Function
    Public Sub GenerarArxiuLlicencia(ByVal Texte As String)
        'HI HAURÀ UN PROGRAMA QUE GENERARÀ ESOS ARXIS
        Dim Fitxer As String
        ' OpenMode.Output truncates any existing file, so Texte replaces the whole content as one
        ' line.
        Fitxer = "C:\MIDATECSP\LICENSE.KEY"
        ' Obrir un arxiu i escriure'l
        FileOpen(1, Fitxer, OpenMode.Output, OpenAccess.Write)
        PrintLine(1, Texte)         ' Escriure la línea.   
        FileClose(1)

    End Sub

    Public Function ByteArrayToString(ByVal ar As Byte()) As String
        ' ASCIIEncoding maps each byte to one character; bytes above 127 become '?'.
        Dim enc As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding
        ByteArrayToString = enc.GetString(ar)
    End Function

    Public Function StringToByteArray(ByVal str As String) As Byte()
        Dim enc As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding
        ' Characters outside ASCII are encoded as '?', so only ASCII text survives the round trip
        ' through Base64.
        StringToByteArray = enc.GetBytes(str)
    End Function


    ''' <summary>
    ''' Symmetric XOR: cadena2 is repeated and then cut to cadena1's length, and each character code
    ''' is XORed with the matching key character. For "AB" with key "x", 65 Xor 120 = 57 ('9') and
    ''' 66 Xor 120 = 58 (':'); applying "x" again restores "AB". An empty cadena1 returns an empty
    ''' result.
    ''' </summary>
    Function Codificacio(ByVal cadena1 As String, ByVal cadena2 As String) As String
        Dim ascii As String = "", nchar As Integer, nchar2 As Integer
        Dim result As Integer, Lon As Integer, cont As Integer
        Dim cadena3 As String, car As String, car2 As String
        Lon = Len(cadena1)
        cadena3 = cadena2
        ' The key is appended whole until it reaches the input's length; Left then trims the
        ' excess.
        Do While Len(cadena3) < Lon
            cadena3 = cadena3 & cadena2
        Loop
        cadena3 = Left(cadena3, Lon)
        For cont = 1 To Lon
            car = Mid(cadena1, cont, 1)
            nchar = Asc(car)
            car2 = Mid(cadena3, cont, 1)
            nchar2 = Asc(car2)
            result = nchar Xor nchar2
            ascii = ascii & Chr(result)
        Next

        Codificacio = ascii
    End Function
#End Region

#Region "PROTECCIO BASE64"


    Public Function B64plus_a_B64(ByVal Cadena As String) As String
        ' The variant differs from standard Base64 only in '/' versus '_'; '+' and '=' are left as
        ' they are.
        B64plus_a_B64 = Replace(Cadena, "_", "/")
    End Function
    Public Function B64_a_B64plus(ByVal Cadena As String) As String
        B64_a_B64plus = Replace(Cadena, "/", "_")
    End Function


    Public Function StringToB64plus(ByVal Cadena As String) As String
        StringToB64plus = B64_a_B64plus(Convert.ToBase64String(StringToByteArray(Cadena)))
    End Function
    Public Function B64plusToString(ByVal Cadena As String) As String
        Dim xc As String
        xc = B64plus_a_B64(Cadena)
        ' Empty input returns empty without decoding. Malformed text makes FromBase64String throw
        ' a FormatException, which ValidarLlicencia catches.
        If Len(xc) > 0 Then
            B64plusToString = ByteArrayToString(Convert.FromBase64String(xc))
        Else
            B64plusToString = ""
        End If
    End Function

#End Region

#Region "CONNEXIÓ A DB"

    ''' <summary>
    ''' A server sync is needed when the last check is more than 7 days older than Data_Server or
    ''' when 8 or fewer grace days remain. With 9 days left and a recent check it returns False.
    ''' </summary>
    Function CalConnectar() As Boolean

        If DateAdd("d", 7, Consulta_loc) < Data_Server Then Return True
        If Dies_Gracia <= 8 Then Return True

        Return False

    End Function
    Sub Connectar_Actualitzar()
        'RETORNO EL ESTADO ANTERIOR I DESPRÉS AMBDADES INFORMACIO NECESÀRIA PER ACTUALITZAR L'ESTAT
        Dim res As String
        Dim res2 As String
        Dim utilitats As JaltaTor.NS_JaltaTor.I_JaltaTor

        utilitats = New JaltaTor.NS_JaltaTor.C_JaltaTor
        Dim resultats() As Object           'VOLEM QUE RETONI LES DATES I ESTATS
        ' The server receives the current licence, machine ID, equipment ID and grace string, with
        ' missing values passed as "-". Elements 2 and 6 of the reply carry the new licence and
        ' grace strings.
        resultats = utilitats.Llicencia_Actualitzar("YOUR-APPLICATION-KEY", NN(Llicencia_loc, "-"), MachineID, EquipId, NN(Gracia_loc, "-"))
        If Not resultats Is Nothing Then
            'ACTUALITZAR EN LOCAL
            'SI LI VOLEM RETORNAR ALGUN ESTAT L'HAUREM DE PASAR EN UN ARRAY PARAMETRE
            'DEPEN QUE VULGUEM RETORNAR
            res = NN(resultats(2), "")
            res2 = NN(resultats(6), "")
            ' A successful reply is stored with today's date and a success flag, which resets the
            ' attempts counter.
            Registrar_en_Local("YOUR-APPLICATION-KEY", res, res2, Today, True)

        Else
            'DUEM ONLINE I US DEIXEM SENSE CONNEXIÓ
            'SI NO ÉS POSSIBLE ACTUALITZAR ES PEDREN DADES I DIGUES QUE INTENTI-HO MÉS TART
            'NO HI HA CONNEXIÓ
            Registrar_en_Local("YOUR-APPLICATION-KEY", Llicencia_loc, Gracia_loc, Today, False)

        End If

        'ACTUALITZAR VARIABLES
        'DATA GRÀCIA
        'INTENTS
        'DATA SERVER
        'GRACIA
        Dies_Gracia = ValidarLlicencia(True)
        ' The shared flag takes one of two fixed constants depending on whether any grace days
        ' remain.
        AZ_5333883349634344 = IIf(Dies_Gracia > 0, 19620328, 20120804)


    End Sub

    Sub Registrar_en_Local(ByVal apli As String, ByVal llic As String, ByVal Gracia As String, ByVal data As Date, ByVal Resposta As Boolean)

        Dim rec As OleDb.OleDbDataReader
        Dim SQL As String
        Dim COMSQL As OleDbCommand

        ' The shared connection CG is opened when it is missing or not open; TancarAcc at the end
        ' closes it on every call.
        If Not CG Is Nothing Then
            If Not CG.State = ConnectionState.Open Then ObrirAcc()
        Else
            ObrirAcc()
        End If

        SQL = "SELECT * FROM ZALTAREX WHERE CODI_APLICACIO = ? AND LLICENCIA = ? AND EQUIP = ?"
        COMSQL = CG.CreateCommand
        COMSQL.CommandText = SQL
        ' OleDb binds '?' placeholders by position and ignores parameter names, so values must be
        ' added in placeholder order. If(x, "") substitutes an empty string for Nothing.
        COMSQL.Parameters.AddWithValue("@apli", If(apli, ""))
        COMSQL.Parameters.AddWithValue("@llic", If(llic, ""))
        COMSQL.Parameters.AddWithValue("@equip", If(EquipId, ""))
        rec = COMSQL.ExecuteReader()
        If rec.Read Then ' Si existeix el registre a traves de la sentencia update el modficam.

            ' Resposta is concatenated as "True" or "False" and the date through DataSQL; only
            ' ESTAT and the three key columns use parameters.
            SQL = "UPDATE ZALTAREX" & _
                  " SET ESTAT = ?, CONSULTA = " & DataSQL(data) & ", RESULTAT = " & Resposta & ", LLICENCIA_ACCEPTADA = -1"
            If Resposta Then
                SQL = SQL & ", INTENTS = 0"
            Else
                ' The previous INTENTS is read from the still-open reader, with a missing value
                ' treated as 0, so a failure increments it by one.
                SQL = SQL & ", INTENTS = " & CInt(NN(rec("INTENTS"), 0)) + 1
            End If
            SQL = SQL & " WHERE CODI_APLICACIO = ? AND LLICENCIA = ? AND EQUIP = ?"

            COMSQL = CG.CreateCommand
            COMSQL.CommandText = SQL
            ' ESTAT is the first placeholder in the UPDATE, so its value is added before the three
            ' key values.
            COMSQL.Parameters.AddWithValue("@estat", If(Gracia, ""))
            COMSQL.Parameters.AddWithValue("@apli", If(apli, ""))
            COMSQL.Parameters.AddWithValue("@llic", If(llic, ""))
            COMSQL.Parameters.AddWithValue("@equip", If(EquipId, ""))
            COMSQL.ExecuteNonQuery()

        Else 'En cas de no existir el registre, aqui sempre es una insercio .

            ' A new row starts with 0 attempts on success or 1 on failure.
            SQL = "INSERT INTO ZALTAREX (CODI_APLICACIO, LLICENCIA, EQUIP, ESTAT, CONSULTA, RESULTAT, LLICENCIA_ACCEPTADA, INTENTS) VALUES(?,?,?,?," _
                  & DataSQL(data) & "," & Resposta & ",-1,"
            If Resposta Then
                SQL = SQL & "0)"
            Else
                SQL = SQL & "1)"
            End If

            'ENTREN PER PRIMERA VEGADA, LI ASIGNO
            COMSQL = CG.CreateCommand
            COMSQL.CommandText = SQL
            COMSQL.Parameters.AddWithValue("@apli", If(apli, ""))
            COMSQL.Parameters.AddWithValue("@llic", If(llic, ""))
            COMSQL.Parameters.AddWithValue("@equip", If(EquipId, ""))
            ' In the INSERT, ESTAT is the fourth placeholder, so its value is added last here,
            ' unlike in the UPDATE.
            COMSQL.Parameters.AddWithValue("@estat", If(Gracia, ""))
            COMSQL.ExecuteNonQuery()

        End If
        ' The shared licence and grace values are updated only after the database write, so a
        ' failed write leaves them unchanged.
        Llicencia_loc = llic
        Gracia_loc = Gracia
        rec.Close()

        rec = Nothing
        COMSQL = Nothing
        COMSQL = Nothing

        TancarAcc()

    End Sub
#End Region

End Module
