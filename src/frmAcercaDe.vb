Imports System.Resources

''' <summary>
''' Acerca de: logotipo, versión del programa y tipo de licencia (gratuita o profesional).
''' </summary>
Public Class frmAcercaDe

    Private Sub frmAcercaDe_Load(sender As Object, e As EventArgs) Handles Me.Load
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

        ' imagenLogo es el logotipo grande que CargarEtiquetas deja cargado al arrancar.
        pbLogo.Image = imagenLogo

        Me.Text = frm0Etiquetas(115)
        Label4.Text = frm0Etiquetas(116)
        Label1.Text = frm0Etiquetas(121)
        Label2.Text = frm0Etiquetas(117) & " " & versionHPS
        ' Sólo una licencia PRO validada pone PRO_VALIDA a 1 (la gratuita también activa las
        ' opciones profesionales).
        If PRO_VALIDA = 1 Then
            Label3.Text = frm0Etiquetas(118) & " " & frm0Etiquetas(120)
        Else
            Label3.Text = frm0Etiquetas(118) & " " & frm0Etiquetas(119)
        End If
        btnCerrar.Text = frm0Etiquetas(122)
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

End Class
