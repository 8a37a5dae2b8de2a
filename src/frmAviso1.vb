Imports System.Resources

''' <summary>
''' Aviso de imagen grande (de 400 a 999 píxeles de lado). parametro1Formulario y
''' parametro2Formulario traen el ancho y el alto; devuelve en parametro3Formulario 1 para cargarla
''' tal cual, 3 para abrir el manipulador de imágenes y 0 si se cancela.
''' </summary>
Public Class frmAviso1

    Private Sub frmAviso1_Load(sender As Object, e As EventArgs) Handles Me.Load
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

        ' Cerrar con la X cuenta como cancelar.
        parametro3Formulario = 0

        Me.Text = frm5Etiquetas(0)
        Label4.Text = frm5Etiquetas(1)
        Label1.Text = frm5Etiquetas(2) & " " & parametro1Formulario & " x " & parametro2Formulario & " " & frm5Etiquetas(3)
        Label2.Text = frm5Etiquetas(4)
        Label3.Text = frm5Etiquetas(5)
        btnCargar.Text = frm5Etiquetas(6)
        btnPreparar.Text = frm5Etiquetas(7)
        btnCancelar.Text = frm5Etiquetas(8)
    End Sub

    Private Sub btnCargar_Click(sender As Object, e As EventArgs) Handles btnCargar.Click
        parametro3Formulario = 1
        Me.Close()
    End Sub

    Private Sub btnPreparar_Click(sender As Object, e As EventArgs) Handles btnPreparar.Click
        parametro3Formulario = 3
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        parametro3Formulario = 0
        Me.Close()
    End Sub

End Class
