' Shows the wizard's order summary (fabric size in centimetres, colour count and total price) and
' lets the user go back, quit or send the order. Sending works out the print tile counts, has the
' main form render the chart, and builds a plain-text body from the shared order data and the
' frm11Etiquetas labels. It attaches the chart PDF from carpetaTrabajo, sends the order over SMTP,
' then sends a copy of the same text to the customer's address. The result goes back to the caller
' through the shared parametro3Formulario, and the form hides rather than closes.
' parametro1Formulario picks the message frmMensajesGenericos shows and carries the user's answer
' back.
Imports System.Net
Imports System.Net.Mail
Public Class frmResumenPedidoAsistente

    Private g As Graphics 'variable de toda la clase
    ''' <summary>
    ''' Declared with upper bound 10, so it holds 11 slots, indices 0 to 10.
    ''' </summary>
    Dim miniImagenes(10) As PictureBox 'vector ampliable
    Dim Bauxiliar As Bitmap 'bitmap de gráfico
    Dim Gauxiliar As Graphics 'variable grafica para el bitmap
    Dim paginapulsada As Integer 'marca el número de página en que se ha pulsado el ratón
    Dim posicionPunteroX As Integer 'posición X del ratón
    Dim posicionPunteroY As Integer 'posición Y del ratón
    Dim tamanoXminiatura, tamanoYminiatura As Integer 'tamaño miniaturas
    ''' <summary>
    ''' PrepararImpresion resets this to 3 before each send.
    ''' </summary>
    Dim contadorPaginas As Integer 'contador de páginas a saber dónde está colocado el punto para grabarlo de 6 en 6 puntos
    Dim paginainiciograficos As Integer 'lugar por donde empiezan los gráficos de los colores
    Dim sumatotalpuntos As Integer 'variable auxiliar para situar el texto del resumen
    Dim totalpaginasinformacioncolores As Integer 'indica el total de páginas en que aparece la información de los colores en el modo general
    Dim paginaActual As Integer 'página actual que aparece en pantalla
    Dim cuadrante As Integer 'identifica el número de cuadrante que se está visualizando
    Dim totalcuadrantes As Integer 'total cuadrantes que salen para un número de colores
    Dim fuenteDefecto, lengua As String
    Private tamanoDefecto As Integer

    Private WithEvents docToPrint As New Printing.PrintDocument

    Private Property numeroLineas As Integer
    Private Property seguir As Integer

    ''' <summary>
    ''' Back button. Value 1 tells the caller to return to the previous wizard step. The form is
    ''' hidden, not closed, so the instance survives and FormClosing does not clear
    ''' seguirConAsistente.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        parametro3Formulario = 1
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Send button. The steps run in a fixed order: compute tile counts, render the chart, build
    ''' the body, attach the PDF, confirm with the user, send the order, then send the customer
    ''' copy. Each failure reports through frmMensajesGenericos and stops the steps that follow it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim comprobarDatos As Boolean
        Dim cadenaError As String
        Dim cadenaCuerpoCorreo As String
        Dim cadenaDescripcion As String

        ' A new MailMessage on each click means recipients and attachments from an earlier attempt
        ' are not carried over. UTF-8 keeps accented label text intact in the subject and body.
        correoAsistente = New MailMessage
        correoAsistente.BodyEncoding = System.Text.Encoding.UTF8
        correoAsistente.SubjectEncoding = System.Text.Encoding.UTF8

        comprobarDatos = False
        cadenaError = ""

        If cadenaError = "" Then

            comprobarDatos = True

            parametro1Formulario = 2
            ' PrepararImpresion sets the shared tile counts for the current chart size before
            ' frmPrincipal.ImprimirEnImagen runs.
            PrepararImpresion()

            Try

                frmPrincipal.ImprimirEnImagen()

            Catch ex As Exception

                ' A failure while drawing the chart shows the send-failure message and sends
                ' nothing: the mail would carry an earlier chart PDF, or none.
                parametro1Formulario = 4

                Dim outText As Integer = 0
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here. The next use of the default instance then starts from a new form.
                frmMensajesGenericos.ShowDialog()
                frmMensajesGenericos.Dispose()
                Exit Sub

            End Try

            If comprobarDatos = True Then

                'componer el texto del cuerpo del mensaje
                correoAsistente.Body = ""
                ' The body is built one labelled line at a time. Each value comes from the shared
                ' datosEnvio fields, with its caption taken from frm11Etiquetas by index.
                cadenaCuerpoCorreo = frm11Etiquetas(29) & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = "---------------------------------------" & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(30) & datosEnvioNombre & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(31) & datosEnvioApellidos & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(32) & datosEnvioTelefono & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(33) & datosEnvioEMail & vbNewLine & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo


                cadenaCuerpoCorreo = frm11Etiquetas(34) & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = "---------------------------------" & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(35) & datosEnvioDireccion & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(36) & datosEnvioCodigoPostal & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(37) & datosEnvioPoblacion & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(38) & datosEnvioProvincia & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                If datosZona = 0 Then
                    ' datosZona 0 picks label 96 and any other value picks label 97. The chosen
                    ' text is then wrapped after label 39, so this body line ends with two line
                    ' breaks.
                    cadenaCuerpoCorreo = frm11Etiquetas(96) & vbNewLine 'pareceria que no fuera necesario pero luego en el cuerpo de mensaje hay un error si es cadena vacia
                Else
                    cadenaCuerpoCorreo = frm11Etiquetas(97) & vbNewLine
                End If
                cadenaCuerpoCorreo = frm11Etiquetas(39) & cadenaCuerpoCorreo & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                'componer la información del posible envio postal y de la relacion de madejas
                medidaXcms = CInt(Int(numero_cuadrosX / numeroPuntosPorCentimetro))
                ' Int truncates before CInt, so 255 stitches at 10 per centimetre gives 25 here,
                ' while the on-screen Label6 rounds the same 25.5 to 26.
                medidaYcms = CInt(Int(numero_cuadrosY / numeroPuntosPorCentimetro))
                cadenaCuerpoCorreo = "-------------------" & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo
                ' Only "spanish" gets the Spanish caption; every other language value, including
                ' "ingles", gets the French one. cadenaCuerpoCorreo still holds the dashed
                ' separator just appended, so the size text follows it and the body shows that
                ' separator twice.
                If IDIOMA_APLICACION = "spanish" Then
                    cadenaCuerpoCorreo = cadenaCuerpoCorreo & "Dimensiones de la tela (en cms.) : " & CType(medidaXcms, String) & "x" & CType(medidaYcms, String) & " (" & frm11Etiquetas(98) & ")"
                Else
                    cadenaCuerpoCorreo = cadenaCuerpoCorreo & "Taille de la broderie (en cms.) : " & CType(medidaXcms, String) & "x" & CType(medidaYcms, String) & " (" & frm11Etiquetas(98) & ")"
                End If
                cadenaCuerpoCorreo = cadenaCuerpoCorreo & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                ' Only values 0 to 3 are mapped. Any other value leaves cadenaDescripcion as
                ' Nothing, which concatenates as empty, so the line shows just the label 81
                ' caption and ": ".
                Select Case datosFormaPago
                    Case 0
                        cadenaDescripcion = frm11Etiquetas(77) ' "PAYPAL"
                    Case 1
                        cadenaDescripcion = frm11Etiquetas(78) ' "GIRO POSTAL"
                    Case 2
                        cadenaDescripcion = frm11Etiquetas(79) ' "CONTRAREEMBOLSO"
                    Case 3
                        cadenaDescripcion = frm11Etiquetas(80) ' "TRANSFERENCIA BANCARIA"
                End Select
                cadenaCuerpoCorreo = frm11Etiquetas(81) & ": " & cadenaDescripcion & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = "-----------------------------------------" & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(82) & ": " & precioTotalPedido & " €" & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = "-----------------------------------------" & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaCuerpoCorreo = frm11Etiquetas(83) & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                ' Scans lineaPedidoAsistente from index 0, skipping slots whose
                ' numeroMadejasPedidas is -1. It stops once numeroLineasPedidoAsistente lines have
                ' been written or after index 200. For example, slots [A,2], [-1], [B,3] with a
                ' count of 2 read indexes 0 to 2 and write "A,2" and "B,3". The array must reach
                ' index 200 unless the count is met earlier.
                Dim numeroItems As Integer = 0
                Dim contadorBucle As Integer = 0
                Do While numeroItems < numeroLineasPedidoAsistente And contadorBucle <= 200
                    If Not lineaPedidoAsistente(contadorBucle).numeroMadejasPedidas = -1 Then
                        cadenaCuerpoCorreo = lineaPedidoAsistente(contadorBucle).codigoDMC & "," & CType(lineaPedidoAsistente(contadorBucle).numeroMadejasPedidas, String) & vbNewLine
                        correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo
                        numeroItems += 1
                    End If
                    contadorBucle += 1
                Loop

                cadenaCuerpoCorreo = "-----------------------------------------" & vbNewLine
                correoAsistente.Body = correoAsistente.Body & cadenaCuerpoCorreo

                cadenaError = correoAsistente.Body

                'anexar el archivo al correo
                Dim sPath As String = carpetaTrabajo & "\graficodepedido.pdf"

                ' The Attachment constructor opens the PDF in carpetaTrabajo, so the file must
                ' exist by this point.
                Dim da As New System.Net.Mail.Attachment(sPath)
                correoAsistente.Attachments.Add(da)

                ' Send the message.
                Dim client As New SmtpClient

                ' 1 means every step so far has succeeded; 0 means a failure has already been
                ' shown to the user. Each later step runs only while this is 1.
                Dim resultado As Integer


                parametro1Formulario = 2
                ' Message 2 asks for confirmation, and the dialog writes the answer back into
                ' parametro1Formulario. 0 means go ahead and anything else is treated as cancel.
                frmMensajesGenericos.ShowDialog()

                'comprobar el resultado
                If parametro1Formulario = 0 Then

                    'cerrar la ventana de mensajes
                    frmMensajesGenericos.Close()
                    frmMensajesGenericos.Dispose()

                    ' SmtpClient.Send blocks the UI thread. The waiting window is therefore shown
                    ' and refreshed, and the wait cursor set, before the send starts, so they are
                    ' painted while it runs.
                    Me.Hide()
                    frmAsistenteEsperarEnvioCorreo.Show()
                    Me.Cursor = Cursors.WaitCursor
                    Call frmAsistenteEsperarEnvioCorreo.Refresh()

                    ' The value stays 2 if either send fails. Only full success replaces it, with
                    ' 4.
                    parametro3Formulario = 2 'si todo va bien se cierra la ventana

                    ' "frances_cliente" uses its own server and addresses on port 25 with SSL.
                    ' Every other language uses Gmail's SMTP on port 587 with EnableSsl, which
                    ' upgrades the connection through STARTTLS.
                    If IDIOMA_APLICACION = "frances_cliente" Then
                        correoAsistente.From = New MailAddress("pedidos@tienda-francia.example")
                        correoAsistente.Subject = "Pedido de " & datosEnvioNombre & " " & datosEnvioApellidos & " (ASISTENTE)"
                        correoAsistente.To.Add("pedidos@tienda-francia.example")
                        correoAsistente.CC.Add("responsable@correo.example")
                        client.Host = "mail.tienda-francia.example"
                        client.Port = 25
                        client.EnableSsl = True
                        client.Credentials = New NetworkCredential("pedidos@tienda-francia.example", "<PASSWORD>")
                    Else
                        correoAsistente.From = New MailAddress("programa@tienda.example")
                        correoAsistente.Subject = "Pedido de " & datosEnvioNombre & " " & datosEnvioApellidos & " (ASISTENTE)"
                        correoAsistente.To.Add("responsable@correo.example")
                        correoAsistente.CC.Add("copia@correo.example")
                        correoAsistente.Priority = MailPriority.Normal
                        client.Host = "smtp.gmail.com"
                        client.Port = 587
                        client.EnableSsl = True
                        client.Credentials = New NetworkCredential("envios@tienda.example", "<PASSWORD>")
                    End If
                    Try
                        ' resultado is set to 1 before Send so that an exception in the Catch
                        ' block can turn it to 0.
                        resultado = 1
                        client.Send(correoAsistente)
                        client.Dispose()
                    Catch ex As Exception
                        ' On failure the waiting window goes away and message 4 is shown. The
                        ' summary form stays hidden, and no customer copy is attempted.
                        frmAsistenteEsperarEnvioCorreo.Dispose()
                        parametro1Formulario = 4
                        Call frmMensajesGenericos.ShowDialog()
                        frmMensajesGenericos.Close()
                        frmMensajesGenericos.Dispose()
                        resultado = 0
                    End Try

                    ' The second message is a copy for the customer. It is sent through a fresh
                    ' client with the same server choice as the order mail.
                    If resultado = 1 Then
                        Dim client2 As New SmtpClient
                        correo = New MailMessage

                        If IDIOMA_APLICACION = "frances_cliente" Then
                            client2.Host = "mail.tienda-francia.example"
                            client2.Port = 25
                            client2.EnableSsl = True
                            correo.From = New MailAddress("pedidos@tienda-francia.example")
                            client2.Credentials = New NetworkCredential("pedidos@tienda-francia.example", "<PASSWORD>")
                        Else
                            client2.Host = "smtp.gmail.com"
                            client2.Port = 587
                            client2.EnableSsl = True
                            client2.Credentials = New NetworkCredential("envios@tienda.example", "<PASSWORD>")
                            correo.From = New MailAddress("programa@tienda.example")
                        End If
                        correo.Subject = "Pedido de " & datosEnvioNombre & " " & datosEnvioApellidos

                        If IDIOMA_APLICACION = "frances_cliente" Then
                            correo.Subject = frm11Etiquetas(84) & datosEnvioNombre & " " & datosEnvioApellidos & " a LA MERCERIE"
                        Else
                            correo.Subject = frm11Etiquetas(84) & datosEnvioNombre & " " & datosEnvioApellidos & " a LA MERCERIA"
                        End If
                        ' The copy's body is a separator, the label 85 caption and another
                        ' separator, followed by the complete order body built above.
                        cadenaError = vbNewLine & "----------------------------------------------------------------------------------" & vbNewLine
                        cadenaError = cadenaError & frm11Etiquetas(85) & vbNewLine & "----------------------------------------------------------------------------------" & vbNewLine
                        cadenaError = cadenaError & correoAsistente.Body & vbNewLine
                        correo.Body = cadenaError
                        Try
                            resultado = 1
                            ' MailAddressCollection.Add parses the address and throws if it
                            ' cannot. That case shows message 3 and skips sending the copy; the
                            ' order mail has already gone.
                            correo.To.Add(datosEnvioEMail)
                        Catch ex As Exception
                            resultado = 0
                            frmAsistenteEsperarEnvioCorreo.Dispose()
                            parametro1Formulario = 3
                            Call frmMensajesGenericos.ShowDialog()
                            'y cerrar la ventana de mensajes
                            frmMensajesGenericos.Close()
                            frmMensajesGenericos.Dispose()

                        End Try
                        If resultado = 1 Then
                            Try
                                client2.Send(correo)
                                client2.Dispose()
                            Catch ex2 As Exception
                                resultado = 0
                                frmAsistenteEsperarEnvioCorreo.Dispose()
                                parametro1Formulario = 4
                                Call frmMensajesGenericos.ShowDialog()
                                frmMensajesGenericos.Close()
                                frmMensajesGenericos.Dispose()
                            End Try
                            ' Both messages were sent. Message 5 reports success and value 4 tells
                            ' the caller the order is complete.
                            If resultado = 1 Then
                                'todos los correos se han enviado correctamente
                                Me.Cursor = Cursors.Default
                                'cerrar la ventana de espera
                                frmAsistenteEsperarEnvioCorreo.Dispose()
                                parametro1Formulario = 5
                                frmMensajesGenericos.ShowDialog()
                                'y cerrar la ventana de mensajes
                                frmMensajesGenericos.Close()
                                frmMensajesGenericos.Dispose()
                                parametro3Formulario = 4
                                Me.Hide()
                            End If
                        End If
                    End If
                Else
                    'se ha pulsado cancelar en la ventana de mensajes
                    frmMensajesGenericos.Close()
                    ' Cancelling the confirmation sends nothing and returns value 1, the same as
                    ' the back button, although the chart has already been rendered.
                    frmMensajesGenericos.Dispose()
                    parametro3Formulario = 1
                    Me.Hide()
                End If 'final de las comprobaciones del envio
            End If
        Else
            ' Shows label 59 followed by the error text. The text is also left in
            ' parametro1FormularioCadena for other forms to read.
            Call MsgBox(frm11Etiquetas(59) & cadenaError, MsgBoxStyle.Exclamation, frm11Etiquetas(60))
            comprobarDatos = False
            parametro1Formulario = 2
            parametro1FormularioCadena = cadenaError
        End If

    End Sub

    Private Sub frmResumenPedidoAsistente_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Only closing from the title bar or with Alt+F4 stops the wizard. The buttons call Hide
        ' (under Mono Hide raises FormClosing too, with the form already hidden), so the caller
        ' decides from parametro3Formulario.
        If e.CloseReason = CloseReason.UserClosing And Me.Visible Then
            seguirConAsistente = False
        End If

    End Sub
    ''' <summary>
    ''' Centres the form, places the logo and decorative bars, and fills every caption and value
    ''' label from frm37Etiquetas and the shared order fields.
    ''' </summary>
    Private Sub frmResumenPedidoAsistente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Rm As System.Resources.ResourceManager
        Dim elparentesis As Integer
        Dim imagenlogo As Bitmap

        ' Resource names come from the shared strings imagenLogotipo and logotipoVentanas.
        ' GetObject returns Nothing for a missing name, and the logo's Width would then throw, so
        ' those resources must be present.
        Rm = New Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)

        ' The division gives a Double, which is converted to the Integer position. A 1024-pixel
        ' working area with a 600-pixel form puts Left at 212.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        'cargar el logo de la ventana
        imagenlogo = Rm.GetObject(imagenLogotipo)
        'posicion superior
        pbLogoVentanas.Top = 0
        'posicion izquierda
        pbLogoVentanas.Left = 0
        'tamaño
        pbLogoVentanas.Width = imagenlogo.Width
        ' The logo box sits at the top-left corner and takes the bitmap's own size.
        pbLogoVentanas.Height = imagenlogo.Height
        'cargar imagen
        pbLogoVentanas.Image = imagenlogo
        'línea posterior
        PictureBox1.Top = 0
        ' PictureBox1 spans the form's width at the top, and PictureBox2 is placed directly
        ' beneath it.
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        'línea inferior
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width
        'fondo de ventana pantalla

        Me.BackgroundImage = Rm.GetObject("fondocuadricula2")
        'icono de la ventana
        Me.Icon = Rm.GetObject(logotipoVentanas)
        'Titulo barra de la ventana
        Me.Text = frm37Etiquetas(0)
        Label3.Text = frm37Etiquetas(1)
        Label1.Text = frm37Etiquetas(2)
        Label2.Text = frm37Etiquetas(3)
        Label4.Text = frm37Etiquetas(4)
        Label5.Text = frm37Etiquetas(5)
        ' CInt rounds half to even, so 245 stitches at 10 per centimetre shows 24 and 255 shows
        ' 26.
        Label6.Text = CType(CInt(numero_cuadrosX / numeroPuntosPorCentimetro), String)
        Label7.Text = CType(CInt(numero_cuadrosY / numeroPuntosPorCentimetro), String)
        Label8.Text = CType(totalColoresImagenCargada, String)
        Label9.Text = CType(precioTotalPedido, String) & " €"
        Label11.Text = frm37Etiquetas(9)

        Button1.Text = frm37Etiquetas(7) 'anterior
        Button2.Text = frm37Etiquetas(6) 'siguiente
        Button3.Text = frm37Etiquetas(8) 'salir

        'colocacion de los botones
        elparentesis = (Me.Width - Button1.Width - Button2.Width - Button3.Width) / 4
        Button1.Left = elparentesis
        Button3.Left = (elparentesis * 2) + Button1.Width
        Button2.Left = (elparentesis * 3) + Button3.Width + Button1.Width
        ' Me.Height includes the title bar and borders. A 400-pixel form with 23-pixel buttons
        ' puts them at Top 334.
        Button1.Top = Me.Height - (2 * Button1.Height) - 20 'posicion top de los botones
        Button2.Top = Me.Height - (2 * Button2.Height) - 20 'posicion top de los botones
        Button3.Top = Me.Height - (2 * Button3.Height) - 20 'posicion top de los botones

        'texto comunicado sobre las tarifas de envio
        Select Case IDIOMA_APLICACION
            ' Languages not listed here leave Label10 as the designer set it.
            Case "frances_cliente"
                Label10.Visible = True
                Label10.Text = "(Les frais de port sont inclus)"
            Case "ingles"
                Label10.Visible = True
                Label10.Text = "(Shipping cost are included)"
            Case "spanish"
                Label10.Visible = True
                Label10.Text = "(Incluye los costes de envío)"
        End Select

    End Sub
    ''' <summary>
    ''' Exit button. Value 2 is the same value a failed send leaves, so the caller handles both the
    ''' same way.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        parametro3Formulario = 2
        Me.Hide()

    End Sub
    ''' <summary>
    ''' Splits the chart into print tiles of 40 by 60 stitches, rounding each count up. For 95 by
    ''' 130 stitches, Int(95/40) is 2 and the remainder 15 makes it 3, and Int(130/60) is 2 and the
    ''' remainder 10 makes it 3, so totalPics is 9.
    ''' </summary>
    Public Sub PrepararImpresion()

        contadorPaginas = 3 'la impresión comienza en la tercera página
        cuadrante = 1 'formulario de los cuadrantes
        paginaActual = 1

        'iniciar variables
        puntosdeimpresionX = 40
        puntosdeimpresionY = 60

        cuadrante = 1

        ' Int then a Mod check gives ceiling division without floating-point rounding of the final
        ' count. An exact multiple, such as 80 stitches, stays at 2.
        totalPicsAncho = Int(numero_cuadrosX / puntosdeimpresionX)
        If (numero_cuadrosX Mod puntosdeimpresionX <> 0) Then
            totalPicsAncho += 1
        End If

        totalPicsAlto = Int(numero_cuadrosY / puntosdeimpresionY)
        If (numero_cuadrosY Mod puntosdeimpresionY <> 0) Then
            totalPicsAlto += 1
        End If
        totalPics = totalPicsAncho * totalPicsAlto

    End Sub

End Class
