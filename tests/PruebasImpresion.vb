' Pruebas de la impresión: la vista previa (Archivo ▸ Imprimir / PDF), la exportación a PDF, el PDF
' de muestra, la configuración de los PDF y la impresión (pagImprimir), cada una por el código del
' programa, sobre lienzos nuevos pintados con las herramientas del programa.
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

Public Class PruebasImpresion

    <Fact>
    Public Sub ConfiguracionPDFGuardaColoresOCodigosEnHpsIni()
        Dim ini As String = Path.Combine(CarpetaConfiguracion(), "hps.ini")
        File.WriteAllLines(ini, {"1", "1", "x", "ySm6RDNeA8s=", "0"})

        ' Archivo ▸ Opciones: la primera opción da las páginas con el color del hilo, la segunda las de códigos
        Dim etiquetas As String() = Nothing
        pintarColoresPDF = True
        CuandoSeAbra("frmConfPDFS", Sub(f)
                                        Dim conf As frmConfPDFS = CType(f, frmConfPDFS)
                                        etiquetas = {conf.RadioButton1.Text, conf.RadioButton2.Text}
                                        Clic(conf, "RadioButton2_Click")
                                        Clic(conf, "Button1_Click")
                                    End Sub)
        Clic(Principal(), "Menu1Opcion83_Click")
        Assert.Equal({"Colores del hilo", "Sólo símbolos"}, etiquetas)
        Assert.False(pintarColoresPDF)
        Assert.Equal("2", File.ReadAllLines(ini)(1))

        pintarColoresPDF = True
        Using formulario As New frmConfPDFS
            Clic(formulario, "Button1_Click")
        End Using
        Assert.Equal({"1", "1", "x", "ySm6RDNeA8s=", "0"}, File.ReadAllLines(ini))
    End Sub

    <Fact>
    Public Sub VistaPreviaMuestraCadaPaginaConSuMiniatura()
        NuevoLienzo(40, 40)
        Pintar(5, 5)
        Dim miniaturas As Integer = -1
        Dim miniaturaGrafico As Bitmap = Nothing
        Dim vistaGrande As Bitmap = Nothing
        Dim liberadas As New List(Of Boolean)

        AbrirVistaPrevia(Sub(f)
                             miniaturas = f.ListaMiniaturas.Controls.Count
                             miniaturaGrafico = CType(f.ListaMiniaturas.Controls(2), PictureBox).Image.Clone()
                             vistaGrande = f.imagenGrande.Image
                             ' desplazar, la rueda y cambiar de vista rehacen las miniaturas y liberan las de antes
                             For Each paso As Action In {Sub() Invocar(f, "barraV_Scroll", f.barraV, New ScrollEventArgs(ScrollEventType.SmallIncrement, 0)),
                                                         Sub() Invocar(f, "impresion_MouseWheel", f, New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120)),
                                                         Sub() f.RadioButton2.Checked = True}
                                 Dim anterior As Control = f.ListaMiniaturas.Controls(0)
                                 paso()
                                 liberadas.Add(anterior.IsDisposed And f.ListaMiniaturas.Controls.Count = 3)
                             Next
                         End Sub)

        ' portada, una página de colores y una del gráfico, cada una con su miniatura dibujada
        Assert.Equal(3, totalpaginas)
        Assert.Equal(3, miniaturas)
        Assert.True(TieneDibujo(miniaturaGrafico))
        Assert.True(TieneDibujo(vistaGrande))
        Assert.Equal({True, True, True}, liberadas)
    End Sub

    <Fact>
    Public Sub ExportarAPDFEscribeTodasLasPaginasEnLaRutaElegida()
        NuevoLienzo(50, 70)
        Pintar(1, 1)
        Dim ruta As String = RutaTemporal("grafico.pdf")
        Dim foto As String = Path.Combine(carpetaTrabajo, "foto.jpg")
        File.WriteAllBytes(foto, {1})

        EnCarpetaDelPrograma(Sub() AbrirVistaPrevia(Sub(f)
                                                        ResponderGuardarComo(ruta)
                                                        Clic(f, "Button4_Click")
                                                    End Sub))

        ' portada + colores + 2 x 2 páginas del gráfico, y ninguna imagen de página se queda atrás;
        ' otra imagen de la carpeta de trabajo no se toca
        Assert.Equal(6, PaginasPDF(ruta))
        Assert.Empty(Directory.GetFiles(carpetaTrabajo, "archivo*.jpg"))
        Assert.True(File.Exists(foto))
        File.Delete(foto)
    End Sub

    <Fact>
    Public Sub PDFDeMuestraEscribeSusTresPaginas()
        NuevoLienzo(40, 40)
        Dim ruta As String = Path.Combine(carpetaTrabajo, "ZZZZZZZZZZZ.pdf")
        File.Delete(ruta)

        AbrirVistaPrevia(Sub(f) Clic(f, "Button6_Click"))

        Assert.Equal(3, PaginasPDF(ruta))
    End Sub

    <Fact>
    Public Sub ImprimirEnviaCadaPaginaALaImpresora()
        NuevoLienzo(50, 70)
        Pintar(1, 1)
        Principal().PrepararImpresion()

        Dim hojas As List(Of Bitmap) = ImprimirHojas()

        ' una hoja por página y la del gráfico no está en blanco
        Assert.Equal(6, totalpaginas)
        Assert.Equal(6, hojas.Count)
        Assert.True(TieneDibujo(hojas(2)))
    End Sub

    ' --- Fallos reales ---

    <Fact>
    Public Sub CancelarElGuardadoNoEscribeNada()
        NuevoLienzo(40, 40)
        Pintar(1, 1)
        Dim antes As String() = Directory.GetFiles(carpetaTrabajo)

        EnCarpetaDelPrograma(Sub() AbrirVistaPrevia(Sub(f)
                                                        ResponderGuardarComo(Nothing)
                                                        Clic(f, "Button4_Click")
                                                    End Sub))

        ' ni el PDF ni las imágenes de las páginas, aquí o en la carpeta del programa
        Assert.Equal(antes, Directory.GetFiles(carpetaTrabajo))
        Assert.Empty(Directory.GetFiles(CarpetaDelPrograma(), "*archivo*"))
    End Sub

    <Fact>
    Public Sub ColoresYCodigosDanPaginasDistintas()
        NuevoLienzo(40, 40)
        Pintar(1, 1)
        Principal().PrepararImpresion()
        ' la celda (1, 1) de la página del gráfico, unos píxeles dentro de su esquina
        Dim celda As New Point(130 + 3, 75 + 3)
        Dim colorHilo As Integer = Color.FromArgb(ColorSeleccionado.R, ColorSeleccionado.G, ColorSeleccionado.B).ToArgb()

        Dim conColores As Bitmap = ImprimirHojas(True)(2)
        Dim conCodigos As Bitmap = ImprimirHojas(False)(2)

        ' pagImprimir sigue la configuración de los PDF: el color del hilo o solo su código
        Assert.Equal(colorHilo, CType(picturesPaginasImprimir(3).Image, Bitmap).GetPixel(celda.X, celda.Y).ToArgb())
        Assert.Equal(Color.White.ToArgb(), CType(picturesPaginasImprimirCodigos(3).Image, Bitmap).GetPixel(celda.X, celda.Y).ToArgb())
        Assert.False(MismaImagen(conColores, conCodigos))

        ' la lista de colores da el código del hilo, como las páginas de códigos, y no su posición en la tabla
        Dim usado As Integer = ColorSeleccionado.indiceColor
        Dim codigo As String = coloresImagenCargada(usado).colorCargado.codigoPANDA
        Dim lista As Bitmap = CType(picturesPaginasImprimir(2).Image.Clone(), Bitmap)
        Try
            coloresImagenCargada(usado).colorCargado.indiceColor = usado + 100
            ImprimirHojas(True)
            Assert.True(MismaImagen(lista, CType(picturesPaginasImprimir(2).Image, Bitmap)))
            coloresImagenCargada(usado).colorCargado.codigoPANDA = codigo & "9"
            ImprimirHojas(True)
            Assert.False(MismaImagen(lista, CType(picturesPaginasImprimir(2).Image, Bitmap)))
        Finally
            coloresImagenCargada(usado).colorCargado.indiceColor = usado
            coloresImagenCargada(usado).colorCargado.codigoPANDA = codigo
        End Try
    End Sub

    <Fact>
    Public Sub GraficoGrandeSeRepartePorPaginasDe40x60()
        NuevoLienzo(85, 130)
        Pintar(1, 1)
        Pintar(85, 130, "btnRelleno15_Click")
        Pintar(41, 1, "btnRelleno8_Click")
        Dim colorHilo As Integer = Color.FromArgb(ColorSeleccionado.R, ColorSeleccionado.G, ColorSeleccionado.B).ToArgb()

        AbrirVistaPrevia(Sub(f)
                         End Sub)

        ' 85 columnas: 3 tiras de 40; 130 filas: 3 de 60. Portada + 1 de colores + 9 del gráfico
        Assert.Equal(3, totalPicsAncho)
        Assert.Equal(3, totalPicsAlto)
        Assert.Equal(11, totalpaginas)
        ' las páginas van de izquierda a derecha y de arriba abajo: la columna 41 abre la página 4
        Assert.Equal(colorHilo, Pixel(4, 130 + 3, 75 + 3))
        ' el punto 15 (raya ancha abajo) de la celda (85, 130) sale en la última página, en su
        ' columna 5 y fila 10
        Assert.Equal(colorHilo, Pixel(11, 130 + 4 * 26 + 13, 75 + 10 * 26 - 3))
        ' la lista de colores empieza por el color usado, no por la primera entrada del catálogo
        Assert.Equal(colorHilo, Pixel(2, 211, 58))
    End Sub

    ' --- Ayudantes ---

    Private Shared Sub NuevoLienzo(ByVal ancho As Integer, ByVal alto As Integer)
        Dim ventana As frmPrincipal = Principal()
        CuandoSeAbra("frmNuevoLienzo", Sub(f)
                                           Dim lienzo As frmNuevoLienzo = CType(f, frmNuevoLienzo)
                                           lienzo.tbNuevaX.Text = CStr(ancho)
                                           lienzo.tbNuevaY.Text = CStr(alto)
                                           Clic(lienzo, "btnContinuar_Click")
                                       End Sub)
        Clic(ventana, "ToolStripMenuItem2_Click")
        Clic(ventana, "btnRelleno8_Click")
        Assert.Equal(ancho, numero_cuadrosX)
        Assert.Equal(alto, numero_cuadrosY)
    End Sub

    ''' <summary>Un clic con el color de trabajo en la celda, con el tipo de punto de ese botón si se da.</summary>
    Private Shared Sub Pintar(ByVal columna As Integer, ByVal fila As Integer, Optional ByVal botonPunto As String = Nothing)
        Dim ventana As frmPrincipal = Principal()
        If botonPunto IsNot Nothing Then Clic(ventana, botonPunto)
        ventana.columna = columna
        ventana.fila = fila
        Invocar(ventana, "lienzo_MouseClick", ventana.lienzo, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>Archivo ▸ Imprimir / PDF; la acción trabaja en la ventana de impresión, que luego se cierra.</summary>
    Private Shared Sub AbrirVistaPrevia(ByVal accion As Action(Of impresion))
        CuandoSeAbra("impresion", Sub(f)
                                      Try
                                          accion(CType(f, impresion))
                                      Finally
                                          f.Close()
                                      End Try
                                  End Sub)
        Clic(Principal(), "ToolStripMenuItem5_Click")
    End Sub

    ''' <summary>Contesta el diálogo "Guardar bordado como PDF": escribe la ruta y guarda, o cancela si es Nothing.</summary>
    Private Shared Sub ResponderGuardarComo(ByVal ruta As String)
        CuandoSeAbra(Function(f) f.Text = "Guardar bordado como PDF",
                     Sub(d)
                         If ruta Is Nothing Then
                             CType(d.CancelButton, Button).PerformClick()
                         Else
                             For Each control As Control In d.Controls
                                 If TypeOf control Is ComboBox AndAlso CType(control, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then control.Text = ruta
                             Next
                             CType(d.AcceptButton, Button).PerformClick()
                         End If
                     End Sub)
    End Sub

    ''' <summary>El programa llama a cmd.exe y pdfs\convert.exe desde su carpeta, donde están sus sustitutos.</summary>
    Private Shared Sub EnCarpetaDelPrograma(ByVal accion As Action)
        Dim anterior As String = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(CarpetaDelPrograma())
        Try
            accion()
        Finally
            Directory.SetCurrentDirectory(anterior)
        End Try
    End Sub

    Private Shared Function CarpetaDelPrograma() As String
        Dim base As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim configuracion As String = Path.GetFileName(Path.GetDirectoryName(base))
        Return Path.GetFullPath(Path.Combine(base, "..", "..", "..", "..", "src", "bin", configuracion, "net48"))
    End Function

    ''' <summary>Lo que hace PrintDocument.Print con el manejador PrintPage del programa
    ''' (pagImprimir): una hoja tras otra mientras pida más, aquí sobre imágenes de 850 x 1100
    ''' (carta a 100 ppp), porque la vista previa de Mono pide una cola de impresión instalada.
    ''' Colores o códigos según la configuración de los PDF (Nothing: la que haya).</summary>
    Private Shared Function ImprimirHojas(Optional ByVal colores As Boolean? = Nothing) As List(Of Bitmap)
        Dim anterior As Boolean = pintarColoresPDF
        Dim hojas As New List(Of Bitmap)
        Dim pagina As PrintPageEventArgs
        If colores.HasValue Then pintarColoresPDF = colores.Value
        Try
            Do
                Dim hoja As New Bitmap(850, 1100)
                Using g As Graphics = Graphics.FromImage(hoja)
                    g.Clear(Color.White)
                    pagina = New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), New PageSettings)
                    Invocar(Principal(), "pagImprimir", New PrintDocument, pagina)
                End Using
                hojas.Add(hoja)
            Loop While pagina.HasMorePages And hojas.Count < 100
        Finally
            pintarColoresPDF = anterior
        End Try
        Return hojas
    End Function

    Private Shared Function Pixel(ByVal pagina As Integer, ByVal x As Integer, ByVal y As Integer) As Integer
        Return CType(picturesPaginasImprimir(pagina).Image, Bitmap).GetPixel(x, y).ToArgb()
    End Function

    Private Shared Function MismaImagen(ByVal a As Bitmap, ByVal b As Bitmap) As Boolean
        For x As Integer = 0 To a.Width - 1 Step 3
            For y As Integer = 0 To a.Height - 1 Step 3
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>Algún punto opaco que no es blanco (una imagen recién creada es transparente).</summary>
    Private Shared Function TieneDibujo(ByVal imagen As Bitmap) As Boolean
        For x As Integer = 0 To imagen.Width - 1
            For y As Integer = 0 To imagen.Height - 1
                If imagen.GetPixel(x, y).A > 0 AndAlso imagen.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>Páginas de un PDF: sus diccionarios /Type /Page.</summary>
    Private Shared Function PaginasPDF(ByVal ruta As String) As Integer
        Return Regex.Matches(File.ReadAllText(ruta, Text.Encoding.GetEncoding(28591)), "/Type\s*/Page(?!s)").Count
    End Function

    Private Shared Function RutaTemporal(ByVal nombre As String) As String
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "pruebas-impresion-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        Return Path.Combine(carpeta, nombre)
    End Function

End Class
