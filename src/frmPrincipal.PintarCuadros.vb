Imports MySql.Data.MySqlClient
Imports System.Drawing.Drawing2D

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints one square into Glienzo at the given top-left pixel. The square's data is always read
    ''' from the current columna and fila fields, never from the parameters, so those fields must
    ''' point at the square being painted before the call.
    ''' </summary>
    Private Sub pinta_relleno_de_cuadro(pdimensionX As Integer, pdimensionY As Integer, pColorFigura As Color, pColorFondo As Color)
        ''  Pinta un cuadro del fondo, dado cuales son la X y la Y por las que debe empezar a dibujar
        '   Se llama desde pinta_fondo_arte, desde la propia pinta_fondo_cuadro, desde el traslado de imagen con la flechas
        '   Dos tipos de llamadas: la primera es cuando se pinta mientras la podadora está bajando y la segunda cuando se pulsa click o se pulsa enter en la ventana 


        Dim brusha, brushb, brushep As Brush
        Dim px, py, pdimensionA As Integer
        Dim p1F1, p2F1, p3F1, p4F1, p5F1, p6F1 As Point
        Dim ptos1F1, ptos2F1, ptos3F1, ptos4F1, ptos5F1, ptos6F1, ptos7F1, ptos8F1, ptos9F1, ptos10F1, ptos11F1, ptos12F1 As Point()
        Dim aux As Point()

        ''Para que al recalcular la imagen los puntos estén dentro de dimensiones ( 1 a 15)



        '1-paso.- Calculamos las dimensiones de cada cuadro según 
        '          a)Si toda la rejilla es blanca --- las dimensiones de los cuadros son las inciales 
        '          b)Si toda la rejilla no es blanca 
        If MostrarTodaRejilla = 0 Then
            ' With MostrarTodaRejilla at 0 the fill covers the whole cell of diferencia pixels and
            ' paints over the grid line.
            px = pdimensionX
            py = pdimensionY
            pdimensionA = diferencia
        Else
            ' Otherwise the fill starts one pixel in and is one pixel smaller, so the grid line on
            ' the top and left edge stays visible. Example: diferencia 12 at x 100 fills from 101
            ' with size 11.
            px = pdimensionX + 1
            py = pdimensionY + 1
            pdimensionA = diferencia - 1
        End If

        '2--paso.-  Pintamos los cuadros necesarios del cuadro dibujo , que solo se pinta en el código si hay modificaciones
        '           Se dibuja tambien el codigo panda en el caso que esté activo. 
        '2. a -    Parte del relleno del cuadro 
        '2. b-     Si la activada la opción de codigo panda, se dibuja el tipo de cuadro/ codfigura  en el centro  
        If mostrarColores = True Then
            ''     Si el cuadro está marcado como "resaltar" lo pintamos de verde, sio no lo pintamos con el color especificado
            If PanelPrincipal(columna, fila).resaltar = True Then
                ' Because pColorFondo is replaced with this green, the figure-versus-background
                ' comparison further down sees the green, not the caller's colour.
                pColorFondo = Color.FromArgb(0, 247, 0) ' Color pc_resaltado
                brusha = New SolidBrush(pColorFondo)
            Else
                brusha = New SolidBrush(pColorFondo)
            End If

            Glienzo.FillRectangle(brusha, px, py, pdimensionA, pdimensionA)
            brusha.Dispose()

            '2.a- Dibujamos la equis negra si está resaltado
            If PanelPrincipal(columna, fila).resaltar = True Then '' una cruz negra
                ' The cross is drawn after the fill so it stays on top of it. It runs corner to
                ' corner of the filled area.
                p1F1 = New Point(px, py)
                p2F1 = New Point(px + pdimensionA, py + pdimensionA)
                Glienzo.DrawLine(Pens.Black, p1F1, p2F1)
                p1F1 = New Point(px + pdimensionA, py)
                p2F1 = New Point(px, py + pdimensionA)
                Glienzo.DrawLine(Pens.Black, p1F1, p2F1)
            End If

            '2.b- Dibujamos la figura si no es un cuadro vacío
            If fila < 1 Or fila > numero_cuadrosY Then fila = 1 ''****
            If columna < 1 Or columna > numero_cuadrosX Then columna = 1 '  ****
            ' A square of type 8 keeps only its background fill. Types not listed below also draw
            ' nothing over the background.
            If PanelPrincipal(columna, fila).tipo_figura <> 8 Then
                brusha = New SolidBrush(pColorFigura)

                Select Case PanelPrincipal(columna, fila).tipo_figura
                    Case 0

                    Case 1     ' Triangulo DCA 1 y 3 
                        p1F1 = New Point(px, py)
                        p2F1 = New Point(px, py + pdimensionA)
                        p3F1 = New Point(px + pdimensionA, py + pdimensionA)
                        aux = New Point(2) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        ptos1F1 = aux
                        Glienzo.FillPolygon(brusha, ptos1F1)

                    Case 2 ' linea izquierda 1 y 3
                        ' The bars are a fixed 3 pixels thick whatever the cell size, so they
                        ' cover a larger share of small squares. Example: pdimensionA 11 leaves 8
                        ' pixels uncovered.
                        Glienzo.FillRectangle(brusha, px, py, 3, pdimensionA)

                    Case 3  'Triangulo superior izquierdo DCA 2 y 4 
                        p1F1 = New Point(px + pdimensionA, py)
                        p2F1 = New Point(px + pdimensionA, py + pdimensionA)
                        p3F1 = New Point(px, py + pdimensionA)
                        aux = New Point(2) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        ptos2F1 = aux
                        Glienzo.FillPolygon(brusha, ptos2F1)

                    Case 4   'Línea superior 2 y 4 
                        Glienzo.FillRectangle(brusha, px, py, pdimensionA, 3)

                    Case 5    'Triangulo superior izquierdo DAC 1 y 4
                        p1F1 = New Point(px, py)
                        p2F1 = New Point(px + pdimensionA, py)
                        p3F1 = New Point(px + pdimensionA, py + pdimensionA)
                        aux = New Point(2) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        ptos3F1 = aux
                        Glienzo.FillPolygon(brusha, ptos3F1)

                    Case 6   'Línea derecha 2 y 4 
                        Glienzo.FillRectangle(brusha, px + pdimensionA - 3, py, 3, pdimensionA)

                    Case 7   'Triangulo superior derecho DAC 2 y 3 
                        p1F1 = New Point(px, py)
                        p2F1 = New Point(px + pdimensionA, py)
                        p3F1 = New Point(px, py + pdimensionA)
                        aux = New Point(2) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        ptos4F1 = aux
                        Glienzo.FillPolygon(brusha, ptos4F1)

                    Case 8    'Dibujamos el tipo de cuadro 8 para que no deje líneas y actúe como cuadro de borrado
                        Glienzo.FillRectangle(brusha, px, py, pdimensionA, pdimensionA)

                    Case 9   'Poligono rejilla 1 y dibujo 1 
                        p1F1 = New Point(px, py)
                        ' The diagonal band is one tenth of the side wide. CInt rounds to the
                        ' nearest integer and sends halves to the even neighbour. Example:
                        ' pdimensionA 11 gives 1.1, rounded to 1.
                        p2F1 = New Point(CInt(px + pdimensionA / 10), py)
                        p3F1 = New Point(px + pdimensionA, CInt(py + pdimensionA - pdimensionA / 10))
                        p4F1 = New Point(px + pdimensionA, py + pdimensionA)
                        p5F1 = New Point(CInt(px + pdimensionA - pdimensionA / 10), py + pdimensionA)
                        p6F1 = New Point(px, CInt(py + pdimensionA / 10))
                        aux = New Point(5) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        aux(3) = p4F1
                        aux(4) = p5F1
                        aux(5) = p6F1
                        ptos5F1 = aux
                        Glienzo.FillPolygon(brusha, ptos5F1)

                    Case 10  'Poligono rejilla 2 
                        p1F1 = New Point(px + pdimensionA, py)
                        p2F1 = New Point(px + pdimensionA, CInt(py + pdimensionA / 10))
                        p3F1 = New Point(CInt(px + pdimensionA / 10), py + pdimensionA)
                        p4F1 = New Point(px, py + pdimensionA)
                        p5F1 = New Point(px, CInt(py + pdimensionA - pdimensionA / 10))
                        p6F1 = New Point(CInt(px + pdimensionA - pdimensionA / 10), py)
                        aux = New Point(5) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        aux(3) = p4F1
                        aux(4) = p5F1
                        aux(5) = p6F1
                        ptos6F1 = aux
                        Glienzo.FillPolygon(brusha, ptos6F1)

                    ' Type 19 draws both the type 9 band and the type 10 band, which together form
                    ' an X.
                    Case 19  'Poligono rejilla 1 y 2 
                        'Rejilla 1 , dibujo 2 
                        p1F1 = New Point(px, py)
                        p2F1 = New Point(CInt(px + pdimensionA / 10), py)
                        p3F1 = New Point(px + pdimensionA, CInt(py + pdimensionA - pdimensionA / 10))
                        p4F1 = New Point(px + pdimensionA, py + pdimensionA)
                        p5F1 = New Point(CInt(px + pdimensionA - pdimensionA / 10), py + pdimensionA)
                        p6F1 = New Point(px, CInt(py + pdimensionA / 10))
                        aux = New Point(5) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        aux(3) = p4F1
                        aux(4) = p5F1
                        aux(5) = p6F1
                        ptos7F1 = aux
                        Glienzo.FillPolygon(brusha, ptos7F1)
                        'Rejilla 2, dibujo 1 
                        p1F1 = New Point(px + pdimensionA, py)
                        p2F1 = New Point(px + pdimensionA, CInt(py + pdimensionA / 10))
                        p3F1 = New Point(CInt(px + pdimensionA / 10), py + pdimensionA)
                        p4F1 = New Point(px, py + pdimensionA)
                        p5F1 = New Point(px, CInt(py + pdimensionA - pdimensionA / 10))
                        p6F1 = New Point(CInt(px + pdimensionA - pdimensionA / 10), py)
                        aux = New Point(5) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        aux(3) = p4F1
                        aux(4) = p5F1
                        aux(5) = p6F1
                        ptos8F1 = aux
                        Glienzo.FillPolygon(brusha, ptos8F1)

                    Case 11   'Cuadrado esconder arriba 1 y 3 
                        ' Half of the side is rounded by CInt. Example: pdimensionA 11 gives 5.5,
                        ' rounded to 6.
                        p1F1 = New Point(px, CInt(py + pdimensionA / 2))
                        p2F1 = New Point(px + pdimensionA, CInt(py + pdimensionA / 2))
                        p3F1 = New Point(px + pdimensionA, py + pdimensionA)
                        p4F1 = New Point(px, py + pdimensionA)
                        aux = New Point(3) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        aux(3) = p4F1
                        ptos9F1 = aux
                        Glienzo.FillPolygon(brusha, ptos9F1)

                    Case 12  'Cuadrado esconder abajo 2 y 4 
                        p1F1 = New Point(px + pdimensionA, py)
                        p2F1 = New Point(px, py)
                        p3F1 = New Point(px, CInt(py + pdimensionA / 2))
                        p4F1 = New Point(px + pdimensionA, CInt(py + pdimensionA / 2))
                        aux = New Point(3) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        aux(3) = p4F1
                        ptos10F1 = aux
                        Glienzo.FillPolygon(brusha, ptos10F1)

                    Case 13  'Cuadrado escondor a la derecha 1 y 4
                        p1F1 = New Point(CInt(px + pdimensionA / 2), py)
                        p2F1 = New Point(px + pdimensionA, py)
                        p3F1 = New Point(px + pdimensionA, py + pdimensionA)
                        p4F1 = New Point(CInt(px + pdimensionA / 2), py + pdimensionA)
                        aux = New Point(3) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        aux(3) = p4F1
                        ptos11F1 = aux
                        Glienzo.FillPolygon(brusha, ptos11F1)

                    Case 14  'Cuadrado escondor a la izquierda 2 y 3
                        p1F1 = New Point(px, py)
                        p2F1 = New Point(CInt(px + pdimensionA / 2), py)
                        p3F1 = New Point(CInt(px + pdimensionA / 2), py + pdimensionA)
                        p4F1 = New Point(px, py + pdimensionA)
                        aux = New Point(3) {}
                        aux(0) = p1F1
                        aux(1) = p2F1
                        aux(2) = p3F1
                        aux(3) = p4F1
                        ptos12F1 = aux
                        Glienzo.FillPolygon(brusha, ptos12F1)

                    Case 15   'Linea ancha en la parte inferior 1 y 2
                        Glienzo.FillRectangle(brusha, px, py + pdimensionA - 3, pdimensionA, 3)

                End Select
                brusha.Dispose()

            End If  '<--- Fin de dibujado de figura 
        End If

        '3.- Creamos el simbolo si es necesario y lo dibujamos, siempre que no se haya ocultado la codfiguraF2
        Dim pcolor_rejilla_F1 As Brush
        If mostrarSimbolo = True Then

            '----------Calculamos el tamaño del simbolo-------------------------
            If tamanoSimbolo = 0 Then tamanoSimbolo = 4
            Dim fuenteSimbolo As New Font("Lucida Sans", tamanoSimbolo, FontStyle.Regular, GraphicsUnit.Point, 1)

            ' Creamos un pincel para borrar el símbolo anterior 
            brushb = New SolidBrush(Color.Beige)

            ' Creamos un pincel blanco o negro para saber si se va a escribir el símbolo en blanco o en negro. 
            If mostrarColores = False Then
                ' With colours off, the square is blanked to beige so the black code reads on a
                ' plain background. The grid offset in px and py still applies.
                Glienzo.FillRectangle(brushb, px, py, pdimensionA, pdimensionA)
                pcolor_rejilla_F1 = Brushes.Black
            Else
                ' Text is black only when both red and green are above 150, as on white or yellow
                ' backgrounds. Blue is not considered, and every other background gets white text.
                If (PanelPrincipal(columna, fila).cuadroColor.colorFondoR > 150 And PanelPrincipal(columna, fila).cuadroColor.colorFondoG > 150) Then
                    pcolor_rejilla_F1 = Brushes.Black
                Else
                    pcolor_rejilla_F1 = Brushes.White
                End If

            End If
            brushb.Dispose()

            ' When figure and background share a colour, only the background code is written, at a
            ' quarter of the height. Otherwise the background code goes at the top and the figure
            ' code at half height.
            If pColorFigura = pColorFondo Then

                Glienzo.DrawString(PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo, fuenteSimbolo, pcolor_rejilla_F1, px + 2, CSng(py + pdimensionA / 4))

            Else
                If PanelPrincipal(columna, fila).resaltar = True Then
                    ' Comprobamos si en el cuadro figura y fondo tienen el mismo  color
                    If PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo = PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFigura Then
                        Glienzo.DrawString(PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo, fuenteSimbolo, pcolor_rejilla_F1, px + 2, CSng(py + pdimensionA / 4))
                    Else

                        ' The figure code is black on light figure colours, using the same red and
                        ' green rule, and orange-red on all others.
                        If (PanelPrincipal(columna, fila).cuadroColor.colorFiguraR > 150 And PanelPrincipal(columna, fila).cuadroColor.colorFiguraG > 150) Then
                            brushep = Brushes.Black
                        Else
                            brushep = Brushes.OrangeRed
                        End If

                        Glienzo.DrawString(PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo, fuenteSimbolo, pcolor_rejilla_F1, px + 1, py)
                        Glienzo.DrawString(PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFigura, fuenteSimbolo, brushep, px + 1, CSng(py + pdimensionA / 2 - 1))
                    End If
                Else
                    If (PanelPrincipal(columna, fila).cuadroColor.colorFiguraR > 150 And PanelPrincipal(columna, fila).cuadroColor.colorFiguraG > 150) Then
                        brushep = Brushes.Black
                    Else
                        brushep = Brushes.OrangeRed
                    End If
                    Glienzo.DrawString(PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo, fuenteSimbolo, pcolor_rejilla_F1, px + 1, py)
                    Glienzo.DrawString(PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFigura, fuenteSimbolo, brushep, px + 1, CSng(py + pdimensionA / 2 - 1))
                End If
            End If
            fuenteSimbolo.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Turns the current columna and fila into the square's top-left pixel, relative to the first
    ''' visible square plus the centring margin. Example: diferencia 12, columna 7, PCvisibleX 5,
    ''' margenX 0 gives x 24. Squares left of or above the visible area get negative coordinates.
    ''' Nothing is drawn when columna or fila is outside 1 to numero_cuadros.
    ''' </summary>
    Private Sub pinta_fondo_de_un_cuadro(ByRef pcolor_de_figura As Color, ByRef pcolor_de_fondo As Color, bandera As Integer)

        'Si no se ha producido ningún error 
        If (columna >= 1 And columna <= numero_cuadrosX And fila >= 1 And fila <= numero_cuadrosY) Then

            'Calculamos la posición en kla que está el cuadro 
            Dim dimensionX As Integer = diferencia * (columna - PCvisibleX) + margenX
            Dim dimensionY As Integer = diferencia * (fila - PCvisibleY) + margenY

            pinta_relleno_de_cuadro(dimensionX, dimensionY, pcolor_de_figura, pcolor_de_fondo)

            Dim imagenAnterior As Image = lienzo.Image
            lienzo.Image = CType(Blienzo.Clone(), Image)
            If imagenAnterior IsNot Nothing AndAlso imagenAnterior IsNot Blienzo Then imagenAnterior.Dispose()

        End If


    End Sub

    Private Sub pinta_rejilla()
        ' Pinta la rejilla
        Dim iniX As Integer

        Dim dp As Pen
        dp = New Pen(Color.Black, 1)
        Dim pcolor As Color

        Dim tramaX As Integer
        Dim tramaY As Integer


        ' Horizontal lines use tramaX and vertical lines use tramaY. In the wide setting, rows are
        ' marked every 55 squares and columns every 40.
        If tamanoRejillaRoja = 1 Then
            tramaY = 10
            tramaX = 10
        Else
            tramaY = 40
            tramaX = 55
        End If


        ' Líneas horizontales 
        If TCvisiblesX + PCvisibleX >= numero_cuadrosX Then
            iniX = 0
        Else
            iniX = 1
        End If

        ' The loop runs one more time than TCvisiblesY because n squares need n + 1 lines.
        ' Example: PCvisibleY 1 and TCvisiblesY 20 give lines for y 1 to 21.
        For y As Integer = PCvisibleY To PCvisibleY + TCvisiblesY
            If (y - 1) Mod (numero_cuadrosY / 2) = 0 Then
                dp.Width = 1
            Else
                dp.Width = 1

            End If


            ' (y - 1) Mod trama is 0 on rows 1, 11, 21 and so on, so a red line marks the top edge
            ' of each block.
            If (y - 1) Mod tramaX = 0 Then
                If MostrarRejillaRoja = 1 Then
                    dp.Color = Color.Red
                Else
                    dp.Color = Color.Black
                End If
            Else
                dp.Color = Color.Black
            End If

            ' Line positions are relative to the first visible row. With diferencia 12, the 21
            ' lines fall at 0 to 240 plus margenY.
            Glienzo.DrawLine(dp, 0 + margenX, (diferencia * (y - PCvisibleY)) + margenY, ((TCvisiblesX + iniX) * diferencia) + margenX, ((y - PCvisibleY) * diferencia) + margenY)

        Next


        ' This is the same extra-square rule as for the horizontal lines, applied to vertical
        ' lines against the visible rows.
        If PCvisibleY + TCvisiblesY >= numero_cuadrosY Then
            iniX = 0
        Else
            iniX = 1
        End If


        For x As Integer = PCvisibleX To PCvisibleX + TCvisiblesX
            If (x - 1) Mod (numero_cuadrosX / 2) = 0 Then
                dp.Width = 1

            Else
                dp.Width = 1

            End If

            If (x - 1) Mod tramaY = 0 Then
                If MostrarRejillaRoja = 1 Then
                    dp.Color = Color.Red
                Else
                    dp.Color = Color.Black
                End If
            Else
                dp.Color = Color.Black
            End If


            Glienzo.DrawLine(dp, diferencia * (x - PCvisibleX) + margenX, 0 + margenY, diferencia * (x - PCvisibleX) + margenX, ((TCvisiblesY + iniX) * diferencia) + margenY)

        Next
        dp.Dispose()

    End Sub

    ''' <summary>
    ''' Each axis is handled alone. When the chart fits, it starts at square 1 and is centred, and
    ''' the scroll bar is set to its Maximum. When it does not fit, the margin is zero and
    ''' calcularNuevosCuadros is left to place the view, with 2 for horizontal and 1 for vertical.
    ''' </summary>
    Public Sub recalcula_cuadros(sentido As Integer)

        If diferencia * numero_cuadrosX <= lienzo.Width Then
            PCvisibleX = 1
            UCvisibleX = numero_cuadrosX
            TCvisiblesX = numero_cuadrosX
            ' Int floors the half of the leftover width. Example: width 501 with 30 squares of 12
            ' leaves 141, giving a margin of 70.
            margenX = CInt(Int((lienzo.Width - (numero_cuadrosX * diferencia)) / 2))
            barraH.Value = barraH.Maximum
        Else

            margenX = 0
            ' CInt rounds the visible count to the nearest integer, so the last square may be only
            ' partly inside lienzo. Example: 500 / 12 = 41.67 gives 42.
            TCvisiblesX = CInt(lienzo.Width / diferencia)
            calcularNuevosCuadros(2)

        End If

        If diferencia * numero_cuadrosY <= lienzo.Height Then
            PCvisibleY = 1
            UCvisibleY = numero_cuadrosY
            TCvisiblesY = numero_cuadrosY

            margenY = CInt(Int((lienzo.Height - (numero_cuadrosY * diferencia)) / 2))
            barraV.Value = barraV.Maximum
        Else

            margenY = 0
            TCvisiblesY = CInt(lienzo.Height / diferencia)
            calcularNuevosCuadros(1)

        End If

    End Sub

    Public Sub pinta_panel_vacio(valgrafico As Graphics)
        ' This resets the chart size to the start-up defaults before clearing, so later grid and
        ' scroll calculations use the default counts.
        numero_cuadrosX = numCuadrosXpordefecto
        numero_cuadrosY = numCuadrosYpordefecto
        Glienzo.Clear(BackColor)


    End Sub


    Private Sub dibujar_circulo(iniX As Integer, iniY As Integer, finX As Integer, finY As Integer)
        Glienzo.FillEllipse(Brushes.Blue, iniX, iniY, finX - iniX, finX - iniX)

    End Sub

End Class
