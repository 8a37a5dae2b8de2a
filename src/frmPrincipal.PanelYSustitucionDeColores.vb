' Draws the stitch grid held in PanelPrincipal and edits its colours. Painting walks the visible
' window of 1-based cells, builds each cell's background and figure colours from stored RGB
' values, and fills the cell through pinta_relleno_de_cuadro; pinta_PanelPrincipal then shows a
' clone of Blienzo on lienzo. The substitution routines first read the target colour from the cell
' at columna/fila and call guardar_estado_actual_PanelPrincipal before changing anything. They
' then rewrite the matching cells, keep the per-colour tallies in coloresImagenCargada and the
' packed index list colorCargado in step, repaint, and enable undo. Painting overwrites columna
' and fila, so any routine that needs the clicked cell must read it before repainting.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "declaraciones de variables"

#End Region


    ''' <summary>
    ''' Paints every cell in the visible window without checking destacar, and without clearing the
    ''' canvas or publishing the image, so callers handle those steps. The window covers exactly
    ''' TCvisiblesX columns by TCvisiblesY rows, starting at PCvisibleX/PCvisibleY. For example,
    ''' origin 5 with 20 visible gives columns 5 to 24.
    ''' </summary>
    Private Sub pinta_cuadros_visibles()

        Dim colorletra, colorfondo As Color

        Dim lapiz As New Pen(Color.Black, 1)

        Dim x0, y0, i, j As Integer
        Dim i_inicio, i_fin, j_inicio, j_fin As Integer

        i_inicio = PCvisibleX
        i_fin = (PCvisibleX + TCvisiblesX) - 1

        j_inicio = PCvisibleY
        j_fin = (PCvisibleY + TCvisiblesY) - 1

        For i = i_inicio To i_fin
            For j = j_inicio To j_fin
                ' coordenadas de la esquina superior izquierda del cuadro
                x0 = margenX + diferencia * (i - PCvisibleX)
                ' Offsets are measured from the first visible cell, so cell PCvisibleX lands at
                ' margenX. With diferencia 10 and margenY 5, row PCvisibleY+3 starts at y 35.
                y0 = margenY + diferencia * (j - PCvisibleY)

                ' columna and fila are shared form fields, not locals. After the loop they hold
                ' the last cell painted, replacing whatever cell the user had picked.
                columna = i
                fila = j


                ' The stored components go straight into Color.FromArgb, which throws
                ' ArgumentException if any of them is outside 0 to 255.
                colorfondo = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFondoR, PanelPrincipal(columna, fila).cuadroColor.colorFondoG, PanelPrincipal(columna, fila).cuadroColor.colorFondoB)
                colorletra = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFiguraR, PanelPrincipal(columna, fila).cuadroColor.colorFiguraG, PanelPrincipal(columna, fila).cuadroColor.colorFiguraB)
                pinta_relleno_de_cuadro(x0, y0, colorletra, colorfondo)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Redraws the whole visible window from scratch and shows it on lienzo. Only cells whose
    ''' destacar flag is set are filled, so after unificarColores flags the cells of one colour,
    ''' only those cells appear.
    ''' </summary>
    Public Sub pinta_PanelPrincipal()

        Dim colorletra, colorfondo As Color
        Dim lapiz As New Pen(Color.Black, 1)

        Dim x0, y0 As Integer
        Dim i, j As Integer
        Dim i_inicio, i_fin, j_inicio, j_fin As Integer


        ' The previous frame is wiped first, so cells skipped because destacar is False end up
        ' transparent instead of keeping stale colours.
        Glienzo.Clear(Color.Transparent)

        ' The grid is indexed from 1, so a window origin of 0 is moved to 1 before it is used as
        ' an array index.
        If PCvisibleX = 0 Then PCvisibleX = 1
        If PCvisibleY = 0 Then PCvisibleY = 1

        Dim menos As Integer
        Dim menos2 As Integer

        ' If the window ends before the grid's last column, one extra column past the window is
        ' drawn (menos 0). Otherwise the end is pulled back by one so the loop stops on the grid
        ' edge. Example with 50 columns and 20 visible: origin 1 draws 1 to 21, origin 31 draws 31
        ' to 50.
        If (PCvisibleX + TCvisiblesX) < numero_cuadrosX Then
            menos = 0
        Else
            menos = 1
        End If

        ' The same end-of-window rule is applied to rows through menos2.
        If (PCvisibleY + TCvisiblesY) < numero_cuadrosY Then
            menos2 = 0
        Else
            menos2 = 1
        End If

        i_inicio = PCvisibleX
        i_fin = (PCvisibleX + TCvisiblesX) - menos

        j_inicio = PCvisibleY
        j_fin = (PCvisibleY + TCvisiblesY) - menos2

        For i = i_inicio To i_fin
            For j = j_inicio To j_fin
                ' coordenadas de la esquina superior izquierda del cuadro
                x0 = margenX + diferencia * (i - PCvisibleX)
                y0 = margenY + diferencia * (j - PCvisibleY)

                ' As in pinta_cuadros_visibles, this overwrites the shared columna/fila fields,
                ' which end on the last cell drawn.
                columna = i
                fila = j

                colorfondo = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFondoR, PanelPrincipal(columna, fila).cuadroColor.colorFondoG, PanelPrincipal(columna, fila).cuadroColor.colorFondoB)
                colorletra = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFiguraR, PanelPrincipal(columna, fila).cuadroColor.colorFiguraG, PanelPrincipal(columna, fila).cuadroColor.colorFiguraB)

                If PanelPrincipal(columna, fila).destacar Then
                    pinta_relleno_de_cuadro(x0, y0, colorletra, colorfondo)
                End If

            Next
        Next

        ' Grid lines are drawn over the fills only when MostrarTodaRejilla equals 1.
        If MostrarTodaRejilla = 1 Then
            pinta_rejilla()
        End If

        ' The control receives a clone rather than Blienzo itself, so later drawing into Blienzo
        ' does not change what is shown. The image being replaced is disposed to free its
        ' resources, except when it is Blienzo, which is still needed for drawing.
        Dim imagenAnterior As Image = lienzo.Image
        lienzo.Image = Blienzo.Clone
        If imagenAnterior IsNot Nothing AndAlso imagenAnterior IsNot Blienzo Then imagenAnterior.Dispose()
        lapiz.Dispose()


    End Sub
    ''' <summary>
    ''' Replaces every occurrence of the clicked cell's background colour, in either half of any
    ''' cell, with a colour picked in frmPaleta. Matching is by DMC code, and columna/fila must
    ''' point at the chosen cell when this is called.
    ''' </summary>
    Private Sub SustituirColorMuchasCeldas()

        Dim codigoDMCFondoAux As Integer
        Dim indiceColorFondoAux As Integer

        Dim i, j As Integer
        Dim contador As Integer

        'comenzamos
        Call guardar_estado_actual_PanelPrincipal()

        ' The DMC code and tally index of the colour being replaced are copied now, because the
        ' loop below rewrites this same cell's fields.
        codigoDMCFondoAux = PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo
        indiceColorFondoAux = PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo

        ' These two values are set before frmPaleta is shown modally. After it closes,
        ' colorSustitutoINDICE and colorSustitutoDMC are read as the choice, and an index of -1
        ' skips the replacement.
        parametro1Formulario = 0
        parametro2Formulario = 1
        frmPaleta.ShowDialog()
        frmPaleta.Dispose()

        ' Nothing changes if no colour was chosen or if the chosen colour has the same DMC code as
        ' the old one.
        If colorSustitutoINDICE <> -1 And colorSustitutoDMC <> codigoDMCFondoAux Then

            'comprobamos si el color generado esta o no en el panel
            If coloresImagenCargada(colorSustitutoINDICE).esta = 1 Then
                ' The old colour leaves the image, so if the substitute is already present the
                ' distinct-colour total drops by one, for example from 12 to 11. If the substitute
                ' is new, it takes the old colour's place and the total stays the same.
                totalColoresImagenCargada -= 1
            End If

            ' Scans every cell in row-major order, from 1 to the grid size in both directions.
            For j = 1 To numero_cuadrosY
                For i = 1 To numero_cuadrosX

                    ' A cell matches when its background or its figure uses the old code. Each
                    ' matching cell adds exactly one to the substitute's count, even when both
                    ' halves change.
                    If PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = codigoDMCFondoAux Or PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = codigoDMCFondoAux Then

                        'marcamos el color que sustituye como que está usado
                        If coloresImagenCargada(colorSustitutoINDICE).esta = 0 Then
                            'si el color por el que estamos sustituyendo no esta en la imagen actual
                            coloresImagenCargada(colorSustitutoINDICE).esta = 1
                            coloresImagenCargada(colorSustitutoINDICE).numerodepuntos += 1

                            ' On first use, the substitute's tally entry copies its name, PANDA
                            ' and DMC codes, and RGB from the colorDMC entry at the same index, so
                            ' the two arrays share indexing.
                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.nombreColor = colorDMC(colorSustitutoINDICE).nombreColor
                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.codigoPANDA = colorDMC(colorSustitutoINDICE).codigoPANDA
                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.codigoDMC = colorDMC(colorSustitutoINDICE).codigoDMC

                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.R = colorDMC(colorSustitutoINDICE).R
                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.G = colorDMC(colorSustitutoINDICE).G
                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.B = colorDMC(colorSustitutoINDICE).B
                        Else
                            'si el color por el que estamos sustituyendo esta en la imagen actual
                            'sumamos en una, el numero de puntos de ese color
                            coloresImagenCargada(colorSustitutoINDICE).numerodepuntos += 1
                        End If

                        'sustituimos en el PanelPrincipal(i,j)

                        'si el fondo y la figura son del mismo color
                        If PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = PanelPrincipal(i, j).cuadroColor.codigoDMCFigura Then

                            ' When both halves carry the old colour, the whole cell becomes the
                            ' substitute: RGB, name, DMC and PANDA codes, and catalogue index.
                            PanelPrincipal(i, j).cuadroColor.colorFondoR = colorDMC(colorSustitutoINDICE).R
                            PanelPrincipal(i, j).cuadroColor.colorFondoG = colorDMC(colorSustitutoINDICE).G
                            PanelPrincipal(i, j).cuadroColor.colorFondoB = colorDMC(colorSustitutoINDICE).B

                            PanelPrincipal(i, j).cuadroColor.nombreColorFondo = colorDMC(colorSustitutoINDICE).nombreColor
                            PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = colorDMC(colorSustitutoINDICE).codigoDMC
                            PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = colorDMC(colorSustitutoINDICE).codigoPANDA
                            PanelPrincipal(i, j).cuadroColor.indiceColorFondo = colorDMC(colorSustitutoINDICE).indiceColor

                            PanelPrincipal(i, j).cuadroColor.colorFiguraR = colorDMC(colorSustitutoINDICE).R
                            PanelPrincipal(i, j).cuadroColor.colorFiguraG = colorDMC(colorSustitutoINDICE).G
                            PanelPrincipal(i, j).cuadroColor.colorFiguraB = colorDMC(colorSustitutoINDICE).B

                            PanelPrincipal(i, j).cuadroColor.nombreColorFigura = colorDMC(colorSustitutoINDICE).nombreColor
                            PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = colorDMC(colorSustitutoINDICE).codigoDMC
                            PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = colorDMC(colorSustitutoINDICE).codigoPANDA
                            PanelPrincipal(i, j).cuadroColor.indiceColorFigura = colorDMC(colorSustitutoINDICE).indiceColor

                        Else 'si el fondo y la figura son diferentes

                            ' The halves differ here, so only the half with the old code changes.
                            ' If the background does not match, the figure must, because the cell
                            ' passed the match test above.
                            If PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = codigoDMCFondoAux Then

                                PanelPrincipal(i, j).cuadroColor.colorFondoR = colorDMC(colorSustitutoINDICE).R
                                PanelPrincipal(i, j).cuadroColor.colorFondoG = colorDMC(colorSustitutoINDICE).G
                                PanelPrincipal(i, j).cuadroColor.colorFondoB = colorDMC(colorSustitutoINDICE).B

                                PanelPrincipal(i, j).cuadroColor.nombreColorFondo = colorDMC(colorSustitutoINDICE).nombreColor
                                PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = colorDMC(colorSustitutoINDICE).codigoDMC
                                PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = colorDMC(colorSustitutoINDICE).codigoPANDA
                                PanelPrincipal(i, j).cuadroColor.indiceColorFondo = colorDMC(colorSustitutoINDICE).indiceColor

                            Else

                                PanelPrincipal(i, j).cuadroColor.colorFiguraR = colorDMC(colorSustitutoINDICE).R
                                PanelPrincipal(i, j).cuadroColor.colorFiguraG = colorDMC(colorSustitutoINDICE).G
                                PanelPrincipal(i, j).cuadroColor.colorFiguraB = colorDMC(colorSustitutoINDICE).B

                                PanelPrincipal(i, j).cuadroColor.nombreColorFigura = colorDMC(colorSustitutoINDICE).nombreColor
                                PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = colorDMC(colorSustitutoINDICE).codigoDMC
                                PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = colorDMC(colorSustitutoINDICE).codigoPANDA
                                PanelPrincipal(i, j).cuadroColor.indiceColorFigura = colorDMC(colorSustitutoINDICE).indiceColor

                            End If

                        End If

                    End If

                Next
            Next


            'eliminamos el valor de color, que hemos sustituido
            coloresImagenCargada(indiceColorFondoAux).esta = 0
            ' The old colour's tally entry is cleared using the index read before the loop. Its
            ' count is reset to 0 outright rather than decreased cell by cell.
            coloresImagenCargada(indiceColorFondoAux).numerodepuntos = 0

            If LIMITAR_NUMERO_COLORES Then
                ' With LIMITAR_NUMERO_COLORES on, the count is shown with its cap, for example "11
                ' (Max.20)".
                txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
            Else
                txtNumeroColores.Text = totalColoresImagenCargada
            End If


            ' Repainting moves columna/fila, which is harmless because nothing below reads them.
            ' Redo is turned off and undo on after the edit.
            pinta_PanelPrincipal()
            btnRehacer.Enabled = False
            btnDeshacer.Enabled = True

            colorSustituir = -1

            'actualizammos el vector de numero de colores
            For i = 0 To NUMERO_COLORES - 1
                ' colorCargado is rebuilt as a packed list. Every slot is first set to -1, then
                ' the indices whose esta is non-zero are written in ascending order. For example,
                ' colours 3, 7 and 9 in use give 3, 7, 9, -1, -1 and so on.
                colorCargado(i) = -1
            Next

            contador = 0
            For i = 0 To NUMERO_COLORES - 1
                If coloresImagenCargada(i).esta <> 0 Then
                    colorCargado(contador) = i
                    contador = contador + 1
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Performs the same replacement as SustituirColorMuchasCeldas, but takes the substitute from
    ''' ColorSeleccionado instead of the palette. There is no -1 cancel path; only an identical DMC
    ''' code stops it.
    ''' </summary>
    Private Sub SustituirColorMuchasCeldasPorSeleccionado()

        Dim codigoDMCFondoAux As Integer
        Dim indiceColorFondoAux As Integer

        Dim i, j As Integer
        Dim contador As Integer

        'comenzamos
        Call guardar_estado_actual_PanelPrincipal()

        indiceColorFondoAux = PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo
        codigoDMCFondoAux = PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo

        ' The shared substitute fields are overwritten here, so later readers see this selection
        ' rather than the last palette choice.
        colorSustitutoINDICE = ColorSeleccionado.indiceColor
        colorSustitutoDMC = ColorSeleccionado.codigoDMC

        If colorSustitutoDMC <> codigoDMCFondoAux Then

            'comprobamos si el color generado esta o no en el panel
            If coloresImagenCargada(colorSustitutoINDICE).esta = 1 Then
                ' Same tally rule as above: a substitute that is already present lowers the
                ' distinct-colour total by one.
                totalColoresImagenCargada -= 1
            End If

            For j = 1 To numero_cuadrosY
                For i = 1 To numero_cuadrosX

                    ' Cells match on either half, and each match adds one to the substitute's
                    ' count.
                    If PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = codigoDMCFondoAux Or PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = codigoDMCFondoAux Then

                        'marcamos el color que sustituye como que está usado
                        If coloresImagenCargada(colorSustitutoINDICE).esta = 0 Then
                            'si el color por el que estamos sustituyendo no esta en la imagen actual
                            coloresImagenCargada(colorSustitutoINDICE).esta = 1
                            coloresImagenCargada(colorSustitutoINDICE).numerodepuntos += 1

                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.nombreColor = colorDMC(colorSustitutoINDICE).nombreColor
                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.codigoPANDA = colorDMC(colorSustitutoINDICE).codigoPANDA
                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.codigoDMC = colorDMC(colorSustitutoINDICE).codigoDMC

                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.R = colorDMC(colorSustitutoINDICE).R
                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.G = colorDMC(colorSustitutoINDICE).G
                            coloresImagenCargada(colorSustitutoINDICE).colorCargado.B = colorDMC(colorSustitutoINDICE).B
                        Else
                            'si el color por el que estamos sustituyendo esta en la imagen actual
                            'sumamos en una, el numero de puntos de ese color
                            coloresImagenCargada(colorSustitutoINDICE).numerodepuntos += 1
                        End If

                        'sustituimos en el PanelPrincipal(i,j)

                        'si el fondo y la figura son del mismo color
                        If PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = PanelPrincipal(i, j).cuadroColor.codigoDMCFigura Then

                            PanelPrincipal(i, j).cuadroColor.colorFondoR = colorDMC(colorSustitutoINDICE).R
                            PanelPrincipal(i, j).cuadroColor.colorFondoG = colorDMC(colorSustitutoINDICE).G
                            PanelPrincipal(i, j).cuadroColor.colorFondoB = colorDMC(colorSustitutoINDICE).B

                            PanelPrincipal(i, j).cuadroColor.nombreColorFondo = colorDMC(colorSustitutoINDICE).nombreColor
                            PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = colorDMC(colorSustitutoINDICE).codigoDMC
                            PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = colorDMC(colorSustitutoINDICE).codigoPANDA
                            PanelPrincipal(i, j).cuadroColor.indiceColorFondo = colorDMC(colorSustitutoINDICE).indiceColor

                            PanelPrincipal(i, j).cuadroColor.colorFiguraR = colorDMC(colorSustitutoINDICE).R
                            PanelPrincipal(i, j).cuadroColor.colorFiguraG = colorDMC(colorSustitutoINDICE).G
                            PanelPrincipal(i, j).cuadroColor.colorFiguraB = colorDMC(colorSustitutoINDICE).B

                            PanelPrincipal(i, j).cuadroColor.nombreColorFigura = colorDMC(colorSustitutoINDICE).nombreColor
                            PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = colorDMC(colorSustitutoINDICE).codigoDMC
                            PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = colorDMC(colorSustitutoINDICE).codigoPANDA
                            PanelPrincipal(i, j).cuadroColor.indiceColorFigura = colorDMC(colorSustitutoINDICE).indiceColor

                        Else 'si el fondo y la figura son diferentes

                            ' With differing halves, only the half carrying the old code takes the
                            ' substitute.
                            If PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = codigoDMCFondoAux Then

                                PanelPrincipal(i, j).cuadroColor.colorFondoR = colorDMC(colorSustitutoINDICE).R
                                PanelPrincipal(i, j).cuadroColor.colorFondoG = colorDMC(colorSustitutoINDICE).G
                                PanelPrincipal(i, j).cuadroColor.colorFondoB = colorDMC(colorSustitutoINDICE).B

                                PanelPrincipal(i, j).cuadroColor.nombreColorFondo = colorDMC(colorSustitutoINDICE).nombreColor
                                PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = colorDMC(colorSustitutoINDICE).codigoDMC
                                PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = colorDMC(colorSustitutoINDICE).codigoPANDA
                                PanelPrincipal(i, j).cuadroColor.indiceColorFondo = colorDMC(colorSustitutoINDICE).indiceColor

                            Else

                                PanelPrincipal(i, j).cuadroColor.colorFiguraR = colorDMC(colorSustitutoINDICE).R
                                PanelPrincipal(i, j).cuadroColor.colorFiguraG = colorDMC(colorSustitutoINDICE).G
                                PanelPrincipal(i, j).cuadroColor.colorFiguraB = colorDMC(colorSustitutoINDICE).B

                                PanelPrincipal(i, j).cuadroColor.nombreColorFigura = colorDMC(colorSustitutoINDICE).nombreColor
                                PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = colorDMC(colorSustitutoINDICE).codigoDMC
                                PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = colorDMC(colorSustitutoINDICE).codigoPANDA
                                PanelPrincipal(i, j).cuadroColor.indiceColorFigura = colorDMC(colorSustitutoINDICE).indiceColor

                            End If

                        End If

                    End If

                Next
            Next


            'eliminamos el valor de color, que hemos sustituido
            coloresImagenCargada(indiceColorFondoAux).esta = 0
            ' The replaced colour's entry is cleared by the index captured before the loop.
            coloresImagenCargada(indiceColorFondoAux).numerodepuntos = 0

            If LIMITAR_NUMERO_COLORES Then
                txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
            Else
                txtNumeroColores.Text = totalColoresImagenCargada
            End If


            pinta_PanelPrincipal()
            btnRehacer.Enabled = False
            btnDeshacer.Enabled = True

            colorSustituir = -1

            'actualizammos el vector de numero de colores
            For i = 0 To NUMERO_COLORES - 1
                colorCargado(i) = -1
            Next

            contador = 0
            ' The list is rebuilt packed and ascending, with trailing slots left at -1.
            For i = 0 To NUMERO_COLORES - 1
                If coloresImagenCargada(i).esta <> 0 Then
                    colorCargado(contador) = i
                    contador = contador + 1
                End If
            Next

        End If

    End Sub


    ''' <summary>
    ''' Saves colorCargado, each tally entry and the distinct-colour total into the Aux* slot, which
    ''' RevertirCopiaDatosPanelBIS restores. The cells of PanelPrincipal are not copied.
    ''' </summary>
    Private Sub CopiaDatosPanelBIS()

        Dim i As Integer

        For i = 0 To NUMERO_COLORES - 1
            AuxCopiacolorCargado(i) = colorCargado(i)
            AuxCopiacoloresImagenCargada(i).esta = coloresImagenCargada(i).esta
            AuxCopiacoloresImagenCargada(i).numerodepuntos = coloresImagenCargada(i).numerodepuntos
            AuxCopiacoloresImagenCargada(i).colorCargado = coloresImagenCargada(i).colorCargado
        Next

        AuxCopiaTotalColoresImagenCargada = totalColoresImagenCargada

    End Sub

    ''' <summary>
    ''' Saves the same colour data into the Copia* slot, which RevetirCopiaDatosPanel restores. This
    ''' slot is separate from Aux*, so two snapshots can exist at once.
    ''' </summary>
    Private Sub CopiaDatosPanel()

        Dim i As Integer

        For i = 0 To NUMERO_COLORES - 1
            CopiacolorCargado(i) = colorCargado(i)
            CopiacoloresImagenCargada(i).esta = coloresImagenCargada(i).esta
            CopiacoloresImagenCargada(i).numerodepuntos = coloresImagenCargada(i).numerodepuntos
            CopiacoloresImagenCargada(i).colorCargado = coloresImagenCargada(i).colorCargado
            CopiaTotalColoresImagenCargada = totalColoresImagenCargada
        Next

        CopiaTotalColoresImagenCargada = totalColoresImagenCargada

    End Sub

    ''' <summary>
    ''' Restores the colour list, each tally entry and the total from the Copia* slot. It is
    ''' meaningful only after CopiaDatosPanel has filled that slot.
    ''' </summary>
    Private Sub RevetirCopiaDatosPanel()

        Dim i As Integer

        For i = 0 To NUMERO_COLORES - 1
            colorCargado(i) = CopiacolorCargado(i)
            coloresImagenCargada(i).esta = CopiacoloresImagenCargada(i).esta
            coloresImagenCargada(i).numerodepuntos = CopiacoloresImagenCargada(i).numerodepuntos
            coloresImagenCargada(i).colorCargado = CopiacoloresImagenCargada(i).colorCargado
        Next

        totalColoresImagenCargada = CopiaTotalColoresImagenCargada

    End Sub

    ''' <summary>
    ''' Restores the colour list, tallies and total from the Aux* slot filled by CopiaDatosPanelBIS.
    ''' </summary>
    Private Sub RevertirCopiaDatosPanelBIS()

        Dim i As Integer

        For i = 0 To NUMERO_COLORES - 1
            colorCargado(i) = AuxCopiacolorCargado(i)
            coloresImagenCargada(i).esta = AuxCopiacoloresImagenCargada(i).esta
            coloresImagenCargada(i).numerodepuntos = AuxCopiacoloresImagenCargada(i).numerodepuntos
            coloresImagenCargada(i).colorCargado = AuxCopiacoloresImagenCargada(i).colorCargado
        Next

        totalColoresImagenCargada = AuxCopiaTotalColoresImagenCargada

    End Sub

    ''' <summary>
    ''' Recolours only the background of the cell at columna/fila with a palette choice. The figure
    ''' half, the background PANDA code, the tallies in coloresImagenCargada and colorCargado are
    ''' all left as they were.
    ''' </summary>
    Private Sub SustituirUnColor()


        ' colorSustituir holds the old background's DMC code while the palette is open, and is
        ' reset to -1 on both exit paths.
        colorSustituir = PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo

        guardar_estado_actual_PanelPrincipal()

        parametro1Formulario = 0
        parametro2Formulario = 1
        frmPaleta.ShowDialog()
        frmPaleta.Dispose()

        ' An index of -1 means no colour was picked, so the method returns before changing the
        ' cell. guardar_estado_actual_PanelPrincipal has already run by this point.
        If colorSustitutoINDICE = -1 Then
            colorSustituir = -1
            Exit Sub
        End If

        ' Unlike the many-cell routines, this change is applied even when the chosen DMC code
        ' equals the current one.
        PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo = colorDMC(colorSustitutoINDICE).codigoDMC
        PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo = colorDMC(colorSustitutoINDICE).indiceColor

        PanelPrincipal(columna, fila).cuadroColor.colorFondoR = colorDMC(colorSustitutoINDICE).R
        PanelPrincipal(columna, fila).cuadroColor.colorFondoG = colorDMC(colorSustitutoINDICE).G
        PanelPrincipal(columna, fila).cuadroColor.colorFondoB = colorDMC(colorSustitutoINDICE).B

        PanelPrincipal(columna, fila).cuadroColor.nombreColorFondo = colorDMC(colorSustitutoINDICE).nombreColor

        pinta_PanelPrincipal()
        btnRehacer.Enabled = False
        btnDeshacer.Enabled = True

        colorSustituir = -1


    End Sub


    Private Sub lienzo_ContextMenuChanged(sender As Object, e As EventArgs) Handles lienzo.ContextMenuChanged

    End Sub


    ''' <summary>
    ''' Toggles highlight mode. Turning it on flags, through destacar, every cell whose background
    ''' or figure index equals the clicked cell's background index, so pinta_PanelPrincipal paints
    ''' only those. Turning it off resets destacarColores and hands over to the btnTodosColores
    ''' click handler.
    ''' </summary>
    Private Sub unificarColores()

        Dim i, j As Integer


        If destacarColores Then

            destacarColores = False
            buttonMenu.MenuItems(2).Checked = False
            ' PerformClick runs the button's Click handler as if the user had pressed it.
            btnTodosColores.PerformClick()

        Else

            destacarColores = True

            buttonMenu.MenuItems(2).Checked = True

            btnTodosColores.Enabled = True
            Menu3Opcion2BIS.Enabled = True

            ' Matching here compares catalogue indices, while the substitution routines compare
            ' DMC codes. The index is captured once, before the loop.
            colorABuscar = PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo
            buttonMenu.MenuItems(2).Checked = True


            ' Every cell's destacar is set to True or False, so flags from an earlier highlight
            ' never carry over.
            For i = 1 To numero_cuadrosX
                For j = 1 To numero_cuadrosY

                    If PanelPrincipal(i, j).cuadroColor.indiceColorFondo = colorABuscar Or _
                       PanelPrincipal(i, j).cuadroColor.indiceColorFigura = colorABuscar Then
                        PanelPrincipal(i, j).destacar = True
                    Else
                        PanelPrincipal(i, j).destacar = False
                    End If

                Next
            Next

            ' The canvas is cleared and proportions recomputed by proporciones_barra. The repaint
            ' then fills only flagged cells, and Refresh makes lienzo redraw immediately.
            Glienzo.Clear(Color.Transparent)
            proporciones_barra()
            pinta_PanelPrincipal()
            lienzo.Refresh()

        End If
    End Sub


End Class
