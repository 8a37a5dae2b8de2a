''' <summary>
''' Free notice window; its texts come from three shared strings read only in Load, so set them
''' before showing the form.
''' </summary>
Public Class frmAvisoGenerico

    Private Sub frmAvisoGenerico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim misRecursos As Resources.ResourceManager
        Dim imagenFormulario As Bitmap
        'cargar los recursos empotrados
        misRecursos = New Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        'posicionar el formulario en el centro de la pantalla
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        'cargar el logo que va en la imagen
        imagenFormulario = DirectCast(misRecursos.GetObject(imagenLogotipo), Bitmap)
        'mostrar el logotipo
        Me.pbLogoVentanas.Top = 0
        Me.pbLogoVentanas.Left = 0
        Me.pbLogoVentanas.Width = imagenFormulario.Width
        Me.pbLogoVentanas.Height = imagenFormulario.Height
        Me.pbLogoVentanas.Image = imagenFormulario

        'mostrar la franja del logotipo
        Me.PictureBox1.Top = 0
        Me.PictureBox1.Left = 0
        Me.PictureBox1.Width = Me.Width
        'mostrar la banda superior de color negro
        Me.PictureBox2.Top = Me.PictureBox1.Height
        Me.PictureBox2.Left = 0
        Me.PictureBox2.Width = Me.Width
        'sustituir el color de fondo por la imagen
        Me.BackgroundImage = misRecursos.GetObject("fondocuadricula2")
        'cargar el icono de la ventana
        Me.Icon = misRecursos.GetObject(logotipoVentanas)
        'cargar los textos del formulario y las etiquetas
        Me.PictureBox1.Width = Me.Width
        Me.PictureBox2.Width = Me.Width
        ' Label2, bold and above Label1, shows parametro3FormularioCadena as the heading;
        ' parametro2FormularioCadena becomes the window title.
        Me.Label1.Text = parametro1FormularioCadena
        Me.Text = parametro2FormularioCadena
        Me.Label2.Text = parametro3FormularioCadena
        ' Centres the logo, overriding Left = 0 above, e.g. (611 - 175) / 2 = 218.
        pbLogoVentanas.Left = (Me.Width - pbLogoVentanas.Width) / 2

    End Sub
End Class
