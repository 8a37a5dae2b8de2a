Imports System.Resources

''' <summary>
''' Muestra el resultado de un ajuste de puntos o de colores (bitmapAuxiliarAjustes) con el nuevo
''' tamaño y el número de colores, y devuelve confirmarAjustes: -1 aceptar, 0 rechazar.
''' </summary>
Public Class frmConfirmarAjustePuntos

    Private Sub frmConfirmarAjustePuntos_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap

        ' Cerrar la ventana cuenta como rechazar.
        confirmarAjustes = 0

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

        Me.Text = frm18Etiquetas(10)
        Label4.Text = frm18Etiquetas(10)
        Label1.Text = frm18Etiquetas(11) & " " & dimensionXAjuste & " x " & dimensionYAjuste & " / " & ColoresPresentes()
        btnAceptar.Text = frm18Etiquetas(12)
        btnRechazar.Text = frm18Etiquetas(13)

        pbResultado.Image = bitmapAuxiliarAjustes

        Dim xbtn As Integer = (Me.Width - btnAceptar.Width - btnRechazar.Width) / 3
        btnAceptar.Left = xbtn
        btnRechazar.Left = (xbtn * 2) + btnAceptar.Width
        btnAceptar.Top = Me.Height - (2 * btnAceptar.Height) - 5
        btnRechazar.Top = Me.Height - (2 * btnRechazar.Height) - 5
    End Sub

    ''' <summary>
    ''' Colores que quedan en el bordado ajustado: los de coloresImagenCargada marcados como
    ''' presentes (el ajuste de colores y el de puntos los dejan así antes de esta ventana).
    ''' </summary>
    Private Function ColoresPresentes() As Integer
        Dim i, total As Integer
        total = 0
        For i = 0 To NUMERO_COLORES - 1
            If coloresImagenCargada(i).esta <> 0 Then total = total + 1
        Next
        Return total
    End Function

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        confirmarAjustes = -1
        Me.Close()
    End Sub

    Private Sub btnRechazar_Click(sender As Object, e As EventArgs) Handles btnRechazar.Click
        confirmarAjustes = 0
        Me.Close()
    End Sub

End Class
