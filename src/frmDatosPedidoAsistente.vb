Imports System.Resources
''' <summary>
''' Datos del pedido del asistente: envío, zona, forma de pago y tela. Deja lo que lee
''' frmResumenPedidoAsistente (datosEnvio*, datosZona, datosFormaPago, lineaPedidoAsistente,
''' numeroLineasPedidoAsistente y precioTotalPedido) y devuelve en parametro2Formulario lo que hace
''' el bucle del asistente (frmPrincipal.Arranque.vb): 1 Siguiente (al resumen), 2 Anterior (vuelve a la
''' simulación, el caso "ocultar datos" del bucle) y 4 al cerrar la ventana (el bucle termina el
''' asistente). El 3 (volver a mostrar este formulario) no lo devuelve ningún control.
''' </summary>
Public Class frmDatosPedidoAsistente

    ' Madejas de todo el pedido, suma de las líneas.
    Private totalMadejas As Integer

    Private Sub frmDatosPedidoAsistente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Los botones solo ocultan el formulario; cerrar la ventana es salir del asistente.
        If e.CloseReason = CloseReason.UserClosing And Me.Visible Then
            parametro2Formulario = 4
            seguirConAsistente = False
        End If
    End Sub

    Private Sub frmDatosPedidoAsistente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rm As ResourceManager
        Dim imagen1 As Bitmap
        rm = New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        imagen1 = DirectCast(rm.GetObject(imagenLogotipo), Bitmap)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = imagen1.Width
        pbLogoVentanas.Height = imagen1.Height
        pbLogoVentanas.Image = imagen1
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width
        Me.BackgroundImage = DirectCast(rm.GetObject("fondocuadricula2"), Image)
        Me.Icon = DirectCast(rm.GetObject(logotipoVentanas), Icon)

        Me.Text = frm36Etiquetas(43)
        Label10.Text = frm36BISEtiquetas(0)
        Label1.Text = frm36Etiquetas(2)
        Label2.Text = frm36Etiquetas(3)
        Label3.Text = frm36Etiquetas(4)
        Label4.Text = frm36Etiquetas(5)
        Label5.Text = frm36Etiquetas(6)
        Label6.Text = frm36Etiquetas(7)
        Label7.Text = frm36Etiquetas(8)
        Label8.Text = frm36Etiquetas(9)
        Label9.Text = frm36Etiquetas(10)
        Label11.Text = frm36Etiquetas(19)
        Label12.Text = frm36Etiquetas(14)
        CheckBox1.Text = frm36Etiquetas(29)
        Label13.Text = frm36Etiquetas(25)
        Button1.Text = frm36Etiquetas(27)
        Button2.Text = frm36Etiquetas(26)

        ' Zonas: 0 España, 1 Unión Europea, 2 resto del mundo.
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add(frm36Etiquetas(20))
        ComboBox1.Items.Add(frm36Etiquetas(21))
        ComboBox1.Items.Add(frm36Etiquetas(22))
        ' Formas de pago en el orden de datosFormaPago: 0 PayPal, 1 giro postal,
        ' 2 contrarreembolso, 3 transferencia bancaria.
        ComboBox2.Items.Clear()
        ComboBox2.Items.Add(frm36Etiquetas(15))
        ComboBox2.Items.Add(frm36Etiquetas(16))
        ComboBox2.Items.Add(frm36Etiquetas(17))
        ComboBox2.Items.Add(frm36Etiquetas(18))

        totalMadejas = crearLineasPedido()

        ' Lo que ya se escribió, si se vuelve a este paso.
        TextBox1.Text = datosEnvioNombre
        TextBox2.Text = datosEnvioApellidos
        TextBox3.Text = datosEnvioTelefono
        TextBox4.Text = datosEnvioEMail
        TextBox5.Text = datosEnvioDireccion
        TextBox6.Text = datosEnvioCodigoPostal
        TextBox7.Text = datosEnvioPoblacion
        TextBox8.Text = datosEnvioProvincia
        TextBox9.Text = datosEnvioPais
        ComboBox1.SelectedIndex = datosZona
        ComboBox2.SelectedIndex = Val(datosFormaPago)
        CheckBox1.Checked = datosIncluirTela
        mostrarPrecio()

        Dim ancho As Integer
        Dim desplazar As Integer
        ancho = Button1.Width
        If Button2.Width > ancho Then
            ancho = Button2.Width
        End If
        Button1.Width = ancho
        Button2.Width = ancho
        desplazar = CInt((Me.Width - Button1.Width - Button2.Width) / 3)
        Button1.Left = desplazar
        Button2.Left = Button1.Width + 2 * desplazar
        Button2.Top = Me.Height - 2 * Button2.Height - 20
        Button1.Top = Button2.Top
    End Sub

    ''' <summary>
    ''' Llena lineaPedidoAsistente con una línea por color del gráfico (coloresImagenCargada(i).esta
    ''' = 1) y sus madejas por la regla de frmPrincipal.calcularMadejas; las posiciones sin usar
    ''' quedan con -1 madejas. Deja en numeroLineasPedidoAsistente las líneas y devuelve el total de
    ''' madejas.
    ''' </summary>
    Friend Shared Function crearLineasPedido() As Integer
        Dim i As Integer
        Dim n As Integer
        Dim madejas As Integer
        Dim total As Integer = 0
        For i = 0 To 200
            lineaPedidoAsistente(i).numeroDeLinea = -1
            lineaPedidoAsistente(i).indiceColor = -1
            lineaPedidoAsistente(i).numeroMadejasPedidas = -1
            lineaPedidoAsistente(i).precioColor = -1
        Next
        n = 0
        For i = 0 To NUMERO_COLORES - 1
            If coloresImagenCargada(i).esta = 1 Then
                madejas = frmCrearPedido.madejasColor(coloresImagenCargada(i).numerodepuntos)
                lineaPedidoAsistente(n).numeroDeLinea = n
                lineaPedidoAsistente(n).indiceColor = coloresImagenCargada(i).colorCargado.indiceColor
                lineaPedidoAsistente(n).codigoDMC = coloresImagenCargada(i).colorCargado.codigoDMC
                lineaPedidoAsistente(n).codigoPANDA = coloresImagenCargada(i).colorCargado.codigoPANDA
                lineaPedidoAsistente(n).R = coloresImagenCargada(i).colorCargado.R
                lineaPedidoAsistente(n).G = coloresImagenCargada(i).colorCargado.G
                lineaPedidoAsistente(n).B = coloresImagenCargada(i).colorCargado.B
                lineaPedidoAsistente(n).numeroMadejasPedidas = madejas
                lineaPedidoAsistente(n).precioColor = precioMadeja * madejas
                total = total + madejas
                n = n + 1
            End If
        Next
        numeroLineasPedidoAsistente = n
        Return total
    End Function

    ''' <summary>
    ''' Precio del pedido con el envío incluido: costeInicial, más precioMadeja por madeja, más los
    ''' gastos de envío de la zona (España: gastosEnvioGeneralSpain, o gastosEnvioCRSpain si se paga
    ''' contra reembolso, formaPago "2"; Unión Europea: precioGastosEnvioUE1; resto del mundo:
    ''' gastosEnvioRESTOMUNDO), más precioTela si se incluye la tela.
    ''' Ejemplo con los valores de Form1_Load: 10 madejas a España por PayPal, 8 + 7 + 5 = 20.
    ''' </summary>
    Friend Shared Function calcularPrecioPedido(ByVal madejas As Integer, ByVal zona As Integer, ByVal formaPago As String, ByVal conTela As Boolean) As Decimal
        Dim gastosEnvio As Decimal
        Select Case zona
            Case 0
                If formaPago = "2" Then
                    gastosEnvio = CDec(gastosEnvioCRSpain)
                Else
                    gastosEnvio = CDec(gastosEnvioGeneralSpain)
                End If
            Case 1
                gastosEnvio = precioGastosEnvioUE1
            Case Else
                gastosEnvio = CDec(gastosEnvioRESTOMUNDO)
        End Select
        calcularPrecioPedido = costeInicial + madejas * precioMadeja + gastosEnvio
        If conTela Then
            calcularPrecioPedido = calcularPrecioPedido + precioTela
        End If
    End Function

    Private Sub mostrarPrecio()
        Label14.Text = calcularPrecioPedido(totalMadejas, ComboBox1.SelectedIndex, CStr(ComboBox2.SelectedIndex), CheckBox1.Checked) & " €"
    End Sub

    Private Sub cambiarPrecio(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged, ComboBox2.SelectedIndexChanged, CheckBox1.CheckedChanged
        mostrarPrecio()
    End Sub

    ' Guarda lo escrito en los datos que lee el resumen del pedido.
    Private Sub guardarDatos()
        datosEnvioNombre = TextBox1.Text
        datosEnvioApellidos = TextBox2.Text
        datosEnvioTelefono = TextBox3.Text
        datosEnvioEMail = TextBox4.Text
        datosEnvioDireccion = TextBox5.Text
        datosEnvioCodigoPostal = TextBox6.Text
        datosEnvioPoblacion = TextBox7.Text
        datosEnvioProvincia = TextBox8.Text
        datosEnvioPais = TextBox9.Text
        datosZona = ComboBox1.SelectedIndex
        datosFormaPago = CStr(ComboBox2.SelectedIndex)
        datosIncluirTela = CheckBox1.Checked
        precioTotalPedido = calcularPrecioPedido(totalMadejas, datosZona, datosFormaPago, datosIncluirTela)
    End Sub

    ' Anterior: vuelve a la simulación (el bucle descarga este formulario); lo escrito se guarda.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        guardarDatos()
        parametro2Formulario = 2
        Me.Hide()
    End Sub

    ' Siguiente: al resumen del pedido.
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        guardarDatos()
        parametro2Formulario = 1
        Me.Hide()
    End Sub
End Class
