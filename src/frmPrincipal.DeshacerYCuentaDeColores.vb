' Keeps snapshot copies of the grid PanelPrincipal for undo and redo, and keeps a usage count per
' color as cells are repainted. guardar_estado_actual_PanelPrincipal copies the grid into
' panel_anterior. restaurar_estado_anterior_PanelPrincipal moves the live grid into panel_rehacer,
' then writes panel_anterior back into it. rehacer_estado_PanelPrincipal copies panel_rehacer back
' into the grid. anotarActualizacionColor changes the per-color counts in coloresImagenCargada and
' the compact list colorCargado from the cell's old colors before the cell is overwritten, using
' quitarColorCargado to drop colors whose count reaches zero.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Sub guardar_estado_actual_PanelPrincipal()

        ' ReDim without Preserve discards any earlier snapshot, so only the latest saved state can
        ' be undone; index 0 in each dimension is allocated but the loops start at 1.
        ReDim panel_anterior(numero_cuadrosX, numero_cuadrosY)

        ' Rows (B) run in the outer loop and columns (A) in the inner loop; every figure field and
        ' every background field of each cell is copied one by one.
        For B As Integer = 1 To numero_cuadrosY Step 1
            For A As Integer = 1 To numero_cuadrosX Step 1
                panel_anterior(A, B).tipo_figura = PanelPrincipal(A, B).tipo_figura
                panel_anterior(A, B).cuadroColor.colorFiguraR = PanelPrincipal(A, B).cuadroColor.colorFiguraR
                panel_anterior(A, B).cuadroColor.colorFiguraG = PanelPrincipal(A, B).cuadroColor.colorFiguraG
                panel_anterior(A, B).cuadroColor.colorFiguraB = PanelPrincipal(A, B).cuadroColor.colorFiguraB
                panel_anterior(A, B).cuadroColor.indiceColorFigura = PanelPrincipal(A, B).cuadroColor.indiceColorFigura
                panel_anterior(A, B).cuadroColor.nombreColorFigura = PanelPrincipal(A, B).cuadroColor.nombreColorFigura
                panel_anterior(A, B).cuadroColor.codigoDMCFigura = PanelPrincipal(A, B).cuadroColor.codigoDMCFigura
                panel_anterior(A, B).cuadroColor.codigoPANDAFigura = PanelPrincipal(A, B).cuadroColor.codigoPANDAFigura

                panel_anterior(A, B).cuadroColor.colorFondoR = PanelPrincipal(A, B).cuadroColor.colorFondoR
                panel_anterior(A, B).cuadroColor.colorFondoG = PanelPrincipal(A, B).cuadroColor.colorFondoG
                panel_anterior(A, B).cuadroColor.colorFondoB = PanelPrincipal(A, B).cuadroColor.colorFondoB
                panel_anterior(A, B).cuadroColor.indiceColorFondo = PanelPrincipal(A, B).cuadroColor.indiceColorFondo
                panel_anterior(A, B).cuadroColor.nombreColorFondo = PanelPrincipal(A, B).cuadroColor.nombreColorFondo
                panel_anterior(A, B).cuadroColor.codigoDMCFondo = PanelPrincipal(A, B).cuadroColor.codigoDMCFondo
                panel_anterior(A, B).cuadroColor.codigoPANDAFondo = PanelPrincipal(A, B).cuadroColor.codigoPANDAFondo

            Next
        Next

        ' Runs only after the whole grid has been copied into panel_anterior.
        Call CopiaDatosPanel()

    End Sub

    ''' <summary>
    ''' Undo: each cell in 1..dimensionX by 1..dimensionY is first saved into panel_rehacer and then
    ''' overwritten from panel_anterior; panel_anterior itself is not changed, so a second undo
    ''' restores the same snapshot again.
    ''' </summary>
    Sub restaurar_estado_anterior_PanelPrincipal(dimensionX As Integer, dimensionY As Integer)

        ' panel_rehacer is sized from numero_cuadrosX/numero_cuadrosY, not from the parameters, so
        ' dimensionX and dimensionY must not exceed those counts; cells outside the given
        ' dimensions keep the default values from the ReDim.
        ReDim panel_rehacer(numero_cuadrosX, numero_cuadrosY)

        For B As Integer = 1 To dimensionY Step 1
            For A As Integer = 1 To dimensionX Step 1
                ' This copy has to come before the overwrite below; in the other order, redo would
                ' capture the already restored state and would have nothing to go back to.
                panel_rehacer(A, B).tipo_figura = PanelPrincipal(A, B).tipo_figura
                panel_rehacer(A, B).cuadroColor.colorFiguraR = PanelPrincipal(A, B).cuadroColor.colorFiguraR
                panel_rehacer(A, B).cuadroColor.colorFiguraG = PanelPrincipal(A, B).cuadroColor.colorFiguraG
                panel_rehacer(A, B).cuadroColor.colorFiguraB = PanelPrincipal(A, B).cuadroColor.colorFiguraB
                panel_rehacer(A, B).cuadroColor.indiceColorFigura = PanelPrincipal(A, B).cuadroColor.indiceColorFigura
                panel_rehacer(A, B).cuadroColor.nombreColorFigura = PanelPrincipal(A, B).cuadroColor.nombreColorFigura
                panel_rehacer(A, B).cuadroColor.codigoDMCFigura = PanelPrincipal(A, B).cuadroColor.codigoDMCFigura
                panel_rehacer(A, B).cuadroColor.codigoPANDAFigura = PanelPrincipal(A, B).cuadroColor.codigoPANDAFigura

                panel_rehacer(A, B).cuadroColor.colorFondoR = PanelPrincipal(A, B).cuadroColor.colorFondoR
                panel_rehacer(A, B).cuadroColor.colorFondoG = PanelPrincipal(A, B).cuadroColor.colorFondoG
                panel_rehacer(A, B).cuadroColor.colorFondoB = PanelPrincipal(A, B).cuadroColor.colorFondoB
                panel_rehacer(A, B).cuadroColor.indiceColorFondo = PanelPrincipal(A, B).cuadroColor.indiceColorFondo
                panel_rehacer(A, B).cuadroColor.nombreColorFondo = PanelPrincipal(A, B).cuadroColor.nombreColorFondo
                panel_rehacer(A, B).cuadroColor.codigoDMCFondo = PanelPrincipal(A, B).cuadroColor.codigoDMCFondo
                panel_rehacer(A, B).cuadroColor.codigoPANDAFondo = PanelPrincipal(A, B).cuadroColor.codigoPANDAFondo


                ' Now the cell takes the figure type and both color groups from the undo snapshot.
                PanelPrincipal(A, B).tipo_figura = panel_anterior(A, B).tipo_figura
                PanelPrincipal(A, B).cuadroColor.colorFiguraR = panel_anterior(A, B).cuadroColor.colorFiguraR
                PanelPrincipal(A, B).cuadroColor.colorFiguraG = panel_anterior(A, B).cuadroColor.colorFiguraG
                PanelPrincipal(A, B).cuadroColor.colorFiguraB = panel_anterior(A, B).cuadroColor.colorFiguraB
                PanelPrincipal(A, B).cuadroColor.indiceColorFigura = panel_anterior(A, B).cuadroColor.indiceColorFigura
                PanelPrincipal(A, B).cuadroColor.nombreColorFigura = panel_anterior(A, B).cuadroColor.nombreColorFigura
                PanelPrincipal(A, B).cuadroColor.codigoDMCFigura = panel_anterior(A, B).cuadroColor.codigoDMCFigura
                PanelPrincipal(A, B).cuadroColor.codigoPANDAFigura = panel_anterior(A, B).cuadroColor.codigoPANDAFigura

                PanelPrincipal(A, B).cuadroColor.colorFondoR = panel_anterior(A, B).cuadroColor.colorFondoR
                PanelPrincipal(A, B).cuadroColor.colorFondoG = panel_anterior(A, B).cuadroColor.colorFondoG
                PanelPrincipal(A, B).cuadroColor.colorFondoB = panel_anterior(A, B).cuadroColor.colorFondoB
                PanelPrincipal(A, B).cuadroColor.indiceColorFondo = panel_anterior(A, B).cuadroColor.indiceColorFondo
                PanelPrincipal(A, B).cuadroColor.nombreColorFondo = panel_anterior(A, B).cuadroColor.nombreColorFondo
                PanelPrincipal(A, B).cuadroColor.codigoDMCFondo = panel_anterior(A, B).cuadroColor.codigoDMCFondo
                PanelPrincipal(A, B).cuadroColor.codigoPANDAFondo = panel_anterior(A, B).cuadroColor.codigoPANDAFondo
            Next
        Next

        ' The grid is repainted once, after all cells have been restored.
        Call pinta_PanelPrincipal()

    End Sub

    ''' <summary>
    ''' Updates color counts for one cell about to be painted with indiceColor, reading the cell's
    ''' current colors as the old ones, so it must be called before PanelPrincipal(paramColumna,
    ''' paramFila) is changed. For example, a cell with background 5 and figure 7 repainted with
    ''' color 3 and tipoFigura 8 gives count(3)+1, count(5)-1, count(7)-1; with background 5 and
    ''' figure 5 only count(5) drops, once.
    ''' </summary>
    Private Sub anotarActualizacionColor(indiceColor As Integer, paramColumna As Integer, paramFila As Integer, tipoFigura As Integer)

        ' The first use of a color marks it present and appends it at position
        ' totalColoresImagenCargada of colorCargado, then copies its catalogue data from colorDMC
        ' into the loaded-color entry.
        If coloresImagenCargada(indiceColor).esta = 0 Then
            coloresImagenCargada(indiceColor).esta = 1
            colorCargado(totalColoresImagenCargada) = indiceColor
            totalColoresImagenCargada = totalColoresImagenCargada + 1
            coloresImagenCargada(indiceColor).colorCargado.codigoPANDA = colorDMC(indiceColor).codigoPANDA

            coloresImagenCargada(indiceColor).colorCargado.codigoDMC = colorDMC(indiceColor).codigoDMC
            coloresImagenCargada(indiceColor).colorCargado.indiceColor = colorDMC(indiceColor).indiceColor
            coloresImagenCargada(indiceColor).colorCargado.nombreColor = colorDMC(indiceColor).nombreColor
            coloresImagenCargada(indiceColor).colorCargado.R = colorDMC(indiceColor).R
            coloresImagenCargada(indiceColor).colorCargado.G = colorDMC(indiceColor).G
            coloresImagenCargada(indiceColor).colorCargado.B = colorDMC(indiceColor).B
        End If

        ' The new color is counted before the old ones are released, so repainting a cell with a
        ' color it already has leaves that color's count unchanged overall and never lets it reach
        ' zero in between.
        coloresImagenCargada(indiceColor).numerodepuntos = coloresImagenCargada(indiceColor).numerodepuntos + 1

        ' Only for figure type 8 is the old background color released; when its count reaches zero
        ' it is unmarked and removed from colorCargado before the total is lowered, because
        ' quitarColorCargado searches up to the current total.
        If tipoFigura = 8 Then
            coloresImagenCargada(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFondo).numerodepuntos = coloresImagenCargada(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFondo).numerodepuntos - 1
            If coloresImagenCargada(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFondo).numerodepuntos = 0 Then
                coloresImagenCargada(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFondo).esta = 0
                Call quitarColorCargado(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFondo)
                totalColoresImagenCargada = totalColoresImagenCargada - 1
            End If
        End If

        ' When tipoFigura is 8 and the background and figure colors are the same, that color was
        ' already lowered above, and this block skips it so it is not lowered twice.
        If Not (tipoFigura = 8) Or Not (PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFondo = PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFigura) Then

            ' The old figure color is lowered only when it differs from the background color; a
            ' cell whose figure and background share one color never lowers the figure count here.
            If Not (PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFondo = PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFigura) Then
                coloresImagenCargada(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFigura).numerodepuntos = coloresImagenCargada(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFigura).numerodepuntos - 1
                If coloresImagenCargada(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFigura).numerodepuntos = 0 Then
                    coloresImagenCargada(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFigura).esta = 0
                    Call quitarColorCargado(PanelPrincipal(paramColumna, paramFila).cuadroColor.indiceColorFigura)
                    totalColoresImagenCargada = totalColoresImagenCargada - 1
                End If
            End If
        End If

        ' With the limit on, the box shows the count with the maximum, e.g. 12 colors and
        ' MAX_COLORES_GRAFICO 40 give "12 (Max.40)"; otherwise the integer alone is converted to
        ' text.
        If LIMITAR_NUMERO_COLORES = True Then
            txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = totalColoresImagenCargada
        End If

    End Sub

    ''' <summary>
    ''' Redo: copies the whole panel_rehacer grid saved by the last undo back into PanelPrincipal,
    ''' over the full numero_cuadrosX by numero_cuadrosY range, so the redo buffer must have been
    ''' filled by restaurar_estado_anterior_PanelPrincipal first.
    ''' </summary>
    Private Sub rehacer_estado_PanelPrincipal()
        For B As Integer = 1 To numero_cuadrosY Step 1
            For A As Integer = 1 To numero_cuadrosX Step 1

                PanelPrincipal(A, B).tipo_figura = panel_rehacer(A, B).tipo_figura
                PanelPrincipal(A, B).cuadroColor.colorFiguraR = panel_rehacer(A, B).cuadroColor.colorFiguraR
                PanelPrincipal(A, B).cuadroColor.colorFiguraG = panel_rehacer(A, B).cuadroColor.colorFiguraG
                PanelPrincipal(A, B).cuadroColor.colorFiguraB = panel_rehacer(A, B).cuadroColor.colorFiguraB
                PanelPrincipal(A, B).cuadroColor.indiceColorFigura = panel_rehacer(A, B).cuadroColor.indiceColorFigura
                PanelPrincipal(A, B).cuadroColor.nombreColorFigura = panel_rehacer(A, B).cuadroColor.nombreColorFigura
                PanelPrincipal(A, B).cuadroColor.codigoDMCFigura = panel_rehacer(A, B).cuadroColor.codigoDMCFigura
                PanelPrincipal(A, B).cuadroColor.codigoPANDAFigura = panel_rehacer(A, B).cuadroColor.codigoPANDAFigura

                PanelPrincipal(A, B).cuadroColor.colorFondoR = panel_rehacer(A, B).cuadroColor.colorFondoR
                PanelPrincipal(A, B).cuadroColor.colorFondoG = panel_rehacer(A, B).cuadroColor.colorFondoG
                PanelPrincipal(A, B).cuadroColor.colorFondoB = panel_rehacer(A, B).cuadroColor.colorFondoB
                PanelPrincipal(A, B).cuadroColor.indiceColorFondo = panel_rehacer(A, B).cuadroColor.indiceColorFondo
                PanelPrincipal(A, B).cuadroColor.nombreColorFondo = panel_rehacer(A, B).cuadroColor.nombreColorFondo
                PanelPrincipal(A, B).cuadroColor.codigoDMCFondo = panel_rehacer(A, B).cuadroColor.codigoDMCFondo
                PanelPrincipal(A, B).cuadroColor.codigoPANDAFondo = panel_rehacer(A, B).cuadroColor.codigoPANDAFondo
            Next
        Next

        ' Repaints after the full copy, as the undo path does.
        Call pinta_PanelPrincipal()

    End Sub

    ''' <summary>
    ''' Removes indiceColor from the first totalColoresImagenCargada entries of colorCargado,
    ''' moving the later entries down one place. The caller then lowers the total.
    ''' </summary>
    Private Sub quitarColorCargado(indiceColor As Integer)
        ' A value of -1 means not found; the search stops at the first match, so only one
        ' occurrence is removed.
        Dim posicion As Integer = -1
        For i As Integer = 0 To totalColoresImagenCargada - 1
            If colorCargado(i) = indiceColor Then
                posicion = i
                Exit For
            End If
        Next
        ' A color that is not in the list leaves colorCargado unchanged.
        If posicion < 0 Then Exit Sub
        ' Shifts later entries left by one, e.g. [4, 9, 2] with total 3 and indiceColor 9 becomes
        ' [4, 2, 2]; after the caller lowers the total to 2, the stale last slot lies outside the
        ' counted range.
        For j As Integer = posicion To totalColoresImagenCargada - 2
            colorCargado(j) = colorCargado(j + 1)
        Next
    End Sub

    Private Sub pintarNumerosEnCuadrantes()
    End Sub

End Class
