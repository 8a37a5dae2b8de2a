' Turns a drag between two pixel points into painted cells of the PanelPrincipal grid, and keeps a
' tooltip describing the cell under a given point. calcula_cuadros_afectados converts the drag's
' start and end pixels to grid columns and rows. It picks the cells of an outline rectangle, a
' filled rectangle, a straight line or an ellipse, and copies the selected color's RGB values, DMC
' and PANDA codes, name and index into each one. It then clears the drag flags and repaints.
' calcula_cuadro_activo maps one pixel point to a cell, writing the shared form fields columna and
' fila, which the line and ellipse cases read right after each call; as a side effect it rebuilds
' the tooltip whenever that cell changes. All mappings depend on margenX, margenY, diferencia and
' the visible offsets or scroll values being current when a shape is drawn.
Imports System.Drawing.Drawing2D
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports System.Management

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Funciones comunes"

#End Region

    ''' <summary>
    ''' tipo_figura chooses the geometry: 1 rectangle outline, 2 filled rectangle, 3 straight line,
    ''' 4 ellipse. The cells themselves are stamped with tipo_figura_seleccionada. Any other
    ''' tipo_figura paints nothing but still counts the figure, clears the flags and repaints.
    ''' Coordinates arrive in pixels. A cell is written only when its column is 1 to numero_cuadrosX
    ''' and its row 1 to numero_cuadrosY.
    ''' </summary>
    Private Sub calcula_cuadros_afectados(tipo_figura As Integer, iniX As Integer, iniY As Integer, finX As Integer, finY As Integer)
        Dim XX As Integer
        Dim YY As Integer

        Dim colorFinal As Color
        Dim maxX As Integer
        Dim maxY As Integer
        Dim minX As Integer
        Dim minY As Integer

        ' Incremented before any validation, so a shape cancelled because a corner falls off the
        ' grid is still counted.
        totalFiguras += 1

        Select Case tipo_figura
            'Rectángulo
            Case 1
                ' maxX and minY come from the start point, minX and maxY from the end point. Both
                ' loops step from the start toward the end point, so any drag direction is
                ' painted.
                maxX = CInt(PCvisibleX + (iniX - margenX) / diferencia + 0.5) - 1
                ' With PCvisibleX 0, margenX 10 and diferencia 20, a pixel x of 55 gives 0 + 45 /
                ' 20 + 0.5 = 2.75; CInt makes 3 and the -1 leaves column 2. CInt rounds exact
                ' halves to the even integer, so a point exactly on a cell boundary can fall into
                ' either neighbour.
                minX = CInt(PCvisibleX + (finX - margenX) / diferencia + 0.5) - 1
                minY = CInt(PCvisibleY + (iniY - margenY) / diferencia + 0.5) - 1
                maxY = CInt(PCvisibleY + (finY - margenY) / diferencia + 0.5) - 1

                ' A start or end that maps outside the grid cancels the whole shape.
                If ((maxX > 0) And (minX > 0) And (maxY > 0) And (minY > 0) And maxX <= numero_cuadrosX And minX <= numero_cuadrosX And maxY <= numero_cuadrosY And minY <= numero_cuadrosY) Then
                    ' Horizontal edges: each column from the start column to the end column is
                    ' painted in both the start row (minY) and the end row (maxY). The step is -1
                    ' when the end lies left of the start, so maxX 5 and minX 2 visit 5, 4, 3, 2;
                    ' equal columns run once.
                    For XX = maxX To minX Step If(minX < maxX, -1, 1)
                        ' Vértice superior izquierdo
                        anotarActualizacionColor(ColorSeleccionado.indiceColor, XX, minY, tipo_figura_seleccionada)
                        ' The cell's tipo_figura records the selected figure type, not the shape
                        ' that was dragged.
                        PanelPrincipal(XX, minY).tipo_figura = tipo_figura_seleccionada
                        PanelPrincipal(XX, minY).cuadroColor.colorFiguraR = ColorSeleccionado.R
                        PanelPrincipal(XX, minY).cuadroColor.colorFiguraG = ColorSeleccionado.G
                        PanelPrincipal(XX, minY).cuadroColor.colorFiguraB = ColorSeleccionado.B
                        PanelPrincipal(XX, minY).cuadroColor.codigoDMCFigura = ColorSeleccionado.codigoDMC
                        PanelPrincipal(XX, minY).cuadroColor.codigoPANDAFigura = ColorSeleccionado.codigoPANDA
                        PanelPrincipal(XX, minY).cuadroColor.nombreColorFigura = ColorSeleccionado.nombreColor
                        PanelPrincipal(XX, minY).cuadroColor.indiceColorFigura = ColorSeleccionado.indiceColor

                        ' These flags are only switched on when the new color matches
                        ' colorAResaltar or colorABuscar; a non-matching color leaves whatever
                        ' flag the cell already had.
                        If ColorSeleccionado.indiceColor = colorAResaltar Then
                            PanelPrincipal(XX, minY).resaltar = True
                        End If

                        If ColorSeleccionado.indiceColor = colorABuscar Then
                            PanelPrincipal(XX, minY).destacar = True
                        End If

                        ' With figure type 8 the background fields are overwritten as well, so
                        ' background and figure indices become equal and calcula_cuadro_activo
                        ' shows the single-color tooltip for the cell.
                        If tipo_figura_seleccionada = 8 Then
                            PanelPrincipal(XX, minY).cuadroColor.colorFondoR = ColorSeleccionado.R
                            PanelPrincipal(XX, minY).cuadroColor.colorFondoG = ColorSeleccionado.G
                            PanelPrincipal(XX, minY).cuadroColor.colorFondoB = ColorSeleccionado.B
                            PanelPrincipal(XX, minY).cuadroColor.codigoDMCFondo = ColorSeleccionado.codigoDMC
                            PanelPrincipal(XX, minY).cuadroColor.codigoPANDAFondo = ColorSeleccionado.codigoPANDA
                            PanelPrincipal(XX, minY).cuadroColor.nombreColorFondo = ColorSeleccionado.nombreColor
                            PanelPrincipal(XX, minY).cuadroColor.indiceColorFondo = ColorSeleccionado.indiceColor
                            colorFinal = Color.FromArgb(PanelPrincipal(XX, minY).cuadroColor.colorFondoR, PanelPrincipal(XX, minY).cuadroColor.colorFondoG, PanelPrincipal(XX, minY).cuadroColor.colorFondoB)
                            PanelPrincipal(XX, minY).cuadroColor.nombreColorFondo = ColorSeleccionado.nombreColor

                        Else
                        End If

                        ' Vértice inferior izquierdo
                        anotarActualizacionColor(ColorSeleccionado.indiceColor, XX, maxY, tipo_figura_seleccionada)
                        PanelPrincipal(XX, maxY).tipo_figura = tipo_figura_seleccionada
                        PanelPrincipal(XX, maxY).cuadroColor.colorFiguraR = ColorSeleccionado.R
                        PanelPrincipal(XX, maxY).cuadroColor.colorFiguraG = ColorSeleccionado.G
                        PanelPrincipal(XX, maxY).cuadroColor.colorFiguraB = ColorSeleccionado.B
                        PanelPrincipal(XX, maxY).cuadroColor.codigoDMCFigura = ColorSeleccionado.codigoDMC
                        PanelPrincipal(XX, maxY).cuadroColor.codigoPANDAFigura = ColorSeleccionado.codigoPANDA
                        PanelPrincipal(XX, maxY).cuadroColor.nombreColorFigura = ColorSeleccionado.nombreColor
                        PanelPrincipal(XX, maxY).cuadroColor.indiceColorFigura = ColorSeleccionado.indiceColor

                        If ColorSeleccionado.indiceColor = colorAResaltar Then
                            PanelPrincipal(XX, maxY).resaltar = True
                        End If

                        If ColorSeleccionado.indiceColor = colorABuscar Then
                            PanelPrincipal(XX, maxY).destacar = True
                        End If

                        If tipo_figura_seleccionada = 8 Then
                            PanelPrincipal(XX, maxY).cuadroColor.colorFondoR = ColorSeleccionado.R
                            PanelPrincipal(XX, maxY).cuadroColor.colorFondoG = ColorSeleccionado.G
                            PanelPrincipal(XX, maxY).cuadroColor.colorFondoB = ColorSeleccionado.B
                            PanelPrincipal(XX, maxY).cuadroColor.codigoDMCFondo = ColorSeleccionado.codigoDMC
                            PanelPrincipal(XX, maxY).cuadroColor.codigoPANDAFondo = ColorSeleccionado.codigoPANDA
                            PanelPrincipal(XX, maxY).cuadroColor.nombreColorFondo = ColorSeleccionado.nombreColor
                            PanelPrincipal(XX, maxY).cuadroColor.indiceColorFondo = ColorSeleccionado.indiceColor
                            colorFinal = Color.FromArgb(PanelPrincipal(XX, maxY).cuadroColor.colorFondoR, PanelPrincipal(XX, maxY).cuadroColor.colorFondoG, PanelPrincipal(XX, maxY).cuadroColor.colorFondoB)

                        Else
                        End If

                    Next XX

                    ' Vertical edges: rows from the start row to the end row are painted in the
                    ' start column (maxX) and the end column (minX). The four corners are written
                    ' by both loops, which only repeats the same values.
                    For YY = minY To maxY Step If(maxY < minY, -1, 1)
                        ' Vértice superior izquierdo
                        anotarActualizacionColor(ColorSeleccionado.indiceColor, maxX, YY, tipo_figura_seleccionada)
                        PanelPrincipal(maxX, YY).tipo_figura = tipo_figura_seleccionada
                        PanelPrincipal(maxX, YY).cuadroColor.colorFiguraR = ColorSeleccionado.R
                        PanelPrincipal(maxX, YY).cuadroColor.colorFiguraG = ColorSeleccionado.G
                        PanelPrincipal(maxX, YY).cuadroColor.colorFiguraB = ColorSeleccionado.B
                        PanelPrincipal(maxX, YY).cuadroColor.codigoDMCFigura = ColorSeleccionado.codigoDMC
                        PanelPrincipal(maxX, YY).cuadroColor.codigoPANDAFigura = ColorSeleccionado.codigoPANDA
                        PanelPrincipal(maxX, YY).cuadroColor.nombreColorFigura = ColorSeleccionado.nombreColor
                        PanelPrincipal(maxX, YY).cuadroColor.indiceColorFigura = ColorSeleccionado.indiceColor

                        If ColorSeleccionado.indiceColor = colorAResaltar Then
                            PanelPrincipal(maxX, YY).resaltar = True
                        End If

                        If ColorSeleccionado.indiceColor = colorABuscar Then
                            PanelPrincipal(maxX, YY).destacar = True
                        End If

                        If tipo_figura_seleccionada = 8 Then
                            PanelPrincipal(maxX, YY).cuadroColor.colorFondoR = ColorSeleccionado.R
                            PanelPrincipal(maxX, YY).cuadroColor.colorFondoG = ColorSeleccionado.G
                            PanelPrincipal(maxX, YY).cuadroColor.colorFondoB = ColorSeleccionado.B
                            PanelPrincipal(maxX, YY).cuadroColor.codigoDMCFondo = ColorSeleccionado.codigoDMC
                            PanelPrincipal(maxX, YY).cuadroColor.codigoPANDAFondo = ColorSeleccionado.codigoPANDA
                            PanelPrincipal(maxX, YY).cuadroColor.nombreColorFondo = ColorSeleccionado.nombreColor
                            PanelPrincipal(maxX, YY).cuadroColor.indiceColorFondo = ColorSeleccionado.indiceColor
                            colorFinal = Color.FromArgb(PanelPrincipal(maxX, YY).cuadroColor.colorFondoR, PanelPrincipal(maxX, YY).cuadroColor.colorFondoG, PanelPrincipal(maxX, YY).cuadroColor.colorFondoB)

                        Else
                        End If

                        ' Vértice inferior izquierdo
                        anotarActualizacionColor(ColorSeleccionado.indiceColor, minX, YY, tipo_figura_seleccionada)
                        PanelPrincipal(minX, YY).tipo_figura = tipo_figura_seleccionada
                        PanelPrincipal(minX, YY).cuadroColor.colorFiguraR = ColorSeleccionado.R
                        PanelPrincipal(minX, YY).cuadroColor.colorFiguraG = ColorSeleccionado.G
                        PanelPrincipal(minX, YY).cuadroColor.colorFiguraB = ColorSeleccionado.B
                        PanelPrincipal(minX, YY).cuadroColor.codigoDMCFigura = ColorSeleccionado.codigoDMC
                        PanelPrincipal(minX, YY).cuadroColor.codigoPANDAFigura = ColorSeleccionado.codigoPANDA
                        PanelPrincipal(minX, YY).cuadroColor.nombreColorFigura = ColorSeleccionado.nombreColor
                        PanelPrincipal(minX, YY).cuadroColor.indiceColorFigura = ColorSeleccionado.indiceColor

                        If ColorSeleccionado.indiceColor = colorAResaltar Then
                            PanelPrincipal(minX, YY).resaltar = True
                        End If

                        If ColorSeleccionado.indiceColor = colorABuscar Then
                            PanelPrincipal(minX, YY).destacar = True
                        End If

                        If tipo_figura_seleccionada = 8 Then
                            PanelPrincipal(minX, YY).cuadroColor.colorFondoR = ColorSeleccionado.R
                            PanelPrincipal(minX, YY).cuadroColor.colorFondoG = ColorSeleccionado.G
                            PanelPrincipal(minX, YY).cuadroColor.colorFondoB = ColorSeleccionado.B
                            PanelPrincipal(minX, YY).cuadroColor.codigoDMCFondo = ColorSeleccionado.codigoDMC
                            PanelPrincipal(minX, YY).cuadroColor.codigoPANDAFondo = ColorSeleccionado.codigoPANDA
                            PanelPrincipal(minX, YY).cuadroColor.nombreColorFondo = ColorSeleccionado.nombreColor
                            PanelPrincipal(minX, YY).cuadroColor.indiceColorFondo = ColorSeleccionado.indiceColor
                            colorFinal = Color.FromArgb(PanelPrincipal(minX, YY).cuadroColor.colorFondoR, PanelPrincipal(minX, YY).cuadroColor.colorFondoG, PanelPrincipal(minX, YY).cuadroColor.colorFondoB)

                        Else
                        End If

                    Next YY
                Else
                End If

            ' Filled rectangle: same mapping and grid check as the outline, then every cell of the
            ' span is painted. A start cell (2,3) and end cell (4,5) cover columns 2 to 4 and rows
            ' 3 to 5, nine cells.
            Case 2
                maxX = CInt(PCvisibleX + (iniX - margenX) / diferencia + 0.5) - 1
                minX = CInt(PCvisibleX + (finX - margenX) / diferencia + 0.5) - 1
                minY = CInt(PCvisibleY + (iniY - margenY) / diferencia + 0.5) - 1
                maxY = CInt(PCvisibleY + (finY - margenY) / diferencia + 0.5) - 1

                If ((maxX > 0) And (minX > 0) And (maxY > 0) And (minY > 0) And maxX <= numero_cuadrosX And minX <= numero_cuadrosX And maxY <= numero_cuadrosY And minY <= numero_cuadrosY) Then
                    ' Both loops step toward the end point, so a drag in any of the four diagonal
                    ' directions fills the same block.
                    For XX = maxX To minX Step If(minX < maxX, -1, 1)
                        For YY = minY To maxY Step If(maxY < minY, -1, 1)
                            anotarActualizacionColor(ColorSeleccionado.indiceColor, XX, YY, tipo_figura_seleccionada)
                            PanelPrincipal(XX, YY).tipo_figura = tipo_figura_seleccionada
                            PanelPrincipal(XX, YY).cuadroColor.colorFiguraR = ColorSeleccionado.R
                            PanelPrincipal(XX, YY).cuadroColor.colorFiguraG = ColorSeleccionado.G
                            PanelPrincipal(XX, YY).cuadroColor.colorFiguraB = ColorSeleccionado.B
                            PanelPrincipal(XX, YY).cuadroColor.codigoDMCFigura = ColorSeleccionado.codigoDMC
                            PanelPrincipal(XX, YY).cuadroColor.codigoPANDAFigura = ColorSeleccionado.codigoPANDA
                            PanelPrincipal(XX, YY).cuadroColor.nombreColorFigura = ColorSeleccionado.nombreColor
                            PanelPrincipal(XX, YY).cuadroColor.indiceColorFigura = ColorSeleccionado.indiceColor

                            If ColorSeleccionado.indiceColor = colorAResaltar Then
                                PanelPrincipal(XX, YY).resaltar = True
                            End If

                            If ColorSeleccionado.indiceColor = colorABuscar Then
                                PanelPrincipal(XX, YY).destacar = True
                            End If

                            If tipo_figura_seleccionada = 8 Then
                                PanelPrincipal(XX, YY).cuadroColor.colorFondoR = ColorSeleccionado.R
                                PanelPrincipal(XX, YY).cuadroColor.colorFondoG = ColorSeleccionado.G
                                PanelPrincipal(XX, YY).cuadroColor.colorFondoB = ColorSeleccionado.B
                                PanelPrincipal(XX, YY).cuadroColor.codigoPANDAFondo = ColorSeleccionado.codigoPANDA
                                PanelPrincipal(XX, YY).cuadroColor.codigoDMCFondo = ColorSeleccionado.codigoDMC
                                PanelPrincipal(XX, YY).cuadroColor.nombreColorFondo = ColorSeleccionado.nombreColor
                                PanelPrincipal(XX, YY).cuadroColor.indiceColorFondo = ColorSeleccionado.indiceColor
                                colorFinal = Color.FromArgb(PanelPrincipal(XX, YY).cuadroColor.colorFondoR, PanelPrincipal(XX, YY).cuadroColor.colorFondoG, PanelPrincipal(XX, YY).cuadroColor.colorFondoB)

                            Else
                            End If
                        Next YY
                    Next XX
                Else
                End If

                'Circulo
            Case 4
                ' The ellipse maps its corners with the scroll bar values rather than PCvisibleX
                ' and PCvisibleY, and without the -1. These four values serve only the positivity
                ' check below; the painted cells come from calcula_cuadro_activo.
                maxX = CInt((iniX - margenX + barraH.Value) / diferencia + 0.5)
                minX = CInt((finX - margenX + barraH.Value) / diferencia + 0.5)
                minY = CInt((iniY - margenY + barraV.Value) / diferencia + 0.5)
                maxY = CInt((finY - margenY + barraV.Value) / diferencia + 0.5)

                ' This is only a positivity check on the mapped corners. Cells beyond
                ' numero_cuadrosX or numero_cuadrosY are dropped one point at a time inside the
                ' loop.
                If ((maxX > 0) And (maxX > 0) And (maxY > 0) And (minY > 0)) Then
                    Dim centroX As Double
                    Dim centroY As Double

                    Dim newX As Integer
                    Dim newY As Integer

                    Dim radiox As Integer
                    Dim radioy As Integer

                    Dim alfa As Integer

                    ' Centre and radii stay in pixels. A drag from (100,100) to (160,140) gives
                    ' centre (130,120), radiox 30 and radioy 20, so alfa 0 lands at pixel
                    ' (160,120).
                    centroX = (iniX + finX) / 2
                    centroY = (iniY + finY) / 2

                    ' CInt on half of an odd width rounds to the even integer; a width of 61 gives
                    ' 30.5 and a radius of 30.
                    radiox = CInt((Math.Abs(((iniX - finX)) / 2)))
                    radioy = CInt((Math.Abs(((iniY - finY)) / 2)))

                    ' Math.Cos and Math.Sin take radians, so the 361 integer values of alfa are
                    ' angles from 0 to 360 radians. They all lie on the ellipse but go round it
                    ' many times in no fixed order, and only the cells they hit are painted.
                    For alfa = 0 To 360
                        newX = CInt(centroX + radiox * Math.Cos(alfa))
                        newY = CInt(centroY + radioy * Math.Sin(alfa))
                        ' Each pixel point is converted by calcula_cuadro_activo, which leaves its
                        ' result in columna and fila and may rebuild the tooltip.
                        calcula_cuadro_activo(newX, newY)
                        ' An off-grid point is skipped while the rest of the ellipse is still
                        ' painted.
                        If fila < 1 Or fila > numero_cuadrosY Or columna < 1 Or columna > numero_cuadrosX Then Continue For

                        PanelPrincipal(columna, fila).tipo_figura = tipo_figura_seleccionada
                        PanelPrincipal(columna, fila).cuadroColor.colorFiguraR = ColorSeleccionado.R
                        PanelPrincipal(columna, fila).cuadroColor.colorFiguraG = ColorSeleccionado.G
                        PanelPrincipal(columna, fila).cuadroColor.colorFiguraB = ColorSeleccionado.B
                        PanelPrincipal(columna, fila).cuadroColor.codigoDMCFigura = ColorSeleccionado.codigoDMC
                        PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFigura = ColorSeleccionado.codigoPANDA
                        PanelPrincipal(columna, fila).cuadroColor.nombreColorFigura = ColorSeleccionado.nombreColor
                        PanelPrincipal(columna, fila).cuadroColor.indiceColorFigura = ColorSeleccionado.indiceColor

                        If ColorSeleccionado.indiceColor = colorAResaltar Then
                            PanelPrincipal(columna, fila).resaltar = True
                        End If

                        If ColorSeleccionado.indiceColor = colorABuscar Then
                            PanelPrincipal(columna, fila).destacar = True
                        End If

                        If tipo_figura_seleccionada = 8 Then
                            PanelPrincipal(columna, fila).cuadroColor.colorFondoR = ColorSeleccionado.R
                            PanelPrincipal(columna, fila).cuadroColor.colorFondoG = ColorSeleccionado.G
                            PanelPrincipal(columna, fila).cuadroColor.colorFondoB = ColorSeleccionado.B
                            PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo = ColorSeleccionado.codigoDMC
                            PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo = ColorSeleccionado.codigoPANDA
                            PanelPrincipal(columna, fila).cuadroColor.nombreColorFondo = ColorSeleccionado.nombreColor
                            PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo = ColorSeleccionado.indiceColor
                            colorFinal = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFondoR, PanelPrincipal(columna, fila).cuadroColor.colorFondoG, PanelPrincipal(columna, fila).cuadroColor.colorFondoB)

                        Else
                        End If
                    Next alfa
                End If

            ' Straight line: points are sampled from the start pixel toward the end pixel, about
            ' one per cell along the longer axis, and each point's cell is painted.
            Case 3

                Dim iteracion As Integer
                Dim saltoX As Integer
                Dim saltoY As Integer

                Dim desplazamientoY As Integer
                Dim desplazamientoX As Integer
                Dim diferenciaX As Integer
                Dim diferenciaY As Integer

                Dim max As Integer
                Dim direccion As Integer
                Dim tempsalto As Integer
                Dim tempiniX As Integer
                Dim tempiniY As Integer
                Dim pasos As Integer

                ' Only the start point is checked here, and only against the lower bound; points
                ' past the far edges are filtered one by one in the loop.
                calcula_cuadro_activo(iniX, iniY)
                If (fila > 0 And columna > 0) Then

                    ' Direction by quadrant of the end point relative to the start: 1 up-right, 2
                    ' up-left, 3 down-left, 4 down-right. A straight upward drag uses direction 1,
                    ' a straight leftward drag direction 2, other straight drags direction 4.
                    If finX >= iniX And finY < iniY Then
                        direccion = 1
                    ElseIf finX < iniX And finY <= iniY Then
                        direccion = 2
                    ElseIf finX < iniX And finY > iniY Then
                        direccion = 3
                    Else
                        direccion = 4
                    End If

                    ' Distances are kept positive; the direction chosen above supplies the sign of
                    ' each step.
                    diferenciaX = Math.Abs(iniX - finX)
                    diferenciaY = Math.Abs(iniY - finY)

                    ' Cell counts are rounded with CInt, so a drag shorter than half a cell on
                    ' both axes gives pasos 0 and paints only the start cell.
                    desplazamientoX = CInt(diferenciaX / diferencia)
                    desplazamientoY = CInt(diferenciaY / diferencia)

                    tempiniY = iniY
                    tempiniX = iniX
                    ' pasos is the larger cell count, giving one point per cell along the longer
                    ' axis. Dragging from (100,100) to (160,139) with diferencia 20 gives
                    ' desplazamientoX CInt(3) = 3 and desplazamientoY CInt(1.95) = 2, so pasos is
                    ' 3.
                    If desplazamientoX > desplazamientoY Then
                        pasos = desplazamientoX
                    Else
                        pasos = desplazamientoY
                    End If

                    If pasos > 0 Then
                        ' Pixel step per iteration. In that example saltoX is 60 / 3 = 20 and
                        ' saltoY is 39 / 3 = 13. Because the step is rounded to an integer, the
                        ' last point need not land exactly on the end pixel.
                        saltoX = CInt(diferenciaX / pasos)
                        saltoY = CInt(diferenciaY / pasos)
                    Else
                        ' With pasos 0 the loop runs only for iteracion 0, which multiplies the
                        ' step by zero, so these values never move the point.
                        saltoX = 5
                        saltoY = 5
                    End If

                    ' The clamp keeps one step within one cell. For example, diferenciaX 50 with
                    ' diferencia 20 gives desplazamientoX CInt(2.5) = 2 (halves round to even) and
                    ' saltoX 25. That is clamped to 20, so the last point sits at start + 40
                    ' rather than start + 50.
                    If saltoX > diferencia Then
                        saltoX = diferencia
                    End If

                    If saltoY > diferencia Then
                        saltoY = diferencia
                    End If

                    ' Points are taken at iteraciones 0 to pasos, always measured from the
                    ' original start. In the example that gives (100,100), (120,113), (140,126)
                    ' and (160,139), so the cell under the end point is reached.
                    For iteracion = 0 To pasos
                        tempiniY = iniY
                        tempiniX = iniX

                        Select Case direccion
                            Case 1
                                tempiniY = tempiniY - iteracion * saltoY
                                tempiniX = tempiniX + iteracion * saltoX
                            Case 2
                                tempiniY = tempiniY - iteracion * saltoY
                                tempiniX = tempiniX - iteracion * saltoX
                            Case 3
                                tempiniY = tempiniY + iteracion * saltoY
                                tempiniX = tempiniX - iteracion * saltoX
                            Case 4
                                tempiniY = tempiniY + iteracion * saltoY
                                tempiniX = tempiniX + iteracion * saltoX
                        End Select

                        calcula_cuadro_activo(tempiniX, tempiniY)
                        ' Points that fall off the grid are skipped while the rest of the line is
                        ' still painted.
                        If fila < 1 Or fila > numero_cuadrosY Or columna < 1 Or columna > numero_cuadrosX Then Continue For

                        anotarActualizacionColor(ColorSeleccionado.indiceColor, columna, fila, tipo_figura_seleccionada)
                        PanelPrincipal(columna, fila).tipo_figura = tipo_figura_seleccionada
                        PanelPrincipal(columna, fila).cuadroColor.colorFiguraR = ColorSeleccionado.R
                        PanelPrincipal(columna, fila).cuadroColor.colorFiguraG = ColorSeleccionado.G
                        PanelPrincipal(columna, fila).cuadroColor.colorFiguraB = ColorSeleccionado.B
                        PanelPrincipal(columna, fila).cuadroColor.codigoDMCFigura = ColorSeleccionado.codigoDMC
                        PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFigura = ColorSeleccionado.codigoPANDA
                        PanelPrincipal(columna, fila).cuadroColor.nombreColorFigura = ColorSeleccionado.nombreColor
                        PanelPrincipal(columna, fila).cuadroColor.indiceColorFigura = ColorSeleccionado.indiceColor

                        If ColorSeleccionado.indiceColor = colorAResaltar Then
                            PanelPrincipal(columna, fila).resaltar = True
                        End If

                        If ColorSeleccionado.indiceColor = colorABuscar Then
                            PanelPrincipal(columna, fila).destacar = True
                        End If

                        If tipo_figura_seleccionada = 8 Then
                            PanelPrincipal(columna, fila).cuadroColor.colorFondoR = ColorSeleccionado.R
                            PanelPrincipal(columna, fila).cuadroColor.colorFondoG = ColorSeleccionado.G
                            PanelPrincipal(columna, fila).cuadroColor.colorFondoB = ColorSeleccionado.B
                            PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo = ColorSeleccionado.codigoDMC
                            PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo = ColorSeleccionado.codigoPANDA
                            PanelPrincipal(columna, fila).cuadroColor.nombreColorFondo = ColorSeleccionado.nombreColor
                            PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo = ColorSeleccionado.indiceColor
                            colorFinal = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFondoR, PanelPrincipal(columna, fila).cuadroColor.colorFondoG, PanelPrincipal(columna, fila).cuadroColor.colorFondoB)
                        Else
                        End If
                    Next iteracion
                Else
                End If
        End Select

        ' Both drag flags are cleared before pinta_PanelPrincipal runs. This happens on every
        ' call, including a cancelled shape or an unknown tipo_figura.
        dibujarFigura = 0
        dibujalinea = 0
        ' Repainting happens once per shape, after every cell has been written.
        pinta_PanelPrincipal()
    End Sub
#Region "Tooltip"

    ''' <summary>
    ''' Maps one pixel point to a grid cell and stores it in the form fields columna and fila, which
    ''' calcula_cuadros_afectados reads after each call. When the point moves to a different cell
    ''' inside the grid, the tooltip on lienzo is rebuilt with that cell's colors and position.
    ''' </summary>
    Private Sub calcula_cuadro_activo(coordX As Integer, coordY As Integer)


        Dim offsetX As Integer
        Dim offsetY As Integer
        Dim informacion As String
        Dim colorTemp As Double
        Dim existeCelda As Boolean

        offsetX = coordX - margenX
        offsetY = coordY - margenY

        ' Same mapping as the rectangle cases. Values outside 1 to numero_cuadrosX or
        ' numero_cuadrosY are still stored, so callers must range-check columna and fila
        ' themselves.
        columna = CInt(PCvisibleX + (coordX - margenX) / diferencia + 0.5) - 1
        fila = CInt(PCvisibleY + (coordY - margenY) / diferencia + 0.5) - 1

        ' antFila and antColumna hold the last cell that received a tooltip, so calls within the
        ' same cell do not rebuild the text.
        If fila <> antFila Or columna <> antColumna Then

            ' The range check guards the PanelPrincipal lookups below. Off-grid cells leave both
            ' the tooltip and antFila/antColumna unchanged, so returning to the previous cell
            ' after leaving the grid does not rebuild the text.
            existeCelda = fila >= 1 And fila <= numero_cuadrosY And columna >= 1 And columna <= numero_cuadrosX
            If existeCelda Then

                ' ToolTip.AutoPopDelay is in milliseconds, so the text stays up for 50 seconds.
                informacionCelda.AutoPopDelay = 50000

                ' When background and figure share one color index, the tooltip lists a single
                ' color with its name, DMC code and PANDA code; otherwise it lists the background
                ' and figure colors separately. Both forms end with the column and row, and all
                ' labels are taken from frm0Etiquetas by index.
                If PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo = PanelPrincipal(columna, fila).cuadroColor.indiceColorFigura Then

                    informacionCelda.SetToolTip(lienzo, frm0Etiquetas(134) & vbCrLf & vbCrLf & frm0Etiquetas(90) & " " & PanelPrincipal(columna, fila).cuadroColor.nombreColorFondo & vbCrLf & frm0Etiquetas(91) & " " & PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo & vbCrLf & frm0Etiquetas(92) & " " & PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo & vbCrLf & vbCrLf & "-----------------------------------------------" & vbCrLf & frm0Etiquetas(99) & " " & columna & " " & frm0Etiquetas(100) & " " & fila)
                Else
                    informacionCelda.SetToolTip(lienzo, frm0Etiquetas(134) & vbCrLf & vbCrLf & frm0Etiquetas(93) & " " & PanelPrincipal(columna, fila).cuadroColor.nombreColorFondo & vbCrLf & frm0Etiquetas(94) & " " & PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo & vbCrLf & frm0Etiquetas(95) & " " & PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo & vbCrLf & vbCrLf & frm0Etiquetas(135) & vbCrLf & vbCrLf & frm0Etiquetas(96) & " " & PanelPrincipal(columna, fila).cuadroColor.nombreColorFigura & vbCrLf & frm0Etiquetas(97) & " " & PanelPrincipal(columna, fila).cuadroColor.codigoDMCFigura & vbCrLf & frm0Etiquetas(98) & " " & PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFigura & vbCrLf & vbCrLf & "-----------------------------------------------" & vbCrLf & frm0Etiquetas(99) & " " & columna & " " & frm0Etiquetas(100) & " " & fila)
                End If

                ' Recorded only after a tooltip has been set, so only in-grid cells count as the
                ' previous cell.
                antFila = fila
                antColumna = columna
            Else
            End If
        End If
    End Sub

#End Region

End Class
