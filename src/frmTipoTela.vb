Imports System.Resources

''' <summary>
''' Tela y tipo de labor del bordado. numeroPuntosPorCentimetro son los cuadros (Aida) o hilos
''' (lino) de la tela por centímetro y tipoLabor los que ocupa cada punto (1 o 2), que es como
''' frmPrincipal calcula la medida final: puntos / numeroPuntosPorCentimetro * tipoLabor.
''' colorTelaBordado es el color con que se empiezan los lienzos nuevos.
''' </summary>
Public Class frmTipoTela

    ' Telas que se ofrecen: nombre, cuenta (por pulgada) y cuadros o hilos por centímetro.
    Private nombresTelas() As String = {"Aida", "Aida", "Aida", "Aida", "Aida", "", "", "", ""}
    Private cuentasTelas() As Integer = {11, 14, 16, 18, 20, 25, 28, 32, 36}
    Private puntosTelas() As Decimal = {4.3D, 5.5D, 6.3D, 7.1D, 7.9D, 9.8D, 11D, 12.6D, 14.2D}

    Private colorTela As Integer

    Private Sub frmTipoTela_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap
        Dim i As Integer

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

        Me.Text = frm16Etiquetas(0)
        Label4.Text = frm16Etiquetas(1)
        Label1.Text = frm16Etiquetas(2)
        RadioButton1.Text = frm16Etiquetas(3)
        RadioButton2.Text = frm16Etiquetas(4)
        Label2.Text = frm16Etiquetas(5)
        Label3.Text = frm16Etiquetas(6)
        btnAceptar.Text = frm16Etiquetas(8)
        btnCancelar.Text = frm16Etiquetas(9)

        ' Las telas sin nombre en la tabla son de lino: frm16Etiquetas(10).
        ComboBox1.Items.Clear()
        For i = 0 To cuentasTelas.Length - 1
            If nombresTelas(i) = "" Then
                nombresTelas(i) = frm16Etiquetas(10)
            End If
            ComboBox1.Items.Add(nombresTelas(i) & " " & cuentasTelas(i) & " (" & puntosTelas(i) & "/cm)")
        Next

        ' Se muestra lo que hay ahora; una cuenta que no está en la tabla deja la de Aida 14.
        ComboBox1.SelectedIndex = Array.IndexOf(puntosTelas, numeroPuntosPorCentimetro)
        If ComboBox1.SelectedIndex = -1 Then
            ComboBox1.SelectedIndex = 1
        End If

        If tipoLabor = 2 Then
            RadioButton2.Checked = True
        Else
            RadioButton1.Checked = True
        End If

        colorTela = colorTelaBordado
        mostrarColorTela()
        mostrarMedida()
    End Sub

    Private Sub mostrarColorTela()
        pbColorTela.BackColor = Color.FromArgb(colorDMC(colorTela).R, colorDMC(colorTela).G, colorDMC(colorTela).B)
        Label5.Text = colorDMC(colorTela).nombreColor
    End Sub

    ''' <summary>
    ''' Devuelve el número de centímetros que ocupan 'puntos' puntos, como los calcula frmPrincipal
    ''' (se redondea hacia arriba antes de multiplicar por la labor).
    ''' </summary>
    Private Function centimetros(ByVal puntos As Integer, ByVal puntosCm As Decimal, ByVal labor As Integer) As Integer
        Dim A As Integer
        A = Int(puntos / puntosCm)
        If puntos Mod puntosCm > 0 Then
            A = A + 1
        End If
        Return A * labor
    End Function

    Private Function laborElegida() As Integer
        If RadioButton2.Checked Then
            Return 2
        End If
        Return 1
    End Function

    Private Sub mostrarMedida()
        If ComboBox1.SelectedIndex = -1 Then
            Exit Sub
        End If
        Label6.Text = frm16Etiquetas(7) & " " & centimetros(numero_cuadrosX, puntosTelas(ComboBox1.SelectedIndex), laborElegida()) & " x " & centimetros(numero_cuadrosY, puntosTelas(ComboBox1.SelectedIndex), laborElegida()) & " cm"
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        mostrarMedida()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        mostrarMedida()
    End Sub

    Private Sub pbColorTela_Click(sender As Object, e As EventArgs) Handles pbColorTela.Click
        ' El color de la tela se elige en la paleta DMC; si se cancela se queda el que había.
        parametro1Formulario = 0
        parametro2Formulario = 1
        frmPaleta.ShowDialog()
        frmPaleta.Dispose()
        If colorSustitutoINDICE <> -1 Then
            colorTela = colorSustitutoINDICE
            mostrarColorTela()
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        tipoLabor = laborElegida()
        numeroPuntosPorCentimetro = puntosTelas(ComboBox1.SelectedIndex)
        colorTelaBordado = colorTela

        ' Medidas de la ventana principal, con el mismo formato que les da frmPrincipal.
        frmPrincipal.txtTotalAncho.Text = numero_cuadrosX & " (" & centimetros(numero_cuadrosX, numeroPuntosPorCentimetro, tipoLabor) & ")" & " cm"
        frmPrincipal.txtTotalAlto.Text = numero_cuadrosY & " (" & centimetros(numero_cuadrosY, numeroPuntosPorCentimetro, tipoLabor) & ")" & " cm"

        frmPrincipal.activacionMenuAjustes()
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

End Class
