' Sustituto del servicio WMI de Windows (System.Management), que Mono no implementa: lee de esta
' máquina (Linux, /sys y /proc) los datos que el programa pide a WMI.
Imports System.IO
Imports System.Text

Namespace System.Management

    Friend Module Maquina

        Function Instancias(ByVal clase As String) As List(Of ManagementObject)
            Select Case clase.ToLowerInvariant()
                Case "win32_diskdrive"
                    Return DiscosFisicos()
                Case "win32_networkadapterconfiguration"
                    Return AdaptadoresRed()
                Case Else
                    Throw New NotSupportedException("Clase WMI no disponible en el sustituto: " & clase)
            End Select
        End Function

        ' Win32_DiskDrive: los discos de /sys/block con dispositivo real (loop, zram y demás discos
        ' virtuales no tienen "device"; los lectores de CD, sr*, son otra clase en WMI).
        Private Function DiscosFisicos() As List(Of ManagementObject)
            Dim discos As New List(Of ManagementObject)
            If Not Directory.Exists("/sys/block") Then Return discos
            Dim nombres As New List(Of String)
            For Each ruta As String In Directory.GetDirectories("/sys/block")
                nombres.Add(Path.GetFileName(ruta))
            Next
            nombres.Sort(StringComparer.Ordinal)

            For Each nombre As String In nombres
                Dim ruta As String = "/sys/block/" & nombre
                If Not Directory.Exists(ruta & "/device") OrElse nombre.StartsWith("sr") Then Continue For

                Dim serie As String = LeerLinea(ruta & "/serial")
                If serie = "" Then serie = LeerLinea(ruta & "/device/serial")

                Dim disco As New ManagementObject()
                disco.Agregar("DeviceID", "\\.\PHYSICALDRIVE" & discos.Count)
                disco.Agregar("SerialNumber", SerieComoWMI(serie))
                disco.Agregar("MediaType", If(LeerLinea(ruta & "/removable") = "1", "Removable Media", "Fixed hard disk media"))
                discos.Add(disco)
            Next
            Return discos
        End Function

        ' WMI entrega la serie de los discos IDE/ATA en hexadecimal y con los caracteres de cada par
        ' intercambiados (así la lee y deshace GetHDSerial). Sin serie legible, WMI da Null.
        Private Function SerieComoWMI(ByVal serie As String) As String
            If serie = "" Then Return Nothing
            If serie.Length Mod 2 = 1 Then serie = serie & " "
            Dim hexadecimal As New StringBuilder()
            For i As Integer = 0 To serie.Length - 2 Step 2
                hexadecimal.Append(AscW(serie(i + 1)).ToString("x2"))
                hexadecimal.Append(AscW(serie(i)).ToString("x2"))
            Next
            Return hexadecimal.ToString()
        End Function

        ' Win32_NetworkAdapterConfiguration: cada interfaz de /sys/class/net salvo la de bucle local;
        ' IPEnabled cuando está activa. MACAddress en la forma de WMI: 00:1A:2B:3C:4D:5E.
        Private Function AdaptadoresRed() As List(Of ManagementObject)
            Dim adaptadores As New List(Of ManagementObject)
            If Not Directory.Exists("/sys/class/net") Then Return adaptadores
            Dim rutas As String() = Directory.GetDirectories("/sys/class/net")
            Array.Sort(rutas, StringComparer.Ordinal)

            For Each ruta As String In rutas
                If LeerLinea(ruta & "/type") = "772" Then Continue For
                Dim adaptador As New ManagementObject()
                adaptador.Agregar("Description", Path.GetFileName(ruta))
                adaptador.Agregar("IPEnabled", LeerLinea(ruta & "/operstate") = "up")
                adaptador.Agregar("MACAddress", LeerLinea(ruta & "/address").ToUpperInvariant())
                adaptadores.Add(adaptador)
            Next
            Return adaptadores
        End Function

        ' Win32_LogicalDisk C: el sistema de archivos montado en /. VolumeSerialNumber, como en
        ' Windows 8 dígitos hexadecimales: los 4 primeros bytes del UUID del superbloque ext2/3/4;
        ' Null si no se puede leer (otro sistema de archivos o sin permiso sobre el dispositivo).
        Function DiscoLogicoC() As ManagementObject
            Dim disco As New ManagementObject()
            disco.Agregar("DeviceID", "C:")
            disco.Agregar("VolumeSerialNumber", SerieVolumenRaiz())
            Return disco
        End Function

        Private Function SerieVolumenRaiz() As String
            Dim dispositivo As String = ""
            For Each linea As String In File.ReadAllLines("/proc/mounts")
                Dim campos As String() = linea.Split(" "c)
                If campos.Length > 1 AndAlso campos(1) = "/" Then dispositivo = campos(0)
            Next
            If Not dispositivo.StartsWith("/dev/") Then Return Nothing

            Try
                Dim superbloque(1023) As Byte
                Using lector As New FileStream(dispositivo, FileMode.Open, FileAccess.Read)
                    lector.Seek(1024, SeekOrigin.Begin)
                    Dim leidos As Integer = 0
                    Do While leidos < superbloque.Length
                        Dim n As Integer = lector.Read(superbloque, leidos, superbloque.Length - leidos)
                        If n = 0 Then Return Nothing
                        leidos += n
                    Loop
                End Using
                If superbloque(&H38) <> &H53 OrElse superbloque(&H39) <> &HEF Then Return Nothing
                Return BitConverter.ToString(superbloque, &H68, 4).Replace("-", "")
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                Return Nothing
            End Try
        End Function

        Private Function LeerLinea(ByVal archivo As String) As String
            Try
                Return File.ReadAllText(archivo).Trim()
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                Return ""
            End Try
        End Function

    End Module

End Namespace
