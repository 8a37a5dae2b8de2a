' Adjusts a cross-stitch design's colours and size on a working grid, panelAuxiliarAjustes, and
' copies accepted results back into PanelPrincipal. VolcarPanelPrincipalAlPanelAjustes fills the
' working grid from the main grid. AjustarEnColores merges the least-used colours into their
' nearest kept colour, and SustituirColorMuchasCeldasAjustandoColores swaps one catalogue colour
' for another; both edit the working grid, while AjustarEnPuntos only draws a preview bitmap of
' it. VolcarPanelAjustesAlPanelPrincipal copies the working grid back and sets the new size, after
' which ActualizarPaletaColoresImagen recounts colours from PanelPrincipal. Several methods
' rewrite coloresImagenCargada, colorCargado and totalColoresImagenCargada, and a tipo_figura of 8
' decides whether a cell's background travels between the two grids.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging


Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recolours every cell whose background DMC code is coloraquitar with the catalogue entry
    ''' colorsustituto, codes and index included. Setting tipo_figura to 8 is what makes
    ''' VolcarPanelAjustesAlPanelPrincipal copy the new background back to the main panel.
    ''' </summary>
    Private Sub SustituirColorMuchasCeldasAjustandoColores(ByVal coloraquitar As Integer, ByVal colorsustituto As Integer)
        ' Walks rows 1 to numero_cuadrosY and columns 1 to numero_cuadrosX, so the working grid
        ' must be at least that large; index 0 of either dimension is never visited.
        For y = 1 To numero_cuadrosY
            For x = 1 To numero_cuadrosX
                ' Cells are matched by background DMC code, not by catalogue index, so every cell
                ' showing that code is replaced.
                If panelAuxiliarAjustes(x, y).cuadroColor.codigoDMCFondo = coloraquitar Then
                    panelAuxiliarAjustes(x, y).cuadroColor.codigoDMCFondo = colorDMC(colorsustituto).codigoDMC
                    panelAuxiliarAjustes(x, y).cuadroColor.codigoPANDAFondo = colorDMC(colorsustituto).codigoPANDA
                    panelAuxiliarAjustes(x, y).cuadroColor.indiceColorFondo = colorsustituto
                    panelAuxiliarAjustes(x, y).cuadroColor.colorFondoR = colorDMC(colorsustituto).R
                    panelAuxiliarAjustes(x, y).cuadroColor.colorFondoG = colorDMC(colorsustituto).G
                    panelAuxiliarAjustes(x, y).cuadroColor.colorFondoB = colorDMC(colorsustituto).B
                    panelAuxiliarAjustes(x, y).cuadroColor.nombreColorFondo = colorDMC(colorsustituto).nombreColor
                    ' The figure colour fields are left untouched; only the background is
                    ' replaced.
                    panelAuxiliarAjustes(x, y).tipo_figura = 8
                End If
            Next
        Next
    End Sub

    Public Sub AjustarEnColores(ByVal bandera As Integer, ByVal coloresTotales As Integer, ByRef dimensionX As Integer, ByVal dimensionY As Integer)
        Dim i, j, k As Integer
        Dim menor, numern, numerontotal As Integer
        Dim numerosuma, tempR, tempG, tempB As Integer
        Dim igual As Boolean
        Dim penalizacion As Integer
        Dim tempx, tempy, posX As Integer
        Dim penalizadas(NUMERO_COLORES) As Integer
        Dim nuevoColor As SolidBrush
        Dim penalizacionR, penalizacionG, penalizacionB As Integer
        Dim diferenciaR, diferenciaG, diferenciaB As Integer
        Dim sumaNumero, r, g, azul As Integer
        Dim pais, pasj As Integer
        Dim sumaR, sumaG, sumaB As Integer
        Dim sacornb As Color
        Dim sacornt As Color
        Dim diferencia As Integer
        Dim numero_auxiliar As Integer


        penalizacion = 0
        menor = 0
        tempx = 0
        igual = True
        numerontotal = 0
        diferencia = coloresTotales - nuevoNumeroDeColores
        numerosuma = 0
        ' Despite its name, penalizadas(i) = 1 marks a colour that is kept, and 0 marks one that
        ' will be merged away.
        For i = 0 To NUMERO_COLORES - 1
            penalizadas(i) = 0
        Next i
        sumaNumero = 0
        numern = 0
        tempx = 0

        If bandera = 1 Then
            For i = 0 To NUMERO_COLORES - 1
                ' Snapshot of the colour tally, taken only when bandera is 1; the menu handler
                ' restores it if the user rejects the adjustment.
                coloresImagenCargadaAuxiliar(i).esta = coloresImagenCargada(i).esta
                coloresImagenCargadaAuxiliar(i).colorCargado = coloresImagenCargada(i).colorCargado
                coloresImagenCargadaAuxiliar(i).numerodepuntos = coloresImagenCargada(i).numerodepuntos
            Next
        End If

        ' Marks as kept the nuevoNumeroDeColores entries with the most points. Each pass finds the
        ' highest count among unmarked entries, then marks entries with that count in index order
        ' until the target is reached, so ties go to the lower index. Example with counts 50, 30,
        ' 30, 10 and a target of 2: the first pass marks 50, the second marks only the first 30.
        ' Entries with a count of 0 can be marked once the used ones run out, and the loop ends
        ' only when the target is reached, so the target must not exceed NUMERO_COLORES.
        While (numern < nuevoNumeroDeColores)
            For i = 0 To NUMERO_COLORES - 1
                If coloresImagenCargada(i).numerodepuntos >= (sumaNumero) And penalizadas(i) = 0 Then
                    sumaNumero = coloresImagenCargada(i).numerodepuntos
                End If
            Next i


            For i = 0 To NUMERO_COLORES - 1
                If coloresImagenCargada(i).numerodepuntos = (sumaNumero) And penalizadas(i) = 0 And numern < nuevoNumeroDeColores Then
                    numern += 1
                    penalizadas(i) = 1
                End If
            Next i
            ' Resetting is required because the search uses >=; without it the next pass could
            ' never find a maximum lower than the previous one.
            sumaNumero = 0
        End While
        ' Each colour present in the image but not kept is folded into its closest kept colour.
        For i = 0 To NUMERO_COLORES - 1
            If (penalizadas(i) = 0 And coloresImagenCargada(i).esta = 1) Then
                r = coloresImagenCargada(i).colorCargado.R
                g = coloresImagenCargada(i).colorCargado.G
                azul = coloresImagenCargada(i).colorCargado.B

                ' If no entry is both kept and present, tempx stays 0 and the merge goes into
                ' entry 0.
                tempx = 0
                ' A start of 300 per channel gives a sum of 900, above the largest possible 765,
                ' so the first kept colour examined always becomes the candidate.
                diferenciaR = 300
                diferenciaG = 300
                diferenciaB = 300

                For j = 0 To NUMERO_COLORES - 1
                    If (penalizadas(j) = 1 And coloresImagenCargada(j).esta = 1) Then
                        penalizacionR = Math.Abs(coloresImagenCargada(j).colorCargado.R - r)
                        penalizacionG = Math.Abs(coloresImagenCargada(j).colorCargado.G - g)
                        penalizacionB = Math.Abs(coloresImagenCargada(j).colorCargado.B - azul)

                        ' A strictly smaller sum implies that at least one channel is no larger
                        ' than the current best, so the outer test never blocks the inner one. The
                        ' choice is therefore the kept colour with the smallest sum of channel
                        ' differences, with the lowest index winning ties. Example: for
                        ' (10,20,30), kept (12,25,30) sums to 7 and kept (10,20,40) sums to 10, so
                        ' the first is chosen.
                        If (penalizacionR <= diferenciaR) Or (penalizacionG <= diferenciaG) Or (penalizacionB <= diferenciaB) Then
                            If (penalizacionR + penalizacionG + penalizacionB) < (diferenciaB + diferenciaG + diferenciaR) Then
                                diferenciaR = Math.Abs(coloresImagenCargada(j).colorCargado.R - r)
                                diferenciaG = Math.Abs(coloresImagenCargada(j).colorCargado.G - g)
                                diferenciaB = Math.Abs(coloresImagenCargada(j).colorCargado.B - azul)
                                tempx = j
                            End If
                        End If
                    End If
                Next j

                ' The points are added to the target before the source count is zeroed. Entry i
                ' keeps its colorCargado data, because the cell loop below still reads its DMC
                ' code.
                coloresImagenCargada(i).esta = 0
                coloresImagenCargada(tempx).numerodepuntos += coloresImagenCargada(i).numerodepuntos
                coloresImagenCargada(i).numerodepuntos = 0
                ' Scans dimensionY rows by dimensionX columns. Cells whose background DMC code is
                ' the removed colour get both background and figure set to the chosen kept colour.
                For tempy = 1 To dimensionY
                    For posX = 1 To dimensionX
                        If panelAuxiliarAjustes(posX, tempy).cuadroColor.codigoDMCFondo = coloresImagenCargada(i).colorCargado.codigoDMC Then
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.colorFondoR = coloresImagenCargada(tempx).colorCargado.R
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.colorFondoG = coloresImagenCargada(tempx).colorCargado.G
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.colorFondoB = coloresImagenCargada(tempx).colorCargado.B
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.nombreColorFondo = coloresImagenCargada(tempx).colorCargado.nombreColor
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.codigoDMCFondo = coloresImagenCargada(tempx).colorCargado.codigoDMC
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.codigoPANDAFondo = coloresImagenCargada(tempx).colorCargado.codigoPANDA
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.indiceColorFondo = coloresImagenCargada(tempx).colorCargado.indiceColor
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.colorFiguraR = coloresImagenCargada(tempx).colorCargado.R
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.colorFiguraG = coloresImagenCargada(tempx).colorCargado.G
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.colorFiguraB = coloresImagenCargada(tempx).colorCargado.B
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.nombreColorFigura = coloresImagenCargada(tempx).colorCargado.nombreColor
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.codigoDMCFigura = coloresImagenCargada(tempx).colorCargado.codigoDMC
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.codigoPANDAFigura = coloresImagenCargada(tempx).colorCargado.codigoPANDA
                            panelAuxiliarAjustes(posX, tempy).cuadroColor.indiceColorFigura = coloresImagenCargada(tempx).colorCargado.indiceColor
                        End If
                    Next posX
                Next tempy
            End If
        Next i

        pais = 0
        pasj = 0
        totalColoresImagenCargada = 0
        ' Unused slots of colorCargado are left at -1.
        For i = 0 To NUMERO_COLORES - 1
            colorCargado(i) = -1
        Next
        ' Rebuilds colorCargado as a compact list of the indices still present, in ascending index
        ' order, with totalColoresImagenCargada as its length.
        For i = 0 To NUMERO_COLORES - 1
            If coloresImagenCargada(i).esta <> 0 Then
                pais += coloresImagenCargada(i).numerodepuntos
                totalColoresImagenCargada = totalColoresImagenCargada + 1
                colorCargado(pasj) = i
                pasj = pasj + 1
            End If
        Next
        totalColoresImagenCargada = pasj

        'Para dibujarlo en el grafico auxiliar
        If bandera = 1 Then
            ' Preview at 2 pixels per cell: cell (i, j) fills the 2x2 block at ((i-1)*2, (j-1)*2).
            ' The bitmap is sized from numero_cuadrosX and numero_cuadrosY but filled over
            ' dimensionX by dimensionY.
            numero_auxiliar = 2
            bitmapAuxiliarAjustes = Nothing
            graficoAuxiliarAjustes = Nothing
            bitmapAuxiliarAjustes = New Bitmap(numero_cuadrosX * numero_auxiliar, numero_cuadrosY * numero_auxiliar)
            graficoAuxiliarAjustes = Graphics.FromImage(bitmapAuxiliarAjustes)

            For i = 1 To dimensionX
                For j = 1 To dimensionY
                    sacornb = Color.FromArgb(panelAuxiliarAjustes(i, j).cuadroColor.colorFondoR, panelAuxiliarAjustes(i, j).cuadroColor.colorFondoG, panelAuxiliarAjustes(i, j).cuadroColor.colorFondoB)
                    sacornt = Color.FromArgb(panelAuxiliarAjustes(i, j).cuadroColor.colorFiguraR, panelAuxiliarAjustes(i, j).cuadroColor.colorFiguraG, panelAuxiliarAjustes(i, j).cuadroColor.colorFiguraB)

                    ' Only the background colour is painted into the preview.
                    nuevoColor = New SolidBrush(sacornb)
                    graficoAuxiliarAjustes.FillRectangle(nuevoColor, (i - 1) * numero_auxiliar, (j - 1) * numero_auxiliar, numero_auxiliar, numero_auxiliar)
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Draws the working grid, dimensionXAjuste by dimensionYAjuste cells, into
    ''' bitmapAuxiliarAjustes. It moves no cell data and only paints what panelAuxiliarAjustes
    ''' already holds at those coordinates, so the grid must already be at least that size.
    ''' </summary>
    Private Sub AjustarEnPuntos()

        Dim sacornb As Color
        Dim sacornt As Color
        Dim pixeles_x As Integer
        Dim diferencia_puntos_en_pixeles As Integer
        Dim contador_puntos As Integer
        Dim nuevoColor As SolidBrush


        'Cuando pasa de 400 puntos en el eje X, se reduce la resolución de la imagen por 2
        If numero_cuadrosX >= 400 Then
            ' The pixel size depends on the current width numero_cuadrosX, not on the new one.
            ' Example: a width of 399 gives 2 pixels per cell, so the bitmap is dimensionXAjuste *
            ' 2 wide, while 400 gives 1 pixel per cell.
            pixeles_x = 1
        Else
            pixeles_x = 2
        End If

        ' si se debe mantener las proporciones en el numero de puntos

        If mantenerProporciones = 1 Then
            'numero_cuadrosX------100%  
            'nuevaX------------------x> REGLA DE 3 
            Dim valor2 As Decimal
            ' Example: for a 200 x 150 design with nuevaX = 100, valor2 = 50 and nuevaY = 75.
            ' Convert.ToInt32 rounds halves to even, so 37.5 gives 38 and 36.5 gives 36.
            ' numero_cuadrosX must be non-zero. nuevaY is only stored here; the bitmap below is
            ' sized from dimensionXAjuste and dimensionYAjuste.
            valor2 = nuevaX * 100 / numero_cuadrosX
            'numero_cuadrosY----100% 
            '       nuevaY------x%   
            nuevaY = Convert.ToInt32(numero_cuadrosY * valor2 / 100)
        End If

        bitmapAuxiliarAjustes = New Bitmap(dimensionXAjuste * pixeles_x, dimensionYAjuste * pixeles_x)
        graficoAuxiliarAjustes = Graphics.FromImage(bitmapAuxiliarAjustes)

        diferencia_puntos_en_pixeles = 0
        contador_puntos = 0
        Dim i, j As Integer
        i = 0
        j = 0
        For x = 1 To dimensionXAjuste
            For y = 1 To dimensionYAjuste
                ' As in AjustarEnColores, only the background colour reaches the bitmap.
                sacornb = Color.FromArgb(panelAuxiliarAjustes(x, y).cuadroColor.colorFondoR, panelAuxiliarAjustes(x, y).cuadroColor.colorFondoG, panelAuxiliarAjustes(x, y).cuadroColor.colorFondoB)
                sacornt = Color.FromArgb(panelAuxiliarAjustes(x, y).cuadroColor.colorFiguraR, panelAuxiliarAjustes(x, y).cuadroColor.colorFiguraG, panelAuxiliarAjustes(x, y).cuadroColor.colorFiguraB)

                nuevoColor = New SolidBrush(sacornb)
                graficoAuxiliarAjustes.FillRectangle(nuevoColor, (x - 1) * pixeles_x, (y - 1) * pixeles_x, pixeles_x, pixeles_x)

            Next
        Next

    End Sub

    ''' <summary>
    ''' Prepares the working grid before an adjustment. Figure fields and tipo_figura are copied for
    ''' every cell, but the background is copied only for cells of type 8.
    ''' </summary>
    Private Sub VolcarPanelPrincipalAlPanelAjustes()

        'El panel auxiliar ha de ser al menos del tamaño del bordado, que puede haber crecido desde que se dimensionó
        If UBound(panelAuxiliarAjustes, 1) < numero_cuadrosX Or UBound(panelAuxiliarAjustes, 2) < numero_cuadrosY Then ReDim panelAuxiliarAjustes(numero_cuadrosX, numero_cuadrosY)
        ' A ReDim without Preserve discards the whole working grid. After it runs, cells not of
        ' type 8 keep the default background values instead of earlier ones.
        For x = 1 To numero_cuadrosX
            For y = 1 To numero_cuadrosY

                panelAuxiliarAjustes(x, y).cuadroColor.colorFiguraR = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                panelAuxiliarAjustes(x, y).cuadroColor.colorFiguraG = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                panelAuxiliarAjustes(x, y).cuadroColor.colorFiguraB = PanelPrincipal(x, y).cuadroColor.colorFiguraB
                panelAuxiliarAjustes(x, y).cuadroColor.codigoDMCFigura = PanelPrincipal(x, y).cuadroColor.codigoDMCFigura
                panelAuxiliarAjustes(x, y).cuadroColor.codigoPANDAFigura = PanelPrincipal(x, y).cuadroColor.codigoPANDAFigura
                panelAuxiliarAjustes(x, y).cuadroColor.nombreColorFigura = PanelPrincipal(x, y).cuadroColor.nombreColorFigura
                panelAuxiliarAjustes(x, y).cuadroColor.indiceColorFigura = PanelPrincipal(x, y).cuadroColor.indiceColorFigura
                panelAuxiliarAjustes(x, y).tipo_figura = PanelPrincipal(x, y).tipo_figura

                If PanelPrincipal(x, y).tipo_figura = 8 Then
                    panelAuxiliarAjustes(x, y).cuadroColor.colorFondoR = PanelPrincipal(x, y).cuadroColor.colorFondoR
                    panelAuxiliarAjustes(x, y).cuadroColor.colorFondoG = PanelPrincipal(x, y).cuadroColor.colorFondoG
                    panelAuxiliarAjustes(x, y).cuadroColor.colorFondoB = PanelPrincipal(x, y).cuadroColor.colorFondoB
                    panelAuxiliarAjustes(x, y).cuadroColor.codigoDMCFondo = PanelPrincipal(x, y).cuadroColor.codigoDMCFondo
                    panelAuxiliarAjustes(x, y).cuadroColor.codigoPANDAFondo = PanelPrincipal(x, y).cuadroColor.codigoPANDAFondo
                    panelAuxiliarAjustes(x, y).cuadroColor.nombreColorFondo = PanelPrincipal(x, y).cuadroColor.nombreColorFondo
                    panelAuxiliarAjustes(x, y).cuadroColor.indiceColorFondo = PanelPrincipal(x, y).cuadroColor.indiceColorFondo

                End If

            Next
        Next
    End Sub

    ''' <summary>
    ''' Mirror of VolcarPanelPrincipalAlPanelAjustes. PanelPrincipal is not resized here, so it must
    ''' already span valorCoordenadaX by valorCoordenadaY. Cells outside that range are left as they
    ''' were.
    ''' </summary>
    Public Sub VolcarPanelAjustesAlPanelPrincipal(ByVal valorCoordenadaX As Integer, ByVal valorCoordenadaY As Integer)

        For x = 1 To valorCoordenadaX
            For y = 1 To valorCoordenadaY
                PanelPrincipal(x, y).cuadroColor.colorFiguraR = panelAuxiliarAjustes(x, y).cuadroColor.colorFiguraR
                PanelPrincipal(x, y).cuadroColor.colorFiguraG = panelAuxiliarAjustes(x, y).cuadroColor.colorFiguraG
                PanelPrincipal(x, y).cuadroColor.colorFiguraB = panelAuxiliarAjustes(x, y).cuadroColor.colorFiguraB
                PanelPrincipal(x, y).cuadroColor.codigoDMCFigura = panelAuxiliarAjustes(x, y).cuadroColor.codigoDMCFigura
                PanelPrincipal(x, y).cuadroColor.codigoPANDAFigura = panelAuxiliarAjustes(x, y).cuadroColor.codigoPANDAFigura
                PanelPrincipal(x, y).cuadroColor.nombreColorFigura = panelAuxiliarAjustes(x, y).cuadroColor.nombreColorFigura
                PanelPrincipal(x, y).cuadroColor.indiceColorFigura = panelAuxiliarAjustes(x, y).cuadroColor.indiceColorFigura
                PanelPrincipal(x, y).tipo_figura = panelAuxiliarAjustes(x, y).tipo_figura

                ' Cells marked 8, such as those recoloured by
                ' SustituirColorMuchasCeldasAjustandoColores, bring their new background; other
                ' cells keep the main grid's background.
                If panelAuxiliarAjustes(x, y).tipo_figura = 8 Then
                    PanelPrincipal(x, y).cuadroColor.colorFondoR = panelAuxiliarAjustes(x, y).cuadroColor.colorFondoR
                    PanelPrincipal(x, y).cuadroColor.colorFondoG = panelAuxiliarAjustes(x, y).cuadroColor.colorFondoG
                    PanelPrincipal(x, y).cuadroColor.colorFondoB = panelAuxiliarAjustes(x, y).cuadroColor.colorFondoB
                    PanelPrincipal(x, y).cuadroColor.codigoDMCFondo = panelAuxiliarAjustes(x, y).cuadroColor.codigoDMCFondo
                    PanelPrincipal(x, y).cuadroColor.codigoPANDAFondo = panelAuxiliarAjustes(x, y).cuadroColor.codigoPANDAFondo
                    PanelPrincipal(x, y).cuadroColor.nombreColorFondo = panelAuxiliarAjustes(x, y).cuadroColor.nombreColorFondo
                    PanelPrincipal(x, y).cuadroColor.indiceColorFondo = panelAuxiliarAjustes(x, y).cuadroColor.indiceColorFondo
                End If
            Next
        Next

        ' The size is updated only after the copy, so code that later loops over numero_cuadrosX
        ' and numero_cuadrosY sees the new dimensions.
        numero_cuadrosX = valorCoordenadaX
        numero_cuadrosY = valorCoordenadaY
    End Sub

    'Funcion que vuelve a dejar con los datos iniciales los arrays con los colores y volverlos a cargar
    'Para actualizar la pestaña de paleta de colores (herramienta trama)
    Public Sub ActualizarPaletaColoresImagen()

        Dim x, y, z As Integer

        ' Unlike AjustarEnColores, which fills unused slots with -1, this resets colorCargado to
        ' 0.
        For i = 0 To NUMERO_COLORES - 1
            colorCargado(i) = 0
            coloresImagenCargada(i).esta = 0
            coloresImagenCargada(i).numerodepuntos = 0
        Next

        x = 0

        ' Columns form the outer loop, so colorCargado lists indices in order of first appearance,
        ' down each column from the left. x is the next free slot and ends as the number of
        ' distinct colours. Example: if column 1 holds 5, 5, 9 and column 2 holds 3, colorCargado
        ' becomes 5, 9, 3 with a total of 3. Each indiceColorFondo must be a valid index into
        ' coloresImagenCargada and colorDMC.
        For i = 1 To numero_cuadrosX
            For j = 1 To numero_cuadrosY
                y = PanelPrincipal(i, j).cuadroColor.indiceColorFondo

                If coloresImagenCargada(y).esta = 0 Then
                    colorCargado(x) = y
                    coloresImagenCargada(y).esta = 1
                    x = x + 1
                End If

                coloresImagenCargada(y).numerodepuntos = coloresImagenCargada(y).numerodepuntos + 1
                ' Catalogue data is rewritten on every visit to a cell; repeated writes store the
                ' same values.
                coloresImagenCargada(y).colorCargado.R = colorDMC(y).R
                coloresImagenCargada(y).colorCargado.G = colorDMC(y).G
                coloresImagenCargada(y).colorCargado.B = colorDMC(y).B
                coloresImagenCargada(y).colorCargado.indiceColor = y
                coloresImagenCargada(y).colorCargado.codigoDMC = colorDMC(y).codigoDMC
                coloresImagenCargada(y).colorCargado.codigoPANDA = colorDMC(y).codigoPANDA
                coloresImagenCargada(y).colorCargado.nombreColor = colorDMC(y).nombreColor
            Next j
        Next i

        totalColoresImagenCargada = x

        ' With the limit on, the field reads like "12 (Max.N)" with the configured maximum.
        If LIMITAR_NUMERO_COLORES = True Then
            txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = totalColoresImagenCargada
        End If


    End Sub

    Public Sub activacionMenuAjustes()


        ' Net effect: with no file, both options are off. With a file, option 1 is on and option 2
        ' is on only when tipoLabor is 1; the imagen_cargada check cannot change that, because
        ' option 1 is already enabled in this branch.
        If NombreArchivoACargar = "Ninguno" Then
            Menu4Opcion1.Enabled = False
            Menu4Opcion2.Enabled = False
        Else
            Menu4Opcion1.Enabled = True
            Menu4Opcion2.Enabled = False

            If tipoLabor = 1 Then
                Menu4Opcion2.Enabled = True
            End If

            If imagen_cargada = True Then
                Menu4Opcion1.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Flow: the size dialog runs, AjustarEnPuntos draws the preview, and the confirmation dialog
    ''' decides between committing the working grid and restoring the colour tally.
    ''' aplicarAjusteDePuntos and confirmarAjustes are read only after each dialog has closed.
    ''' </summary>
    Private Sub AjustarElNúmeroDePuntosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu4Opcion1.Click

        Dim i, j As Integer

        'Se llama al formulario frmAjustarPuntosBordado.vb
        frmAjustarPuntosBordado.ShowDialog()

        'se destruye el formulario frmAjustarPuntosBordado.vb
        frmAjustarPuntosBordado.Dispose()

        ' si se debe aplicar el ajuste de puntos
        If aplicarAjusteDePuntos = True Then

            'Se ajusta el patron de bordado para que siga con el número de puntos actualmente definido
            AjustarEnPuntos()

            'Se llama al formulario frmConfirmarAjustePuntos.vb
            frmConfirmarAjustePuntos.ShowDialog()

            ' si pulsa el boton de confirmar(-1)
            If confirmarAjustes = -1 Then
                ' el tamaño x,y del diseño se establece con el nueva dimensión x,y calculada
                numero_cuadrosX = dimensionXAjuste
                numero_cuadrosY = dimensionYAjuste
                ' If nothing changes nuevaX and nuevaY before the next AjustarEnPuntos, its
                ' proportional rule gives valor2 = 100 and leaves nuevaY equal to numero_cuadrosY.
                nuevaX = numero_cuadrosX
                nuevaY = numero_cuadrosY

                'Se vuelve a mostrar en el formulario frmPrincipal.vb los nuevos totales en los campos Total Ancho y Total Alto
                txtTotalAncho.Text = numero_cuadrosX & " (" & medidaXcms * tipoLabor & ") cm"
                ' Each label shows the cell count, followed in brackets by the measurement
                ' multiplied by tipoLabor.
                txtTotalAlto.Text = numero_cuadrosY & " (" & medidaYcms * tipoLabor & ") cm"

                ' se vuelca el panel auxiliar(panelAuxiliarAjustes) en el panel principal (panelPrincipal)
                VolcarPanelAjustesAlPanelPrincipal(numero_cuadrosX, numero_cuadrosY)
                ' Al reducir pueden desaparecer colores: la lista y el total de colores se rehacen.
                ActualizarPaletaColoresImagen()

                ' Efecto de pasar de un panel a otro de golpe
                diferencia = 2

                ' The grid copy and the palette recount above must stay in that order, because the
                ' recount reads PanelPrincipal over the size the copy has just set. The old canvas
                ' references are dropped here before being rebuilt at the canvas's current size.
                Blienzo = Nothing
                Glienzo = Nothing
                Bbuffer = Nothing
                Gbuffer = Nothing

                'Se crea un nuevo bitmap para allí poder dibujar los cuadrados del nuevo panel y se le pasa el tamaño del lienzo
                Blienzo = New Bitmap(lienzo.Width, lienzo.Height)
                Glienzo = Graphics.FromImage(Blienzo)
                Glienzo.Clear(Color.Transparent)

                'recalcula los cuadros del bordado
                recalcula_cuadros(0)

                ' recalcular las proporciones de la barra en el formulario frmPrincipal.vb
                proporciones_barra()

                ' lienzo receives a copy of Blienzo, so later drawing into Blienzo does not change
                ' what is displayed until it is assigned again.
                pinta_PanelPrincipal()
                lienzo.Image = CType(Blienzo.Clone, Image)
            Else
                'Recupera la información original anterior 
                For i = 0 To NUMERO_COLORES - 1
                    ' Restores the snapshot that AjustarEnColores takes when called with bandera
                    ' 1, undoing any colour merges in the tally. The working grid itself is not
                    ' reverted.
                    coloresImagenCargada(i).esta = coloresImagenCargadaAuxiliar(i).esta
                    coloresImagenCargada(i).colorCargado = coloresImagenCargadaAuxiliar(i).colorCargado
                    coloresImagenCargada(i).numerodepuntos = coloresImagenCargadaAuxiliar(i).numerodepuntos
                Next
            End If

            'Se cierra el formulario frmConfirmarAjustePuntos.vb
            frmConfirmarAjustePuntos.Dispose()

            ' Focus returns to the main form after both dialogs have closed.
            Me.Focus()
            Me.Refresh()
        End If

    End Sub


End Class
