' Handlers on the main form for a grid of coloured cells: fill-pattern buttons, drawing-tool
' buttons, undo and redo, stepped zoom, scrolling the visible window of cells, palette lookup for
' an RGB colour, and a count of the colours in use. diferencia is the side of one cell in pixels.
' PCvisible, TCvisibles and UCvisible hold the first, count and last visible cell on each axis,
' and numero_cuadrosX/Y hold the grid size. A zoom step changes diferencia, proporciones_barra
' then rescales both scroll bars from it, and the canvas is cleared and repainted. A scroll event
' turns the bar value back into a first visible cell through calcularNuevosCuadros before
' repainting.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Windows.Forms.ToolTip

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The fifteen fill buttons act as a radio group: the pressed one is drawn Flat and every other
    ''' one Standard. Any new fill button must be added to all fifteen handlers, or it will keep
    ''' looking pressed after another button is chosen.
    ''' </summary>
    Private Sub btnRelleno13_Click(sender As Object, e As EventArgs) Handles btnRelleno13.Click
        btnRelleno1.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno2.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno3.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno4.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno5.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno6.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno7.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno8.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno9.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno10.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno11.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno12.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno13.FlatStyle = Windows.Forms.FlatStyle.Flat
        btnRelleno14.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno15.FlatStyle = Windows.Forms.FlatStyle.Standard
        ' The selected pattern number equals the button number, so button 13 stores 13. Choosing a
        ' pattern also resets boolDibujarUnCuadro to 0.
        seleccionadaFigura = True
        tipo_figura_seleccionada = 13
        boolDibujarUnCuadro = 0
        ' Called only after the selection fields are set, so the saved state already holds the new
        ' pattern choice.
        guardar_estado_actual_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Same as the button 13 handler, but selects pattern 14.
    ''' </summary>
    Private Sub btnRelleno14_Click(sender As Object, e As EventArgs) Handles btnRelleno14.Click
        btnRelleno1.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno2.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno3.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno4.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno5.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno6.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno7.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno8.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno9.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno10.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno11.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno12.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno13.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno14.FlatStyle = Windows.Forms.FlatStyle.Flat
        btnRelleno15.FlatStyle = Windows.Forms.FlatStyle.Standard
        seleccionadaFigura = True
        tipo_figura_seleccionada = 14
        boolDibujarUnCuadro = 0
        guardar_estado_actual_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Same as the button 13 handler, but selects pattern 15.
    ''' </summary>
    Private Sub btnRelleno15_Click(sender As Object, e As EventArgs) Handles btnRelleno15.Click
        btnRelleno1.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno2.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno3.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno4.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno5.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno6.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno7.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno8.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno9.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno10.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno11.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno12.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno13.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno14.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnRelleno15.FlatStyle = Windows.Forms.FlatStyle.Flat
        seleccionadaFigura = True
        tipo_figura_seleccionada = 15
        boolDibujarUnCuadro = 0
        guardar_estado_actual_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Does the same setup as the btnDibujaInteriorCuadro handler (mode 2), but leaves the tool
    ''' buttons' look unchanged.
    ''' </summary>
    Private Sub botonFigura2Activado()
        ' lienzo.Image must already be set, because calling Clone on a Nothing image throws.
        Bbuffer = CType(lienzo.Image.Clone, Bitmap)
        Gdibujo = Graphics.FromImage(Bdibujo)
        guardar_estado_actual_PanelPrincipal()
        dibujarFigura = 2
        ' The drag start is taken from the current columna and fila values, so it is whatever cell
        ' those fields last held.
        arrastre_inicio_X = columna
        arrastre_inicio_Y = fila
        TomarInstantanea()
    End Sub

    ''' <summary>
    ''' Drawing tools set dibujarFigura to a mode: 1 here, 2 for the filled square, 3 for the line
    ''' and 4 for the circle. Only the pressed tool button is Flat.
    ''' </summary>
    Private Sub btnDibujaCuadro_Click(sender As Object, e As EventArgs) Handles btnDibujaCuadro.Click

        btnDibujaInteriorCuadro.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnDibujaCuadro.FlatStyle = Windows.Forms.FlatStyle.Flat
        btnLinea.FlatStyle = Windows.Forms.FlatStyle.Standard
        btncirculo.FlatStyle = Windows.Forms.FlatStyle.Standard

        ' The canvas image is copied into Bbuffer before guardar_estado_actual_PanelPrincipal and
        ' TomarInstantanea run, so the copy reflects the canvas as it was before the tool was
        ' picked.
        Bbuffer = CType(lienzo.Image.Clone, Bitmap)
        Gdibujo = Graphics.FromImage(Bdibujo)
        guardar_estado_actual_PanelPrincipal()
        dibujarFigura = 1
        arrastre_inicio_X = columna
        arrastre_inicio_Y = fila
        TomarInstantanea()
    End Sub

    ''' <summary>
    ''' Same sequence as the square tool, but sets mode 2.
    ''' </summary>
    Private Sub btnDibujaInteriorCuadro_Click(sender As Object, e As EventArgs) Handles btnDibujaInteriorCuadro.Click

        btnDibujaInteriorCuadro.FlatStyle = Windows.Forms.FlatStyle.Flat
        btnDibujaCuadro.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnLinea.FlatStyle = Windows.Forms.FlatStyle.Standard
        btncirculo.FlatStyle = Windows.Forms.FlatStyle.Standard

        Bbuffer = CType(lienzo.Image.Clone, Bitmap)
        Gdibujo = Graphics.FromImage(Bdibujo)
        guardar_estado_actual_PanelPrincipal()
        dibujarFigura = 2
        arrastre_inicio_X = columna
        arrastre_inicio_Y = fila
        TomarInstantanea()
    End Sub

    ''' <summary>
    ''' Same sequence as the square tool, but sets mode 4.
    ''' </summary>
    Private Sub btncirculo_Click(sender As Object, e As EventArgs) Handles btncirculo.Click
        btnDibujaInteriorCuadro.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnDibujaCuadro.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnLinea.FlatStyle = Windows.Forms.FlatStyle.Standard
        btncirculo.FlatStyle = Windows.Forms.FlatStyle.Flat
        Bbuffer = CType(lienzo.Image.Clone, Bitmap)
        Gdibujo = Graphics.FromImage(Bdibujo)
        guardar_estado_actual_PanelPrincipal()
        dibujarFigura = 4
        arrastre_inicio_X = columna
        arrastre_inicio_Y = fila
        TomarInstantanea()
    End Sub

    ''' <summary>
    ''' Unlike the other tools, the line tool sets dibujalinea = 1 and does not set
    ''' arrastre_inicio_X/Y here.
    ''' </summary>
    Private Sub btnLinea_Click(sender As Object, e As EventArgs) Handles btnLinea.Click

        btncirculo.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnDibujaInteriorCuadro.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnDibujaCuadro.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnLinea.FlatStyle = Windows.Forms.FlatStyle.Flat
        btnLinea.FlatStyle = Windows.Forms.FlatStyle.Flat
        Bbuffer = CType(lienzo.Image.Clone, Bitmap)
        Gdibujo = Graphics.FromImage(Bdibujo)
        guardar_estado_actual_PanelPrincipal()
        dibujalinea = 1
        dibujarFigura = 3
        TomarInstantanea()
    End Sub

    ''' <summary>
    ''' Redo calls rehacer_estado_PanelPrincipal and then RevertirCopiaDatosPanelBIS.
    ''' </summary>
    Private Sub btnRehacer_Click(sender As Object, e As EventArgs) Handles btnRehacer.Click
        rehacer_estado_PanelPrincipal()
        RevertirCopiaDatosPanelBIS()
        ' Redo and undo enable each other in turn. After an undo, undo stays disabled until redo
        ' is pressed, and after a redo the reverse holds.
        btnRehacer.Enabled = False
        btnDeshacer.Enabled = True
        ' The count shown is the current totalColoresImagenCargada, and neither handler recounts
        ' it. With a limit on, a total of 12 and a maximum of 40, the box reads "12 (Max.40)".
        If LIMITAR_NUMERO_COLORES = True Then
            txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = totalColoresImagenCargada
        End If
    End Sub

    ''' <summary>
    ''' Undo passes the grid size to restaurar_estado_anterior_PanelPrincipal. It then calls
    ''' CopiaDatosPanelBIS before RevetirCopiaDatosPanel, and that order is kept here.
    ''' </summary>
    Private Sub btnDeshacer_Click(sender As Object, e As EventArgs) Handles btnDeshacer.Click

        restaurar_estado_anterior_PanelPrincipal(numero_cuadrosX, numero_cuadrosY)
        CopiaDatosPanelBIS()
        RevetirCopiaDatosPanel()
        btnRehacer.Enabled = True
        btnDeshacer.Enabled = False
        If LIMITAR_NUMERO_COLORES = True Then
            txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = totalColoresImagenCargada
        End If

    End Sub

    ''' <summary>
    ''' Sets rellenarFigura to 1. This handler has no Handles clause, so it runs only where it is
    ''' wired up elsewhere.
    ''' </summary>
    Private Sub btnRelleno_Click(sender As Object, e As EventArgs)
        rellenarFigura = 1
    End Sub

    ''' <summary>
    ''' Zoom in: each press raises the cell size one step and then rescales the bars, recomputes the
    ''' visible cells and repaints.
    ''' </summary>
    Private Sub btnAumentar_Click(sender As Object, e As EventArgs) Handles btnAumentar.Click
        Dim VieneVisibleX As Integer
        Dim viene_visibleY As Integer

        VieneVisibleX = PCvisibleX
        viene_visibleY = PCvisibleY

        'El zoom puede ser de 1,2,5,10 y desde ahí aumentándose en decenas hasta 50
        btnDisminuir.Enabled = True
        ' Step sequence 1 → 2 → 5 → 10, then +10 each press: 10 → 20 → 30 → 40 → 50.
        If diferencia = 1 Then
            diferencia = 2
        Else
            ' Reached for every step except 1 → 2, so Menu5Opcion1 becomes available once cells
            ' are 5 px or larger.
            Menu5Opcion1.Enabled = True
            If diferencia = 2 Then
                diferencia = 5
            ElseIf diferencia = 5 Then
                diferencia = 10
            Else
                diferencia = diferencia + 10
            End If
        End If

        ' 50 px is the top of the sequence, so the zoom-in button is disabled there until zoom-out
        ' re-enables it.
        If diferencia = 50 Then
            btnAumentar.Enabled = False
        End If

        ' The symbol size follows the cell size, at one third of it: 30 px cells give 10.
        tamanoSimbolo = diferencia / 3
        ' Must run after diferencia changes, because the bar maximums and steps are derived from
        ' it.
        proporciones_barra()
        recalcula_cuadros(1)
        Glienzo.Clear(Color.Transparent)
        pinta_PanelPrincipal()
        lienzo.Refresh()

    End Sub

    ''' <summary>
    ''' Zoom out: the reverse of the zoom-in steps, 50 → 40 → … → 10 → 5 → 2 → 1.
    ''' </summary>
    Private Sub btnDisminuir_Click(sender As Object, e As EventArgs) Handles btnDisminuir.Click

        Dim VieneVisibleX As Integer
        Dim viene_visibleY As Integer

        VieneVisibleX = PCvisibleX
        viene_visibleY = PCvisibleY

        'El zoom puede ser de 1,2,5,10 y desde ahí aumentándose en decenas hasta 50
        btnAumentar.Enabled = True
        ' At the bottom step (2 → 1) the grid options are switched off and the zoom-out button is
        ' disabled.
        If diferencia = 2 Then
            diferencia = 1
            MostrarTodaRejilla = 0
            Menu5Opcion2.Checked = False
            Menu5Opcion1.Checked = False
            btnDisminuir.Enabled = False
        ElseIf diferencia = 5 Then
            diferencia = 2
        ElseIf diferencia = 10 Then
            diferencia = 5
        Else
            ' Used for 20 and above, so 20 → 10 and 50 → 40.
            diferencia = diferencia - 10
        End If


        ' At 10 px or smaller the view switches to colour display and turns symbols off. The three
        ' Menu5Opcion4x items are kept with exactly one checked.
        If diferencia <= 15 Then
            mostrarColores = True
            mostrarSimbolo = False
            Menu5Opcion41.Checked = True
            Menu5Opcion42.Checked = False
            Menu5Opcion43.Checked = False
        End If

        ' Only 1 and 2 px reach here. All three grid menu items are disabled and unchecked, and
        ' MostrarTodaRejilla is cleared.
        If diferencia < 5 Then
            MostrarTodaRejilla = 0
            Menu5Opcion1.Enabled = False
            Menu5Opcion1.Checked = False
            Menu5Opcion2.Enabled = False
            Menu5Opcion2.Checked = False
            Menu5Opcion3.Enabled = False
            Menu5Opcion3.Checked = False
        End If

        ' Zoom out rescales the bars before updating tamanoSimbolo and passes 0 to
        ' recalcula_cuadros, while zoom in passes 1.
        proporciones_barra()
        tamanoSimbolo = diferencia / 3
        recalcula_cuadros(0)
        Glienzo.Clear(Color.Transparent)
        pinta_PanelPrincipal()
        lienzo.Refresh()

    End Sub

    ''' <summary>
    ''' Resets the view to 5 px cells with the top-left cell (1,1) first, sizes the scroll bars,
    ''' paints, then builds one 20×20 colour swatch per palette entry. It has no Handles clause.
    ''' </summary>
    Private Sub btnPintaPanel_Click(sender As Object, e As EventArgs)

        ' diferencia must be set before the visible counts and proporciones_barra, which divide
        ' and multiply by it.
        diferencia = 5
        bordehorizontal = 0
        bordevertical = 0
        izquierda = bordehorizontal
        derecha = izquierda
        arriba = bordevertical
        graficosuperior = lienzo.CreateGraphics()
        abajo = arriba

        'Cargando coordenadas iniciales, no tiene porque ser un 
        'cuadro completo. Se calculan a partir de esta esquina la de abajo derecha.
        PCvisibleX = 1
        PCvisibleY = 1
        ' With an image loaded, the visible cell counts come from the canvas size: a 600×400
        ' canvas at 5 px gives 120×80 cells. The grid size is left as it was.
        If imagen_cargada = True Then
            TCvisiblesX = lienzo.Width / diferencia
            TCvisiblesY = lienzo.Height / diferencia

        Else
            ' With no image, the grid is fixed at 100×100 cells, and the visible counts are set to
            ' the same 100.
            TCvisiblesX = 100
            TCvisiblesY = 100

            numero_cuadrosX = 100
            numero_cuadrosY = 100
        End If
        proporciones_barra()
        pinta_PanelPrincipal()

        Dim p As Color
        ' Color.FromArgb with three components gives an opaque colour, so each swatch shows the
        ' palette entry without transparency.
        For i As Integer = 0 To NUMERO_COLORES - 1
            p = Color.FromArgb(colorDMC(i).R, colorDMC(i).G, colorDMC(i).B)
            ArrayPicturescolores(i).pbColor = New PictureBox()
            ArrayPicturescolores(i).pbColor.Height = 20
            ArrayPicturescolores(i).pbColor.Width = 20

            ArrayPicturescolores(i).pbColor.BackColor = p
        Next


        ' Runs after every swatch has been created.
        cargar_colores2()

    End Sub

    ''' <summary>
    ''' Sizes both scroll bars in pixels of the full grid (cells × diferencia). It places each thumb
    ''' at the current first visible cell and sets the step sizes to the fraction of the grid that
    ''' is visible.
    ''' </summary>
    Public Sub proporciones_barra()


        Dim x As Decimal
        Dim y As Decimal

        ' When the whole width fits on the canvas, the maximum is the grid width and the step uses
        ' 100 %, so one step spans the canvas.
        If numero_cuadrosX * diferencia <= lienzo.Width Then
            barraH.Maximum = numero_cuadrosX * diferencia
            x = 100
        Else
            ' The bar's own width is subtracted from the grid width. The thumb is set to (first
            ' visible column − 1) × diferencia, capped at Maximum, because ScrollBar.Value must
            ' not exceed Maximum.
            barraH.Maximum = (numero_cuadrosX * diferencia) - barraH.Width
            If (PCvisibleX * diferencia) > barraH.Maximum Then
                barraH.Value = barraH.Maximum
            Else
                barraH.Value = ((PCvisibleX) - 1) * diferencia
            End If

            ' Percentage of columns visible. For example, 80 of 200 columns gives 40 %, so on an
            ' 800 px canvas both steps become 320 px.
            x = TCvisiblesX / numero_cuadrosX * 100
        End If

        If numero_cuadrosY * diferencia <= lienzo.Height Then
            barraV.Maximum = numero_cuadrosY * diferencia
            y = 100

        Else
            barraV.Maximum = (numero_cuadrosY * diferencia) - barraV.Height
            ' The vertical check is ordered the opposite way to the horizontal one. When the
            ' product equals Maximum exactly, the thumb goes to Maximum here, while the horizontal
            ' bar uses (first − 1) × diferencia.
            If PCvisibleY * diferencia < barraV.Maximum Then
                barraV.Value = ((PCvisibleY) - 1) * diferencia
            Else
                barraV.Value = barraV.Maximum
            End If
            y = TCvisiblesY / numero_cuadrosY * 100
        End If

        ' Convert.ToInt32 rounds the Decimal result to the nearest whole pixel.
        barraH.SmallChange = Convert.ToInt32((lienzo.Width * x) / 100)
        barraH.LargeChange = Convert.ToInt32((lienzo.Width * x) / 100)

        barraV.SmallChange = Convert.ToInt32((lienzo.Height * y) / 100)
        barraV.LargeChange = Convert.ToInt32((lienzo.Height * y) / 100)
    End Sub

    ''' <summary>
    ''' Turns a bar position into the first and last visible cell. A parameter of 1 handles rows,
    ''' and any other value handles columns. The first cell is held at 1 or above, and the last
    ''' visible cell is pinned to the grid end.
    ''' </summary>
    Private Sub calcularNuevosCuadros(parametro As Integer)
        If parametro = 1 Then


            ' CInt rounds half to even, not down: a value of 35 at 10 px gives 3.5 → 4, so row 5,
            ' while 25 gives 2.5 → 2, so row 3.
            PCvisibleY = CInt(barraV.Value / diferencia) + 1
            UCvisibleY = PCvisibleY + TCvisiblesY

            ' This is true exactly when the first row came out below 1. The view is then reset to
            ' the top and the bar to 0.
            If (UCvisibleY - TCvisiblesY) < 1 Then
                PCvisibleY = 1
                UCvisibleY = TCvisiblesY
                barraV.Value = 0
            End If

            ' When the view would run past the end, it is pinned to the last cells. For example,
            ' with 100 rows and 30 visible, a first row of 80 becomes 71 and the last row becomes
            ' 100. A grid that fits on the canvas shows all its rows, from row 1.
            If TCvisiblesY > numero_cuadrosY Then TCvisiblesY = numero_cuadrosY
            If PCvisibleY + TCvisiblesY >= numero_cuadrosY Then
                UCvisibleY = numero_cuadrosY
                PCvisibleY = numero_cuadrosY - TCvisiblesY + 1
                barraV.Value = barraV.Maximum
            End If
        Else
            ' Same steps as the row branch, applied to columns and barraH.
            PCvisibleX = CInt(barraH.Value / diferencia) + 1
            UCvisibleX = PCvisibleX + TCvisiblesX


            If (UCvisibleX - TCvisiblesX) < 1 Then
                PCvisibleX = 1
                UCvisibleX = TCvisiblesX
                barraH.Value = 0
            End If

            If TCvisiblesX > numero_cuadrosX Then TCvisiblesX = numero_cuadrosX
            If PCvisibleX + TCvisiblesX >= numero_cuadrosX Then
                UCvisibleX = numero_cuadrosX
                PCvisibleX = numero_cuadrosX - TCvisiblesX + 1
                barraH.Value = barraH.Maximum
            End If
        End If


    End Sub

    ''' <summary>
    ''' TCvisiblesX must be set before calcularNuevosCuadros, which reads it. Int truncates, so an
    ''' 805 px canvas at 10 px cells counts 80 whole columns.
    ''' </summary>
    Private Sub barraH_Scroll(sender As Object, e As ScrollEventArgs) Handles barraH.Scroll

        PCvisibleX = CInt(barraH.Value / diferencia) + 1
        TCvisiblesX = Int(lienzo.Width / diferencia)
        UCvisibleX = PCvisibleX + TCvisiblesX - 1
        ' calcularNuevosCuadros recomputes UCvisibleX, so the value set on the previous line is
        ' replaced. The view is then repainted without a lienzo.Refresh call.
        calcularNuevosCuadros(2)
        Glienzo.Clear(Color.Transparent)
        pinta_PanelPrincipal()


    End Sub

    ''' <summary>
    ''' Vertical counterpart of barraH_Scroll, using the canvas height and barraV.
    ''' </summary>
    Private Sub barraV_Scroll(sender As Object, e As ScrollEventArgs) Handles barraV.Scroll
        PCvisibleY = CInt(barraV.Value / diferencia) + 1
        TCvisiblesY = Int(lienzo.Height / diferencia)
        UCvisibleY = PCvisibleY + TCvisiblesY - 1

        calcularNuevosCuadros(1)
        Glienzo.Clear(Color.Transparent)
        pinta_PanelPrincipal()

    End Sub

    ''' <summary>
    ''' Palette lookup with a per-channel tolerance. Entry 0 sets the starting red, green and blue
    ''' differences. A later entry takes over when each of its channel differences is within the
    ''' current best plus ajusteRojo, ajusteVerde and ajusteAzul.
    ''' </summary>
    Public Function esta_colorANT(componenteR As Integer, componenteG As Integer, componenteB As Integer, px As Integer, py As Integer)
        Dim i As Integer
        Dim diszRojo As Integer
        Dim diszVerde As Integer
        Dim diszAzul As Integer

        Dim suma As Integer
        Dim suma2 As Integer

        suma = componenteR + componenteG + componenteB
        Dim Vmin As Integer
        Vmin = 50
        Dim cual As Integer
        cual = -1
        Dim DR As Integer
        Dim DG, DB As Integer
        DR = 60
        DG = 60
        DB = 60
        Dim PX2, PY2 As Integer
        PX2 = px
        PY2 = py
        Dim intQuieren As Integer
        For i = 0 To NUMERO_COLORES - 1

            suma2 = colorDMC(i).R + colorDMC(i).G + colorDMC(i).B
            If i = 0 Then
                diszRojo = Math.Abs(componenteR - colorDMC(i).R)
                diszVerde = Math.Abs(componenteG - colorDMC(i).G)
                diszAzul = Math.Abs(componenteB - colorDMC(i).B)

                cual = i


            Else
                DR = Math.Abs(componenteR - colorDMC(i).R)
                DG = Math.Abs(componenteG - colorDMC(i).G)
                DB = Math.Abs(componenteB - colorDMC(i).B)
                ' Because of the tolerance, a later entry can win while being slightly worse. With
                ' best differences (10,10,10) and tolerances of 5, an entry at (14,12,15) replaces
                ' it and becomes the new reference. Results therefore depend on palette order.
                If (DR <= diszRojo + ajusteRojo And DG <= diszVerde + ajusteVerde And DB <= diszAzul + ajusteAzul) Then
                    diszRojo = DR
                    diszVerde = DG
                    diszAzul = DB
                    cual = i
                End If
            End If
        Next
        If cual = -1 Then
            intQuieren = 1
        End If
        ' The function has no return type, so the index comes back as Object. It is -1 only when
        ' NUMERO_COLORES is 0 or less, because entry 0 is always taken first.
        Return cual
    End Function

    ''' <summary>
    ''' Returns the index of the palette entry nearest in straight-line RGB distance. Entry 0 seeds
    ''' the best distance, and a later entry wins only if strictly closer, so on a tie the lower
    ''' index is kept.
    ''' </summary>
    Public Function esta_color(componenteR As Integer, componenteG As Integer, componenteB As Integer, px As Integer, py As Integer)
        Dim i As Integer
        Dim distancia As Integer

        Dim suma As Integer
        suma = componenteR + componenteG + componenteB
        Dim cual As Integer
        cual = -1
        Dim PX2, PY2 As Integer
        PX2 = px
        PY2 = py
        Dim intQuieren As Integer
        Dim dR, dG, dB As Integer

        Dim acumulado As Double
        Dim sumaDistancias As Double
        For i = 0 To NUMERO_COLORES - 1
            ' For the colour (100,100,100), an entry at (100,100,110) is 10 away and one at
            ' (103,104,100) is √(9+16) = 5 away, so the second is chosen.
            dR = CInt(Math.Pow((componenteR - colorDMC(i).R), 2))
            dG = CInt(Math.Pow((componenteG - colorDMC(i).G), 2))
            dB = CInt(Math.Pow((componenteB - colorDMC(i).B), 2))
            sumaDistancias = Math.Sqrt(dR + dG + dB)


            If (i = 0) Then

                acumulado = sumaDistancias
                cual = i

            ElseIf (sumaDistancias < acumulado) Then
                acumulado = sumaDistancias
                cual = i
            End If

        Next
        If cual = -1 Then
            intQuieren = 1
        End If

        If distancia >= 50 Then
            intQuieren = 0
        End If

        Return cual
    End Function

    ''' <summary>
    ''' Computes the RGB distance but picks by channel differences instead. A later entry replaces
    ''' the current one only if none of its three channel differences is larger, and on a full tie
    ''' the later index wins.
    ''' </summary>
    Public Function esta_colorPruebas(componenteR As Int32, componenteG As Int32, componenteB As Int32, px As Int32, py As Int32)
        Dim suma As Int32

        suma = componenteR + componenteG + componenteB
        Dim cual As Int32
        cual = -1
        Dim DR As Int32
        Dim DG, DB As Int32
        Dim PX2, PY2 As Int32
        PX2 = px
        PY2 = py
        Dim intQuieren As Int32

        Dim sumaDistancias As Double

        Dim cuadradoR, cuadradoG, cuadradoB As Int32
        Dim actualR, actualG, actualB As Int32

        For i = 0 To NUMERO_COLORES - 1
            cuadradoR = CInt(Math.Pow((componenteR - colorDMC(i).R), 2))
            cuadradoG = CInt(Math.Pow((componenteG - colorDMC(i).G), 2))
            cuadradoB = CInt(Math.Pow((componenteB - colorDMC(i).B), 2))
            sumaDistancias = Math.Sqrt(cuadradoR + cuadradoG + cuadradoB)
            If (i = 0) Then
                cual = i
                DR = Math.Abs(componenteR - colorDMC(i).R)
                DG = Math.Abs(componenteG - colorDMC(i).G)
                DB = Math.Abs(componenteB - colorDMC(i).B)


            Else
                actualR = Math.Abs(componenteR - colorDMC(i).R)
                actualG = Math.Abs(componenteG - colorDMC(i).G)
                actualB = Math.Abs(componenteB - colorDMC(i).B)


                ' An entry that is closer overall can still be rejected. With current differences
                ' (0,0,40), a candidate at (1,1,1) fails on red and green and is skipped.
                If (actualR <= DR And actualG <= DG And actualB <= DB) Then
                    DR = actualR
                    DG = actualG
                    DB = actualB
                    cual = i


                End If
            End If
        Next
        If cual = -1 Then
            intQuieren = 1
        End If
        If DR >= 50 Then
            intQuieren = 0


        End If
        ' As in the other lookups, -1 is returned only for an empty palette.
        Return cual
    End Function

    ''' <summary>
    ''' The background index of each cell is counted, and the figure index too when the cell is not
    ''' a full square (tipo_figura 8), as the other recounts do. Every index must lie in
    ''' 0..NUMERO_COLORES-1.
    ''' </summary>
    Public Sub contarColores()

        Dim i As Integer
        Dim colorActual, c, f As Integer
        Dim contador As Integer
        ' Clears the discovery list and the per-index flags and counts, so earlier totals do not
        ' carry over into this count.
        For i = 0 To NUMERO_COLORES - 1
            colorCargado(i) = -1
            coloresImagenCargada(i).esta = 0
            coloresImagenCargada(i).numerodepuntos = 0
        Next
        contador = 0
        ' Cells are 1-based and visited column by column, with all rows of column 1 first. Within
        ' each cell the figure index is counted before the background index, and this order sets
        ' the order in colorCargado.
        For c = 1 To numero_cuadrosX
            For f = 1 To numero_cuadrosY


                colorActual = PanelPrincipal(c, f).cuadroColor.indiceColorFigura

                If PanelPrincipal(c, f).tipo_figura <> 8 Then
                ' The first time an index is seen it is added to colorCargado and flagged. Each
                ' later cell adds only to its count. An index can enter the list once, so the list
                ' never holds more than NUMERO_COLORES entries.
                If coloresImagenCargada(colorActual).esta = 0 Then

                    colorCargado(contador) = colorActual
                    coloresImagenCargada(colorActual).esta = 1
                    coloresImagenCargada(colorActual).numerodepuntos = coloresImagenCargada(colorActual).numerodepuntos + 1
                    contador = contador + 1
                Else
                    coloresImagenCargada(colorActual).numerodepuntos = coloresImagenCargada(colorActual).numerodepuntos + 1

                End If
                End If

                colorActual = PanelPrincipal(c, f).cuadroColor.indiceColorFondo

                If coloresImagenCargada(colorActual).esta = 0 Then

                    colorCargado(contador) = colorActual
                    coloresImagenCargada(colorActual).esta = 1
                    coloresImagenCargada(colorActual).numerodepuntos = coloresImagenCargada(colorActual).numerodepuntos + 1
                    contador = contador + 1
                Else
                    coloresImagenCargada(colorActual).numerodepuntos = coloresImagenCargada(colorActual).numerodepuntos + 1

                End If
            Next
        Next
        ' contador is the number of distinct indices. For two cells of type 8 that both have
        ' background 5, colorCargado(0) = 5 with 2 cells counted, and the total is 1.
        totalColoresImagenCargada = contador
        If LIMITAR_NUMERO_COLORES = True Then
            txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = totalColoresImagenCargada
        End If


    End Sub


End Class
