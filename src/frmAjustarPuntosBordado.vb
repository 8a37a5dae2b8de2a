Imports System.Resources
Imports System.ComponentModel

''' <summary>
''' Pide el nuevo número de puntos del bordado (Menu4Opcion1). Al continuar deja en
''' panelAuxiliarAjustes el bordado remuestreado a nuevaX por nuevaY puntos, guarda la paleta en
''' coloresImagenCargadaAuxiliar (el rechazo la restaura) y pone aplicarAjusteDePuntos a True.
''' </summary>
Public Class frmAjustarPuntosBordado

    Dim errorprovider1 As New ErrorProvider
    Dim errorprovider2 As New ErrorProvider

    Private Sub frmAjustarPuntosBordado_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim Imagen As Bitmap
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Dim margenBotones As Integer

        ' Cerrar o cancelar no aplica nada.
        aplicarAjusteDePuntos = False

        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        Imagen = CType(rm.GetObject(imagenLogotipo), System.Drawing.Bitmap)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = Imagen.Width
        pbLogoVentanas.Height = Imagen.Height
        pbLogoVentanas.Image = Imagen

        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox2.Top = Me.PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = CType(rm.GetObject("fondocuadricula2"), System.Drawing.Image)
        Me.Icon = CType(rm.GetObject(logotipoVentanas), System.Drawing.Icon)

        Me.Text = frm18Etiquetas(0)
        Label4.Text = frm18Etiquetas(1)
        txtMensaje1.Text = frm18Etiquetas(2) & " " & numero_cuadrosX & " x " & numero_cuadrosY
        txtNuevaDimensionX.Text = frm18Etiquetas(3)
        txtNuevaDimensionY.Text = frm18Etiquetas(4)
        chkMantenerProporciones.Text = frm18Etiquetas(5)
        btnContinuar.Text = frm18Etiquetas(6)
        btnCancelar.Text = frm18Etiquetas(7)

        margenBotones = (Me.Width - btnContinuar.Width - btnCancelar.Width) / 3
        btnContinuar.Left = margenBotones
        btnCancelar.Left = margenBotones * 2 + btnContinuar.Width
        btnContinuar.Top = Me.Height - (2 * btnContinuar.Height) - 5
        btnCancelar.Top = Me.Height - (2 * btnCancelar.Height) - 5

        ' Se parte del tamaño actual, con las proporciones mantenidas.
        chkMantenerProporciones.Checked = True
        tbNuevaY.ReadOnly = True
        tbNuevaX.Text = numero_cuadrosX
        tbNuevaY.Text = numero_cuadrosY
        MostrarCentimetros()

        Me.ActiveControl = Me.tbNuevaX
        tbNuevaX.Focus()
    End Sub

    ''' <summary>
    ''' Devuelve "" si el texto es un número de puntos válido (sólo cifras, entre minimo y maximo),
    ''' o el mensaje de error.
    ''' </summary>
    Friend Function ErrorDimension(ByVal texto As String, ByVal minimo As Integer, ByVal maximo As Integer) As String
        Dim cont As Integer
        Dim mensaje As String = frm18Etiquetas(8) & " " & minimo & " - " & maximo

        If texto = "" Then Return mensaje
        For cont = 0 To texto.Length - 1
            If Asc(texto(cont)) < 48 Or Asc(texto(cont)) > 57 Then Return mensaje
        Next
        If CDbl(texto) < minimo Or CDbl(texto) > maximo Then Return mensaje
        Return ""
    End Function

    ''' <summary>
    ''' Alto que corresponde a un ancho manteniendo las proporciones del bordado actual. Es la
    ''' misma regla de tres que AjustarEnPuntos (frmPrincipal.Ajustes.vb) aplica con mantenerProporciones
    ''' = 1, para que los dos den el mismo alto.
    ''' </summary>
    Friend Function CalcularAltoProporcional(ByVal ancho As Integer) As Integer
        Dim valor2 As Decimal
        valor2 = ancho * 100 / numero_cuadrosX
        Return Convert.ToInt32(numero_cuadrosY * valor2 / 100)
    End Function

    ''' <summary>
    ''' Centímetros de tela para un número de puntos, redondeando hacia arriba como el resto del
    ''' programa (sin multiplicar por tipoLabor: eso lo hace quien los muestra).
    ''' </summary>
    Friend Function CalcularCentimetros(ByVal puntos As Integer) As Integer
        Dim cms As Integer
        cms = Int(puntos / numeroPuntosPorCentimetro)
        If puntos Mod numeroPuntosPorCentimetro > 0 Then cms = cms + 1
        Return cms
    End Function

    ''' <summary>
    ''' Remuestrea PanelPrincipal (numero_cuadrosX por numero_cuadrosY) a anchoNuevo por altoNuevo
    ''' en panelAuxiliarAjustes, tomando para cada punto nuevo el punto original que cae en su
    ''' centro, así no aparecen colores nuevos. PanelPrincipal y las copias de deshacer/rehacer se
    ''' agrandan (conservando lo que tienen) si el nuevo tamaño no cabe, porque al aceptar se vuelca
    ''' el panel auxiliar en PanelPrincipal. Guarda la paleta en coloresImagenCargadaAuxiliar y deja
    ''' en coloresImagenCargada los colores y puntos del panel remuestreado.
    ''' </summary>
    Friend Sub RemuestrearPanel(ByVal anchoNuevo As Integer, ByVal altoNuevo As Integer)
        Dim x, y, i, k As Integer

        ReDim panelAuxiliarAjustes(Math.Max(numero_cuadrosX, anchoNuevo), Math.Max(numero_cuadrosY, altoNuevo))
        For x = 1 To anchoNuevo
            For y = 1 To altoNuevo
                panelAuxiliarAjustes(x, y) = PanelPrincipal(((2 * x - 1) * numero_cuadrosX) \ (2 * anchoNuevo) + 1, ((2 * y - 1) * numero_cuadrosY) \ (2 * altoNuevo) + 1)
            Next
        Next

        PanelPrincipal = PanelAgrandado(PanelPrincipal, anchoNuevo, altoNuevo)
        panel_anterior = PanelAgrandado(panel_anterior, anchoNuevo, altoNuevo)
        panel_rehacer = PanelAgrandado(panel_rehacer, anchoNuevo, altoNuevo)

        For i = 0 To NUMERO_COLORES - 1
            coloresImagenCargadaAuxiliar(i).esta = coloresImagenCargada(i).esta
            coloresImagenCargadaAuxiliar(i).colorCargado = coloresImagenCargada(i).colorCargado
            coloresImagenCargadaAuxiliar(i).numerodepuntos = coloresImagenCargada(i).numerodepuntos
            coloresImagenCargada(i).esta = 0
            coloresImagenCargada(i).numerodepuntos = 0
        Next
        For x = 1 To anchoNuevo
            For y = 1 To altoNuevo
                k = panelAuxiliarAjustes(x, y).cuadroColor.indiceColorFondo
                coloresImagenCargada(k).esta = 1
                coloresImagenCargada(k).numerodepuntos = coloresImagenCargada(k).numerodepuntos + 1
                coloresImagenCargada(k).colorCargado.R = colorDMC(k).R
                coloresImagenCargada(k).colorCargado.G = colorDMC(k).G
                coloresImagenCargada(k).colorCargado.B = colorDMC(k).B
                coloresImagenCargada(k).colorCargado.indiceColor = k
                coloresImagenCargada(k).colorCargado.codigoDMC = colorDMC(k).codigoDMC
                coloresImagenCargada(k).colorCargado.codigoPANDA = colorDMC(k).codigoPANDA
                coloresImagenCargada(k).colorCargado.nombreColor = colorDMC(k).nombreColor
            Next
        Next
    End Sub

    ''' <summary>
    ''' Devuelve el panel tal cual si ya llega a ancho por alto; si no, uno mayor con las celdas
    ''' de antes y, en las nuevas, las del panel auxiliar (visibles: destacar va con ellas).
    ''' </summary>
    Private Function PanelAgrandado(ByVal panel(,) As cuadro, ByVal ancho As Integer, ByVal alto As Integer) As cuadro(,)
        Dim x, y As Integer
        Dim viejoX As Integer = UBound(panel, 1)
        Dim viejoY As Integer = UBound(panel, 2)

        If viejoX >= ancho And viejoY >= alto Then Return panel

        Dim nuevo(Math.Max(viejoX, ancho), Math.Max(viejoY, alto)) As cuadro
        For x = 0 To UBound(nuevo, 1)
            For y = 0 To UBound(nuevo, 2)
                If x <= viejoX And y <= viejoY Then
                    nuevo(x, y) = panel(x, y)
                ElseIf x <= UBound(panelAuxiliarAjustes, 1) And y <= UBound(panelAuxiliarAjustes, 2) Then
                    nuevo(x, y) = panelAuxiliarAjustes(x, y)
                End If
            Next
        Next
        Return nuevo
    End Function

    Private Sub MostrarCentimetros()
        If ErrorDimension(tbNuevaX.Text, 1, MAXIMO_CUADROS_X) = "" And ErrorDimension(tbNuevaY.Text, 1, MAXIMO_CUADROS_Y) = "" Then
            Label1.Text = frm18Etiquetas(9) & " " & CalcularCentimetros(CInt(tbNuevaX.Text)) * tipoLabor & " x " & CalcularCentimetros(CInt(tbNuevaY.Text)) * tipoLabor & " cm"
        Else
            Label1.Text = frm18Etiquetas(9)
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub frmAjustarPuntosBordado_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Una cifra mal escrita en la caja no impide cancelar ni cerrar con la X.
        e.Cancel = False
    End Sub

    Private Sub btnContinuar_Click(sender As System.Object, e As System.EventArgs) Handles btnContinuar.Click
        Dim errorX, errorY As String

        errorX = ErrorDimension(tbNuevaX.Text, MINIMO_CUADROS_X, MAXIMO_CUADROS_X)
        errorY = ErrorDimension(tbNuevaY.Text, MINIMO_CUADROS_Y, MAXIMO_CUADROS_Y)
        errorprovider1.SetError(tbNuevaX, errorX)
        errorprovider2.SetError(tbNuevaY, errorY)
        ' Con algún error el formulario sigue abierto.
        If errorX <> "" Or errorY <> "" Then Exit Sub

        nuevaX = CInt(tbNuevaX.Text)
        nuevaY = CInt(tbNuevaY.Text)
        If chkMantenerProporciones.Checked Then
            mantenerProporciones = 1
        Else
            mantenerProporciones = 0
        End If
        dimensionXAjuste = nuevaX
        dimensionYAjuste = nuevaY
        medidaXcms = CalcularCentimetros(nuevaX)
        medidaYcms = CalcularCentimetros(nuevaY)

        RemuestrearPanel(nuevaX, nuevaY)

        aplicarAjusteDePuntos = True
        Me.Close()
    End Sub

    Private Sub chkMantenerProporciones_CheckedChanged(sender As Object, e As EventArgs) Handles chkMantenerProporciones.CheckedChanged
        tbNuevaY.ReadOnly = chkMantenerProporciones.Checked
        ActualizarAlto()
    End Sub

    ''' <summary>
    ''' Con las proporciones mantenidas el alto sigue al ancho.
    ''' </summary>
    Private Sub ActualizarAlto()
        If chkMantenerProporciones.Checked And ErrorDimension(tbNuevaX.Text, 1, MAXIMO_CUADROS_X) = "" Then
            tbNuevaY.Text = CalcularAltoProporcional(CInt(tbNuevaX.Text))
        End If
    End Sub

    Private Sub tbNuevaX_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles tbNuevaX.KeyPress, tbNuevaY.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            ' Enter se maneja como TAB, lo que lanza Validating.
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub tbNuevaX_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbNuevaX.TextChanged
        errorprovider1.Clear()
        ActualizarAlto()
        MostrarCentimetros()
    End Sub

    Private Sub tbNuevaY_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbNuevaY.TextChanged
        errorprovider2.Clear()
        MostrarCentimetros()
    End Sub

    Private Sub tbNuevaX_Validating(sender As Object, e As CancelEventArgs) Handles tbNuevaX.Validating
        Dim mensaje As String = ErrorDimension(tbNuevaX.Text, MINIMO_CUADROS_X, MAXIMO_CUADROS_X)
        If tbNuevaX.Text <> "" And mensaje <> "" Then
            errorprovider1.SetError(tbNuevaX, mensaje)
            ' El foco se queda en la caja hasta que se corrija el valor.
            e.Cancel = True
        End If
    End Sub

    Private Sub tbNuevaY_Validating(sender As Object, e As CancelEventArgs) Handles tbNuevaY.Validating
        Dim mensaje As String = ErrorDimension(tbNuevaY.Text, MINIMO_CUADROS_Y, MAXIMO_CUADROS_Y)
        If tbNuevaY.Text <> "" And mensaje <> "" And Not tbNuevaY.ReadOnly Then
            errorprovider2.SetError(tbNuevaY, mensaje)
            e.Cancel = True
        End If
    End Sub

End Class
