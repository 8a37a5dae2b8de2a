' Sustituto de los servidores de correo por los que envía el programa (smtp.gmail.com:587 y
' smtp.ono.com:25, los dos con STARTTLS y usuario), que no se pueden usar aquí. Escucha en
' 127.0.0.1 en los puertos indicados, habla el SMTP que usa System.Net.Mail.SmtpClient (EHLO/HELO,
' STARTTLS, AUTH LOGIN/PLAIN, MAIL, RCPT, DATA, RSET, NOOP, QUIT), acepta cualquier usuario y
' contraseña (solo tras STARTTLS) y guarda cada mensaje tal como llega (con sus adjuntos MIME) en
' un archivo .eml.
' Uso: servidorsmtp certificado.pfx carpeta puerto [puerto ...]

Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Module ServidorSmtp

    Const nombreServidor As String = "servidorsmtp"
    Dim certificado As X509Certificate2
    Dim carpetaCorreo As String
    Dim contadorMensajes As Integer
    ReadOnly latin1 As Encoding = Encoding.GetEncoding(28591)

    Function Main(args() As String) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("uso: servidorsmtp certificado.pfx carpeta puerto [puerto ...]")
            Return 2
        End If
        certificado = New X509Certificate2(args(0), "")
        carpetaCorreo = args(1)
        Directory.CreateDirectory(carpetaCorreo)
        For i As Integer = 2 To args.Length - 1
            Dim escucha As New TcpListener(IPAddress.Loopback, CInt(args(i)))
            escucha.Start()
            Console.WriteLine("escuchando en 127.0.0.1:" & args(i))
            Dim hilo As New Thread(Sub() Aceptar(escucha))
            hilo.Start()
        Next
        Return 0
    End Function

    Sub Aceptar(escucha As TcpListener)
        Do
            Dim cliente As TcpClient = escucha.AcceptTcpClient()
            Dim hilo As New Thread(Sub() Atender(cliente))
            hilo.IsBackground = True
            hilo.Start()
        Loop
    End Sub

    ' Una sesión SMTP (RFC 5321), con STARTTLS (RFC 3207) y AUTH (RFC 4954).
    Sub Atender(cliente As TcpClient)
        Dim flujo As Stream = cliente.GetStream()
        Dim entrada As Stream = New BufferedStream(flujo)
        Dim cifrado As Boolean = False
        Dim remitente As String = Nothing
        Dim destinatarios As New List(Of String)
        Try
            Responder(flujo, "220 " & nombreServidor & " ESMTP sustituto")
            Do
                Dim bytes() As Byte = LeerLinea(entrada)
                If bytes Is Nothing Then Exit Do
                Dim linea As String = latin1.GetString(bytes)
                Dim espacio As Integer = linea.IndexOf(" "c)
                Dim orden As String = If(espacio < 0, linea, linea.Substring(0, espacio)).ToUpperInvariant()
                Dim resto As String = If(espacio < 0, "", linea.Substring(espacio + 1).Trim())
                Select Case orden
                    Case "EHLO"
                        remitente = Nothing
                        destinatarios.Clear()
                        Responder(flujo, "250-" & nombreServidor)
                        If Not cifrado Then Responder(flujo, "250-STARTTLS")
                        Responder(flujo, "250 AUTH LOGIN PLAIN")
                    Case "HELO"
                        remitente = Nothing
                        destinatarios.Clear()
                        Responder(flujo, "250 " & nombreServidor)
                    Case "STARTTLS"
                        If cifrado Then
                            Responder(flujo, "503 5.5.1 TLS ya activo")
                        Else
                            Responder(flujo, "220 2.0.0 Listo para TLS")
                            Dim ssl As New SslStream(flujo, False)
                            ssl.AuthenticateAsServer(certificado)
                            flujo = ssl
                            entrada = New BufferedStream(ssl)
                            cifrado = True
                            remitente = Nothing
                            destinatarios.Clear()
                        End If
                    Case "AUTH"
                        ' Cualquier usuario y contraseña valen: solo se leen las respuestas. Como en
                        ' los servidores de envío, la contraseña no se acepta sin STARTTLS (RFC 4954, 4).
                        If Not cifrado Then
                            Responder(flujo, "538 5.7.11 Se necesita STARTTLS antes de AUTH")
                            Continue Do
                        End If
                        ' RFC 4954 requires a 503 reply to a second AUTH after a successful one,
                        ' but this server authenticates again. The credentials, whether sent
                        ' inline or on the following lines, are read and then discarded unchecked.
                        Dim partes() As String = resto.Split(" "c)
                        Select Case partes(0).ToUpperInvariant()
                            Case "LOGIN"
                                If partes.Length < 2 Then
                                    Responder(flujo, "334 VXNlcm5hbWU6")
                                    LeerLinea(entrada)
                                End If
                                Responder(flujo, "334 UGFzc3dvcmQ6")
                                LeerLinea(entrada)
                                Responder(flujo, "235 2.7.0 Autenticado")
                            Case "PLAIN"
                                If partes.Length < 2 Then
                                    Responder(flujo, "334 ")
                                    LeerLinea(entrada)
                                End If
                                Responder(flujo, "235 2.7.0 Autenticado")
                            Case Else
                                Responder(flujo, "504 5.5.4 Mecanismo no admitido")
                        End Select
                    ' MAIL is accepted whether or not EHLO, STARTTLS or AUTH came first. Its
                    ' argument, including FROM: and any angle brackets, is kept as sent without
                    ' parsing, and RCPT is handled the same way.
                    Case "MAIL"
                        remitente = resto
                        destinatarios.Clear()
                        Responder(flujo, "250 2.1.0 Correcto")
                    Case "RCPT"
                        If remitente Is Nothing Then
                            Responder(flujo, "503 5.5.1 Falta MAIL")
                        Else
                            destinatarios.Add(resto)
                            Responder(flujo, "250 2.1.5 Correcto")
                        End If
                    Case "DATA"
                        If destinatarios.Count = 0 Then
                            Responder(flujo, "503 5.5.1 Falta RCPT")
                        Else
                            Responder(flujo, "354 Termine con <CRLF>.<CRLF>")
                            ' Unlike a receiving server under RFC 5321, this server adds no
                            ' Received or Return-Path trace header and relays nothing. The file
                            ' holds the client's DATA bytes with each leading dot removed and
                            ' every line ending in CRLF.
                            Dim mensaje As New MemoryStream()
                            Do
                                Dim l() As Byte = LeerLinea(entrada)
                                If l Is Nothing Then Return
                                If l.Length = 1 AndAlso l(0) = AscW("."c) Then Exit Do
                                ' Se quita el punto que el cliente duplica al principio de línea.
                                Dim desde As Integer = If(l.Length > 0 AndAlso l(0) = AscW("."c), 1, 0)
                                mensaje.Write(l, desde, l.Length - desde)
                                mensaje.WriteByte(13)
                                mensaje.WriteByte(10)
                            Loop
                            Dim ruta As String = Path.Combine(carpetaCorreo, Date.Now.ToString("yyyyMMdd-HHmmss") & "-" &
                                                              Interlocked.Increment(contadorMensajes).ToString("0000") & ".eml")
                            File.WriteAllBytes(ruta, mensaje.ToArray())
                            Console.WriteLine("guardado " & ruta & " de " & remitente & " para " & String.Join(", ", destinatarios))
                            remitente = Nothing
                            destinatarios.Clear()
                            Responder(flujo, "250 2.0.0 Mensaje guardado")
                        End If
                    Case "RSET"
                        remitente = Nothing
                        destinatarios.Clear()
                        Responder(flujo, "250 2.0.0 Correcto")
                    Case "NOOP"
                        Responder(flujo, "250 2.0.0 Correcto")
                    Case "QUIT"
                        Responder(flujo, "221 2.0.0 Hasta luego")
                        Exit Do
                    Case Else
                        Responder(flujo, "502 5.5.2 Orden no reconocida")
                End Select
            Loop
        Catch ex As Exception
            Console.Error.WriteLine("sesión interrumpida: " & ex.Message)
        Finally
            cliente.Close()
        End Try
    End Sub

    Sub Responder(flujo As Stream, texto As String)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(texto & vbCrLf)
        flujo.Write(bytes, 0, bytes.Length)
        flujo.Flush()
    End Sub

    ' Una línea sin el CRLF final, en bytes; Nothing si el cliente cierra.
    Function LeerLinea(entrada As Stream) As Byte()
        ' Lines of any length are read, with no 1000-octet limit as in RFC 5321, and a bare LF
        ' also ends a line.
        Dim linea As New MemoryStream()
        Do
            Dim b As Integer = entrada.ReadByte()
            If b < 0 Then Return Nothing
            If b = 10 Then Exit Do
            linea.WriteByte(CByte(b))
        Loop
        If linea.Length > 0 AndAlso linea.GetBuffer()(CInt(linea.Length) - 1) = 13 Then linea.SetLength(linea.Length - 1)
        Return linea.ToArray()
    End Function

End Module
