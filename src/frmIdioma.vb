Imports System.IO
Imports System.Resources

''' <summary>
''' Elige el idioma del programa: su número (1 a 4, el mismo que elige el archivo de ayuda) se
''' guarda en la primera línea de configuracion\hps.ini y se lee en el próximo arranque.
''' </summary>
Public Class frmIdioma

    Private Sub frmIdioma_Load(sender As Object, e As EventArgs) Handles Me.Load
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

        ' frm0Etiquetas(63) es de la impresión, por eso los botones van en 64 y 65.
        Me.Text = frm0Etiquetas(56)
        Label4.Text = frm0Etiquetas(56)
        Label1.Text = frm0Etiquetas(57)
        RadioButton1.Text = frm0Etiquetas(58)
        RadioButton2.Text = frm0Etiquetas(59)
        RadioButton3.Text = frm0Etiquetas(60)
        RadioButton4.Text = frm0Etiquetas(61)
        Label2.Text = frm0Etiquetas(62)
        btnAceptar.Text = frm0Etiquetas(64)
        btnCancelar.Text = frm0Etiquetas(65)

        ' Un valor fuera de 1 a 4 se trata como el 1, igual que al elegir la ayuda.
        Select Case idiomaSeleccionado
            Case 2
                RadioButton2.Checked = True
            Case 3
                RadioButton3.Checked = True
            Case 4
                RadioButton4.Checked = True
            Case Else
                RadioButton1.Checked = True
        End Select
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim archivoNombre, Texto() As String

        If RadioButton2.Checked Then
            idiomaSeleccionado = 2
        ElseIf RadioButton3.Checked Then
            idiomaSeleccionado = 3
        ElseIf RadioButton4.Checked Then
            idiomaSeleccionado = 4
        Else
            idiomaSeleccionado = 1
        End If

        archivoNombre = AppDomain.CurrentDomain.BaseDirectory & "\configuracion\hps.ini"

        Texto = File.ReadAllLines(archivoNombre)
        Texto(0) = CStr(idiomaSeleccionado)
        File.WriteAllLines(archivoNombre, Texto)

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

End Class
