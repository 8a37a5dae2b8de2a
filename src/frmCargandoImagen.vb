' On load, centres the form on screen, takes logo, background and icon from embedded resources,
' sets the texts from frm4Etiquetas, then fits the width to the wider label and re-centres each
' control.
Imports System.Resources
Imports System.Reflection

Public Class frmCargandoImagen

    Private Sub cargandoimagen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim gestor As New ResourceManager("BradaVio.resources", Assembly.GetExecutingAssembly)

        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        Dim imagenLogoAux As Bitmap
        ' The picture box takes the bitmap's own size and is pinned to the top edge.
        imagenLogoAux = DirectCast(gestor.GetObject(imagenLogotipo), Bitmap)
        pbLogoVentanas.Width = imagenLogoAux.Width
        pbLogoVentanas.Height = imagenLogoAux.Height
        pbLogoVentanas.Image = imagenLogoAux
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = (Me.Width - pbLogoVentanas.Width) / 2
        Me.BackgroundImage = (gestor.GetObject("fondocuadricula2"))
        Me.Icon = DirectCast(gestor.GetObject(logotipoVentanas), System.Drawing.Icon)

        Me.Text = frm4Etiquetas(0)
        Label1.Text = frm4Etiquetas(1)
        label4.Text = frm4Etiquetas(2)

        ' The form becomes the wider label plus 30; for example, labels of 200 and 240 give 270.
        Dim maximoAnchura As Integer = Label1.Width
        If label4.Width > Label1.Width Then maximoAnchura = label4.Width
        Me.Width = maximoAnchura + 30

        pbLogoVentanas.Left = (Me.Width - pbLogoVentanas.Width) / 2
        PictureBox1.Width = Me.Width
        PictureBox2.Width = Me.Width
        Label1.Left = (Me.Width - Label1.Width) / 2
        label4.Left = (Me.Width - label4.Width) / 2
        ' Label2 and Label3 are centred as a pair, but the 5 px gap between them is left out of
        ' the sum.
        Label2.Left = (Me.Width - (Label2.Width + Label3.Width)) / 2
        Label3.Left = Label2.Left + Label2.Width + 5
        barracarga.Width = Label1.Width
        ' Subtracting 10 moves the bar 5 px left of centre: a form of 270 and a bar of 200 give
        ' Left 30.
        barracarga.Left = (Me.Width - barracarga.Width - 10) / 2
        barracarga.Value = 0
    End Sub
End Class
