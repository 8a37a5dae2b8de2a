Imports System.Resources
Imports System.ComponentModel

''' <summary>
''' Prepara la imagen NombreArchivoACargar para cargarla como bordado: la deja en
''' carpetaTrabajo\manipulada.jpg con el tamaño final en puntos (un píxel, un punto; como mucho
''' MAXIMO_CUADROS_X por MAXIMO_CUADROS_Y) usando pdfs\convert.exe, como frmAsistentePaso22. Al
''' aceptar pone existeManipulada = 1 y accionDespuesManipular = 2, y quien la llama carga la imagen
''' con cargaImagenManipulada; al cancelar o cerrar accionDespuesManipular se queda en 0.
''' frmManipuladorImagenes2 (versión PRO) es este mismo formulario dejando además elegir el alto.
''' </summary>
Public Class frmManipuladorImagenes

    Dim anchoImagen, altoImagen As Integer
    Dim errorprovider1 As New ErrorProvider
    Dim errorprovider2 As New ErrorProvider
    Dim etiquetas() As String

    ''' <summary>
    ''' False aquí; True en frmManipuladorImagenes2, que usa sus propios textos (frm14) y deja
    ''' quitar "mantener proporciones" para elegir también el alto.
    ''' </summary>
    Protected Overridable ReadOnly Property EsVersionPro As Boolean
        Get
            Return False
        End Get
    End Property

    Private Sub frmManipuladorImagenes_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap
        Dim tamano As Size

        ' Cerrar o cancelar no carga nada.
        accionDespuesManipular = 0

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

        If EsVersionPro Then
            etiquetas = frm14Etiquetas
        Else
            etiquetas = frm13Etiquetas
        End If

        ' Sólo se leen las medidas; Using suelta el archivo enseguida.
        Using original As New Bitmap(NombreArchivoACargar)
            anchoImagen = original.Width
            altoImagen = original.Height
        End Using

        Me.Text = etiquetas(0)
        Label4.Text = etiquetas(1)
        Label1.Text = etiquetas(2) & " " & anchoImagen & " x " & altoImagen & " " & etiquetas(3)
        lblAncho.Text = etiquetas(5)
        lblAlto.Text = etiquetas(6)
        chkMantenerProporciones.Text = etiquetas(7)
        btnAceptar.Text = etiquetas(8)
        btnCancelar.Text = etiquetas(9)

        Dim xbtn As Integer = (Me.Width - btnAceptar.Width - btnCancelar.Width) / 3
        btnAceptar.Left = xbtn
        btnCancelar.Left = (xbtn * 2) + btnAceptar.Width
        btnAceptar.Top = Me.Height - (2 * btnAceptar.Height) - 5
        btnCancelar.Top = Me.Height - (2 * btnCancelar.Height) - 5

        ' Se propone el mayor tamaño que cabe sin agrandar la imagen.
        chkMantenerProporciones.Visible = EsVersionPro
        chkMantenerProporciones.Checked = True
        tbAlto.ReadOnly = True
        tamano = CalcularTamanoFinal(anchoImagen, altoImagen, 0)
        tbAncho.Text = tamano.Width
        tbAlto.Text = tamano.Height

        Me.ActiveControl = tbAncho
        tbAncho.Focus()
    End Sub

    ''' <summary>
    ''' Tamaño final en puntos para un ancho pedido, con las proporciones de la imagen. Con ancho 0
    ''' da el mayor que cabe en MAXIMO_CUADROS_X por MAXIMO_CUADROS_Y sin agrandar la imagen. Por
    ''' ejemplo 3000 x 2000 da 1000 x 667 y 2000 x 3000 da 666 x 999.
    ''' </summary>
    Friend Function CalcularTamanoFinal(ByVal anchoImg As Integer, ByVal altoImg As Integer, ByVal ancho As Integer) As Size
        If ancho = 0 Then
            ancho = Math.Min(anchoImg, MAXIMO_CUADROS_X)
            ancho = Math.Min(ancho, Int(MAXIMO_CUADROS_Y * anchoImg / altoImg))
        End If
        Return New Size(ancho, Math.Max(1, CInt(Math.Round(altoImg * ancho / anchoImg))))
    End Function

    ''' <summary>
    ''' Devuelve "" si el texto es un número de puntos entre minimo y maximo, o el mensaje de error.
    ''' </summary>
    Friend Function ErrorDimension(ByVal texto As String, ByVal minimo As Integer, ByVal maximo As Integer) As String
        Dim cont As Integer
        Dim mensaje As String = etiquetas(12)

        If texto = "" Then Return mensaje
        For cont = 0 To texto.Length - 1
            If Asc(texto(cont)) < 48 Or Asc(texto(cont)) > 57 Then Return mensaje
        Next
        If CDbl(texto) < minimo Or CDbl(texto) > maximo Then Return mensaje
        Return ""
    End Function

    ''' <summary>
    ''' La orden de pdfs\convert.exe que deja la imagen en manipulada.jpg con ancho por alto
    ''' píxeles exactos ("!"). Las rutas van entre comillas con las \ dobladas, como en
    ''' frmAsistentePaso22.
    ''' </summary>
    Friend Function OrdenConvert(ByVal ancho As Integer, ByVal alto As Integer) As String
        Return """" & AppDomain.CurrentDomain.BaseDirectory & "pdfs\convert.exe"" " &
            """" & NombreArchivoACargar.Replace("\", "\\") & """ -resize " & ancho & "x" & alto & "! " &
            """" & (carpetaTrabajo & "\manipulada.jpg").Replace("\", "\\") & """"
    End Function

    Private Sub MostrarTamanoFinal()
        Dim cmsX, cmsY As Integer

        If ErrorDimension(tbAncho.Text, 1, MAXIMO_CUADROS_X) = "" And ErrorDimension(tbAlto.Text, 1, MAXIMO_CUADROS_Y) = "" Then
            cmsX = Int(CInt(tbAncho.Text) / numeroPuntosPorCentimetro)
            If CInt(tbAncho.Text) Mod numeroPuntosPorCentimetro > 0 Then cmsX = cmsX + 1
            cmsY = Int(CInt(tbAlto.Text) / numeroPuntosPorCentimetro)
            If CInt(tbAlto.Text) Mod numeroPuntosPorCentimetro > 0 Then cmsY = cmsY + 1
            Label2.Text = etiquetas(4) & ": " & tbAncho.Text & " x " & tbAlto.Text & " (" & cmsX * tipoLabor & " x " & cmsY * tipoLabor & " cm)"
        Else
            Label2.Text = etiquetas(4)
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim errorAncho, errorAlto As String

        errorAncho = ErrorDimension(tbAncho.Text, MINIMO_CUADROS_X, MAXIMO_CUADROS_X)
        ' El alto que sale de las proporciones sólo ha de caber; el escrito a mano, como el ancho.
        If chkMantenerProporciones.Checked Then
            errorAlto = ErrorDimension(tbAlto.Text, 1, MAXIMO_CUADROS_Y)
        Else
            errorAlto = ErrorDimension(tbAlto.Text, MINIMO_CUADROS_Y, MAXIMO_CUADROS_Y)
        End If
        errorprovider1.SetError(tbAncho, errorAncho)
        errorprovider2.SetError(tbAlto, errorAlto)
        If errorAncho <> "" Or errorAlto <> "" Then Exit Sub

        ' Se espera a que convert termine para que manipulada.jpg esté escrita al cargarla.
        Shell(OrdenConvert(CInt(tbAncho.Text), CInt(tbAlto.Text)), AppWinStyle.Hide, True)

        existeManipulada = 1
        accionDespuesManipular = 2
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub chkMantenerProporciones_CheckedChanged(sender As Object, e As EventArgs) Handles chkMantenerProporciones.CheckedChanged
        tbAlto.ReadOnly = chkMantenerProporciones.Checked
        ActualizarAlto()
    End Sub

    ''' <summary>
    ''' Con las proporciones mantenidas el alto sigue al ancho.
    ''' </summary>
    Private Sub ActualizarAlto()
        If chkMantenerProporciones.Checked And anchoImagen > 0 And ErrorDimension(tbAncho.Text, 1, MAXIMO_CUADROS_X) = "" Then
            tbAlto.Text = CalcularTamanoFinal(anchoImagen, altoImagen, CInt(tbAncho.Text)).Height
        End If
    End Sub

    Private Sub tbAncho_TextChanged(sender As Object, e As EventArgs) Handles tbAncho.TextChanged
        errorprovider1.Clear()
        ActualizarAlto()
        MostrarTamanoFinal()
    End Sub

    Private Sub tbAlto_TextChanged(sender As Object, e As EventArgs) Handles tbAlto.TextChanged
        errorprovider2.Clear()
        MostrarTamanoFinal()
    End Sub

    Private Sub tbAncho_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbAncho.KeyPress, tbAlto.KeyPress
        If e.KeyChar = ChrW(13) Then
            ' Enter pasa al siguiente control.
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

End Class
