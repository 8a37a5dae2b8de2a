' Draws the cell grid held in PanelPrincipal onto a Graphics supplied by the caller, and routes
' print requests for the frmPrincipal form. ponerMiniatura paints each cell's background and
' figure at a fixed 50-pixel margin, then overlays numbered grid lines. dibujarFiguraParaImpresion
' draws a single figure at any origin and size for paged output. imprimir always calls
' PrepararImpresion first, which splits the grid into 40-by-60-cell pieces and stores the counts
' in form-level fields. It then either hands off to ImprimirEnImagen or prints a PrintDocument
' whose pages come from pagImprimir. The menu handlers all call imprimir with fixed arguments, and
' the new-canvas handler resets the colour tables only after a canvas is actually created.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints the whole grid as square cells of side diferencia pixels, with the top-left cell's
    ''' corner at (50,50). Each cell gets its background colour and then, if it has one, a figure in
    ''' its figure colour. The bandera parameter is not read here. Rows use the same side length as
    ''' columns, so cells are always square.
    ''' </summary>
    Private Sub ponerMiniatura(ByRef graficopasado As Graphics, bandera As Integer, diferencia As Integer)
        Dim color_pegar As Color
        Dim color_permanente As Color
        Dim brocha1 As Brush
        Dim dimX, dimY As Integer
        Dim margminiaturaX = 50
        Dim margminiaturaY = 50
        Dim lapizmarco As New Pen(Color.Black, 1) ' para hacer los marcos de los cuadraditos del lienzo
        ' Cell (j,k) starts at ((j-1)*dimX+50, (k-1)*dimX+50). With diferencia 8, cell (3,2)
        ' starts at (66,58) and covers 8x8 pixels.
        dimX = diferencia
        Dim mini As Rectangle
        Dim dimxframemarco As Integer
        Dim dimyframemarco As Integer
        For j As Integer = 1 To numero_cuadrosX
            For k = 1 To numero_cuadrosY
                dimxframemarco = (j - 1) * dimX + margminiaturaX
                dimyframemarco = (k - 1) * dimX + margminiaturaY
                ' Both colours are built from the cell's stored R, G and B components.
                ' Color.FromArgb throws ArgumentException if any component lies outside 0-255.
                color_permanente = Color.FromArgb(PanelPrincipal(j, k).cuadroColor.colorFondoR, PanelPrincipal(j, k).cuadroColor.colorFondoG, PanelPrincipal(j, k).cuadroColor.colorFondoB)
                color_pegar = Color.FromArgb(PanelPrincipal(j, k).cuadroColor.colorFiguraR, PanelPrincipal(j, k).cuadroColor.colorFiguraG, PanelPrincipal(j, k).cuadroColor.colorFiguraB)
                ' The background is filled first so that the figure drawn next sits on top of it.
                brocha1 = New SolidBrush(color_permanente)
                graficopasado.FillRectangle(brocha1, dimxframemarco, dimyframemarco, dimX, dimX)
                ' Cells whose tipo_figura equals 8 keep only their background. Every other value
                ' goes through the Select below. Values that match no case also end up with only
                ' the background.
                If PanelPrincipal(j, k).tipo_figura <> 8 Then
                    brocha1 = New SolidBrush(color_pegar)
                    Select Case PanelPrincipal(j, k).tipo_figura
                        Case Tipos_figura.sin_fig
                        ' Fills the triangle with vertices at the top-left, bottom-left and
                        ' bottom-right corners of the cell.
                        Case Tipos_figura.triangulo_sup_izq
                            Dim pt1, pt2, pt3 As Point
                            Dim pking(2) As Point
                            pt1 = New Point(dimxframemarco, dimyframemarco)
                            pt2 = New Point(dimxframemarco, dimyframemarco + dimX)
                            pt3 = New Point(dimxframemarco + dimX, dimyframemarco + dimX)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            graficopasado.FillPolygon(brocha1, pking)
                        Case Tipos_figura.palo_vertical_izq
                            ' The 3-pixel strips (left, top, right, and case 15 at the bottom)
                            ' keep a fixed width whatever the cell size.
                            graficopasado.FillRectangle(brocha1, dimxframemarco, dimyframemarco, 3, dimX)
                        ' Fills the triangle with vertices at the top-right, bottom-right and
                        ' bottom-left corners.
                        Case Tipos_figura.triangulo_sup_dcha
                            Dim pt1, pt2, pt3 As Point
                            Dim pking(2) As Point
                            pt1 = New Point(dimxframemarco + dimX, dimyframemarco)
                            pt2 = New Point(dimxframemarco + dimX, dimyframemarco + dimX)
                            pt3 = New Point(dimxframemarco, dimyframemarco + dimX)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            graficopasado.FillPolygon(brocha1, pking)
                        Case Tipos_figura.palo_horizontal_sup
                            graficopasado.FillRectangle(brocha1, dimxframemarco, dimyframemarco, dimX, 3)
                        ' Fills the triangle with vertices at the top-left, top-right and
                        ' bottom-right corners.
                        Case Tipos_figura.triangulo_izq_inf
                            Dim pt1, pt2, pt3 As Point
                            Dim pking(2) As Point
                            pt1 = New Point(dimxframemarco, dimyframemarco)
                            pt2 = New Point(dimxframemarco + dimX, dimyframemarco)
                            pt3 = New Point(dimxframemarco + dimX, dimyframemarco + dimX)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            graficopasado.FillPolygon(brocha1, pking)
                        Case Tipos_figura.palo_vertical_der
                            graficopasado.FillRectangle(brocha1, dimxframemarco + dimX - 3, dimyframemarco, 3, dimX)
                        ' Fills the triangle with vertices at the top-left, top-right and
                        ' bottom-left corners.
                        Case Tipos_figura.triangulo_der_inf
                            Dim pt1, pt2, pt3 As Point
                            Dim pking(2) As Point
                            pt1 = New Point(dimxframemarco, dimyframemarco)
                            pt2 = New Point(dimxframemarco + dimX, dimyframemarco)
                            pt3 = New Point(dimxframemarco, dimyframemarco + dimX)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            graficopasado.FillPolygon(brocha1, pking)
                        Case Tipos_figura.cuadrado_relleno
                            graficopasado.FillRectangle(brocha1, dimxframemarco, dimyframemarco, dimX, dimX)
                        ' Builds a hexagonal band along the diagonal from the top-left to the
                        ' bottom-right corner, about dimX/10 thick. dimX / 10 is a Double that is
                        ' implicitly rounded to Integer for Point, using banker's rounding. With
                        ' dimX 25, 2.5 becomes 2, and with dimX 15, 1.5 becomes 2.
                        Case Tipos_figura.x_arriba_derecha
                            Dim pt1, pt2, pt3, pt4, pt5, pt6 As Point
                            Dim pking(5) As Point
                            pt1 = New Point(dimxframemarco, dimyframemarco)
                            pt2 = New Point(dimxframemarco + dimX / 10, dimyframemarco)
                            pt3 = New Point(dimxframemarco + dimX, dimyframemarco + dimX - dimX / 10)
                            pt4 = New Point(dimxframemarco + dimX, dimyframemarco + dimX)
                            pt5 = New Point(dimxframemarco + dimX - dimX / 10, dimyframemarco + dimX)
                            pt6 = New Point(dimxframemarco, dimyframemarco + dimX / 10)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            pking(3) = pt4
                            pking(4) = pt5
                            pking(5) = pt6
                            graficopasado.FillPolygon(brocha1, pking)
                        ' Same band, mirrored, running from the top-right corner to the
                        ' bottom-left corner.
                        Case Tipos_figura.x_arriba_izquierda
                            Dim pt1, pt2, pt3, pt4, pt5, pt6 As Point
                            Dim pking(5) As Point
                            pt1 = New Point(dimxframemarco + dimX, dimyframemarco)
                            pt2 = New Point(dimxframemarco + dimX, dimyframemarco + dimX / 10)
                            pt3 = New Point(dimxframemarco + dimX / 10, dimyframemarco + dimX)
                            pt4 = New Point(dimxframemarco, dimyframemarco + dimX)
                            pt5 = New Point(dimxframemarco, dimyframemarco + dimX - dimX / 10)
                            pt6 = New Point(dimxframemarco + dimX - dimX / 10, dimyframemarco)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            pking(3) = pt4
                            pking(4) = pt5
                            pking(5) = pt6
                            graficopasado.FillPolygon(brocha1, pking)
                        ' Fills the lower half of the cell. With an odd dimX, such as 25, the
                        ' midpoint 12.5 rounds to 12.
                        Case Tipos_figura.pico_abajo
                            Dim pt1, pt2, pt3, pt4 As Point
                            Dim pking(3) As Point
                            pt1 = New Point(dimxframemarco, dimyframemarco + dimX / 2)
                            pt2 = New Point(dimxframemarco + dimX, dimyframemarco + dimX / 2)
                            pt3 = New Point(dimxframemarco + dimX, dimyframemarco + dimX)
                            pt4 = New Point(dimxframemarco, dimyframemarco + dimX)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            pking(3) = pt4
                            graficopasado.FillPolygon(brocha1, pking)
                        ' Fills the upper half of the cell.
                        Case Tipos_figura.pico_izquierda
                            Dim pt1, pt2, pt3, pt4 As Point
                            Dim pking(3) As Point
                            pt1 = New Point(dimxframemarco + dimX, dimyframemarco)
                            pt2 = New Point(dimxframemarco, dimyframemarco)
                            pt3 = New Point(dimxframemarco, dimyframemarco + dimX / 2)
                            pt4 = New Point(dimxframemarco + dimX, dimyframemarco + dimX / 2)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            pking(3) = pt4
                            graficopasado.FillPolygon(brocha1, pking)
                        ' Fills the right half of the cell.
                        Case Tipos_figura.pico_arriba
                            Dim pt1, pt2, pt3, pt4 As Point
                            Dim pking(3) As Point
                            pt1 = New Point(dimxframemarco + dimX / 2, dimyframemarco)
                            pt2 = New Point(dimxframemarco + dimX, dimyframemarco)
                            pt3 = New Point(dimxframemarco + dimX, dimyframemarco + dimX)
                            pt4 = New Point(dimxframemarco + dimX / 2, dimyframemarco + dimX)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            pking(3) = pt4
                            graficopasado.FillPolygon(brocha1, pking)
                        ' Fills the left half of the cell.
                        Case Tipos_figura.pico_derecha
                            Dim pt1, pt2, pt3, pt4 As Point
                            Dim pking(3) As Point
                            pt1 = New Point(dimxframemarco, dimyframemarco)
                            pt2 = New Point(dimxframemarco + dimX / 2, dimyframemarco)
                            pt3 = New Point(dimxframemarco + dimX / 2, dimyframemarco + dimX)
                            pt4 = New Point(dimxframemarco, dimyframemarco + dimX)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            pking(3) = pt4
                            graficopasado.FillPolygon(brocha1, pking)
                        ' Draws both diagonal bands of the two cases above, one after the other,
                        ' so together they form an X. The point array is reused for the second
                        ' band.
                        Case Tipos_figura.doble_triangulo_derecha
                            Dim pt1, pt2, pt3, pt4, pt5, pt6 As Point
                            Dim pking(5) As Point
                            pt1 = New Point(dimxframemarco, dimyframemarco)
                            pt2 = New Point(dimxframemarco + dimX / 10, dimyframemarco)
                            pt3 = New Point(dimxframemarco + dimX, dimyframemarco + dimX - dimX / 10)
                            pt4 = New Point(dimxframemarco + dimX, dimyframemarco + dimX)
                            pt5 = New Point(dimxframemarco + dimX - dimX / 10, dimyframemarco + dimX)
                            pt6 = New Point(dimxframemarco, dimyframemarco + dimX / 10)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            pking(3) = pt4
                            pking(4) = pt5
                            pking(5) = pt6
                            graficopasado.FillPolygon(brocha1, pking)
                            pt1 = New Point(dimxframemarco + dimX, dimyframemarco)
                            pt2 = New Point(dimxframemarco + dimX, dimyframemarco + dimX / 10)
                            pt3 = New Point(dimxframemarco + dimX / 10, dimyframemarco + dimX)
                            pt4 = New Point(dimxframemarco, dimyframemarco + dimX)
                            pt5 = New Point(dimxframemarco, dimyframemarco + dimX - dimX / 10)
                            pt6 = New Point(dimxframemarco + dimX - dimX / 10, dimyframemarco)
                            pking(0) = pt1
                            pking(1) = pt2
                            pking(2) = pt3
                            pking(3) = pt4
                            pking(4) = pt5
                            pking(5) = pt6
                            graficopasado.FillPolygon(brocha1, pking)
                        ' This case matches on the literal 15 rather than on a Tipos_figura
                        ' member.
                        Case 15 'línea ancha en la parte inferior
                            graficopasado.FillRectangle(brocha1, dimxframemarco, dimyframemarco + dimX - 3, dimX, 3)
                    End Select
                End If
            Next
        Next
        ' Draws horizontal grid lines over the finished cells, at row boundaries 0 to
        ' numero_cuadrosY. This is why the loop runs to numero_cuadrosY + 1. With 25 rows, i goes
        ' from 1 to 26, and boundaries 0, 10 and 20 get lines.
        For i = 1 To numero_cuadrosY + 1
            dimxframemarco = i
            ' Every tenth boundary gets a 1-pixel black line spanning the full grid width. Its
            ' number is drawn in brown 20 pixels left of the grid.
            If (i - 1) Mod 10 = 0 Then
                lapizmarco.Width = 1
                lapizmarco.Color = System.Drawing.Color.Black
                graficopasado.DrawLine(lapizmarco, margminiaturaX, (i - 1) * dimX + margminiaturaY, margminiaturaX + numero_cuadrosX * dimX, (i - 1) * dimX + margminiaturaY)
                graficopasado.DrawString(CType(i - 1, String), New Font("Lucida Sans", 8.0, FontStyle.Regular, GraphicsUnit.Pixel, CType(1, Byte)), Brushes.Brown, margminiaturaX - 20, (i - 1) * dimX + margminiaturaY)

            End If
            ' Every sixtieth boundary gets a 2-pixel red line. Boundary 0 satisfies both tests, so
            ' its red line is drawn over the black one. The pen width and colour are set again
            ' before each line because both branches share one pen.
            If (i - 1) Mod 60 = 0 Then
                lapizmarco.Width = 2
                lapizmarco.Color = System.Drawing.Color.Red
                graficopasado.DrawLine(lapizmarco, margminiaturaX, (i - 1) * dimX + margminiaturaY, margminiaturaX + numero_cuadrosX * dimX, (i - 1) * dimX + margminiaturaY)

            End If
        Next
        ' Vertical grid lines at column boundaries 0 to numero_cuadrosX. Numbers are drawn 20
        ' pixels above the grid.
        For j = 1 To numero_cuadrosX + 1
            dimxframemarco = j
            If (j - 1) Mod 10 = 0 Then
                lapizmarco.Width = 1
                lapizmarco.Color = System.Drawing.Color.Black
                graficopasado.DrawLine(lapizmarco, (j - 1) * dimX + margminiaturaX, margminiaturaY, (j - 1) * dimX + margminiaturaX, numero_cuadrosY * dimX + margminiaturaY)
                graficopasado.DrawString(CType(j - 1, String), New Font("Lucida Sans", 8.0, FontStyle.Regular, GraphicsUnit.Pixel, CType(1, Byte)), Brushes.Brown, (j - 1) * dimX + margminiaturaX, margminiaturaY - 20)
            End If
            ' Red column lines come every 40 columns, while red row lines come every 60 rows.
            ' These match the 40-by-60 piece size set in PrepararImpresion.
            If (j - 1) Mod 40 = 0 Then
                lapizmarco.Width = 2
                lapizmarco.Color = System.Drawing.Color.Red
                graficopasado.DrawLine(lapizmarco, (j - 1) * dimX + margminiaturaX, margminiaturaY, (j - 1) * dimX + margminiaturaX, numero_cuadrosY * dimX + margminiaturaY)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Outlines a fixed rectangle from (30,30) to (1270,1670), independent of the grid size.
    ''' </summary>
    Private Sub ponerMarco(ByRef graficopasado As Graphics)
        graficopasado.DrawLine(Pens.Black, 30, 30, 30 + 1200 + 40, 30)
        graficopasado.DrawLine(Pens.Black, 30 + 1200 + 40, 30, 30 + 1200 + 40, 30 + 1600 + 40)
        graficopasado.DrawLine(Pens.Black, 30, 30, 30, 30 + 1600 + 40)
        graficopasado.DrawLine(Pens.Black, 30, 30 + 1600 + 40, 30 + 1200 + 40, 30 + 1600 + 40)

    End Sub
    ''' <summary>
    ''' Resets the print counters and works out how many 40-by-60-cell pieces cover the grid.
    ''' imprimir calls this before every output path.
    ''' </summary>
    Public Sub PrepararImpresion()
        contadorPaginas = 3
        cuadrante = 1
        paginaActual = 1
        'tambien ponemos los puntos de impresion
        puntosdeimpresionX = 40
        puntosdeimpresionY = 60
        cuadrante = 1
        margenX = 50
        margenY = 50
        ' This is a ceiling division. With 100 columns, Int(100/40) gives 2, and the remainder of
        ' 20 adds 1, so the result is 3. With exactly 80 columns, the result stays 2.
        totalPicsAncho = Int(numero_cuadrosX / puntosdeimpresionX)
        If ((numero_cuadrosX Mod puntosdeimpresionX <> 0)) Then
            totalPicsAncho = totalPicsAncho + 1

        End If
        totalPicsAlto = Int(numero_cuadrosY / puntosdeimpresionY)
        If ((numero_cuadrosY Mod puntosdeimpresionY <> 0)) Then
            totalPicsAlto = totalPicsAlto + 1

        End If
        ' With 100 columns and 130 rows, this gives 3 pieces across, 3 pieces down, and totalPics
        ' 9.
        totalPics = totalPicsAncho * totalPicsAlto
    End Sub

    ''' <summary>
    ''' Draws one figure with its top-left at (dimX, dimY) and a side of diferencialocal pixels.
    ''' Here dimX and dimY are a position, not a size. Unlike ponerMiniatura, it does not fill a
    ''' background. It also has no check for value 8, so cuadrado_relleno is drawn by its own case.
    ''' The shape geometry and the Double-to-Integer rounding of the /10 and /2 offsets match
    ''' ponerMiniatura case for case.
    ''' </summary>
    Private Sub dibujarFiguraParaImpresion(brocha As SolidBrush, dimX As Integer, dimY As Integer, diferencialocal As Integer, tipofigura As Integer, ByRef graficopasado As Graphics)
        ' ----------------------------figuras

        Select Case tipofigura
            Case Tipos_figura.sin_fig
            Case Tipos_figura.triangulo_sup_izq
                Dim pt1, pt2, pt3 As Point
                Dim pking(2) As Point
                pt1 = New Point(dimX, dimY)
                pt2 = New Point(dimX, dimY + diferencialocal)
                pt3 = New Point(dimX + diferencialocal, dimY + diferencialocal)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                graficopasado.FillPolygon(brocha, pking)
            Case Tipos_figura.palo_vertical_izq
                ' The strip stays 3 pixels wide regardless of diferencialocal.
                graficopasado.FillRectangle(brocha, dimX, dimY, 3, diferencialocal)
            Case Tipos_figura.triangulo_sup_dcha
                Dim pt1, pt2, pt3 As Point
                Dim pking(2) As Point
                pt1 = New Point(dimX + diferencialocal, dimY)
                pt2 = New Point(dimX + diferencialocal, dimY + diferencialocal)
                pt3 = New Point(dimX, dimY + diferencialocal)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                graficopasado.FillPolygon(brocha, pking)
            Case Tipos_figura.palo_horizontal_sup
                graficopasado.FillRectangle(brocha, dimX, dimY, diferencialocal, 3)
            Case Tipos_figura.triangulo_izq_inf
                Dim pt1, pt2, pt3 As Point
                Dim pking(2) As Point
                pt1 = New Point(dimX, dimY)
                pt2 = New Point(dimX + diferencialocal, dimY)
                pt3 = New Point(dimX + diferencialocal, dimY + diferencialocal)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                graficopasado.FillPolygon(brocha, pking)
            Case Tipos_figura.palo_vertical_der
                graficopasado.FillRectangle(brocha, dimX + diferencialocal - 3, dimY, 3, diferencialocal)
            Case Tipos_figura.triangulo_der_inf
                Dim pt1, pt2, pt3 As Point
                Dim pking(2) As Point
                pt1 = New Point(dimX, dimY)
                pt2 = New Point(dimX + diferencialocal, dimY)
                pt3 = New Point(dimX, dimY + diferencialocal)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                graficopasado.FillPolygon(brocha, pking)
            Case Tipos_figura.cuadrado_relleno
                graficopasado.FillRectangle(brocha, dimX, dimY, diferencialocal, diferencialocal)
            Case Tipos_figura.x_arriba_derecha
                Dim pt1, pt2, pt3, pt4, pt5, pt6 As Point
                Dim pking(5) As Point
                pt1 = New Point(dimX, dimY)
                ' With diferencialocal 30, the band offset is 3 pixels, so the band runs from
                ' (x,y)-(x+3,y) to (x+30,y+27)-(x+27,y+30).
                pt2 = New Point(dimX + diferencialocal / 10, dimY)
                pt3 = New Point(dimX + diferencialocal, dimY + diferencialocal - diferencialocal / 10)
                pt4 = New Point(dimX + diferencialocal, dimY + diferencialocal)
                pt5 = New Point(dimX + diferencialocal - diferencialocal / 10, dimY + diferencialocal)
                pt6 = New Point(dimX, dimY + diferencialocal / 10)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                pking(3) = pt4
                pking(4) = pt5
                pking(5) = pt6
                graficopasado.FillPolygon(brocha, pking)
            Case Tipos_figura.x_arriba_izquierda
                Dim pt1, pt2, pt3, pt4, pt5, pt6 As Point
                Dim pking(5) As Point
                pt1 = New Point(dimX + diferencialocal, dimY)
                pt2 = New Point(dimX + diferencialocal, dimY + diferencialocal / 10)
                pt3 = New Point(dimX + diferencialocal / 10, dimY + diferencialocal)
                pt4 = New Point(dimX, dimY + diferencialocal)
                pt5 = New Point(dimX, dimY + diferencialocal - diferencialocal / 10)
                pt6 = New Point(dimX + diferencialocal - diferencialocal / 10, dimY)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                pking(3) = pt4
                pking(4) = pt5
                pking(5) = pt6
                graficopasado.FillPolygon(brocha, pking)
            Case Tipos_figura.pico_abajo
                Dim pt1, pt2, pt3, pt4 As Point
                Dim pking(3) As Point
                pt1 = New Point(dimX, dimY + diferencialocal / 2)
                pt2 = New Point(dimX + diferencialocal, dimY + diferencialocal / 2)
                pt3 = New Point(dimX + diferencialocal, dimY + diferencialocal)
                pt4 = New Point(dimX, dimY + diferencialocal)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                pking(3) = pt4
                graficopasado.FillPolygon(brocha, pking)
            Case Tipos_figura.pico_izquierda
                Dim pt1, pt2, pt3, pt4 As Point
                Dim pking(3) As Point
                pt1 = New Point(dimX + diferencialocal, dimY)
                pt2 = New Point(dimX, dimY)
                pt3 = New Point(dimX, dimY + diferencialocal / 2)
                pt4 = New Point(dimX + diferencialocal, dimY + diferencialocal / 2)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                pking(3) = pt4
                graficopasado.FillPolygon(brocha, pking)
            Case Tipos_figura.pico_arriba
                Dim pt1, pt2, pt3, pt4 As Point
                Dim pking(3) As Point
                pt1 = New Point(dimX + diferencialocal / 2, dimY)
                pt2 = New Point(dimX + diferencialocal, dimY)
                pt3 = New Point(dimX + diferencialocal, dimY + diferencialocal)
                pt4 = New Point(dimX + diferencialocal / 2, dimY + diferencialocal)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                pking(3) = pt4
                graficopasado.FillPolygon(brocha, pking)
            Case Tipos_figura.pico_derecha
                Dim pt1, pt2, pt3, pt4 As Point
                Dim pking(3) As Point
                pt1 = New Point(dimX, dimY)
                pt2 = New Point(dimX + diferencialocal / 2, dimY)
                pt3 = New Point(dimX + diferencialocal / 2, dimY + diferencialocal)
                pt4 = New Point(dimX, dimY + diferencialocal)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                pking(3) = pt4
                graficopasado.FillPolygon(brocha, pking)
            ' Two filled polygons using the same brush form the X. Overlapping pixels are simply
            ' painted twice.
            Case Tipos_figura.doble_triangulo_derecha
                Dim pt1, pt2, pt3, pt4, pt5, pt6 As Point
                Dim pking(5) As Point
                pt1 = New Point(dimX, dimY)
                pt2 = New Point(dimX + diferencialocal / 10, dimY)
                pt3 = New Point(dimX + diferencialocal, dimY + diferencialocal - diferencialocal / 10)
                pt4 = New Point(dimX + diferencialocal, dimY + diferencialocal)
                pt5 = New Point(dimX + diferencialocal - diferencialocal / 10, dimY + diferencialocal)
                pt6 = New Point(dimX, dimY + diferencialocal / 10)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                pking(3) = pt4
                pking(4) = pt5
                pking(5) = pt6
                graficopasado.FillPolygon(brocha, pking)
                pt1 = New Point(dimX + diferencialocal, dimY)
                pt2 = New Point(dimX + diferencialocal, dimY + diferencialocal / 10)
                pt3 = New Point(dimX + diferencialocal / 10, dimY + diferencialocal)
                pt4 = New Point(dimX, dimY + diferencialocal)
                pt5 = New Point(dimX, dimY + diferencialocal - diferencialocal / 10)
                pt6 = New Point(dimX + diferencialocal - diferencialocal / 10, dimY)
                pking(0) = pt1
                pking(1) = pt2
                pking(2) = pt3
                pking(3) = pt4
                pking(4) = pt5
                pking(5) = pt6
                graficopasado.FillPolygon(brocha, pking)
            ' Bottom 3-pixel strip. This value has no named Tipos_figura case.
            Case 15 'línea ancha en la parte inferior
                graficopasado.FillRectangle(brocha, dimX, dimY + diferencialocal - 3, diferencialocal, 3)

        End Select

    End Sub
    ''' <summary>
    ''' Destinations 1 and 3 go to ImprimirEnImagen, with parametro1Formulario set to 1 or 2. Any
    ''' other value prints to the default printer. The esPreview argument does not affect which path
    ''' is taken.
    ''' </summary>
    Public Sub imprimir(esPreview As Integer, destino As Integer)

        ' PrepararImpresion must run first so that totalPics and the counters are current before
        ' either path reads them.
        PrepararImpresion()
        If destino = 1 Or destino = 3 Then
            If destino = 1 Then
                parametro1Formulario = 1
            Else
                parametro1Formulario = 2
            End If
            ImprimirEnImagen()
        Else
            Try
                ' Any exception from Print ends as a message box and does not reach the caller.
                Dim printFont As New System.Drawing.Font("Arial", 10)
                ' PrintDocument.Print runs synchronously, raising PrintPage through pagImprimir
                ' for each page before it returns.
                Dim pagImprimirP As New Printing.PrintDocument
                AddHandler pagImprimirP.PrintPage, AddressOf pagImprimir
                pagImprimirP.Print()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ' These page figures are computed after Print has returned, so they are what the next
            ' run starts from. With 70 loaded colours, Int(70/35) is 2, giving
            ' paginainiciograficos 4, totalpaginasinformacioncolores 3, and totalpaginas 4 +
            ' totalPics.
            paginainiciograficos = 1 + Int((totalColoresImagenCargada / 35)) + 1
            totalpaginas = 1 + Int((totalColoresImagenCargada / 35)) + 1 + totalPics
            totalpaginasinformacioncolores = Int((totalColoresImagenCargada / 35)) + 1
            ' The running point total and the current page are reset for the next run.
            sumatotalpuntos = 0
            paginaActual = 1
        End If
    End Sub


    ''' <summary>
    ''' Opens the impresion form instead of printing directly.
    ''' </summary>
    Private Sub ImprimirLienzoActualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        impresion.Show()
    End Sub


    ''' <summary>
    ''' destino 0 selects the printer path in imprimir.
    ''' </summary>
    Private Sub ImprimirToolStripMenuItem_Click(sender As Object, e As EventArgs)
        imprimir(0, 0)
    End Sub

    ''' <summary>
    ''' destino 1 selects ImprimirEnImagen with parametro1Formulario set to 1.
    ''' </summary>
    Private Sub VistaPreviaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        imprimir(1, 1)

    End Sub

    ''' <summary>
    ''' Uses the same call as the preview handler, the ImprimirEnImagen path with
    ''' parametro1Formulario 1.
    ''' </summary>
    Private Sub GuardarComoArchivoPDFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        imprimir(1, 1)

    End Sub
    ''' <summary>
    ''' Clears the presence flag and point count of each of the NUMERO_COLORES entries. It then
    ''' rebuilds PanelPrincipal at the current grid size and reloads the initial colours. The counts
    ''' are reset before cargarColoresIniciales runs, so that step starts from zero.
    ''' </summary>
    Private Sub inicializarArraysdeColores()
        Dim i As Integer
        For i = 0 To NUMERO_COLORES - 1 'este loop no habria que hacerlo
            coloresImagenCargada(i).esta = 0
            coloresImagenCargada(i).numerodepuntos = 0
        Next
        inicializaPanelPrincipal(numero_cuadrosX, numero_cuadrosY, 1, colorTelaBordado) 'se hace al acabar y no salir'
        cargarColoresIniciales()
    End Sub
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles Menu1Opcion1.Click
        Menu4Opcion5.Enabled = False 'la opcion de cargar una imagen solo puede ser llamada al crear el lienzo por tanto se pone a false
        ' ShowDialog blocks, so the menu set-up and colour initialization below run only after the
        ' dialog closes. Los colores y el bordado solo se reinician si se ha creado el lienzo (no al cancelar).
        Dim lienzoCreado As Boolean = (frmNuevoLienzo.ShowDialog() = DialogResult.OK)
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' explicitly.
        frmNuevoLienzo.Dispose()
        ' The settings menus are refreshed whether the dialog was accepted or cancelled.
        activacionMenuAjustes()
        If lienzoCreado Then
            limpiarColoresImagencargada()
            inicializarArraysdeColores()
        End If

    End Sub

    ''' <summary>
    ''' Same printer path as the print menu item, destino 0.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles Menu1Opcion6.Click

        imprimir(0, 0)

    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles Menu1Opcion4.Click
        ' Runs the ImprimirEnImagen path and then makes sure this form is shown again.
        imprimir(1, 1)
        Me.Show()
    End Sub

End Class
