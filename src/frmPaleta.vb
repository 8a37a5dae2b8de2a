Imports System.Resources

''' <summary>
''' Paleta con los 447 colores DMC. Las muestras son las de ArrayPicturescolores, que frmPrincipal
''' crea en su Load; aquí solo se colocan mientras la ventana está abierta. Lo que hace al aceptar
''' depende de parametro1Formulario:
''' 1: cambia el color de trabajo de frmPrincipal;
''' 2: sustituye en el gráfico un color por otro (se eligen los dos);
''' cualquier otro valor: devuelve el color en colorSustitutoINDICE y colorSustitutoDMC (-1 en los
''' dos si se cierra sin aceptar). PosicionColorSeleccionado recibe el color aceptado en todos los
''' modos (el pedido lo lee) y no cambia si se cancela.
''' </summary>
Public Class frmPaleta

    ' Índice del último color pulsado y, en el modo 2, los dos colores de la sustitución (-1 ninguno).
    Private indiceElegido As Integer
    Private indiceSustituir As Integer
    Private indiceSustituto As Integer

    Private Sub frmPaleta_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap
        Dim i As Integer
        Dim paso As Integer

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

        ' Solo btnAceptar da un color; cerrar de cualquier otro modo es cancelar.
        colorSustitutoINDICE = -1
        colorSustitutoDMC = -1
        indiceElegido = -1
        indiceSustituir = -1
        indiceSustituto = -1

        Me.Text = frm1Etiquetas(0)
        Label4.Text = frm1Etiquetas(1)
        grupo.Text = frm1Etiquetas(2)
        Label1.Text = frm1Etiquetas(3)
        Label2.Text = frm1Etiquetas(4)
        Label5.Text = frm1Etiquetas(5)
        GroupBox2.Text = frm1Etiquetas(6)
        btnAceptar.Text = frm1Etiquetas(7)
        btnCancelar.Text = frm1Etiquetas(8)
        rbSustituir.Text = frm1Etiquetas(9)
        rbSustituto.Text = frm1Etiquetas(10)

        If parametro1Formulario = 2 Then
            Label4.Text = frm1Etiquetas(11)
            rbSustituir.Checked = True
        Else
            rbSustituir.Visible = False
            pbSustituir.Visible = False
            rbSustituto.Visible = False
            pbSustituto.Visible = False
        End If

        btnAceptar.Enabled = False

        ' 30 muestras por fila y 15 filas, repartidas en el grupo (que crece si la ventana se escala):
        ' con el grupo de 680 x 358, paso 22: la 0 en (10, 20), la 29 en (648, 20) y la 30 en (10, 42).
        paso = Math.Min((grupo.Width - 20) \ 30, (grupo.Height - 25) \ 15)
        grupo.SuspendLayout()
        For i = 0 To NUMERO_COLORES - 1
            ArrayPicturescolores(i).pbColor.Left = 10 + (i Mod 30) * paso
            ArrayPicturescolores(i).pbColor.Top = 20 + (i \ 30) * paso
            ArrayPicturescolores(i).pbColor.BorderStyle = BorderStyle.FixedSingle
            AddHandler ArrayPicturescolores(i).pbColor.Click, AddressOf RatonPulsado
            AddHandler ArrayPicturescolores(i).pbColor.MouseEnter, AddressOf RatonEncima
            AddHandler ArrayPicturescolores(i).pbColor.MouseLeave, AddressOf RatonFuera
            grupo.Controls.Add(ArrayPicturescolores(i).pbColor)
        Next
        grupo.ResumeLayout()
    End Sub

    Private Sub frmPaleta_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim i As Integer

        ' Las muestras son de frmPrincipal y se vuelven a usar: se sacan de la ventana antes de que
        ' el llamador haga Dispose, que las destruiría con ella.
        For i = 0 To NUMERO_COLORES - 1
            RemoveHandler ArrayPicturescolores(i).pbColor.Click, AddressOf RatonPulsado
            RemoveHandler ArrayPicturescolores(i).pbColor.MouseEnter, AddressOf RatonEncima
            RemoveHandler ArrayPicturescolores(i).pbColor.MouseLeave, AddressOf RatonFuera
            ArrayPicturescolores(i).pbColor.BorderStyle = BorderStyle.FixedSingle
            grupo.Controls.Remove(ArrayPicturescolores(i).pbColor)
        Next
    End Sub

    ''' <summary>
    ''' Posición en ArrayPicturescolores de la muestra pulsada; se busca por la propia caja porque
    ''' no todas las cajas llevan su número en Name.
    ''' </summary>
    Private Function indiceMuestra(ByVal pb As PictureBox) As Integer
        Dim i As Integer
        For i = 0 To NUMERO_COLORES - 1
            If ArrayPicturescolores(i).pbColor Is pb Then
                Return i
            End If
        Next
        Return -1
    End Function

    Private Sub mostrarDatos(ByVal indice As Integer)
        If indice = -1 Then
            Label6.Text = ""
            Label3.Text = ""
            Label8.Text = ""
        Else
            Label6.Text = ArrayPicturescolores(indice).nombreColor
            Label3.Text = ArrayPicturescolores(indice).codigoDMC
            Label8.Text = ArrayPicturescolores(indice).codigoPANDA
        End If
    End Sub

    Private Sub RatonEncima(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mostrarDatos(indiceMuestra(sender))
    End Sub

    Private Sub RatonFuera(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Al salir de una muestra vuelven a verse los datos del color elegido.
        mostrarDatos(indiceElegido)
    End Sub

    Private Sub RatonPulsado(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim indice As Integer = indiceMuestra(sender)

        If indiceElegido <> -1 Then
            ArrayPicturescolores(indiceElegido).pbColor.BorderStyle = BorderStyle.FixedSingle
        End If
        ArrayPicturescolores(indice).pbColor.BorderStyle = BorderStyle.Fixed3D
        indiceElegido = indice

        mostrarDatos(indice)
        pbColorFinal.BackColor = ArrayPicturescolores(indice).pbColor.BackColor

        If parametro1Formulario = 2 Then
            If rbSustituir.Checked Then
                indiceSustituir = indice
                pbSustituir.BackColor = pbColorFinal.BackColor
                ' El siguiente clic elige el color que entra.
                rbSustituto.Checked = True
            Else
                indiceSustituto = indice
                pbSustituto.BackColor = pbColorFinal.BackColor
            End If
            btnAceptar.Enabled = indiceSustituir <> -1 And indiceSustituto <> -1 And indiceSustituir <> indiceSustituto
        Else
            btnAceptar.Enabled = True
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click

        PosicionColorSeleccionado = indiceElegido

        Select Case parametro1Formulario
            Case 1
                ' Color de trabajo, como lo deja frmPrincipal al elegir en la paleta de la imagen.
                ColorSeleccionado.R = ArrayPicturescolores(indiceElegido).R
                ColorSeleccionado.G = ArrayPicturescolores(indiceElegido).G
                ColorSeleccionado.B = ArrayPicturescolores(indiceElegido).B
                ColorSeleccionado.codigoDMC = ArrayPicturescolores(indiceElegido).codigoDMC
                ColorSeleccionado.codigoPANDA = ArrayPicturescolores(indiceElegido).codigoPANDA
                ColorSeleccionado.nombreColor = ArrayPicturescolores(indiceElegido).nombreColor
                ColorSeleccionado.indiceColor = indiceElegido
                ColorSeleccionadoMostrado = Color.FromArgb(ColorSeleccionado.R, ColorSeleccionado.G, ColorSeleccionado.B)

                frmPrincipal.Label10.Text = ColorSeleccionado.codigoPANDA
                frmPrincipal.pbColorSeleccionado.BackColor = ColorSeleccionadoMostrado
            Case 2
                sustituirColor(indiceSustituir, indiceSustituto)
            Case Else
                colorSustitutoINDICE = indiceElegido
                colorSustitutoDMC = ArrayPicturescolores(indiceElegido).codigoDMC
        End Select

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pone el color nuevo en cada mitad (fondo o figura) del gráfico que lleva el viejo. El
    ''' llamador (Menu1Opcion87) vuelve a contar los colores y repinta al cerrarse la paleta.
    ''' </summary>
    Private Sub sustituirColor(ByVal viejo As Integer, ByVal nuevo As Integer)
        Dim i, j As Integer

        ' Copia para Deshacer, como en las demás sustituciones.
        frmPrincipal.guardar_estado_actual_PanelPrincipal()

        For j = 1 To numero_cuadrosY
            For i = 1 To numero_cuadrosX
                If PanelPrincipal(i, j).cuadroColor.indiceColorFondo = viejo Then
                    PanelPrincipal(i, j).cuadroColor.colorFondoR = colorDMC(nuevo).R
                    PanelPrincipal(i, j).cuadroColor.colorFondoG = colorDMC(nuevo).G
                    PanelPrincipal(i, j).cuadroColor.colorFondoB = colorDMC(nuevo).B
                    PanelPrincipal(i, j).cuadroColor.nombreColorFondo = colorDMC(nuevo).nombreColor
                    PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = colorDMC(nuevo).codigoDMC
                    PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = colorDMC(nuevo).codigoPANDA
                    PanelPrincipal(i, j).cuadroColor.indiceColorFondo = nuevo
                End If
                If PanelPrincipal(i, j).cuadroColor.indiceColorFigura = viejo Then
                    PanelPrincipal(i, j).cuadroColor.colorFiguraR = colorDMC(nuevo).R
                    PanelPrincipal(i, j).cuadroColor.colorFiguraG = colorDMC(nuevo).G
                    PanelPrincipal(i, j).cuadroColor.colorFiguraB = colorDMC(nuevo).B
                    PanelPrincipal(i, j).cuadroColor.nombreColorFigura = colorDMC(nuevo).nombreColor
                    PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = colorDMC(nuevo).codigoDMC
                    PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = colorDMC(nuevo).codigoPANDA
                    PanelPrincipal(i, j).cuadroColor.indiceColorFigura = nuevo
                End If
            Next
        Next

        ' El recuento del llamador no rellena los datos de los colores que aparecen nuevos.
        coloresImagenCargada(nuevo).colorCargado.nombreColor = colorDMC(nuevo).nombreColor
        coloresImagenCargada(nuevo).colorCargado.codigoPANDA = colorDMC(nuevo).codigoPANDA
        coloresImagenCargada(nuevo).colorCargado.codigoDMC = colorDMC(nuevo).codigoDMC
        coloresImagenCargada(nuevo).colorCargado.indiceColor = nuevo
        coloresImagenCargada(nuevo).colorCargado.R = colorDMC(nuevo).R
        coloresImagenCargada(nuevo).colorCargado.G = colorDMC(nuevo).G
        coloresImagenCargada(nuevo).colorCargado.B = colorDMC(nuevo).B

        frmPrincipal.btnRehacer.Enabled = False
        frmPrincipal.btnDeshacer.Enabled = True
    End Sub

End Class
