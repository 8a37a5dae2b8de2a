' Paints the pattern grid held in PanelPrincipal onto a caller-supplied Graphics, with each cell
' filled in its background colour and then overlaid with a shape picked by its tipo_figura code.
' montarImagen reads numero_cuadrosX and numero_cuadrosY to choose an integer cell size that fits
' a 504 by 576 area. It centres the block around x = 297 below the top margin margenY, which it
' sets itself. Grids wider than tall with more than 144 columns are laid out turned 90 degrees. A
' second pass draws reference lines and labels every 10 cells, plus red lines at 55 or 40 cell
' intervals.
Imports MySql.Data.MySqlClient
Imports System.Management
Imports System.Drawing.Imaging
Partial Public Class frmPrincipal
    Inherits Form

    ''' <summary>
    ''' PanelPrincipal must accept (a, b) for a from 1 to numero_cuadrosX and b from 1 to
    ''' numero_cuadrosY. The caller keeps ownership of graficopasado: only the pen, font and brushes
    ''' created here are disposed.
    ''' </summary>
    Private Sub montarImagen(ByRef graficopasado As Graphics, ByVal bandera As Integer)

        Dim a, b As Integer
        Dim pluma As New Pen(Color.Black, 1)
        Dim figuras As Brush
        Dim esa As Integer
        margenX = 90 'calculo del margen para poner la imagen centrada respecto a la hoja horizontal
        margenY = 100
        Dim colorfondo, colorfigura As Color
        ' aumento is the side of one cell in pixels and d2 is half the pixel width of the drawn
        ' block, used to centre it on x = 297.
        Dim xi, yi, provx, provy, d2, ancho, alto, aumento As Integer
        ' alineacion, alto and aumentoPaso drive the inner b loop, and cambio1 selects the rotated
        ' layout, where grid column a becomes page row a.
        Dim alineacion As Integer
        Dim sentidoPaso As Integer
        Dim aumentoPaso As Integer
        Dim cambio1 As Boolean
        ' The test reduces to numero_cuadrosX <= numero_cuadrosY Or numero_cuadrosX <= 144, so a
        ' wide grid still stays upright while it has 144 columns or fewer.
        If numero_cuadrosX <= numero_cuadrosY Or (numero_cuadrosX >= numero_cuadrosY And (504 - numero_cuadrosX) >= 360) Then
            esa = 1
            ' This grows the scale while both sides still fit. For 100 by 120 cells, scale 4 gives
            ' 400 and 480, which fit, but 5 gives 600 > 576, so aumento ends as 4. If even scale 1
            ' overflows, aumento becomes 0 and every cell has zero size.
            Do While (numero_cuadrosX * esa <= 504) And (numero_cuadrosY * esa <= 576)
                esa = esa + 1
            Loop
            aumento = esa - 1
            sentidoPaso = 1
            alineacion = 1
            ancho = numero_cuadrosX
            alto = numero_cuadrosY
            aumentoPaso = 1
            ' Int truncates, so with 45 columns at scale 3 the half width is 67, not 67.5.
            d2 = Int((numero_cuadrosX * aumento) / 2)
            cambio1 = False
        Else
            ' In the rotated layout the limits swap, because grid rows now run across the
            ' 504-pixel width and grid columns down the 576-pixel height.
            esa = 1
            Do While (numero_cuadrosY * esa <= 504) And (numero_cuadrosX * esa <= 576)
                esa = esa + 1
            Loop
            aumento = esa - 1

            sentidoPaso = 1
            ' b runs from numero_cuadrosY down to 1, so the last grid row lands at the left edge
            ' of the page.
            alineacion = numero_cuadrosY
            ancho = numero_cuadrosX
            alto = 1
            aumentoPaso = -1
            cambio1 = True
            d2 = Int((numero_cuadrosY * aumento) / 2)
        End If
        provx = 0
        provy = 0
        For a = sentidoPaso To ancho
            ' In the rotated layout provx restarts at 1 for each grid column and counts page
            ' columns, while provy fixes the page row to a.
            If cambio1 = True Then
                provx = 1
                provy = a
            End If
            For b = alineacion To alto Step aumentoPaso
                If cambio1 = True Then
                    ' The Double result is rounded when stored in the Integer xi, which places
                    ' cells on whole pixels.
                    xi = ((provx - 1) * aumento) + 297.36 - d2
                    yi = ((provy - 1) * aumento) + margenY
                    provx = provx + 1
                Else
                    xi = ((a - 1) * aumento) + 297.36 - d2
                    yi = ((b - 1) * aumento) + margenY
                End If
                ' The channels come from the cell's cuadroColor as separate R, G and B values. The
                ' resulting colours are fully opaque.
                colorfondo = Color.FromArgb(PanelPrincipal(a, b).cuadroColor.colorFondoR, PanelPrincipal(a, b).cuadroColor.colorFondoG, PanelPrincipal(a, b).cuadroColor.colorFondoB)
                colorfigura = Color.FromArgb(PanelPrincipal(a, b).cuadroColor.colorFiguraR, PanelPrincipal(a, b).cuadroColor.colorFiguraG, PanelPrincipal(a, b).cuadroColor.colorFiguraB)
                figuras = New SolidBrush(colorfondo)
                ' The background square always covers the whole cell before any shape is drawn
                ' over it.
                graficopasado.FillRectangle(figuras, xi, yi, aumento, aumento)
                figuras.Dispose()
                ' Shape geometry is the same in both layouts, and only the cell position is
                ' rotated. Codes without a Case here, such as 15 to 18, get only the background.
                If PanelPrincipal(a, b).tipo_figura <> 8 Then
                    figuras = New SolidBrush(colorfigura)
                    Select Case PanelPrincipal(a, b).tipo_figura
                        Case 0 'Figura casilla Totalmente Vacia, no hace nada el bucle
                        Case 1 'Triangulo rectangulo giro 0º
                            Dim p1 As New Point(xi, yi)
                            Dim p2 As New Point(xi, yi + aumento)
                            Dim p3 As New Point(xi + aumento, yi + aumento)
                            Dim puntos() As Point = {p1, p2, p3}
                            graficopasado.FillPolygon(figuras, puntos)
                        Case 2 'rayas (|) amplitud 1
                            ' Cases 2, 4 and 6 draw a fixed 3-pixel strip at the cell's left, top
                            ' or right edge, whatever the scale.
                            graficopasado.FillRectangle(figuras, xi, yi, 3, aumento)
                        Case 3 'Triangulo rectangulo giro 90º
                            Dim p1 As New Point(xi + aumento, yi)
                            Dim p2 As New Point(xi + aumento, yi + aumento)
                            Dim p3 As New Point(xi, yi + aumento)
                            Dim puntos() As Point = {p1, p2, p3}
                            graficopasado.FillPolygon(figuras, puntos)
                        Case 4 'rayas (-) amplitud 1
                            graficopasado.FillRectangle(figuras, xi, yi, aumento, 3)
                        Case 5 'triangulo rect giro 180º
                            Dim p1 As New Point(xi, yi)
                            Dim p2 As New Point(xi + aumento, yi)
                            Dim p3 As New Point(xi + aumento, yi + aumento)
                            Dim puntos() As Point = {p1, p2, p3}
                            graficopasado.FillPolygon(figuras, puntos)
                        Case 6 'rayas (|) amplitud 2
                            graficopasado.FillRectangle(figuras, xi + aumento - 3, yi, 3, aumento)
                        Case 7 'triangulo rect giro 270º
                            Dim p1 As New Point(xi, yi)
                            Dim p2 As New Point(xi + aumento, yi)
                            Dim p3 As New Point(xi, yi + aumento)
                            Dim puntos() As Point = {p1, p2, p3}
                            graficopasado.FillPolygon(figuras, puntos)
                        Case 8 'Cuadrado relleno
                            graficopasado.FillRectangle(figuras, xi, yi, aumento, aumento)
                        Case 9 'octogono giro 0º
                            Dim p1 As New Point(xi, yi)
                            ' aumento / 10 is converted to an Integer coordinate. At scale 4, 0.4
                            ' rounds to 0, so the six-point band thins to a line along the
                            ' diagonal.
                            Dim p2 As New Point(xi + (aumento / 10), yi)
                            Dim p3 As New Point(xi + aumento, yi + aumento - (aumento / 10))
                            Dim p4 As New Point(xi + aumento, yi + aumento)
                            Dim p5 As New Point(xi + aumento - (aumento / 10), yi + aumento)
                            Dim p6 As New Point(xi, yi + (aumento / 10))
                            Dim puntos() As Point = {p1, p2, p3, p4, p5, p6}
                            graficopasado.FillPolygon(figuras, puntos)
                        Case 10 'Octogono giro 180º
                            Dim p1 As New Point(xi + aumento, yi)
                            Dim p2 As New Point(xi + aumento, yi + (aumento / 10))
                            Dim p3 As New Point(xi + (aumento / 10), yi + aumento)
                            Dim p4 As New Point(xi, yi + aumento)
                            Dim p5 As New Point(xi, yi + aumento - (aumento / 10))
                            Dim p6 As New Point(xi + aumento - (aumento / 10), yi)
                            Dim puntos() As Point = {p1, p2, p3, p4, p5, p6}
                            graficopasado.FillPolygon(figuras, puntos)
                        ' Cases 11 to 14 fill the bottom, top, right and left half of the cell.
                        Case 11 'trapecio giro 0º
                            Dim p1 As New Point(xi, yi + (aumento / 2))
                            Dim p2 As New Point(xi + aumento, yi + (aumento / 2))
                            Dim p3 As New Point(xi + aumento, yi + aumento)
                            Dim p4 As New Point(xi, yi + aumento)
                            Dim puntos() As Point = {p1, p2, p3, p4}
                            graficopasado.FillPolygon(figuras, puntos)
                        Case 12 'trapecio giro 180º
                            Dim p1 As New Point(xi + aumento, yi)
                            Dim p2 As New Point(xi, yi)
                            Dim p3 As New Point(xi, yi + (aumento / 2))
                            Dim p4 As New Point(xi + aumento, yi + (aumento / 2))
                            Dim puntos() As Point = {p1, p2, p3, p4}
                            graficopasado.FillPolygon(figuras, puntos)
                        Case 13 'trapecio giro 90º
                            Dim p1 As New Point(xi + (aumento / 2), yi)
                            Dim p2 As New Point(xi + aumento, yi)
                            Dim p3 As New Point(xi + aumento, yi + aumento)
                            Dim p4 As New Point(xi + (aumento / 2), yi + aumento)
                            Dim puntos() As Point = {p1, p2, p3, p4}
                            graficopasado.FillPolygon(figuras, puntos)
                        Case 14 'trapecio giro 270º
                            Dim p1 As New Point(xi, yi)
                            Dim p2 As New Point(xi + (aumento / 2), yi)
                            Dim p3 As New Point(xi + (aumento / 2), yi + aumento)
                            Dim p4 As New Point(xi, yi + aumento)
                            Dim puntos() As Point = {p1, p2, p3, p4}
                            graficopasado.FillPolygon(figuras, puntos)
                        ' This draws both diagonal bands of cases 9 and 10 into the same cell,
                        ' giving a cross.
                        Case 19  '8/8 giro 90º
                            Dim p1 As New Point(xi, yi)
                            Dim p2 As New Point(xi + (aumento / 10), yi)
                            Dim p3 As New Point(xi + aumento, yi + aumento - (aumento / 10))
                            Dim p4 As New Point(xi + aumento, yi + aumento)
                            Dim p5 As New Point(xi + aumento - (aumento / 10), yi + aumento)
                            Dim p6 As New Point(xi, yi + (aumento / 10))
                            Dim puntos() As Point = {p1, p2, p3, p4, p5, p6} 'Sentido horario
                            graficopasado.FillPolygon(figuras, puntos)
                            Dim pa1 As New Point(xi + aumento, yi)
                            Dim pa2 As New Point(xi + aumento, yi + (aumento / 10))
                            Dim pa3 As New Point(xi + (aumento / 10), yi + aumento)
                            Dim pa4 As New Point(xi, yi + aumento)
                            Dim pa5 As New Point(xi, yi + aumento - (aumento / 10))
                            Dim pa6 As New Point(xi + aumento - (aumento / 10), yi)
                            Dim puntos2() As Point = {pa1, pa2, pa3, pa4, pa5, pa6}
                            graficopasado.FillPolygon(figuras, puntos2)

                    End Select
                    figuras.Dispose()
                End If
            Next b
        Next a
        ' At scale 1 the 5-pixel font keeps labels small next to the tightly packed lines.
        If aumento = 1 Then
            esa = 5
        Else
            esa = 8
        End If
        Dim fuente As New Font("Lucida Sans", esa, FontStyle.Regular, GraphicsUnit.Pixel, 1)
        ' Lines are drawn on cell boundaries: row b's line lies at its bottom edge, b * aumento
        ' below margenY.
        If cambio1 = False Then
            For b = 1 To numero_cuadrosY
                xi = 297.36 - d2
                If b Mod 10 = 0 Then
                    pluma.Width = 1
                    pluma.Color = Color.Black
                    graficopasado.DrawLine(pluma, 297 - d2, (b * aumento) + margenY, 297 + d2, (b * aumento) + margenY)
                    ' (10 * b) / 10 is just b, drawn 20 pixels left of the block.
                    graficopasado.DrawString((10 * b) / 10, fuente, Brushes.Brown, 297 - d2 - 20, ((b * aumento) + margenY) - 1)
                End If
                ' This runs after the black line, so at a multiple of both 10 and 55, such as 110,
                ' the red line covers the black one.
                If b Mod 55 = 0 Then
                    pluma.Width = 1
                    pluma.Color = Color.Red
                    graficopasado.DrawLine(pluma, 297 - d2, (b * aumento) + margenY, 297 + d2, (b * aumento) + margenY)
                End If
            Next b
            ' The border lines reuse whatever colour pluma last got: black if no multiple of 10 or
            ' 55 was reached, otherwise the colour from the last such row.
            graficopasado.DrawLine(pluma, 297 - d2, margenY, 297 + d2, margenY) 'cuadro externo de la imagen, el centro del bloque de cuadrado en el centro de formulario
            ' After the loop b equals numero_cuadrosY + 1, so b - 1 puts this line at the bottom
            ' edge of the last row.
            graficopasado.DrawLine(pluma, 297 - d2, margenY + (aumento * (b - 1)), 297 + d2, margenY + (aumento * (b - 1)))
            For a = 1 To numero_cuadrosX
                xi = (a * aumento) + 297 - d2
                If a Mod 10 = 0 Then
                    pluma.Width = 1
                    pluma.Color = Color.Black
                    graficopasado.DrawLine(pluma, xi, margenY, xi, (numero_cuadrosY * aumento) + margenY)
                    ' Column labels sit 10 pixels above the top edge, shifted 5 pixels left of
                    ' their line.
                    graficopasado.DrawString(a, fuente, Brushes.Brown, xi - 5, margenY - 10)
                End If
                If a Mod 40 = 0 Then
                    pluma.Width = 1
                    pluma.Color = Color.Red
                    graficopasado.DrawLine(pluma, xi, margenY, xi, (numero_cuadrosY * aumento) + margenY)
                End If

            Next a
            ' a is numero_cuadrosX + 1 here, so this is the right edge of the last column.
            xi = ((a - 1) * aumento) + 297 - d2
            graficopasado.DrawLine(pluma, xi, margenY, xi, (numero_cuadrosY * aumento) + margenY) 'ultima linea vertical
            graficopasado.DrawLine(pluma, 297 - d2, margenY, 297 - d2, (numero_cuadrosY * aumento) + margenY)
        Else
            ' In the rotated layout the horizontal lines count grid columns, and red lines fall
            ' every 40 of them.
            For a = 1 To numero_cuadrosX
                xi = 297 - d2
                If a Mod 10 = 0 Then
                    pluma.Width = 1
                    pluma.Color = Color.Black
                    graficopasado.DrawLine(pluma, 297 - d2, (a * aumento) + margenY, 297 + d2, (a * aumento) + margenY)
                    graficopasado.DrawString(a, fuente, Brushes.Brown, 297 - d2 - 20, (a * aumento) + margenY)
                End If
                If a Mod 40 = 0 Then
                    pluma.Width = 1
                    pluma.Color = Color.Red
                    graficopasado.DrawLine(pluma, 297 - d2, (a * aumento) + margenY, 297 + d2, (a * aumento) + margenY)
                End If
            Next a
            graficopasado.DrawLine(pluma, 297 - d2, margenY, 297 + d2, margenY)
            graficopasado.DrawLine(pluma, 297 - d2, ((a - 1) * aumento) + margenY, 297 + d2, ((a - 1) * aumento) + margenY)
            For b = 1 To numero_cuadrosY
                xi = (b * aumento) + 297 - d2
                ' The labels turn page position back into grid row number, counting down left to
                ' right. With 30 rows, the line after page column 10 reads 20. At b =
                ' numero_cuadrosY the label is 0, and that right-edge line is drawn black and then
                ' red.
                If (numero_cuadrosY - b) Mod 10 = 0 Then
                    pluma.Width = 1
                    pluma.Color = Color.Black
                    graficopasado.DrawLine(pluma, xi, margenY, xi, (numero_cuadrosX * aumento) + margenY)
                    graficopasado.DrawString(numero_cuadrosY - b, fuente, Brushes.Brown, xi - 5, margenY - 10)
                End If
                If (numero_cuadrosY - b) Mod 55 = 0 Then
                    pluma.Width = 1
                    pluma.Color = Color.Red
                    graficopasado.DrawLine(pluma, xi, margenY, xi, (numero_cuadrosX * aumento) + margenY)
                End If
            Next b
            ' The left border is drawn with the pen as the loop left it. That is always red here,
            ' because the last iteration has (numero_cuadrosY - b) equal to 0.
            graficopasado.DrawLine(pluma, 297 - d2, margenY, 297 - d2, (numero_cuadrosX * aumento) + margenY)
        End If
        fuente.Dispose()
        pluma.Dispose()
    End Sub
End Class
