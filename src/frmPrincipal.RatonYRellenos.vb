' Handles mouse input on the grid canvas lienzo and the figure-choice buttons, and reads and
' writes the cell array PanelPrincipal. A right click builds a context menu. A left click paints
' the chosen color and figure into the active cell, or, while the eyedropper is on, copies that
' cell's background color into ColorSeleccionado. The active cell is held in the shared fields
' columna and fila, which MouseMove refreshes through calcula_cuadro_activo; the click handler and
' both highlight procedures read them without recomputing. WinForms raises MouseDown, then
' MouseClick, then MouseUp, so the undo snapshot taken on MouseDown always precedes both the click
' painting and the drag-shape drawing on MouseUp. After the highlight procedures set the per-cell
' flags destacar or resaltar, they repaint in a fixed order: clear Glienzo, then
' proporciones_barra, pinta_PanelPrincipal and lienzo.Refresh.
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form


#Region "Opciones del menu de relleno Colores"

    'Procedimiento que se lanza en el menú con "Botón derecho/Resaltar colores similares"

    Private Sub resaltarColoresSimilares()

        Dim f As Integer
        Dim c As Integer

        ' The procedure toggles. When it is already on, it unchecks the menu entry and hands the
        ' rest of the work to btnTodosColores' click handler; the destacar flags are not cleared
        ' here.
        If destacarColores = True Then

            ' buttonMenu is the menu rebuilt on the last right click, and index 3 is the fourth
            ' entry added there.
            Me.buttonMenu.MenuItems(3).Checked = False

            destacarColores = False

            Me.btnTodosColores.PerformClick()

        Else
            ' Turning the mode on also enables btnTodosColores, which is the control used above to
            ' turn it off again.
            destacarColores = True
            btnTodosColores.Enabled = True
            Menu3Opcion2BIS.Enabled = True 'Activamos menú resaltar puntos de un determinado color

            ' The target is the figure index of the cell under the cursor when the menu opened,
            ' not its background index.
            colorABuscar = PanelPrincipal(columna, fila).cuadroColor.indiceColorFigura

            Me.buttonMenu.MenuItems(3).Checked = True

            ' Both loops are 1-based and run to numero_cuadrosX and numero_cuadrosY, the same
            ' bounds the mouse handlers check. Every cell is written, so marks left by an earlier
            ' search are overwritten.
            For c = 1 To numero_cuadrosX
                For f = 1 To numero_cuadrosY

                    ' A cell matches if either of its two indices equals the target. Example: with
                    ' target 5, a cell with background 5 and figure 2 is marked, and so is one
                    ' with background 2 and figure 5.
                    If PanelPrincipal(c, f).cuadroColor.indiceColorFondo = colorABuscar Or PanelPrincipal(c, f).cuadroColor.indiceColorFigura = colorABuscar Then
                        PanelPrincipal(c, f).destacar = True
                    Else
                        PanelPrincipal(c, f).destacar = False
                    End If

                Next f
            Next c
            '
            'Se limpia el buffer gráfico
            Glienzo.Clear(Color.Transparent)

            '
            'Se muestra el Panel de Trabajo
            '
            proporciones_barra()
            ' The buffer was cleared just before this, so pinta_PanelPrincipal redraws from the
            ' flags alone, and cells no longer marked lose their old marking.
            pinta_PanelPrincipal()
            lienzo.Refresh()

        End If

    End Sub

    'Procedimiento que se lanza en el menú con "Botón derecho/Resaltar puntos de este color"
    Private Sub resaltarPuntosDeUnColor()

        ' Here a second call clears the setting, which lets the same menu entry act as an on/off
        ' switch.
        Dim f As Integer
        Dim c As Integer

        '
        'Se indica que el color es el que se ha seleccionado en la paleta del panel de trabajo
        '
        If colorAResaltar = -1 Then
            ' This takes the background index of the clicked cell, unlike
            ' resaltarColoresSimilares, which takes the figure index.
            colorAResaltar = PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo
        Else
            ' -1 means no color is chosen. The context menu reads this value to decide whether the
            ' entry is shown checked. The loop below still runs and sets resaltar False on every
            ' cell whose indices are not -1.
            colorAResaltar = -1
        End If

        For c = 1 To numero_cuadrosX
            For f = 1 To numero_cuadrosY

                ' The same either-index rule applies as in resaltarColoresSimilares, but this sets
                ' the separate resaltar flag, so both kinds of marking can be active at once.
                If PanelPrincipal(c, f).cuadroColor.indiceColorFondo = colorAResaltar Or PanelPrincipal(c, f).cuadroColor.indiceColorFigura = colorAResaltar Then
                    PanelPrincipal(c, f).resaltar = True
                Else
                    PanelPrincipal(c, f).resaltar = False
                End If

            Next f
        Next c
        '
        'Se limpia el buffer gráfico
        Glienzo.Clear(Color.Transparent)

        '
        'Se muestra el Panel de Trabajo
        '
        proporciones_barra()
        ' The repaint sequence is the same as in resaltarColoresSimilares; both depend on Glienzo
        ' having been cleared first.
        pinta_PanelPrincipal()
        lienzo.Refresh()

    End Sub

#End Region

    ''' <summary>
    ''' Returns True only when the entry of coloresImagenCargada at index colorBuscado has esta
    ''' equal to 1; any other value gives False. The index must lie within that array's bounds, and
    ''' the argument is not changed despite being passed ByRef.
    ''' </summary>
    Private Function yaEstaElColor(ByRef colorBuscado As Integer)

        If coloresImagenCargada(colorBuscado).esta = 1 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' A single click handler serves both buttons. A right click opens the custom menu at the
    ''' pointer; any other button paints or picks a color in the active cell. lienzo.Refresh runs at
    ''' the end on every path.
    ''' </summary>
    Private Sub lienzo_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lienzo.MouseClick

        ' An empty ContextMenu is assigned to lienzo on every click, whatever the button.
        lienzo.ContextMenu = New ContextMenu

        If e.Button = Windows.Forms.MouseButtons.Right Then

            'Si se pulsa botón derecho del mouse se lanza este menú contextual
            buttonMenu = New ContextMenu

            ' The click position goes into form-level fields, so it remains available after this
            ' event returns.
            posXGlobal = e.X
            posYGlobal = e.Y

            ' The entry captions are taken from the frm0Etiquetas text table by fixed index.
            Dim MenuSuprimirTodosLosColores As New MenuItem(frm0Etiquetas(53))
            Dim MenuCargarColoresImagen As New MenuItem(frm0Etiquetas(54))
            Dim MenuUnificarColores As New MenuItem(frm0Etiquetas(55))
            Dim MenuDestacarColores As New MenuItem(frm0Etiquetas(133))

            ' The order of the Add calls below fixes the item indices: 0 substitute, 1 load the
            ' image palette, 2 unify, and 3 highlight, which is added only under
            ' ACTIVAR_OPCIONES_PROFESIONAL. Note that the highlight entry is wired to
            ' resaltarPuntosDeUnColor.
            AddHandler MenuSuprimirTodosLosColores.Click, AddressOf Me.SustituirColorMuchasCeldas
            AddHandler MenuCargarColoresImagen.Click, AddressOf Me.PaletaDeColoresDeLaIMAGENCARGADAToolStripMenuItem_Click
            AddHandler MenuUnificarColores.Click, AddressOf Me.unificarColores
            AddHandler MenuDestacarColores.Click, AddressOf Me.resaltarPuntosDeUnColor

            buttonMenu.MenuItems.Add(MenuSuprimirTodosLosColores)
            buttonMenu.MenuItems.Add(MenuCargarColoresImagen)
            buttonMenu.MenuItems.Add(MenuUnificarColores)

            If ACTIVAR_OPCIONES_PROFESIONAL = True Then
                'OPCIONES DE LA VERSIÓN PROFESIONAL
                buttonMenu.MenuItems.Add(MenuDestacarColores)

                '
                'Se ha pulsado el botón derecho... ¿se ha seleccionad ya algún color resaltar?
                '
                If colorAResaltar = -1 Then
                    ' The check mark mirrors whether colorAResaltar holds a color, meaning it is
                    ' not -1.
                    buttonMenu.MenuItems(3).Checked = False
                Else
                    buttonMenu.MenuItems(3).Checked = True
                End If

            End If

            If destacarColores = True Then
                ' Item 2's check mark mirrors destacarColores, the flag toggled by
                ' resaltarColoresSimilares.
                buttonMenu.MenuItems(2).Checked = True
            Else
                buttonMenu.MenuItems(2).Checked = False
            End If

            ' The point is relative to lienzo, so the menu opens exactly where the click happened.
            buttonMenu.Show(Me.lienzo, New Point(e.X, e.Y))

        Else

            Dim indiceCoordenada As Integer
            Dim colorEncontrado As Color
            Dim colorFondoEncontrado As Color
            Dim puntero As Integer

            ' Example: with columna 3, fila 2 and numero_cuadrosX 10, this gives (3-1)*10+2 = 22.
            indiceCoordenada = (columna - 1) * numero_cuadrosX + fila
            puntero = 1

            ' Painting happens only for a cell inside the 1..N grid and when dibujarFigura is 0 or
            ' 3. With any other nonzero value, only the MouseUp path draws. With 3, both this path
            ' and MouseUp run.
            If fila > 0 And columna > 0 And columna <= numero_cuadrosX And fila <= numero_cuadrosY And (dibujarFigura = 0 Or dibujarFigura = 3) Then

                '
                'Queremos dibujar usando una o varias figuras únicamente
                '
                If goteroActivado = 0 Then

                    '
                    'Buscamos si existe ese color en el array de colores...
                    '
                    If Not yaEstaElColor(ColorSeleccionado.indiceColor) Then
                        ' The limit applies only to a color that is not yet in the loaded-image
                        ' palette. Example: with 20 colors and MAX_COLORES_GRAFICO 20, 21 > 20, so
                        ' puntero becomes 0 and the warning is shown instead. A color already
                        ' present is always accepted.
                        If totalColoresImagenCargada + 1 > MAX_COLORES_GRAFICO And LIMITAR_NUMERO_COLORES = True Then
                            'No introducimos este color porque se supera el número máximo de colores...
                            puntero = 0
                        End If

                    End If

                    ' puntero stays 1 unless the limit check above cleared it.
                    If puntero = 1 Then
                        '
                        'Se ha seleccionado la opción botón izquierdo... realmente se pinta un punto del Panel Principal...
                        '

                        anotarActualizacionColor(ColorSeleccionado.indiceColor, columna, fila, tipo_figura_seleccionada)

                        '
                        'Se almacena el color
                        '
                        PanelPrincipal(columna, fila).cuadroColor.colorFiguraR = ColorSeleccionado.R
                        ' Only the figure components are written here; the background keeps its
                        ' previous values unless the type-8 branch below replaces them.
                        PanelPrincipal(columna, fila).cuadroColor.colorFiguraG = ColorSeleccionado.G
                        PanelPrincipal(columna, fila).cuadroColor.colorFiguraB = ColorSeleccionado.B

                        ' This color is built from the values just stored, so it is the new figure
                        ' color passed to the cell painter.
                        colorEncontrado = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFiguraR, PanelPrincipal(columna, fila).cuadroColor.colorFiguraG, PanelPrincipal(columna, fila).cuadroColor.colorFiguraB)
                        ' The thread codes, index and name are copied together with the RGB
                        ' values, so the cell's record agrees with the palette entry that was
                        ' painted.
                        PanelPrincipal(columna, fila).cuadroColor.codigoDMCFigura = ColorSeleccionado.codigoDMC
                        PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFigura = ColorSeleccionado.codigoPANDA
                        PanelPrincipal(columna, fila).tipo_figura = tipo_figura_seleccionada
                        PanelPrincipal(columna, fila).cuadroColor.indiceColorFigura = ColorSeleccionado.indiceColor
                        PanelPrincipal(columna, fila).cuadroColor.nombreColorFigura = ColorSeleccionado.nombreColor


                        ' A newly painted cell joins an active highlight at once, with no full
                        ' rescan. These lines only ever set the flags to True; a flag that was
                        ' already True is left unchanged.
                        If ColorSeleccionado.indiceColor = colorAResaltar Then
                            PanelPrincipal(columna, fila).resaltar = True
                        End If

                        If ColorSeleccionado.indiceColor = colorABuscar Then
                            PanelPrincipal(columna, fila).destacar = True
                        End If


                        ' Type 8, chosen with btnRelleno8, paints the whole cell. Background and
                        ' figure both take the selected color, so the cell becomes solid.
                        If tipo_figura_seleccionada = 8 Then 'figura de fondo...
                            '
                            'Cambiamos los dos colores, el de fondo y el de figura
                            '
                            PanelPrincipal(columna, fila).cuadroColor.colorFondoR = ColorSeleccionado.R
                            PanelPrincipal(columna, fila).cuadroColor.colorFondoG = ColorSeleccionado.G
                            PanelPrincipal(columna, fila).cuadroColor.colorFondoB = ColorSeleccionado.B
                            PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo = ColorSeleccionado.codigoDMC
                            PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo = ColorSeleccionado.codigoPANDA
                            PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo = ColorSeleccionado.indiceColor
                            PanelPrincipal(columna, fila).cuadroColor.nombreColorFondo = ColorSeleccionado.nombreColor

                        End If

                        '
                        'Se pinta el cuadro con su color de figura y su color de fondo
                        '
                        colorFondoEncontrado = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFondoR, PanelPrincipal(columna, fila).cuadroColor.colorFondoG, PanelPrincipal(columna, fila).cuadroColor.colorFondoB)

                        ' The background color is read after the type-8 branch. For type 8 it is
                        ' the new color; for other types it is the cell's existing background.
                        pinta_fondo_de_un_cuadro(colorEncontrado, colorFondoEncontrado, 1)

                        '
                        'Se activa el botón Deshacer por si el usuario se equivoca con el pintado reciente
                        '
                        btnDeshacer.Enabled = True

                    Else
                        '
                        'No se debe pintar un punto porque se supera el número máximo de colores
                        '
                        parametro1Formulario = 1
                        ' The warning opens modally, so this handler waits until the user closes
                        ' it, and the form instance is then disposed.
                        frmAviso3.ShowDialog()
                        frmAviso3.Dispose()

                    End If

                    '
                    'El usuario está usando el gotero
                    '
                Else
                    '
                    'Se toma el color de fondo del cuadro pulsado
                    '
                    ColorSeleccionado.R = PanelPrincipal(columna, fila).cuadroColor.colorFondoR
                    ' All seven background fields are copied, so a later paint from
                    ' ColorSeleccionado writes the same index, codes and name as the sampled cell.
                    ColorSeleccionado.G = PanelPrincipal(columna, fila).cuadroColor.colorFondoG
                    ColorSeleccionado.B = PanelPrincipal(columna, fila).cuadroColor.colorFondoB
                    ColorSeleccionado.indiceColor = PanelPrincipal(columna, fila).cuadroColor.indiceColorFondo
                    ColorSeleccionado.codigoDMC = PanelPrincipal(columna, fila).cuadroColor.codigoDMCFondo
                    ColorSeleccionado.codigoPANDA = PanelPrincipal(columna, fila).cuadroColor.codigoPANDAFondo
                    ColorSeleccionado.nombreColor = PanelPrincipal(columna, fila).cuadroColor.nombreColorFondo
                    ' The picked color shows in the label, as its PANDA code, and in the swatch.
                    Me.Label10.Text = ColorSeleccionado.codigoPANDA
                    pbColorSeleccionado.BackColor = Color.FromArgb(ColorSeleccionado.R, ColorSeleccionado.G, ColorSeleccionado.B)

                    ' The eyedropper is single-use: one pick resets the mode, the cursor and the
                    ' button style, so the next click paints again.
                    goteroActivado = 0
                    lienzo.Cursor = Cursors.Default
                    btnGotero.FlatStyle = FlatStyle.Standard

                End If

            End If

        End If

        ' This refresh also runs after a right click and after a click outside the grid.
        lienzo.Refresh()

    End Sub

    ''' <summary>
    ''' Records the drag origin and the previous position, then snapshots the panel. Because
    ''' MouseDown comes first, the snapshot holds the state from before the click or the drag
    ''' changes anything.
    ''' </summary>
    Private Sub lienzo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lienzo.MouseDown

        arrastre_inicio_X = e.X
        arrastre_inicio_Y = e.Y
        antX = e.X
        antY = e.Y

        guardar_estado_actual_PanelPrincipal()

        ' A new edit begins, so redo is turned off and undo is made available.
        btnRehacer.Enabled = False
        btnDeshacer.Enabled = True

    End Sub

    'El cuadro bajo el puntero pasa a ser el punto activo: su posición y sus colores se muestran
    Private Sub lienzo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lienzo.MouseMove
        ' The boxes and swatches are updated only when the computed cell lies inside the grid;
        ' outside it, they keep their last values.
        calcula_cuadro_activo(e.X, e.Y)
        If fila > 0 And columna > 0 And columna <= numero_cuadrosX And fila <= numero_cuadrosY Then
            txtPosicionCursorX.Text = columna
            txtPosicionCursorY.Text = fila
            ' pbColorActual shows the cell's background color and pbColorActualFig its figure
            ' color.
            pbColorActual.BackColor = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFondoR, PanelPrincipal(columna, fila).cuadroColor.colorFondoG, PanelPrincipal(columna, fila).cuadroColor.colorFondoB)
            pbColorActualFig.BackColor = Color.FromArgb(PanelPrincipal(columna, fila).cuadroColor.colorFiguraR, PanelPrincipal(columna, fila).cuadroColor.colorFiguraG, PanelPrincipal(columna, fila).cuadroColor.colorFiguraB)
        End If
    End Sub

    'Al soltar el botón se dibuja la figura elegida (cuadro, cuadro relleno, línea o círculo) desde donde se pulsó
    Private Sub lienzo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lienzo.MouseUp
        ' A shape is drawn only on a left-button release while a shape mode is set. It spans from
        ' the MouseDown origin to the release point, both in pixels.
        If dibujarFigura <> 0 And e.Button = Windows.Forms.MouseButtons.Left Then
            calcula_cuadros_afectados(dibujarFigura, arrastre_inicio_X, arrastre_inicio_Y, e.X, e.Y)
        End If
    End Sub


    ''' <summary>
    ''' Fills the active cell in solid red on Gbuffer. Example: with columna 3, diferencia 10 and
    ''' margenY 5, x = 3*10+5 = 35. The brush is disposed right away to release its GDI resource.
    ''' </summary>
    Private Sub pinta_contorno()

        Dim brocha As New SolidBrush(Color.Red)

        Gbuffer.FillRectangle(brocha, (columna * diferencia) + margenY, (fila * diferencia) + margenX, diferencia, diferencia)
        brocha.Dispose()

    End Sub

    ''' <summary>
    ''' The Graphics argument is not used; the procedure only repaints the panel.
    ''' </summary>
    Private Sub crea_nuevo_lienzo(ByVal valGrafico As Graphics)
        pinta_PanelPrincipal()
    End Sub

    Private Sub TomarInstantanea()
        ' Assigning an Image copies the reference, so Bbuffer points to the same object as
        ' lienzo.Image, not to a separate copy.
        Bbuffer = lienzo.Image
    End Sub

#Region "Espacios del panel modificación Figuras"

    ''' <summary>
    ''' Each btnRelleno handler makes its own button Flat and the other fourteen Standard, so the
    ''' buttons act like a radio group. It then stores its figure number, selects freehand drawing
    ''' and snapshots the panel.
    ''' </summary>
    Private Sub btnRelleno1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno1.Click
        btnRelleno1.FlatStyle = FlatStyle.Flat
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True
        tipo_figura_seleccionada = 1
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()

    End Sub

    ''' <summary>
    ''' The same pattern applies, with figure type 2.
    ''' </summary>
    Private Sub btnRelleno2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno2.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Flat
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True
        tipo_figura_seleccionada = 2
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Figure type 3. The snapshot at the end lets undo return to the panel as it was when the
    ''' figure was chosen.
    ''' </summary>
    Private Sub btnRelleno3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno3.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Flat
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True
        tipo_figura_seleccionada = 3
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Figure type 4.
    ''' </summary>
    Private Sub btnRelleno4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno4.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Flat
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True
        tipo_figura_seleccionada = 4
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Figure type 5.
    ''' </summary>
    Private Sub btnRelleno5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno5.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Flat
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True
        tipo_figura_seleccionada = 5
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Figure type 6.
    ''' </summary>
    Private Sub btnRelleno6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno6.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Flat
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True
        tipo_figura_seleccionada = 6
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Figure type 7.
    ''' </summary>
    Private Sub btnRelleno7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno7.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Flat
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True
        tipo_figura_seleccionada = 7
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()
    End Sub

    Private Sub btnRelleno8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno8.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Flat
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        ' Type 8 is the only handler here that sets seleccionadaFigura to False; the click handler
        ' pairs this type with writing the background color too.
        seleccionadaFigura = False 'El fondo rellena el marco entero
        tipo_figura_seleccionada = 8
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Figure type 9. Here the snapshot is taken before the figure number is stored.
    ''' </summary>
    Private Sub btnRelleno9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno9.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Flat
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True

        guardar_estado_actual_PanelPrincipal()
        tipo_figura_seleccionada = 9
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

    End Sub

    ''' <summary>
    ''' Figure type 10, which takes its snapshot before storing the number, as type 9 does.
    ''' </summary>
    Private Sub btnRelleno10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno10.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Flat
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True

        guardar_estado_actual_PanelPrincipal()
        tipo_figura_seleccionada = 10
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

    End Sub

    ''' <summary>
    ''' Figure type 11.
    ''' </summary>
    Private Sub btnRelleno11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno11.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Flat
        btnRelleno12.FlatStyle = FlatStyle.Standard
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True
        tipo_figura_seleccionada = 11
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()

    End Sub

    ''' <summary>
    ''' Type 12 is the highest figure number set by these handlers; buttons 13 to 15 are only ever
    ''' reset to Standard here.
    ''' </summary>
    Private Sub btnRelleno12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelleno12.Click
        btnRelleno1.FlatStyle = FlatStyle.Standard
        btnRelleno2.FlatStyle = FlatStyle.Standard
        btnRelleno3.FlatStyle = FlatStyle.Standard
        btnRelleno4.FlatStyle = FlatStyle.Standard
        btnRelleno5.FlatStyle = FlatStyle.Standard
        btnRelleno6.FlatStyle = FlatStyle.Standard
        btnRelleno7.FlatStyle = FlatStyle.Standard
        btnRelleno8.FlatStyle = FlatStyle.Standard
        btnRelleno9.FlatStyle = FlatStyle.Standard
        btnRelleno10.FlatStyle = FlatStyle.Standard
        btnRelleno11.FlatStyle = FlatStyle.Standard
        btnRelleno12.FlatStyle = FlatStyle.Flat
        btnRelleno13.FlatStyle = FlatStyle.Standard
        btnRelleno14.FlatStyle = FlatStyle.Standard
        btnRelleno15.FlatStyle = FlatStyle.Standard

        seleccionadaFigura = True
        tipo_figura_seleccionada = 12
        boolDibujarUnCuadro = 0 'Indica que se va a dibujar a mano alzada

        guardar_estado_actual_PanelPrincipal()
    End Sub


#End Region

End Class
