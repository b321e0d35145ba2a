' Stand-in for WMI, which Mono lacks (Mono's System.Management throws NotImplementedException).
' Only the members that JaltaTor's machine key (C_JaltaTor.GetVolumeSerial, GetCPUId) calls; the values are
' read from THIS machine, never fixed:
'   win32_logicaldisk VolumeSerialNumber: 8 hex digits (as Windows) from the root filesystem's UUID
'       (/proc/self/mountinfo + the udev database), or from /etc/machine-id when the root has no UUID;
'   Win32_Processor ProcessorId: 16 hex digits (as Windows: CPUID 1 EDX then EAX) from /proc/cpuinfo.
Namespace System.Management

    Public Class PropertyData
        Private _value As Object
        Friend Sub New(ByVal value As Object)
            _value = value
        End Sub
        Public ReadOnly Property Value As Object
            Get
                Return _value
            End Get
        End Property
    End Class

    Public Class PropertyDataCollection
        Private _valors As Collections.Generic.Dictionary(Of String, Object)
        Friend Sub New(ByVal valors As Collections.Generic.Dictionary(Of String, Object))
            _valors = valors
        End Sub
        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                If Not _valors.ContainsKey(propertyName) Then Throw New ManagementException("Not found: " & propertyName)
                Return New PropertyData(_valors(propertyName))
            End Get
        End Property
    End Class

    Friend Class ManagementException
        Inherits SystemException
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ManagementObject
        Private _valors As New Collections.Generic.Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>path: "win32_logicaldisk.deviceid=""C:""" (the root filesystem) or the class name "Win32_Processor"</summary>
        Public Sub New(ByVal path As String)
            ' Only the class name before the first dot counts: deviceid="D:" gives the root
            ' filesystem's serial just as "C:" does, whereas WMI binds to the disk the key names.
            Select Case path.Split("."c)(0).Trim().ToLowerInvariant()
                Case "win32_logicaldisk"
                    _valors("VolumeSerialNumber") = Maquina.VolumeSerial()
                Case "win32_processor"
                    _valors("ProcessorId") = Maquina.ProcessorId()
                Case Else
                    Throw New ManagementException("Invalid class: " & path)
            End Select
        End Sub

        ''' <summary>
        ''' An empty body: the values are read in the constructor, while the real Get fetches them
        ''' from WMI.
        ''' </summary>
        Public Sub [Get]()
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName).Value
            End Get
        End Property

        Public ReadOnly Property Properties As PropertyDataCollection
            Get
                Return New PropertyDataCollection(_valors)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Implements Collections.Generic.IEnumerable(Of ManagementObject)
        Private _objectes As Collections.Generic.List(Of ManagementObject)
        Friend Sub New(ByVal objectes As Collections.Generic.List(Of ManagementObject))
            _objectes = objectes
        End Sub
        Public Function GetEnumerator() As Collections.Generic.IEnumerator(Of ManagementObject) Implements Collections.Generic.IEnumerable(Of ManagementObject).GetEnumerator
            Return _objectes.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ManagementClass
        Private _classe As String
        Public Sub New(ByVal path As String)
            _classe = path
        End Sub
        ''' <summary>One instance: this machine's processor (or disk)</summary>
        Public Function GetInstances() As ManagementObjectCollection
            Dim Objectes As New Collections.Generic.List(Of ManagementObject)
            Objectes.Add(New ManagementObject(_classe))
            Return New ManagementObjectCollection(Objectes)
        End Function
    End Class

    Friend Module Maquina

        Function VolumeSerial() As String
            Dim Uuid As String = Nothing
            For Each Linia As String In IO.File.ReadAllLines("/proc/self/mountinfo")
                Dim Camps() As String = Linia.Split(" "c)          'id pare major:minor arrel punt_de_muntatge ...
                If Camps.Length > 4 AndAlso Camps(4) = "/" Then
                    Dim Udev As String = "/run/udev/data/b" & Camps(2)
                    If IO.File.Exists(Udev) Then
                        For Each L As String In IO.File.ReadAllLines(Udev)
                            If L.StartsWith("E:ID_FS_UUID=") Then Uuid = L.Substring(13)
                        Next
                    End If
                End If
            Next
            If String.IsNullOrEmpty(Uuid) Then Uuid = IO.File.ReadAllText("/etc/machine-id")
            Dim Hex As String = Text.RegularExpressions.Regex.Replace(Uuid, "[^0-9A-Fa-f]", "").ToUpperInvariant()
            If Hex.Length < 8 Then Throw New ManagementException("No volume serial on this machine")
            Return Hex.Substring(0, 8)
        End Function

        Function ProcessorId() As String
            'Primer processador de /proc/cpuinfo
            Dim Camps As New Collections.Generic.Dictionary(Of String, String)
            For Each Linia As String In IO.File.ReadAllLines("/proc/cpuinfo")
                If Linia.Trim() = "" Then
                    If Camps.Count > 0 Then Exit For
                    Continue For
                End If
                Dim P As Integer = Linia.IndexOf(":"c)
                If P > 0 Then Camps(Linia.Substring(0, P).Trim()) = Linia.Substring(P + 1).Trim()
            Next

            If Camps.ContainsKey("flags") AndAlso Camps.ContainsKey("cpu family") AndAlso Camps.ContainsKey("model") AndAlso Camps.ContainsKey("stepping") Then
                'x86: signatura (EAX de CPUID 1) i bits de característiques (EDX de CPUID 1), com Windows
                Dim Familia As Integer = CInt(Camps("cpu family"))
                Dim Model As Integer = CInt(Camps("model"))
                Dim Eax As Integer = (CInt(Camps("stepping")) And &HF) Or ((Model And &HF) << 4) Or ((Model >> 4) << 16)
                If Familia >= 15 Then Eax = Eax Or (15 << 8) Or ((Familia - 15) << 20) Else Eax = Eax Or (Familia << 8)
                Dim BitsEdx() As String = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "", "sep", "mtrr", "pge", "mca", "cmov",
                                           "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}
                Dim Flags As New Collections.Generic.HashSet(Of String)(Camps("flags").Split(" "c))
                Dim Edx As UInteger = 0
                For B As Integer = 0 To 31
                    If BitsEdx(B) <> "" AndAlso Flags.Contains(BitsEdx(B)) Then Edx = Edx Or (1UI << B)
                Next
                Return Edx.ToString("X8") & Eax.ToString("X8")
            End If

            'Altres arquitectures: resum dels camps que no varien (no pas MHz ni bogomips)
            Dim Estables As New Text.StringBuilder
            For Each C As Collections.Generic.KeyValuePair(Of String, String) In Camps
                If Not C.Key.Contains("MHz") AndAlso Not C.Key.ToLowerInvariant().Contains("bogomips") Then Estables.Append(C.Key & "=" & C.Value & ";")
            Next
            Dim Md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            Dim Hash() As Byte = Md5.ComputeHash(Text.Encoding.UTF8.GetBytes(Estables.ToString()))
            Md5.Clear()
            Return BitConverter.ToString(Hash, 0, 8).Replace("-", "")
        End Function

    End Module

End Namespace
