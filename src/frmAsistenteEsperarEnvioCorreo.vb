' Shows a centred waiting window, drawing its logo, background and icon from the embedded
' BradaVio.resources and its caption and labels from frm38Etiquetas.
Imports System
Imports MySql.Data.MySqlClient
Imports System.Resources
Imports System.Reflection
Imports System.Management

Public Class frmAsistenteEsperarEnvioCorreo

    Private Sub frmAsistenteEsperarEnvioCorreo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rmImagen As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Dim miImagen2 As System.Drawing.Bitmap

        ' Centres on the primary screen's working area, e.g. width 1920 and form width 400 gives
        ' Left 760.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        ' The resource must be a bitmap, or reading its Width below fails.
        miImagen2 = rmImagen.GetObject(imagenLogotipo)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = miImagen2.Width
        pbLogoVentanas.Height = miImagen2.Height
        pbLogoVentanas.Image = miImagen2

        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        ' Stacks PictureBox2 directly under PictureBox1.
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = rmImagen.GetObject("fondocuadricula2")
        Me.Icon = rmImagen.GetObject(logotipoVentanas)

        PictureBox1.Width = Me.Width
        PictureBox2.Width = Me.Width

        Label1.Text = frm38Etiquetas(2)
        Me.Text = frm38Etiquetas(0)
        Label2.Text = frm38Etiquetas(1)

        ' Recentres the logo horizontally, replacing the Left of 0 set above.
        pbLogoVentanas.Left = (Me.Width - pbLogoVentanas.Width) / 2

    End Sub
End Class
