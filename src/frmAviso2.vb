Imports System.Resources

''' <summary>
''' Aviso de imagen demasiado grande (1000 píxeles o más de lado) para cargarla tal cual.
''' parametro1Formulario y parametro2Formulario traen el ancho y el alto; devuelve en
''' parametro4Formulario 1 para abrir el manipulador de imágenes y 0 para abandonar.
''' </summary>
Public Class frmAviso2

    Private Sub frmAviso2_Load(sender As Object, e As EventArgs) Handles Me.Load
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

        ' Cerrar con la X cuenta como abandonar.
        parametro4Formulario = 0

        Me.Text = frm6Etiquetas(0)
        Label4.Text = frm6Etiquetas(1)
        Label1.Text = frm6Etiquetas(2) & " " & parametro1Formulario & " x " & parametro2Formulario & " " & frm6Etiquetas(3)
        Label2.Text = frm6Etiquetas(4)
        Label3.Text = frm6Etiquetas(5)
        btnPreparar.Text = frm6Etiquetas(6)
        btnAbandonar.Text = frm6Etiquetas(7)
    End Sub

    Private Sub btnPreparar_Click(sender As Object, e As EventArgs) Handles btnPreparar.Click
        parametro4Formulario = 1
        Me.Close()
    End Sub

    Private Sub btnAbandonar_Click(sender As Object, e As EventArgs) Handles btnAbandonar.Click
        parametro4Formulario = 0
        Me.Close()
    End Sub

End Class
