''' <summary>
''' Vista del bordado simulado al final del asistente. Es frmSimulacion (que al cargarse pinta la
''' simulación del gráfico) con dos botones: pedir el kit (parametro1Formulario = 1) o salir
''' (parametro1Formulario = 2). Cerrarlo de otra forma deja el -1 que pone el bucle del asistente
''' (frmPrincipal.Arranque.vb), que también termina. El bucle lo oculta y lo vuelve a mostrar sin
''' descargarlo, así que la simulación se pinta una sola vez.
''' </summary>
Public Class frmSimulacionAsistente

    ' Se ejecuta después del Load de frmSimulacion, que ya ha colocado el marco (PictureBox3).
    Private Sub frmSimulacionAsistente_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = frm35Etiquetas(0)
        Label1.Text = frm35Etiquetas(2)
        Button1.Text = frm35Etiquetas(3)
        Button2.Text = frm35Etiquetas(4)

        ' A la derecha del marco, uno debajo de otro y del mismo ancho.
        Dim ancho As Integer
        ancho = Button1.Width
        If Button2.Width > ancho Then
            ancho = Button2.Width
        End If
        Button1.Width = ancho
        Button2.Width = ancho
        Label1.Left = PictureBox3.Left + PictureBox3.Width + 20
        Label1.Top = PictureBox3.Top + 20
        Button1.Left = Label1.Left
        Button1.Top = Label1.Top + Label1.Height + 10
        Button2.Left = Label1.Left
        Button2.Top = Button1.Top + Button1.Height + 10
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        parametro1Formulario = 1
        Me.Hide()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        parametro1Formulario = 2
        Me.Hide()
    End Sub
End Class
