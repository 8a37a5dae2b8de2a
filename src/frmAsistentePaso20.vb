Imports System.Resources
''' <summary>
''' Paso 2 del asistente: la tela en que se bordará. Deja en indicePPP su cuenta (cuadros por
''' pulgada), que frmAsistentePaso22 pasa como densidad al convertir la foto, y en
''' numeroPuntosPorCentimetro sus cuadros por centímetro, con los que frmAsistentePaso21 calcula
''' los puntos del tamaño elegido y frmResumenPedidoAsistente muestra las medidas.
''' </summary>
Public Class frmAsistentePaso20

    ' Telas Aida que se ofrecen, por su cuenta; son las Aida de frmTipoTela.
    Private cuentasTelas() As Integer = {11, 14, 16, 18, 20}

    Private Sub frmAsistentePaso20_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Solo el cierre por el usuario abandona el asistente; los botones ocultan el formulario.
        If e.CloseReason = CloseReason.UserClosing And Me.Visible Then
            seguirConAsistente = False
        End If
    End Sub

    Private Sub frmAsistentePaso20_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
        Me.Text = frm31Etiquetas(0)
        Label10.Text = frm31Etiquetas(1)
        Label1.Text = frm31Etiquetas(2)
        Button2.Text = frm31Etiquetas(4)
        Button3.Text = frm31Etiquetas(5)

        ComboBox1.Items.Clear()
        For i = 0 To cuentasTelas.Length - 1
            ComboBox1.Items.Add("Aida " & cuentasTelas(i) & " (" & puntosPorCentimetro(cuentasTelas(i)) & "/cm)")
        Next
        ' Al volver a este paso se muestra la tela elegida antes; la primera vez, Aida 14.
        ComboBox1.SelectedIndex = Array.IndexOf(cuentasTelas, indicePPP)
        If ComboBox1.SelectedIndex = -1 Then
            ComboBox1.SelectedIndex = 1
        End If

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
    ''' Cuadros por centímetro de una tela de 'cuenta' cuadros por pulgada, con un decimal: 14 da
    ''' 5,5, el valor con que arranca el programa.
    ''' </summary>
    Friend Shared Function puntosPorCentimetro(ByVal cuenta As Integer) As Decimal
        Return Math.Round(CDec(cuenta) / 2.54D, 1)
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        indicePPP = cuentasTelas(ComboBox1.SelectedIndex)
        numeroPuntosPorCentimetro = puntosPorCentimetro(indicePPP)
        Me.Hide()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        parametro1Formulario = -3
        Me.Hide()
    End Sub
End Class
