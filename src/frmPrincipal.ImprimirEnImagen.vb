Imports System.IO

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Tamaño de cada página de impresión en píxeles: ponerMarco la enmarca de 30 a 1270 y de 30 a 1670
    Const ANCHO_PAGINA_IMPRESION As Integer = 1300
    Const ALTO_PAGINA_IMPRESION As Integer = 1700
    'Lado de cada punto y esquina de la cuadrícula en las páginas del gráfico (40 x 60 puntos)
    Const LADO_PUNTO_IMPRESION As Integer = 26
    Const ORIGEN_X_IMPRESION As Integer = 130
    Const ORIGEN_Y_IMPRESION As Integer = 75

    Dim paginaImprimiendo As Integer 'última página enviada a la impresora por pagImprimir (0 = ninguna)

    ''' <summary>
    ''' Draws every page into picturesPaginasImprimir (colours) and picturesPaginasImprimirCodigos
    ''' (codes), from index 1: the cover, the colour list pages and the totalPics chart pages that
    ''' PrepararImpresion counted. parametro1Formulario 1 then opens the preview, 2 writes
    ''' carpetaTrabajo\graficodepedido.pdf (colours or codes as pintarColoresPDF says).
    ''' </summary>
    Public Sub ImprimirEnImagen()
        Dim rutaPagina As String
        Dim imagen As Image
        Dim argumentos As String = ""

        generarPaginasImpresion()

        If parametro1Formulario = 1 Then
            impresion.ShowDialog()
            impresion.Dispose()
        ElseIf parametro1Formulario = 2 Then
            'una imagen por página, en orden; pdfs\convert.exe las junta en el PDF
            For i As Integer = 1 To totalpaginas
                rutaPagina = carpetaTrabajo & "\graficodepedido" & Format(i, "000") & ".png"
                If pintarColoresPDF = True Then
                    imagen = picturesPaginasImprimir(i).Image
                Else
                    imagen = picturesPaginasImprimirCodigos(i).Image
                End If
                Using archivo As New FileStream(rutaPagina, FileMode.Create)
                    imagen.Save(archivo, Imaging.ImageFormat.Png)
                End Using
                argumentos = argumentos & " """ & rutaPagina & """"
            Next
            Shell("""" & AppDomain.CurrentDomain.BaseDirectory & "pdfs\convert.exe""" & argumentos & " """ & carpetaTrabajo & "\graficodepedido.pdf""", AppWinStyle.Hide, True)
            For i As Integer = 1 To totalpaginas
                File.Delete(carpetaTrabajo & "\graficodepedido" & Format(i, "000") & ".png")
            Next
        End If
    End Sub

    ''' <summary>
    ''' PrintPage handler: one prepared page per call, colours or codes as pintarColoresPDF says.
    ''' The pages are drawn again on the first call, so a print without a preview gets them too.
    ''' </summary>
    Private Sub pagImprimir(sender As Object, e As Printing.PrintPageEventArgs)
        Dim pagina As Image
        Dim escala As Single

        If paginaImprimiendo = 0 Then generarPaginasImpresion()
        paginaImprimiendo = paginaImprimiendo + 1
        If pintarColoresPDF = True Then
            pagina = picturesPaginasImprimir(paginaImprimiendo).Image
        Else
            pagina = picturesPaginasImprimirCodigos(paginaImprimiendo).Image
        End If
        'la página entera dentro de los márgenes, sin deformarla
        escala = Math.Min(e.MarginBounds.Width / pagina.Width, e.MarginBounds.Height / pagina.Height)
        e.Graphics.DrawImage(pagina, e.MarginBounds.Left, e.MarginBounds.Top, pagina.Width * escala, pagina.Height * escala)

        e.HasMorePages = paginaImprimiendo < totalpaginas
        If e.HasMorePages = False Then paginaImprimiendo = 0
    End Sub

    Private Sub generarPaginasImpresion()
        Dim g, gCodigos As Graphics
        Dim paginaColores, paginaCodigos As Bitmap
        Dim anchoMiniatura, altoMiniatura As Integer
        Dim escala As Single

        'misma cuenta que imprimir: portada, 35 colores por página y las páginas del gráfico
        totalpaginasinformacioncolores = Int((totalColoresImagenCargada / 35)) + 1
        totalpaginas = 1 + totalpaginasinformacioncolores + totalPics
        paginaActual = 1

        'portada: ponerDatos dibuja sobre una hoja de 595 x 842, aquí al doble
        paginaColores = nuevaPaginaImpresion(g)
        g.TranslateTransform(55, 8)
        g.ScaleTransform(2, 2)
        ponerDatos(g, totalpaginas, 1)
        'la miniatura (puntos de 10, números 20 por encima y a la izquierda) entre las rayas 65 y 662
        anchoMiniatura = numero_cuadrosX * 10 + 40
        altoMiniatura = numero_cuadrosY * 10 + 30
        escala = Math.Min(555 / anchoMiniatura, 585 / altoMiniatura)
        g.TranslateTransform(20 + (555 - anchoMiniatura * escala) / 2 - 30 * escala, 70 - 30 * escala)
        g.ScaleTransform(escala, escala)
        ponerMiniatura(g, 1, 10)
        guardarPaginaImpresion(1, paginaColores, paginaColores.Clone())

        'información de colores: 35 filas de 25 por página
        For pagina As Integer = 1 To totalpaginasinformacioncolores
            paginaColores = nuevaPaginaImpresion(g)
            g.TranslateTransform(100, 40)
            g.ScaleTransform(1.85, 1.85)
            g.TranslateTransform(0, -(pagina - 1) * 875)
            g.SetClip(New Rectangle(0, (pagina - 1) * 875, 595, 875))
            ponerInformacionColores(g)
            guardarPaginaImpresion(1 + pagina, paginaColores, paginaColores.Clone())
        Next

        'gráfico: de izquierda a derecha y de arriba abajo, 40 x 60 puntos por página
        For pagina As Integer = 0 To totalPics - 1
            paginaColores = nuevaPaginaImpresion(g)
            paginaCodigos = nuevaPaginaImpresion(gCodigos)
            dibujarPaginaGrafico(g, gCodigos, (pagina Mod totalPicsAncho) * puntosdeimpresionX, (pagina \ totalPicsAncho) * puntosdeimpresionY)
            ponerMarco(g)
            ponerMarco(gCodigos)
            guardarPaginaImpresion(2 + totalpaginasinformacioncolores + pagina, paginaColores, paginaCodigos)
        Next
    End Sub

    Private Function nuevaPaginaImpresion(ByRef g As Graphics) As Bitmap
        'sin canal alfa, para que el convertidor a PDF la acepte
        Dim pagina As New Bitmap(ANCHO_PAGINA_IMPRESION, ALTO_PAGINA_IMPRESION, Imaging.PixelFormat.Format24bppRgb)
        g = Graphics.FromImage(pagina)
        g.Clear(Color.White)
        Return pagina
    End Function

    Private Sub guardarPaginaImpresion(pagina As Integer, colores As Image, codigos As Image)
        If picturesPaginasImprimir(pagina) Is Nothing Then
            picturesPaginasImprimir(pagina) = New PictureBox
            picturesPaginasImprimirCodigos(pagina) = New PictureBox
        Else
            picturesPaginasImprimir(pagina).Image.Dispose()
            picturesPaginasImprimirCodigos(pagina).Image.Dispose()
        End If
        picturesPaginasImprimir(pagina).Image = colores
        picturesPaginasImprimirCodigos(pagina).Image = codigos
    End Sub

    ''' <summary>
    ''' One chart page from the cell after (columnaInicial, filaInicial): colours and figures on
    ''' gColores, thread codes on gCodigos, then on both the grid (thicker every 10) and the numbers.
    ''' </summary>
    Private Sub dibujarPaginaGrafico(gColores As Graphics, gCodigos As Graphics, columnaInicial As Integer, filaInicial As Integer)
        Dim ultimaColumna As Integer = Math.Min(columnaInicial + puntosdeimpresionX, numero_cuadrosX)
        Dim ultimaFila As Integer = Math.Min(filaInicial + puntosdeimpresionY, numero_cuadrosY)
        Dim lado As Integer = LADO_PUNTO_IMPRESION
        Dim x, y As Integer
        Dim celda As cuadro
        Dim codigoFigura As String
        Dim fuenteNumeros As New Font("Lucida Sans", 14, FontStyle.Regular, GraphicsUnit.Pixel, 1)
        Dim fuenteCodigos As New Font("Lucida Sans", 9, FontStyle.Regular, GraphicsUnit.Pixel, 1)
        Dim centrado As New StringFormat
        centrado.Alignment = StringAlignment.Center
        centrado.LineAlignment = StringAlignment.Center

        For columna As Integer = columnaInicial + 1 To ultimaColumna
            For fila As Integer = filaInicial + 1 To ultimaFila
                celda = PanelPrincipal(columna, fila)
                x = ORIGEN_X_IMPRESION + (columna - columnaInicial - 1) * lado
                y = ORIGEN_Y_IMPRESION + (fila - filaInicial - 1) * lado
                gColores.FillRectangle(New SolidBrush(Color.FromArgb(celda.cuadroColor.colorFondoR, celda.cuadroColor.colorFondoG, celda.cuadroColor.colorFondoB)), x, y, lado, lado)
                If celda.tipo_figura <> Tipos_figura.cuadrado_relleno Then
                    dibujarFiguraParaImpresion(New SolidBrush(Color.FromArgb(celda.cuadroColor.colorFiguraR, celda.cuadroColor.colorFiguraG, celda.cuadroColor.colorFiguraB)), x, y, lado, celda.tipo_figura, gColores)
                End If
                'códigos: el del fondo (nada si es la tela) y, si hay figura de otro color, el suyo debajo
                codigoFigura = ""
                If celda.tipo_figura > 0 And celda.tipo_figura <> Tipos_figura.cuadrado_relleno And celda.cuadroColor.indiceColorFigura <> celda.cuadroColor.indiceColorFondo Then
                    codigoFigura = celda.cuadroColor.codigoPANDAFigura
                End If
                If celda.cuadroColor.indiceColorFondo <> colorTelaBordado Then
                    gCodigos.DrawString(celda.cuadroColor.codigoPANDAFondo, fuenteCodigos, Brushes.Black, New RectangleF(x, y, lado, If(codigoFigura = "", lado, lado / 2)), centrado)
                End If
                If codigoFigura <> "" Then
                    gCodigos.DrawString(codigoFigura, fuenteCodigos, Brushes.Black, New RectangleF(x, y + lado / 2, lado, lado / 2), centrado)
                End If
            Next
        Next

        For Each superficie As Graphics In {gColores, gCodigos}
            For columna As Integer = columnaInicial To ultimaColumna
                x = ORIGEN_X_IMPRESION + (columna - columnaInicial) * lado
                superficie.DrawLine(New Pen(Color.Black, If(columna Mod 10 = 0, 3, 1)), x, ORIGEN_Y_IMPRESION, x, ORIGEN_Y_IMPRESION + (ultimaFila - filaInicial) * lado)
                If columna Mod 10 = 0 Then
                    superficie.DrawString(CStr(columna), fuenteNumeros, Brushes.Brown, x, ORIGEN_Y_IMPRESION - 15, centrado)
                End If
            Next
            For fila As Integer = filaInicial To ultimaFila
                y = ORIGEN_Y_IMPRESION + (fila - filaInicial) * lado
                superficie.DrawLine(New Pen(Color.Black, If(fila Mod 10 = 0, 3, 1)), ORIGEN_X_IMPRESION, y, ORIGEN_X_IMPRESION + (ultimaColumna - columnaInicial) * lado, y)
                If fila Mod 10 = 0 Then
                    superficie.DrawString(CStr(fila), fuenteNumeros, Brushes.Brown, ORIGEN_X_IMPRESION - 25, y, centrado)
                End If
            Next
        Next
    End Sub

End Class
