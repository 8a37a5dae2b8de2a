Imports System.Resources

''' <summary>
''' Registro de la versión PRO (Menu7Opcion3): número de licencia en TextBox1 y clave en TextBox2;
''' frmRegistrando los lee de esta ventana (frmRegistro.TextBox1/TextBox2) mientras sigue abierta.
''' </summary>
Public Class frmRegistro

    Private Sub frmRegistro_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Images for this window come from the resource set with this base name in the running
        ' assembly; the one manager serves the logo, the background and the icon.
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap

        ' Dividing by 2 gives a Double that is rounded when stored, so a spare width of 301 pixels
        ' puts the form at 150.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        ' The resource named by imagenLogotipo must exist and be an image, because its size sets
        ' the picture box's size below.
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

        ' frm25Etiquetas must hold at least six texts, read at positions 0 to 5.
        Me.Text = frm25Etiquetas(0)
        Label4.Text = frm25Etiquetas(1)
        Label1.Text = frm25Etiquetas(2)
        Label2.Text = frm25Etiquetas(3)
        btnRegistrar.Text = frm25Etiquetas(4)
        btnCancelar.Text = frm25Etiquetas(5)

        ' Spare width is split into three gaps: on a 400-pixel form with two 100-pixel buttons,
        ' 200 / 3 rounds to 67, so the buttons sit at 67 and 234.
        Dim xbtn As Integer = (Me.Width - btnRegistrar.Width - btnCancelar.Width) / 3
        btnRegistrar.Left = xbtn
        btnCancelar.Left = (xbtn * 2) + btnRegistrar.Width
        btnRegistrar.Top = Me.Height - (2 * btnRegistrar.Height) - 5
        btnCancelar.Top = Me.Height - (2 * btnCancelar.Height) - 5

        Me.ActiveControl = TextBox1
    End Sub

    Private Sub btnRegistrar_Click(sender As Object, e As EventArgs) Handles btnRegistrar.Click
        ' frmRegistrando comprueba la licencia con los datos de esta ventana, que sigue abierta
        frmRegistrando.ShowDialog()
        ' Disposing the default instance after the dialog closes makes the next click build a
        ' fresh frmRegistrando.
        frmRegistrando.Dispose()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

End Class
