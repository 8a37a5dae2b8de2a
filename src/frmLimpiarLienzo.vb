' Confirmation dialog for clearing the drawing canvas. On load it centers itself on the primary
' screen, takes its logo, background and icon from the embedded resource set, fills its captions
' from frm8Etiquetas entries 0 to 6, and lays out its controls. Continue rebuilds frmPrincipal's
' main panel from numero_cuadrosX, numero_cuadrosY and colorTelaBordado, centers and repaints the
' grid, puts a copy of Blienzo on the canvas, turns off undo and redo, and returns OK.
Imports System.Resources
Imports System.Reflection

Public Class frmLimpiarLienzo

    Private Sub limpiarlienzo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim gestor_recursos As New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Dim btnWidth As Int32

        ' Centered in the working area: for a working width of 1280 and a form width of 400, Left
        ' is 440.
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        Dim bmpLogotipo As Bitmap
        bmpLogotipo = gestor_recursos.GetObject(imagenLogotipo)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = bmpLogotipo.Width
        pbLogoVentanas.Height = bmpLogotipo.Height
        pbLogoVentanas.Image = bmpLogotipo


        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        ' PictureBox2 sits directly under PictureBox1, and both span the full form width.
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = gestor_recursos.GetObject("fondocuadricula2")
        Me.Icon = gestor_recursos.GetObject(logotipoVentanas)
        Me.Text = frm8Etiquetas(0)
        txtMensaje1.Text = frm8Etiquetas(1)
        txtMensaje2.Text = frm8Etiquetas(2)
        txtMensaje3.Text = frm8Etiquetas(3)
        txtMensaje1.Left = (Me.Width - txtMensaje1.Width) / 2
        txtMensaje2.Left = (Me.Width - txtMensaje2.Width) / 2
        txtMensaje3.Left = (Me.Width - txtMensaje3.Width) / 2
        btnContinuar.Text = frm8Etiquetas(4)
        btnCancelar.Text = frm8Etiquetas(5)
        Label9.Text = frm8Etiquetas(6)

        ' The leftover width is split into three equal gaps; for a 400 form with two 100-wide
        ' buttons the gap rounds to 67, so Cancelar lands at 234.
        btnWidth = (Me.Width - btnContinuar.Width - btnCancelar.Width) / 3

        btnContinuar.Left = btnWidth
        btnCancelar.Left = btnWidth * 2 + btnContinuar.Width
        btnContinuar.Top = Me.Height - (2 * btnContinuar.Height) - 5
        btnCancelar.Top = Me.Height - (2 * btnCancelar.Height) - 5

    End Sub

    Private Sub btnContinuar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnContinuar.Click
        frmPrincipal.inicializaPanelPrincipal(numero_cuadrosX, numero_cuadrosY, 1, colorTelaBordado)
        ' The grid is centered: a 500-wide canvas with 20 cells of 20 gives a margin of 50.
        frmPrincipal.margenX = ((frmPrincipal.lienzo.Width - (numero_cuadrosX * frmPrincipal.diferencia)) / 2)
        frmPrincipal.margenY = ((frmPrincipal.lienzo.Height - (numero_cuadrosY * frmPrincipal.diferencia)) / 2)
        frmPrincipal.proporciones_barra()
        frmPrincipal.pinta_PanelPrincipal()
        ' Clone gives the picture box its own bitmap, separate from Blienzo.
        frmPrincipal.lienzo.Image = Blienzo.Clone()
        frmPrincipal.btnRehacer.Enabled = False
        frmPrincipal.btnDeshacer.Enabled = False

        Me.DialogResult = DialogResult.OK 'cierra el diálogo indicando que se ha limpiado el lienzo
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelar.Click
        ' Closing a modal dialog this way returns Cancel, and the canvas stays as it was.
        Me.Close()
    End Sub
End Class
