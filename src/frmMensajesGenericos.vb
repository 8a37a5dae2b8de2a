Imports System.Resources

''' <summary>
''' Mensaje modal del envío del pedido del asistente según parametro1Formulario: 2 confirmar el
''' envío (Aceptar pone parametro1Formulario = 0; Cancelar o cerrar lo dejan en 2), 3 dirección de
''' correo del cliente errónea, 4 error al enviar, 5 los dos correos enviados.
''' </summary>
Public Class frmMensajesGenericos

    Private Sub frmMensajesGenericos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())

        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Dim bmp As Bitmap = rm.GetObject(imagenLogotipo)

        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = bmp.Width
        pbLogoVentanas.Height = bmp.Height
        pbLogoVentanas.Image = bmp

        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = rm.GetObject("fondocuadricula2")
        Me.Icon = rm.GetObject(logotipoVentanas)

        Me.Text = frm2Etiquetas(0)
        Button1.Text = frm2Etiquetas(1)
        Button2.Text = frm2Etiquetas(2)

        Select Case parametro1Formulario
            Case 2
                Label9.Text = frm2Etiquetas(3)
                Label1.Text = frm2Etiquetas(4)
            Case 3
                Label9.Text = frm2Etiquetas(5)
                Label1.Text = frm2Etiquetas(6)
            Case 4
                Label9.Text = frm2Etiquetas(7)
                Label1.Text = frm2Etiquetas(8)
            Case 5
                Label9.Text = frm2Etiquetas(9)
                Label1.Text = frm2Etiquetas(10)
        End Select

        ' Sólo la confirmación del envío lleva Cancelar
        If parametro1Formulario = 2 Then
            Dim posicion As Integer = (Me.Width - Button1.Width - Button2.Width) / 3
            Button1.Left = posicion
            Button2.Left = posicion * 2 + Button1.Width
        Else
            Button2.Visible = False
            Button1.Left = (Me.Width - Button1.Width) / 2
        End If
        Button1.Top = Me.Height - 2 * Button1.Height - 20
        Button2.Top = Button1.Top
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Aceptar en la confirmación: el que llama envía el pedido cuando encuentra 0
        If parametro1Formulario = 2 Then
            parametro1Formulario = 0
        End If
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
