Imports System.Resources

''' <summary>
''' Datos del bordado (nombre, autor, fecha y comentarios) que se guardan al principio del .hps y
''' salen en la impresión. Cada dato ocupa una línea del archivo, por eso las cajas son de una línea.
''' </summary>
Public Class frmDatosBordado

    ''' <summary>
    ''' Edits the embroidery's name, author, date and comments, which live in the shared
    ''' NombreBordado, AutorBordado, FechaBordado and ComentariosBordado variables. Load copies
    ''' those variables into the text boxes, and only the accept button writes the boxes back, so
    ''' cancelling or closing with the X leaves the stored values unchanged.
    ''' </summary>
    Private Sub frmDatosBordado_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap

        ' Centres the form on the primary screen's working area, e.g. a 1920-pixel-wide area and a
        ' 500-pixel form give Left = 710.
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

        ' The second banner starts just below the first, whatever height PictureBox1 was given in
        ' the designer.
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = rm.GetObject("fondocuadricula2")
        Me.Icon = rm.GetObject(logotipoVentanas)

        Me.Text = frm17Etiquetas(0)
        Label4.Text = frm17Etiquetas(1)
        Label1.Text = frm17Etiquetas(2)
        Label2.Text = frm17Etiquetas(3)
        Label3.Text = frm17Etiquetas(4)
        Label5.Text = frm17Etiquetas(5)
        btnAceptar.Text = frm17Etiquetas(6)
        btnCancelar.Text = frm17Etiquetas(7)

        txtNombre.Text = NombreBordado
        txtAutor.Text = AutorBordado
        txtFecha.Text = FechaBordado
        txtComentarios.Text = ComentariosBordado

        ' Focus starts in the name box so typing goes there first.
        Me.ActiveControl = txtNombre
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        NombreBordado = txtNombre.Text
        AutorBordado = txtAutor.Text
        FechaBordado = txtFecha.Text
        ComentariosBordado = txtComentarios.Text
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

End Class
