Imports System.Resources
''' <summary>
''' Paso 3 del asistente: el tamaño del bordado terminado. Carga en imagenManipular la foto que se
''' eligió en el paso 1 (rutaImagen_asistente) y deja en proporcionAsistente el porcentaje al que
''' frmAsistentePaso22 la reduce para que su lado mayor tenga los puntos de la medida elegida en la
''' tela del paso 2 (numeroPuntosPorCentimetro).
''' </summary>
Public Class frmAsistentePaso21

    ' Medidas que se ofrecen para el lado mayor, en centímetros. Con Aida 20 (7,9/cm) 50 cm son
    ' 395 puntos, por debajo de los 400 a partir de los que la carga avisa con frmAviso1.
    Private medidasCm() As Integer = {10, 15, 20, 25, 30, 35, 40, 45, 50}

    Private Sub frmAsistentePaso21_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Solo el cierre por el usuario abandona el asistente; los botones ocultan el formulario.
        If e.CloseReason = CloseReason.UserClosing And Me.Visible Then
            seguirConAsistente = False
        End If
    End Sub

    Private Sub frmAsistentePaso21_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rm As ResourceManager
        Dim imagen1 As Bitmap
        Dim i As Integer
        rm = New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        imagen1 = DirectCast(rm.GetObject(imagenLogotipo), Bitmap)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = imagen1.Width
        pbLogoVentanas.Height = imagen1.Height
        pbLogoVentanas.Image = imagen1
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width
        Me.BackgroundImage = DirectCast(rm.GetObject("fondocuadricula2"), Image)
        Me.Icon = DirectCast(rm.GetObject(logotipoVentanas), Icon)
        Me.Text = frm32Etiquetas(0)
        Label10.Text = frm32Etiquetas(1)
        Label1.Text = frm32Etiquetas(2)
        Button2.Text = frm32Etiquetas(4)
        Button3.Text = frm32Etiquetas(5)

        ' La foto del paso 1; frmAsistentePaso22 toma de ella las medidas en píxeles.
        imagenManipular = Image.FromFile(rutaImagen_asistente)

        ComboBox1.Items.Clear()
        For i = 0 To medidasCm.Length - 1
            ComboBox1.Items.Add(medidasCm(i) & " cm")
        Next
        ' 30 cm
        ComboBox1.SelectedIndex = 4

        Dim ancho As Integer
        Dim desplazar As Integer
        ancho = Button2.Width
        If Button3.Width > ancho Then
            ancho = Button3.Width
        End If
        Button2.Width = ancho
        Button3.Width = ancho
        desplazar = CInt((Me.Width - Button2.Width - Button3.Width) / 3)
        Button3.Left = desplazar
        Button2.Left = Button3.Width + 2 * desplazar
        Button2.Top = Me.Height - 2 * Button2.Height - 20
        Button3.Top = Button2.Top
    End Sub

    ''' <summary>
    ''' Porcentaje al que hay que reducir (o ampliar) una foto de anchoPx x altoPx píxeles para que
    ''' su lado mayor tenga los puntos de ladoMayorCm centímetros a puntosCm puntos por centímetro
    ''' (un píxel es un punto). Ejemplo: 30 cm a 5,5/cm son 165 puntos; en una foto de 1650 px, 10.
    ''' </summary>
    Friend Shared Function calcularProporcion(ByVal ladoMayorCm As Integer, ByVal puntosCm As Decimal, ByVal anchoPx As Integer, ByVal altoPx As Integer) As Double
        Return CDbl(ladoMayorCm * puntosCm * 100 / Math.Max(anchoPx, altoPx))
    End Function

    ' Muestra la medida final en centímetros de los dos lados, con la proporción de la foto.
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim proporcion As Double
        proporcion = calcularProporcion(medidasCm(ComboBox1.SelectedIndex), numeroPuntosPorCentimetro, imagenManipular.Width, imagenManipular.Height)
        Label2.Text = frm32Etiquetas(3) & " " & _
            Math.Round(imagenManipular.Width * proporcion / 100 / numeroPuntosPorCentimetro) & " x " & _
            Math.Round(imagenManipular.Height * proporcion / 100 / numeroPuntosPorCentimetro) & " cm"
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        proporcionAsistente = calcularProporcion(medidasCm(ComboBox1.SelectedIndex), numeroPuntosPorCentimetro, imagenManipular.Width, imagenManipular.Height)
        Me.Hide()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        parametro1Formulario = -3
        Me.Hide()
    End Sub
End Class
