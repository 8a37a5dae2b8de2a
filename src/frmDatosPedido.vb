Imports System.IO
Imports System.Resources

''' <summary>
''' Datos de envío y facturación de los pedidos (Menu6Opcion3). Rellena los datosEnvio* de Module1
''' y, con la casilla marcada, los guarda en carpetaTrabajo\datos.txt.
''' </summary>
Public Class frmDatosPedido

    ''' <summary>
    ''' Shows and edits the shipping details kept in the shared datosEnvio* variables. On load, when
    ''' tengoDatosPedido is set, the nine fields are first re-read from datos.txt in carpetaTrabajo
    ''' through frmCrearPedido.cargarDatosEnvio; otherwise the values from this session are shown.
    ''' Accepting copies every box back into the variables and, with the check box ticked, writes
    ''' them to that same datos.txt through guardarDatosEnvio, whose line order matches the
    ''' reader's. Cancelling closes without touching the variables or the file.
    ''' </summary>
    Private Sub frmDatosPedido_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap

        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        imagen = rm.GetObject(imagenLogotipo)

        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = imagen.Width
        pbLogoVentanas.Height = imagen.Height
        pbLogoVentanas.Image = imagen

        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width

        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = rm.GetObject("fondocuadricula2")
        Me.Icon = rm.GetObject(logotipoVentanas)

        Me.Text = frm12Etiquetas(0)
        Label4.Text = frm12Etiquetas(1)
        Label1.Text = frm12Etiquetas(2)
        Label2.Text = frm12Etiquetas(3)
        Label3.Text = frm12Etiquetas(4)
        Label5.Text = frm12Etiquetas(5)
        Label6.Text = frm12Etiquetas(6)
        Label7.Text = frm12Etiquetas(7)
        Label8.Text = frm12Etiquetas(8)
        Label9.Text = frm12Etiquetas(9)
        Label10.Text = frm12Etiquetas(10)
        CheckBox1.Text = frm12Etiquetas(11)
        btnAceptar.Text = frm12Etiquetas(12)
        btnCancelar.Text = frm12Etiquetas(13)

        ' Splits the free width into three equal gaps: before Aceptar, between the buttons, and
        ' after Cancelar. Example: a 400-wide form with two 100-wide buttons gives 66.67, stored
        ' as 67, so Aceptar sits at 67 and Cancelar at 234.
        Dim xbtn As Integer = (Me.Width - btnAceptar.Width - btnCancelar.Width) / 3
        btnAceptar.Left = xbtn
        btnCancelar.Left = (xbtn * 2) + btnAceptar.Width
        ' Both buttons sit two button heights plus 5 pixels above the bottom of the form.
        btnAceptar.Top = Me.Height - (2 * btnAceptar.Height) - 5
        btnCancelar.Top = Me.Height - (2 * btnCancelar.Height) - 5

        ' Los datos guardados en datos.txt si existe (tengoDatosPedido); si no, los de esta sesión
        If tengoDatosPedido Then
            ' If datos.txt is not there, cargarDatosEnvio reads nothing and the session values
            ' stay in place.
            frmCrearPedido.cargarDatosEnvio(carpetaTrabajo & "\datos.txt")
        End If
        txtNombre.Text = datosEnvioNombre
        txtApellidos.Text = datosEnvioApellidos
        txtTelefono.Text = datosEnvioTelefono
        txtEMail.Text = datosEnvioEMail
        txtDireccion.Text = datosEnvioDireccion
        txtCodigoPostal.Text = datosEnvioCodigoPostal
        txtPoblacion.Text = datosEnvioPoblacion
        txtProvincia.Text = datosEnvioProvincia
        txtPais.Text = datosEnvioPais

        ' The check box starts with the choice made the last time this form was accepted.
        CheckBox1.Checked = guardarCambiosDatosFacturacion

        Me.ActiveControl = txtNombre
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        datosEnvioNombre = txtNombre.Text
        datosEnvioApellidos = txtApellidos.Text
        datosEnvioTelefono = txtTelefono.Text
        datosEnvioEMail = txtEMail.Text
        datosEnvioDireccion = txtDireccion.Text
        datosEnvioCodigoPostal = txtCodigoPostal.Text
        datosEnvioPoblacion = txtPoblacion.Text
        datosEnvioProvincia = txtProvincia.Text
        datosEnvioPais = txtPais.Text

        guardarCambiosDatosFacturacion = CheckBox1.Checked
        If guardarCambiosDatosFacturacion Then
            ' Makes sure the folder exists before the write; it does nothing if the folder is
            ' already there.
            Directory.CreateDirectory(carpetaTrabajo)
            guardarDatosEnvio(carpetaTrabajo & "\datos.txt")
        End If

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escribe datos.txt: nueve líneas en el orden en que las lee frmCrearPedido.cargarDatosEnvio
    ''' (nombre, apellidos, teléfono, e-mail, dirección, código postal, población, provincia, país).
    ''' </summary>
    Friend Shared Sub guardarDatosEnvio(ByVal ruta As String)
        ' Creates or replaces the file with one line per field, in the fixed nine-field order.
        File.WriteAllLines(ruta, New String() {datosEnvioNombre, datosEnvioApellidos, datosEnvioTelefono, datosEnvioEMail, _
                                               datosEnvioDireccion, datosEnvioCodigoPostal, datosEnvioPoblacion, _
                                               datosEnvioProvincia, datosEnvioPais})
    End Sub

End Class
