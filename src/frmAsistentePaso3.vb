Imports System.Resources
''' <summary>
''' Último paso del asistente, cuando el pedido y su copia al cliente se han enviado: da las
''' gracias, muestra el importe (precioTotalPedido) y, si se paga por transferencia bancaria
''' (datosFormaPago "3"), la cuenta de la tienda (numeroCuenta, iban, swiftCode de Form1_Load).
''' Al cerrarlo el bucle del asistente (frmPrincipal.Arranque.vb) termina el programa.
''' </summary>
Public Class frmAsistentePaso3

    Private Sub frmAsistentePaso3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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

        Me.Text = frm2Etiquetas(13)
        Label10.Text = frm2Etiquetas(14)
        Label1.Text = frm2Etiquetas(15) & " " & frm2Etiquetas(22)
        Label2.Text = frm2Etiquetas(25) & " " & precioTotalPedido & " €"
        Label3.Text = frm2Etiquetas(16)
        Label4.Text = frm2Etiquetas(17) & " " & numeroCuenta
        Label5.Text = frm2Etiquetas(18) & " " & iban
        Label6.Text = frm2Etiquetas(19) & " " & swiftCode
        Label7.Text = frm2Etiquetas(20)
        Button1.Text = frm2Etiquetas(23)

        ' La cuenta solo hace falta para pagar por transferencia.
        Label3.Visible = (datosFormaPago = "3")
        Label4.Visible = Label3.Visible
        Label5.Visible = Label3.Visible
        Label6.Visible = Label3.Visible
        Label7.Visible = Label3.Visible

        Button1.Left = CInt((Me.Width - Button1.Width) / 2)
        Button1.Top = Me.Height - 2 * Button1.Height - 20
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Hide()
    End Sub
End Class
