''' <summary>
''' Fixed notice window; the shared parametro1Formulario, read only here in Load, picks one of three
''' layouts, so set it before showing the form.
''' </summary>
Public Class frmAviso3

    Private Sub frmAviso3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim misRecursos As Resources.ResourceManager
        Dim imagenFormulario As Bitmap
        Dim posicionBoton As Integer
        'cargar los recursos empotrados
        misRecursos = New Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        'posicionar el formulario en el centro de la pantalla
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        ' The / gives a Double that VB rounds to even when stored in an Integer, e.g. (1040 - 251)
        ' / 2 = 394.5 becomes 394.
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        'cargar el logo que va en la imagen
        imagenFormulario = DirectCast(misRecursos.GetObject(imagenLogotipo), Bitmap)
        'mostrar el logotipo
        Me.pbLogoVentanas.Top = 0
        Me.pbLogoVentanas.Left = 0
        ' The box takes the bitmap's size, replacing the designer's 138 x 55; imagenLogotipo must
        ' name an existing Bitmap resource, or these lines throw.
        Me.pbLogoVentanas.Width = imagenFormulario.Width
        Me.pbLogoVentanas.Height = imagenFormulario.Height
        Me.pbLogoVentanas.Image = imagenFormulario

        'mostrar la franja del logotipo
        Me.PictureBox1.Top = 0
        Me.PictureBox1.Left = 0
        Me.PictureBox1.Width = Me.Width
        'mostrar la banda superior de color negro
        Me.PictureBox2.Top = Me.PictureBox1.Height
        ' The black band sits right below the strip, at the strip's designer height of 67.
        Me.PictureBox2.Left = 0
        Me.PictureBox2.Width = Me.Width
        'sustituir el color de fondo por la imagen
        Me.BackgroundImage = misRecursos.GetObject("fondocuadricula2")
        'cargar el icono de la ventana
        Me.Icon = misRecursos.GetObject(logotipoVentanas)
        'cargar los textos del formulario y las etiquetas
        Select Case parametro1Formulario
            ' Any other value leaves the designer placeholder texts on screen.
            Case 1
                Me.Label10.Text = frm28Etiquetas(1) 'título
                Me.Label1.Font = New Font("Lucida", 10, FontStyle.Regular)
                Me.Label1.Text = frm28Etiquetas(2) 'línea indicando opción a apagar
                Me.Label2.Font = New Font("Lucida", 10, FontStyle.Regular)
                Me.Label2.Text = frm28Etiquetas(4) & " " & MAX_COLORES_GRAFICO 'línea advirtiendo de que no se guardan los cambios
                Me.Label3.Font = New Font("Lucida", 10, FontStyle.Regular)
                Me.Label3.Text = frm28Etiquetas(5) 'línea preguntando si quiere continuar
                Me.Text = frm28Etiquetas(0) 'título de la ventana
            Case 2
                Me.Text = frm11Etiquetas(60) 'título de la ventana
                Me.Label1.Visible = True
                Me.Label3.Visible = False
                Me.Label1.Text = frm11Etiquetas(59)
                Me.Label10.Text = Me.Label1.Text
                Me.Label2.Font = New Font("Lucida", 8, FontStyle.Regular)
                Me.Label2.Text = parametro1FormularioCadena
            Case 3
                Me.Label1.Visible = False
                Me.Label3.Visible = False
                Me.Label2.Visible = True
                Me.Label10.Text = frm30Etiquetas(5) 'título
                Me.Label2.Font = New Font("Lucida", 11, FontStyle.Regular)
                Me.Label2.Text = frm30Etiquetas(6) 'texto indicando cantidad de colores de hilos que se ha alcanzado
                Me.Text = frm30Etiquetas(5) 'título de la ventana
        End Select

        'posicionar el botón
        Me.Button1.Top = Me.Height - (2 * Me.Button1.Height) - 15
        'cargar el mensaje del botón
        Me.Button1.Text = frm28Etiquetas(3)
        'posicionar el botón en el centro
        posicionBoton = (Me.Width - Me.Button1.Width) / 2
        ' Button1 has AutoSize on, so its width can follow the text; the text is set first so
        ' centring uses that width.
        Me.Button1.Left = posicionBoton
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'cerrar el formulario
        Me.Close()
    End Sub
End Class
