Option Strict Off
Option Explicit On

Imports System
Imports System.Management
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'variables que sirven para la rutina de encriptación

    'ToolTip donde se cargan las ayudas para los botones 

    Public Sub inicializaPanelPrincipalVACIO(ByVal dimensionX As Integer, ByVal dimensionY As Integer, ByVal bandera As Integer)
        ' Resets every cell in 1..dimensionX by 1..dimensionY to an empty state. Both layers get
        ' the code strings "VACIO" and "000", colour index 445, white RGB and the name "Ninguno",
        ' and each cell gets figure type -1 and destacar False. Cells outside that range keep
        ' their contents.
        Dim i, j As Integer
        Dim A, B As Integer

        For i = 1 To dimensionX
            For j = 1 To dimensionY
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = "VACIO"
                PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = "000"
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = "VACIO"
                PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = "000"
                PanelPrincipal(i, j).cuadroColor.indiceColorFigura = 445
                PanelPrincipal(i, j).cuadroColor.indiceColorFondo = 445
                PanelPrincipal(i, j).cuadroColor.colorFondoR = 255
                PanelPrincipal(i, j).cuadroColor.colorFondoG = 255
                PanelPrincipal(i, j).cuadroColor.colorFondoB = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraR = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraG = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraB = 255
                PanelPrincipal(i, j).cuadroColor.nombreColorFondo = "Ninguno"
                PanelPrincipal(i, j).cuadroColor.nombreColorFigura = "Ninguno"
                PanelPrincipal(i, j).tipo_figura = -1
                PanelPrincipal(i, j).destacar = False
            Next
        Next

        ' Any value other than 1 skips the save, so this reset is not pushed onto the undo stack.
        If bandera = 1 Then
            'guarda el estado actual en la pila de copiaLIENZO
            guardar_estado_actual_PanelPrincipal()
        End If


        ' The width label uses a ceiling division of numero_cuadrosX, not dimensionX, by
        ' numeroPuntosPorCentimetro. For example, 95 cells at 10 per cm gives Int(9.5) = 9, and
        ' the remainder 5 adds 1, so A = 10. With dimensionX 95 and tipoLabor 2 the label reads
        ' "95 (20) cm".
        A = Int(numero_cuadrosX / numeroPuntosPorCentimetro)
        If numero_cuadrosX Mod numeroPuntosPorCentimetro > 0 Then
            A = A + 1
        End If
        txtTotalAncho.Text = dimensionX & " (" & A * tipoLabor & ")" & " cm"

        B = Int(numero_cuadrosY / numeroPuntosPorCentimetro)
        If numero_cuadrosY Mod numeroPuntosPorCentimetro > 0 Then
            B = B + 1
        End If
        txtTotalAlto.Text = dimensionY & " (" & B * tipoLabor & ")" & " cm"

        ' A freshly reset panel counts as one colour. With the limit on, the label reads like "1
        ' (Max.50)".
        If LIMITAR_NUMERO_COLORES Then
            txtNumeroColores.Text = 1 & " " & "(Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = 1
        End If

        ' The globals keep the rounded-up centimetre counts before they are multiplied by
        ' tipoLabor.
        medidasXglobal = A
        medidasYglobal = B
    End Sub

    ''' <summary>
    ''' Fills every cell in 1..dimensionX by 1..dimensionY with the single palette entry
    ''' colorDMC(color). Its codes, RGB values and name are copied into both the background and
    ''' figure layers, and each cell gets figure type 8 and destacar True. color must be a valid
    ''' index into colorDMC.
    ''' </summary>
    Public Sub inicializaPanelPrincipal(ByVal dimensionX As Integer, ByVal dimensionY As Integer, ByVal bandera As Integer, ByVal color As Integer)
        Dim i, j As Integer
        Dim A, B As Integer

        For i = 1 To dimensionX
            For j = 1 To dimensionY
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = colorDMC(color).codigoPANDA
                PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = colorDMC(color).codigoDMC
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = colorDMC(color).codigoPANDA
                PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = colorDMC(color).codigoDMC
                PanelPrincipal(i, j).cuadroColor.indiceColorFigura = color
                PanelPrincipal(i, j).cuadroColor.indiceColorFondo = color
                PanelPrincipal(i, j).cuadroColor.colorFondoR = colorDMC(color).R
                PanelPrincipal(i, j).cuadroColor.colorFondoG = colorDMC(color).G
                PanelPrincipal(i, j).cuadroColor.colorFondoB = colorDMC(color).B
                PanelPrincipal(i, j).cuadroColor.colorFiguraR = colorDMC(color).R
                PanelPrincipal(i, j).cuadroColor.colorFiguraG = colorDMC(color).G
                PanelPrincipal(i, j).cuadroColor.colorFiguraB = colorDMC(color).B
                PanelPrincipal(i, j).cuadroColor.nombreColorFondo = colorDMC(color).nombreColor
                PanelPrincipal(i, j).cuadroColor.nombreColorFigura = colorDMC(color).nombreColor
                PanelPrincipal(i, j).tipo_figura = 8
                PanelPrincipal(i, j).destacar = True
            Next
        Next

        ' Only bandera = 1 records the filled panel as an undo step.
        If bandera = 1 Then
            'guarda el estado actual en la pila de copiaLIENZO
            guardar_estado_actual_PanelPrincipal()
        End If

        ' The size labels, colour-count label and medidas globals are worked out exactly as in
        ' inicializaPanelPrincipalVACIO. The color argument has no effect on them.
        A = Int(numero_cuadrosX / numeroPuntosPorCentimetro)
        If numero_cuadrosX Mod numeroPuntosPorCentimetro > 0 Then
            A = A + 1
        End If
        txtTotalAncho.Text = dimensionX & " (" & A * tipoLabor & ")" & " cm"

        B = Int(numero_cuadrosY / numeroPuntosPorCentimetro)
        If numero_cuadrosY Mod numeroPuntosPorCentimetro > 0 Then
            B = B + 1
        End If
        txtTotalAlto.Text = dimensionY & " (" & B * tipoLabor & ")" & " cm"

        If LIMITAR_NUMERO_COLORES Then
            txtNumeroColores.Text = 1 & " " & "(Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = 1
        End If

        medidasXglobal = A
        medidasYglobal = B
    End Sub

    ''' <summary>
    ''' Works like inicializaPanelPrincipal but ignores the color argument. Every cell in range gets
    ''' fixed literal codes, index 445, white RGB and the name "White" in both layers.
    ''' </summary>
    Public Sub COPIAinicializaPanelPrincipal(ByVal dimensionX As Integer, ByVal dimensionY As Integer, ByVal bandera As Integer, ByVal color As Integer)
        Dim i, j As Integer
        Dim A, B As Integer

        For i = 1 To dimensionX
            For j = 1 To dimensionY
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = "5w"
                PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = "9001"
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = "5w"
                PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = "9001"
                PanelPrincipal(i, j).cuadroColor.indiceColorFigura = 445
                PanelPrincipal(i, j).cuadroColor.indiceColorFondo = 445
                PanelPrincipal(i, j).cuadroColor.colorFondoR = 255
                PanelPrincipal(i, j).cuadroColor.colorFondoG = 255
                PanelPrincipal(i, j).cuadroColor.colorFondoB = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraR = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraG = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraB = 255
                PanelPrincipal(i, j).cuadroColor.nombreColorFondo = "White"
                PanelPrincipal(i, j).cuadroColor.nombreColorFigura = "White"
                PanelPrincipal(i, j).tipo_figura = 8
                PanelPrincipal(i, j).destacar = True
            Next
        Next

        If bandera = 1 Then
            'guarda el estado actual en la pila de copiaLIENZO
            guardar_estado_actual_PanelPrincipal()
        End If

        A = Int(numero_cuadrosX / numeroPuntosPorCentimetro)
        If numero_cuadrosX Mod numeroPuntosPorCentimetro > 0 Then
            A = A + 1
        End If
        txtTotalAncho.Text = dimensionX & " (" & A * tipoLabor & ")" & " cm"

        B = Int(numero_cuadrosY / numeroPuntosPorCentimetro)
        If numero_cuadrosY Mod numeroPuntosPorCentimetro > 0 Then
            B = B + 1
        End If
        txtTotalAlto.Text = dimensionY & " (" & B * tipoLabor & ")" & " cm"

        If LIMITAR_NUMERO_COLORES Then
            txtNumeroColores.Text = 1 & " " & "(Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = 1
        End If

        medidasXglobal = A
        medidasYglobal = B
    End Sub

    Private Sub cargar_ayudas()
        ' Each call creates a new ToolTip and stores it in Ayudas, so only this object holds the
        ' texts set below.
        Ayudas = New ToolTip

        Ayudas.Active = True
        Ayudas.InitialDelay = 100
        Ayudas.AutoPopDelay = 5000
        Ayudas.AutomaticDelay = 100

        ' Setting AutomaticDelay also resets AutoPopDelay to ten times its value (1000 ms) and
        ' InitialDelay to the same value. This later assignment is what keeps each tip on screen
        ' for 10 seconds, so it must stay after the AutomaticDelay line.
        Ayudas.AutoPopDelay = 10000

        ' Ayuda must already hold entries 0 to 32, which CargarEtiquetas fills from the language
        ' resource. Several buttons join two consecutive entries with a CRLF so their tip shows on
        ' two lines.
        Ayudas.SetToolTip(btnDibujaInteriorCuadro, Ayuda(0) & vbCrLf & Ayuda(1))
        Ayudas.SetToolTip(btnDibujaCuadro, Ayuda(2))
        Ayudas.SetToolTip(btncirculo, Ayuda(3))
        Ayudas.SetToolTip(btnLinea, Ayuda(4))
        Ayudas.SetToolTip(btnRehacer, Ayuda(5))
        Ayudas.SetToolTip(btnDeshacer, Ayuda(6))
        Ayudas.SetToolTip(btnGotero, Ayuda(7) & vbCrLf & Ayuda(8))
        Ayudas.SetToolTip(btnRelleno10, Ayuda(9) & vbCrLf & Ayuda(10))
        Ayudas.SetToolTip(btnRelleno1, Ayuda(11) & vbCrLf & Ayuda(12))
        Ayudas.SetToolTip(btnRelleno2, Ayuda(13) & vbCrLf & Ayuda(14))
        Ayudas.SetToolTip(btnRelleno3, Ayuda(15) & vbCrLf & Ayuda(16))
        Ayudas.SetToolTip(btnRelleno4, Ayuda(17) & vbCrLf & Ayuda(18))
        Ayudas.SetToolTip(btnRelleno5, Ayuda(19) & vbCrLf & Ayuda(20))
        Ayudas.SetToolTip(btnRelleno6, Ayuda(21) & vbCrLf & Ayuda(22))
        Ayudas.SetToolTip(btnRelleno7, Ayuda(23) & vbCrLf & Ayuda(24))
        Ayudas.SetToolTip(btnRelleno8, Ayuda(25) & vbCrLf & Ayuda(26))
        Ayudas.SetToolTip(btnRelleno9, Ayuda(27) & vbCrLf & Ayuda(28))
        Ayudas.SetToolTip(btnAumentar, Ayuda(29))
        Ayudas.SetToolTip(btnDisminuir, Ayuda(30))
        Ayudas.SetToolTip(btnTodosColores, Ayuda(31))
        Ayudas.SetToolTip(cbInspectorCeldas, Ayuda(32))

    End Sub

    Private Sub cargarIconos()
        'Recomiendo cargar iconos de 24x24 a 32 x 32 pixels transparent. Beneficiaria mascara de 100% transparency

        Dim Recursos As New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())

        ' Images are fetched by name from the embedded "BradaVio.resources" set. Button numbers do
        ' not match resource numbers here: btnRelleno8 gets "boton8p", but btnRelleno1 gets
        ' "boton7p". A name missing from the resources yields Nothing and leaves that button
        ' without an image.
        btnRelleno8.Image = Recursos.GetObject("boton8p")
        btnRelleno6.Image = Recursos.GetObject("boton5p")
        btnRelleno9.Image = Recursos.GetObject("boton10p")
        btnRelleno7.Image = Recursos.GetObject("boton1p")
        btnRelleno5.Image = Recursos.GetObject("boton6p")
        btnRelleno4.Image = Recursos.GetObject("boton3p")
        btnRelleno2.Image = Recursos.GetObject("boton4p")
        btnRelleno10.Image = Recursos.GetObject("boton9p")
        btnRelleno1.Image = Recursos.GetObject("boton7p")
        btnRelleno3.Image = Recursos.GetObject("boton2p")

        ' From btnRelleno11 on, each button takes the resource with its own number.
        btnRelleno11.Image = Recursos.GetObject("boton11p")
        btnRelleno12.Image = Recursos.GetObject("boton12p")
        btnRelleno13.Image = Recursos.GetObject("boton13p")
        btnRelleno14.Image = Recursos.GetObject("boton14p")
        btnRelleno15.Image = Recursos.GetObject("boton15p")

        btnDibujaInteriorCuadro.Image = Recursos.GetObject("v2interiorcuadro")
        btnDibujaCuadro.Image = Recursos.GetObject("v2contornouadro")
        btncirculo.Image = Recursos.GetObject("v2circulo")
        btnLinea.Image = Recursos.GetObject("v2linea")

        btnDeshacer.Image = Recursos.GetObject("botonDeshacer")
        btnRehacer.Image = Recursos.GetObject("botonRehacer")

        btnDisminuir.Image = Recursos.GetObject("zoomOUT")
        btnAumentar.Image = Recursos.GetObject("zoomIN")

        btnGotero.Image = Recursos.GetObject("btnGotero2")
        btnTodosColores.Image = Recursos.GetObject("todosloscolores")

    End Sub

    Private Sub inicializaLineasPedido()
        ' Writes -1 into numeroDeLinea for every entry from 0 to 199.
        For i As Integer = 0 To 199 Step 1
            lineaPedido(i).numeroDeLinea = -1
        Next
    End Sub

    Public Sub GeoIP()
        ' Any runtime error jumps to the next statement. With no network or a shorter reply,
        ' ipRegistro, PaisRegistro and CiudadRegistro keep their earlier values wherever their
        ' assignment fails.
        On Error Resume Next
        ' Two requests go to the same geolocation service. The first is sent as POST and its body
        ' is parsed. The second uses the default method, and its response is only closed at the
        ' end.
        Dim fin As HttpWebRequest = CType(WebRequest.Create("http://www.netip.de/services/geo/client"), HttpWebRequest)
        fin.Method = "POST"
        Dim resp As HttpWebResponse = fin.GetResponse

        Dim req As HttpWebRequest = CType(WebRequest.Create("http://www.netip.de/services/geo/client"), HttpWebRequest)
        Dim rep As HttpWebResponse = req.GetResponse

        Dim SR As StreamReader
        Dim S As Stream = resp.GetResponseStream
        SR = New StreamReader(S)

        Dim lee() As String
        ' The reply is split on single spaces. The IP comes from the token after index 74: it is
        ' cut at the first "<", and the text after the first ">" is kept. Country and city are the
        ' tokens one and three places after markers made of a line feed, a tab and the label, each
        ' with its last three characters removed.
        lee = Split(SR.ReadToEnd, " ")
        Dim i As Integer

        Dim aux() As String
        Dim aux1() As String
        For i = 0 To lee.Length - 1
            If i = 74 Then
                aux = Split(lee(i + 1).ToString, "<")
                aux1 = Split(aux(0).ToString, ">")
                ipRegistro = aux1(1).ToString
            End If
            If lee(i) = "/>" & vbLf & vbTab & "Country:" Then
                Dim resul1 As String = ""
                resul1 = lee(i + 1)
                PaisRegistro = resul1.Substring(0, resul1.Length - 3)
            End If
            If lee(i) = "/>" & vbLf & vbTab & "City:" Then
                Dim resul1 As String = ""
                resul1 = lee(i + 3)
                CiudadRegistro = resul1.Substring(0, resul1.Length - 3)
            End If
        Next
        SR.Close()
        resp.Close()
        rep.Close()
    End Sub

    Private Sub frmPrincipal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+Z and Ctrl+Y go through PerformClick on the undo and redo buttons. When those
        ' buttons are disabled, as the minimum zoom leaves them, the shortcuts do nothing.
        If e.Control = True And e.KeyCode.ToString = "Z" Then
            btnDeshacer.PerformClick()
        End If

        If e.Control = True And e.KeyCode.ToString = "Y" Then
            btnRehacer.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Returns the SHA-1 of the string's ASCII bytes as 40 lowercase hex characters, two per byte
    ''' from "x2". Non-ASCII characters are encoded as "?" before hashing, so strings that differ
    ''' only in such characters hash alike.
    ''' </summary>
    Public Function getSHA1Hash(ByVal strToHash As String) As String
        Dim sha1Obj As New System.Security.Cryptography.SHA1CryptoServiceProvider
        Dim bytesToHash() As Byte

        bytesToHash = System.Text.Encoding.ASCII.GetBytes(strToHash)
        bytesToHash = sha1Obj.ComputeHash(bytesToHash)
        Dim strResult As String = ""
        For Each byteHash As Byte In bytesToHash
            strResult += byteHash.ToString("x2")
        Next
        Return strResult


    End Function

    Public Function Desencriptar(ByVal texto As String) As String
        Dim textoDesencriptado() As Byte
        ' Blank or whitespace-only input returns "" before the cipher is touched.
        If Trim(texto) = "" Then Return ""
        ' The key is the MD5 hash of myKey's UTF-16 bytes. It is set on every call in the same way
        ' as in Encriptar, and ECB uses no IV, so the two functions stay symmetric.
        Me.des.Key = Me.hashmd5.ComputeHash((New System.Text.UnicodeEncoding).GetBytes(myKey))
        Me.des.Mode = CipherMode.ECB
        Dim encrypt As System.Security.Cryptography.ICryptoTransform = des.CreateDecryptor()
        ' Only the Base64 decoding is guarded. Invalid text shows frmMensajesVersiones with
        ' parametro1Formulario 7, closes the main form and returns "". A failure inside
        ' TransformFinalBlock below is not caught here and reaches the caller.
        Try
            Dim buff() As Byte = Convert.FromBase64String(texto)
            textoDesencriptado = buff
        Catch ex As Exception
            parametro1Formulario = 7
            frmMensajesVersiones.ShowDialog()

            frmMensajesVersiones.Dispose()
            Me.Close()
            Return ""

        End Try

        ' The decrypted bytes are read as ASCII, matching the encoding Encriptar uses for its
        ' input.
        Return System.Text.Encoding.ASCII.GetString(encrypt.TransformFinalBlock(textoDesencriptado, 0, textoDesencriptado.Length))
    End Function

    Public Function Encriptar(ByVal texto As String) As String
        Dim textoEncriptadoBytes() As Byte
        If Trim(texto) = "" Then Return ""
        'establecemos la clave secreta
        Me.des.Key = Me.hashmd5.ComputeHash((New System.Text.UnicodeEncoding).GetBytes(myKey))
        'establecemos el modo de cifrado
        Me.des.Mode = CipherMode.ECB
        Dim encrypt As System.Security.Cryptography.ICryptoTransform = des.CreateEncryptor()

        ' ASCII encoding turns any non-ASCII character into "?", so such characters do not come
        ' back unchanged from Desencriptar.
        Dim buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(texto)
        'devolvemos el texto cifrado pasado a base64
        Encriptar = Convert.ToBase64String(encrypt.TransformFinalBlock(buffer, 0, buffer.Length))
        ' The function name doubles as the result variable, so this returns the Base64 ciphertext.
        Return Encriptar
    End Function

    Private Shared Function GetMacAddress() As String
        ' Returns the MacAddress of the first IP-enabled adapter that reports one, in WMI's
        ' format. It returns "" when no adapter has a value.
        Dim Query As String = "SELECT * FROM Win32_NetworkAdapterConfiguration where IPEnabled = true"
        For Each mo As ManagementObject In New ManagementObjectSearcher(Query).Get()
            Dim data As String = CStr(mo("MacAddress"))
            If data IsNot Nothing Then
                Return data
            End If
        Next
        Return ""
    End Function

    Public Function GetHDSerial() As String
        Dim total As String = String.Empty
        Dim i As Integer = 0
        Dim unid As String
        Dim resultado As String

        ' For each disk, SerialNumber is read as hex pairs turned into characters, and then each
        ' pair of characters is swapped. For example, "3132" decodes to "12" and becomes "21". An
        ' odd trailing character is dropped in each loop.
        Dim Query As New SelectQuery("Win32_DiskDrive")
        Dim search As New ManagementObjectSearcher(CType(Query, ObjectQuery))

        Try
            For Each hd As ManagementObject In search.Get()
                unid = CStr(hd("SerialNumber"))

                Dim v As String = ""
                Dim x As Integer

                For x = 1 To unid.Length - 1 Step 2
                    v = v & Chr(Val("&H" & Mid(unid, x, 2)))
                Next

                unid = String.Empty

                For x = 1 To v.Length - 1 Step 2
                    unid = unid & Mid(v, x + 1, 1) & Mid(v, x, 1)
                Next

                v = unid

                ' A swapped value shorter than 8 characters becomes "00000000", and spaces are
                ' then removed.
                If Len(unid) < 8 Then v = "00000000"
                v = Replace(v, " ", "")

                ' Only disks whose MediaType contains "Fixed" (case-insensitive) are used. total
                ' ends as the last such disk's value, and the computer name is appended after the
                ' loop. A disk with no SerialNumber or MediaType throws and drops into the catch.
                If InStr(hd("MediaType").ToString, "Fixed", CompareMethod.Text) > 0 Then
                    total = total & "Drive " & i.ToString & " SN: " & v & vbNewLine
                    total = v
                    i += 1
                End If
            Next

            resultado = total & My.Computer.Name
        Catch ex As Exception
            Try
                total = GetMacAddress()
                If total = "" Then
                    total = GetVolumeSerial("C") & My.Computer.Name
                End If
                resultado = total
            Catch ex2 As Exception
                total = GetVolumeSerial("C") & My.Computer.Name
                resultado = total
            End Try
        End Try
        Return resultado
    End Function

    Private Function GetVolumeSerial(ByVal DriveLetter As String) As String

        Dim lista As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim coleccion As PropertyDataCollection
        Dim propiedad As PropertyData
        Dim PropiedadesEnumerador As PropertyDataCollection.PropertyDataEnumerator

        ' Only a single uppercase letter passes. Lowercase letters are not found in lista, and
        ' multi-letter substrings such as "AB" fail the length check. For a letter that passes,
        ' the function walks the properties of that drive's Win32_LogicalDisk object.
        If Not lista.IndexOf(DriveLetter) = -1 Then
            If DriveLetter.Length = 1 Then
                Dim disk As ManagementObject = New ManagementObject("Win32_LogicalDisk.DeviceID=""" & DriveLetter & ":""")

                coleccion = disk.Properties
                PropiedadesEnumerador = coleccion.GetEnumerator()
                While PropiedadesEnumerador.MoveNext()
                    propiedad = PropiedadesEnumerador.Current
                    If propiedad.Name = "VolumeSerialNumber" Then
                    End If
                End While
            End If
        End If
        Return Nothing
    End Function

End Class
