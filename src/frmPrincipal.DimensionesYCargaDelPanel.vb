Imports System.IO

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resizes the embroidery grid while keeping what fits. The current cells are copied into
    ''' matrizTEMPORAL and the resize dialog runs. PanelPrincipal is then rebuilt at the size held
    ''' in numero_cuadrosX/Y and filled with the white default, and the overlapping block is copied
    ''' back. Finally the color tally, size labels, margins and drawing are rebuilt from the new
    ''' grid, the state is saved and undo/redo are disabled.
    ''' </summary>
    Private Sub Menu2_CambiarDimensionesDelLienzo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu2Opcion2.Click
        Dim i, j As Integer
        Dim m As Integer
        Dim ncx As Integer
        Dim ncy As Integer
        Dim k As Integer
        Dim l As Integer
        Dim ResulCaDiv As Integer
        Dim ResulCaRes As Integer
        ' These hold the sizes from before the dialog. They are compared with numero_cuadrosX/Y
        ' afterwards to find the region that both grids share.
        Dim num_cuadrosX_Antiguo As Integer
        Dim num_cuadrosY_Antiguo As Integer
        ' This 1x1 size is only a placeholder; the ReDim below gives the array its real size.
        Dim matrizTEMPORAL(1, 1) As cuadro

        num_cuadrosX_Antiguo = numero_cuadrosX
        num_cuadrosY_Antiguo = numero_cuadrosY

        ' The bounds are 1 + count, so indices 1..count are valid and the loops use only that
        ' range. The copy is needed because the ReDim of PanelPrincipal below has no Preserve and
        ' discards every cell.
        ReDim matrizTEMPORAL(1 + numero_cuadrosX, 1 + numero_cuadrosY)  'matriz grande
        For i = 1 To numero_cuadrosX
            For j = 1 To numero_cuadrosY
                ' Only the color fields and tipo_figura are copied. destacar and resaltar are not,
                ' so after the resize every kept cell has destacar True and resaltar False, as set
                ' by the fill loop.
                matrizTEMPORAL(i, j).cuadroColor.codigoPANDAFondo = PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo
                matrizTEMPORAL(i, j).cuadroColor.codigoDMCFondo = PanelPrincipal(i, j).cuadroColor.codigoDMCFondo
                matrizTEMPORAL(i, j).cuadroColor.codigoPANDAFigura = PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura
                matrizTEMPORAL(i, j).cuadroColor.codigoDMCFigura = PanelPrincipal(i, j).cuadroColor.codigoDMCFigura
                matrizTEMPORAL(i, j).cuadroColor.indiceColorFigura = PanelPrincipal(i, j).cuadroColor.indiceColorFigura
                matrizTEMPORAL(i, j).cuadroColor.indiceColorFondo = PanelPrincipal(i, j).cuadroColor.indiceColorFondo
                matrizTEMPORAL(i, j).cuadroColor.colorFondoR = PanelPrincipal(i, j).cuadroColor.colorFondoR
                matrizTEMPORAL(i, j).cuadroColor.colorFondoG = PanelPrincipal(i, j).cuadroColor.colorFondoG
                matrizTEMPORAL(i, j).cuadroColor.colorFondoB = PanelPrincipal(i, j).cuadroColor.colorFondoB
                matrizTEMPORAL(i, j).cuadroColor.colorFiguraR = PanelPrincipal(i, j).cuadroColor.colorFiguraR
                matrizTEMPORAL(i, j).cuadroColor.colorFiguraG = PanelPrincipal(i, j).cuadroColor.colorFiguraG
                matrizTEMPORAL(i, j).cuadroColor.colorFiguraB = PanelPrincipal(i, j).cuadroColor.colorFiguraB
                matrizTEMPORAL(i, j).cuadroColor.nombreColorFondo = PanelPrincipal(i, j).cuadroColor.nombreColorFondo
                matrizTEMPORAL(i, j).cuadroColor.nombreColorFigura = PanelPrincipal(i, j).cuadroColor.nombreColorFigura
                matrizTEMPORAL(i, j).tipo_figura = PanelPrincipal(i, j).tipo_figura
            Next
        Next
        '-Siguiente momento-
        frmCambiarDimensionesdelLienzo.ShowDialog()
        ' From here on numero_cuadrosX and numero_cuadrosY are read again, and the values they
        ' hold when the dialog closes become the new grid size. The dialog result is not checked,
        ' so the rest always runs. If the sizes did not change, the grid is rebuilt at the same
        ' size with the same contents.
        frmCambiarDimensionesdelLienzo.Dispose()
        ' This rebuilds the array from scratch, so every cell must be filled by the loop below
        ' before anything reads it.
        ReDim PanelPrincipal(1 + numero_cuadrosX, 1 + numero_cuadrosY)
        For i = 1 To numero_cuadrosX 'llenamos la rejilla con cuadros y ponemos el blanco de fondo
            For j = 1 To numero_cuadrosY
                'es blanco
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = "5w"
                PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = "9001"
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = "5w"
                PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = "9001"
                PanelPrincipal(i, j).cuadroColor.indiceColorFigura = 445
                PanelPrincipal(i, j).cuadroColor.indiceColorFondo = 445 'blanco
                PanelPrincipal(i, j).cuadroColor.colorFondoR = 255
                PanelPrincipal(i, j).cuadroColor.colorFondoG = 255
                PanelPrincipal(i, j).cuadroColor.colorFondoB = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraR = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraG = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraB = 255
                PanelPrincipal(i, j).cuadroColor.nombreColorFondo = "White"
                PanelPrincipal(i, j).cuadroColor.nombreColorFigura = "White"
                ' Cells with tipo_figura 8 have their figure color left out of the tally further
                ' down. Here every cell starts that way, with background and figure both at index
                ' 445.
                PanelPrincipal(i, j).tipo_figura = 8
                PanelPrincipal(i, j).destacar = True
                PanelPrincipal(i, j).resaltar = False
            Next
        Next
        'Inicializamos los arrays de color de la imagen cargada-INICIO
        For k = 0 To NUMERO_COLORES - 1
            coloresImagenCargada(k).esta = 0
            coloresImagenCargada(k).numerodepuntos = 0
            colorCargado(k) = -1
        Next
        'Inicializamos los arrays de color de la imagen cargada-FIN

        If num_cuadrosX_Antiguo <= numero_cuadrosX Then
            ncx = num_cuadrosX_Antiguo
        Else
            ncx = numero_cuadrosX
        End If

        If num_cuadrosY_Antiguo <= numero_cuadrosY Then
            ncy = num_cuadrosY_Antiguo
        Else
            ncy = numero_cuadrosY
        End If

        For i = 1 To ncx
            For j = 1 To ncy
                ' Only the overlapping block is copied back, which keeps both arrays in bounds:
                ' matrizTEMPORAL has the old size and PanelPrincipal the new one.
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = matrizTEMPORAL(i, j).cuadroColor.codigoPANDAFondo
                PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = matrizTEMPORAL(i, j).cuadroColor.codigoDMCFondo
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = matrizTEMPORAL(i, j).cuadroColor.codigoPANDAFigura
                PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = matrizTEMPORAL(i, j).cuadroColor.codigoDMCFigura
                PanelPrincipal(i, j).cuadroColor.indiceColorFigura = matrizTEMPORAL(i, j).cuadroColor.indiceColorFigura
                PanelPrincipal(i, j).cuadroColor.indiceColorFondo = matrizTEMPORAL(i, j).cuadroColor.indiceColorFondo
                PanelPrincipal(i, j).cuadroColor.colorFondoR = matrizTEMPORAL(i, j).cuadroColor.colorFondoR
                PanelPrincipal(i, j).cuadroColor.colorFondoG = matrizTEMPORAL(i, j).cuadroColor.colorFondoG
                PanelPrincipal(i, j).cuadroColor.colorFondoB = matrizTEMPORAL(i, j).cuadroColor.colorFondoB
                PanelPrincipal(i, j).cuadroColor.colorFiguraR = matrizTEMPORAL(i, j).cuadroColor.colorFiguraR
                PanelPrincipal(i, j).cuadroColor.colorFiguraG = matrizTEMPORAL(i, j).cuadroColor.colorFiguraG
                PanelPrincipal(i, j).cuadroColor.colorFiguraB = matrizTEMPORAL(i, j).cuadroColor.colorFiguraB
                PanelPrincipal(i, j).cuadroColor.nombreColorFondo = matrizTEMPORAL(i, j).cuadroColor.nombreColorFondo
                PanelPrincipal(i, j).cuadroColor.nombreColorFigura = matrizTEMPORAL(i, j).cuadroColor.nombreColorFigura
                PanelPrincipal(i, j).tipo_figura = matrizTEMPORAL(i, j).tipo_figura

            Next
        Next
        ' Rebuilds the tally over the whole new grid, scanning with i outer and j inner. l counts
        ' distinct indices, and colorCargado(0..l-1) lists them in order of first appearance.
        ' Example: a 2x1 grid where cell(1,1) has background 445 and tipo 8, and cell(2,1) has
        ' background 10, figure 445 and tipo 3. This gives colorCargado = 445, 10, l = 2, and
        ' counts 445:2 and 10:1.
        l = 0
        For i = 1 To numero_cuadrosX
            For j = 1 To numero_cuadrosY
                m = PanelPrincipal(i, j).cuadroColor.indiceColorFondo
                ' esta acts as a seen-flag, so each index enters colorCargado only once. Its color
                ' data is copied from colorDMC only the first time it is seen.
                If coloresImagenCargada(m).esta = 0 Then
                    colorCargado(l) = m
                    coloresImagenCargada(m).esta = 1
                    l = l + 1
                    'hemos añadido esto en negrita(19-09-2013)
                    'cargamos aqui el color
                    coloresImagenCargada(m).colorCargado.R = colorDMC(m).R
                    coloresImagenCargada(m).colorCargado.G = colorDMC(m).G
                    coloresImagenCargada(m).colorCargado.B = colorDMC(m).B
                    coloresImagenCargada(m).colorCargado.indiceColor = m
                    coloresImagenCargada(m).colorCargado.codigoDMC = colorDMC(m).codigoDMC
                    coloresImagenCargada(m).colorCargado.codigoPANDA = colorDMC(m).codigoPANDA
                    coloresImagenCargada(m).colorCargado.nombreColor = colorDMC(m).nombreColor
                End If
                ' The count rises for every cell, whether or not the index was new.
                coloresImagenCargada(m).numerodepuntos = coloresImagenCargada(m).numerodepuntos + 1

                ' Cells whose tipo_figura is 8 add only their background color to the tally.
                If PanelPrincipal(i, j).tipo_figura <> 8 Then
                    m = PanelPrincipal(i, j).cuadroColor.indiceColorFigura
                    If coloresImagenCargada(m).esta = 0 Then
                        colorCargado(l) = m
                        coloresImagenCargada(m).esta = 1
                        l = l + 1
                        'hemos añadido esto en negrita(19-09-2013)
                        'cargamos aqui el color
                        coloresImagenCargada(m).colorCargado.R = colorDMC(m).R
                        coloresImagenCargada(m).colorCargado.G = colorDMC(m).G
                        coloresImagenCargada(m).colorCargado.B = colorDMC(m).B
                        coloresImagenCargada(m).colorCargado.indiceColor = m
                        coloresImagenCargada(m).colorCargado.codigoDMC = colorDMC(m).codigoDMC
                        coloresImagenCargada(m).colorCargado.codigoPANDA = colorDMC(m).codigoPANDA
                        coloresImagenCargada(m).colorCargado.nombreColor = colorDMC(m).nombreColor
                    End If
                    coloresImagenCargada(m).numerodepuntos = coloresImagenCargada(m).numerodepuntos + 1
                End If
            Next
        Next

        ' The resized grid is stored as the current state before the labels and view are
        ' refreshed.
        guardar_estado_actual_PanelPrincipal()

        ' Rounds the division up. With 45 cells and numeroPuntosPorCentimetro 10, Int(4.5) gives
        ' 4, and the remainder 5 raises it to 5; with tipoLabor 2 the label reads "45 (10) cm". A
        ' count that divides exactly, such as 40, stays at 4.
        ResulCaDiv = Int(numero_cuadrosX / numeroPuntosPorCentimetro)
        If (numero_cuadrosX Mod numeroPuntosPorCentimetro) > 0 Then ResulCaDiv += +1
        txtTotalAncho.Text = numero_cuadrosX & " (" & ResulCaDiv * tipoLabor & ") cm"

        ResulCaRes = Int(numero_cuadrosY / numeroPuntosPorCentimetro)
        If (numero_cuadrosY Mod numeroPuntosPorCentimetro) > 0 Then ResulCaRes += +1
        txtTotalAlto.Text = numero_cuadrosY & " (" & ResulCaRes * tipoLabor & ") cm"

        ' The number of distinct indices found becomes the color count shown in txtNumeroColores.
        totalColoresImagenCargada = l

        If LIMITAR_NUMERO_COLORES Then
            txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = totalColoresImagenCargada
        End If

        Glienzo.Clear(Color.Transparent)

        ' Centres the grid in the picture box, with diferencia as the size of one cell. Example:
        ' width 600, 40 cells and diferencia 10 give (600 - 400) / 2 = 100. A grid wider than the
        ' box gives a negative margin.
        margenX = (lienzo.Width() - numero_cuadrosX * (diferencia)) / 2
        margenY = (lienzo.Height() - numero_cuadrosY * (diferencia)) / 2

        recalcula_cuadros(0)
        ' These are copied after recalcula_cuadros(0) has run, so they take the values that
        ' TCvisiblesX/Y hold at that moment.
        UCvisibleX = TCvisiblesX
        UCvisibleY = TCvisiblesY

        proporciones_barra()
        pinta_PanelPrincipal()
        ' Painting happens before this assignment, so the picture box receives the finished grid.
        lienzo.Image = Blienzo.Clone()
        ' Both history buttons are left disabled once the resize is done.
        btnRehacer.Enabled = False
        btnDeshacer.Enabled = False
        activacionMenuAjustes()
    End Sub

    ''' <summary>
    ''' Asks for confirmation through frmLimpiarLienzo. Only on OK does it reset the selected color
    ''' and set the tally so that index 445 is the single color in use, counted for every cell.
    ''' </summary>
    Private Sub Menu2_LimpiarElLienzoActual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu2Opcion3.Click
        Dim limpiado As Boolean = (frmLimpiarLienzo.ShowDialog() = DialogResult.OK)
        frmLimpiarLienzo.Dispose()
        If Not limpiado Then Exit Sub 'al cancelar, el bordado y sus colores se quedan como estaban
        limpiarColoresImagencargada()

        ' The selected drawing color is copied field by field from entry 8 of
        ' ArrayPicturescolores. ColorSeleccionadoMostrado holds the same RGB as a Color for the
        ' preview box.
        ColorSeleccionado.R = ArrayPicturescolores(8).R
        ColorSeleccionado.G = ArrayPicturescolores(8).G
        ColorSeleccionado.B = ArrayPicturescolores(8).B
        ColorSeleccionado.codigoDMC = ArrayPicturescolores(8).codigoDMC
        ColorSeleccionado.codigoPANDA = ArrayPicturescolores(8).codigoPANDA
        ColorSeleccionado.nombreColor = ArrayPicturescolores(8).nombreColor
        ColorSeleccionado.indiceColor = ArrayPicturescolores(8).indiceColor
        ColorSeleccionadoMostrado = Color.FromArgb(ColorSeleccionado.R, ColorSeleccionado.G, ColorSeleccionado.B)

        ' The tally gets exactly one entry: slot 0 of colorCargado holds 445, and its count is
        ' numero_cuadrosX * numero_cuadrosY, for example 1600 on a 40x40 grid.
        colorCargado(0) = 445
        coloresImagenCargada(445).esta = 1
        coloresImagenCargada(445).numerodepuntos = numero_cuadrosX * numero_cuadrosY
        coloresImagenCargada(445).colorCargado.codigoPANDA = "5w"
        coloresImagenCargada(445).colorCargado.codigoDMC = "9001"
        coloresImagenCargada(445).colorCargado.indiceColor = 445
        coloresImagenCargada(445).colorCargado.nombreColor = colorDMC(445).nombreColor
        coloresImagenCargada(445).colorCargado.R = 255
        coloresImagenCargada(445).colorCargado.G = 255
        coloresImagenCargada(445).colorCargado.B = 255
        Label10.Text = ColorSeleccionado.codigoPANDA
        pbColorSeleccionado.BackColor = ColorSeleccionadoMostrado

        ' This runs after the tally has been set, and the picture box is refreshed afterwards.
        inicializarArraysdeColores()
        lienzo.Refresh()
    End Sub

    ''' <summary>
    ''' The two shared fields are assigned before ShowDialog, so their values are already in place
    ''' when frmPaleta opens.
    ''' </summary>
    Private Sub CÓdigoColores1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu3Opcion1.Click
        parametro1Formulario = 0
        parametro2Formulario = 1
        frmPaleta.ShowDialog()
        frmPaleta.Dispose()
    End Sub

    ''' <summary>
    ''' The dialog is shown modally and disposed when it closes; nothing on this form is redrawn
    ''' here.
    ''' </summary>
    Private Sub ReajustarColoresDeImagenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu3Opcion3.Click
        frmReajustarColoresDeImagen.ShowDialog()
        frmReajustarColoresDeImagen.Dispose()
    End Sub

    ''' <summary>
    ''' Resets to a 40x40 grid of white cells with tipo_figura 8 and clears the tally, putting -1 in
    ''' every colorCargado slot. It does not redraw, update labels or change
    ''' totalColoresImagenCargada. cargar_PanelPrincipal calls it when file data is rejected.
    ''' </summary>
    Private Sub inicializapanel()
        Dim i, j, k As Integer

        numero_cuadrosX = 40  ' se inicializa el numero de cuadros redimensiona el array
        numero_cuadrosY = 40
        ReDim PanelPrincipal(1 + numero_cuadrosX, 1 + numero_cuadrosY)
        i = 1
        ' These While loops with manual counters cover the same 1..40 range as the For loops used
        ' elsewhere.
        While (i <= numero_cuadrosX) 'llenamos la rejilla con cuadros y ponemos el blanco de fondo
            j = 1
            While (j <= numero_cuadrosY)
                'es blanco
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = "5w"
                PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = "9001"
                PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = "5w"
                PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = "9001"
                PanelPrincipal(i, j).cuadroColor.indiceColorFigura = 445  'blanco
                PanelPrincipal(i, j).cuadroColor.indiceColorFondo = 445 'blanco
                PanelPrincipal(i, j).cuadroColor.colorFondoR = 255
                PanelPrincipal(i, j).cuadroColor.colorFondoG = 255
                PanelPrincipal(i, j).cuadroColor.colorFondoB = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraR = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraG = 255
                PanelPrincipal(i, j).cuadroColor.colorFiguraB = 255
                PanelPrincipal(i, j).cuadroColor.nombreColorFondo = "White"
                PanelPrincipal(i, j).cuadroColor.nombreColorFigura = "White"
                PanelPrincipal(i, j).tipo_figura = 8
                ' resaltar is not set here, so each cell keeps the default that the freshly
                ' ReDim'd element has.
                PanelPrincipal(i, j).destacar = True
                j += 1
            End While
            i = i + 1
        End While

        'Inicializamos los arrays de color de la imagen cargada-INICIO
        k = 0

        ' This is the same tally reset as in the resize handler.
        While (k <= (NUMERO_COLORES - 1))
            coloresImagenCargada(k).esta = 0
            coloresImagenCargada(k).numerodepuntos = 0
            colorCargado(k) = -1
            k += 1
        End While
        'Inicializamos los arrays de color de la imagen cargada-FIN
    End Sub

    ''' <summary>
    ''' Reads a design from NombreArchivoACargar. The file has four text lines (name, author, date,
    ''' comments), then width and height, then nine numeric lines per cell. Those are background R,
    ''' G, B and color index, figure R, G, B and color index, and tipo_figura. Each numeric field
    ''' has its own offset, which is subtracted on reading. Bad values stop the read, show a message
    ''' and fall back to the default panel; otherwise the tally, labels and drawing are rebuilt.
    ''' </summary>
    Private Sub cargar_PanelPrincipal(ByVal parametro As Integer)
        Dim i, j, k, m As Integer
        Dim ResulCaDiv As Integer
        Dim ResulCaRes As Integer
        Dim labor As Integer
        Dim salir As Boolean

        ' The reader is kept in the shared field archivoEntrada and closed after the loops.
        archivoEntrada = New StreamReader(NombreArchivoACargar) ' abre el archivo a leer.

        NombreBordado = archivoEntrada.ReadLine()
        AutorBordado = archivoEntrada.ReadLine()
        FechaBordado = archivoEntrada.ReadLine()
        ComentariosBordado = archivoEntrada.ReadLine()
        ' ReadLine returns a String, and the subtraction converts it implicitly to a number, so a
        ' line that is not numeric raises an exception here.
        numero_cuadrosX = archivoEntrada.ReadLine() - 97
        numero_cuadrosY = archivoEntrada.ReadLine() - 108

        ' These are the same rounded-up size labels as in the resize handler. They are computed
        ' before any cell is read, so they show the file's size even if the cells are later
        ' rejected.
        ResulCaDiv = Int(numero_cuadrosX / numeroPuntosPorCentimetro)
        If (numero_cuadrosX Mod numeroPuntosPorCentimetro) > 0 Then ResulCaDiv += +1
        txtTotalAncho.Text = numero_cuadrosX & " (" & ResulCaDiv * tipoLabor & ") cm"

        ResulCaRes = Int(numero_cuadrosY / numeroPuntosPorCentimetro)
        If (numero_cuadrosY Mod numeroPuntosPorCentimetro) > 0 Then ResulCaRes += +1
        txtTotalAlto.Text = numero_cuadrosY & " (" & ResulCaRes * tipoLabor & ") cm"

        ' Unlike the resize handler, this sets both margins to zero instead of centring the grid.
        margenX = 0
        margenY = 0
        k = 0

        ' Resets the tally, with colorCargado slots starting at 0 here rather than -1. k counts
        ' the distinct indices found.
        For m = 0 To (NUMERO_COLORES - 1)
            coloresImagenCargada(m).esta = 0
            coloresImagenCargada(m).numerodepuntos = 0
            colorCargado(m) = 0
        Next

        ' The ReDim discards the previous design before the file has been checked, so a rejected
        ' file always ends in the default panel.
        ReDim PanelPrincipal(1 + numero_cuadrosX, 1 + numero_cuadrosY)  'matriz grande
        salir = False
        ' Rows are the outer loop, so the file lists every cell of row 1, then row 2, and so on.
        ' Swapping the loop order would misread the cells.
        For j = 1 To numero_cuadrosY
            For i = 1 To numero_cuadrosX
                PanelPrincipal(i, j).destacar = True
                PanelPrincipal(i, j).resaltar = False
                ' leer el color del punto
                PanelPrincipal(i, j).cuadroColor.colorFondoR = archivoEntrada.ReadLine() - 101
                PanelPrincipal(i, j).cuadroColor.colorFondoG = archivoEntrada.ReadLine - 106
                PanelPrincipal(i, j).cuadroColor.colorFondoB = archivoEntrada.ReadLine - 97

                ' leer el numero de color del punto
                labor = archivoEntrada.ReadLine - 110

                ' A negative color component, or an index beyond the bounds of
                ' coloresImagenCargada or colorDMC, rejects the file. Checking both upper bounds
                ' keeps the lookups below inside both arrays.
                If ((PanelPrincipal(i, j).cuadroColor.colorFondoR < 0) Or (PanelPrincipal(i, j).cuadroColor.colorFondoG < 0) Or (PanelPrincipal(i, j).cuadroColor.colorFondoB < 0) Or (labor < 0) Or (labor > UBound(coloresImagenCargada)) Or (labor > UBound(colorDMC))) Then
                    salir = True
                    ' parametro1Formulario is set to 17 before frmMensajesVersiones is shown, so
                    ' the dialog opens with that value in place.
                    parametro1Formulario = 17
                    frmMensajesVersiones.ShowDialog()
                    frmMensajesVersiones.Dispose()
                    ' Forcing both counters to their last values makes the following Next
                    ' statements step past their limits. Both loops end after this cell and
                    ' nothing more is read.
                    j = numero_cuadrosY
                    i = numero_cuadrosX

                    ' Replaces the partly read grid with the default 40x40 panel. salir stays
                    ' True, so the final block that updates the count and redraws is skipped.
                    inicializapanel()
                Else
                    PanelPrincipal(i, j).cuadroColor.indiceColorFondo = labor

                    ' The first time an index is seen, its color data is copied from colorDMC and
                    ' it is appended to colorCargado at slot k.
                    If coloresImagenCargada(labor).esta = 0 Then
                        coloresImagenCargada(labor).esta = 1
                        coloresImagenCargada(labor).colorCargado.R = colorDMC(labor).R
                        coloresImagenCargada(labor).colorCargado.G = colorDMC(labor).G
                        coloresImagenCargada(labor).colorCargado.B = colorDMC(labor).B
                        coloresImagenCargada(labor).colorCargado.codigoPANDA = colorDMC(labor).codigoPANDA
                        coloresImagenCargada(labor).colorCargado.codigoDMC = colorDMC(labor).codigoDMC
                        coloresImagenCargada(labor).colorCargado.nombreColor = colorDMC(labor).nombreColor
                        colorCargado(k) = labor
                        k = k + 1
                    End If

                    ' Here the cell count rises for the background index.
                    coloresImagenCargada(labor).numerodepuntos = coloresImagenCargada(labor).numerodepuntos + 1

                    ' Names and codes come from colorDMC by index, while the RGB values stay as
                    ' read from the file.
                    PanelPrincipal(i, j).cuadroColor.nombreColorFondo = colorDMC(labor).nombreColor
                    PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = colorDMC(labor).codigoDMC
                    PanelPrincipal(i, j).cuadroColor.codigoPANDAFondo = colorDMC(labor).codigoPANDA

                    ' The figure fields are read only when the background passed its check, each
                    ' with its own offset.
                    PanelPrincipal(i, j).cuadroColor.colorFiguraR = archivoEntrada.ReadLine() - 100
                    PanelPrincipal(i, j).cuadroColor.colorFiguraG = archivoEntrada.ReadLine - 114
                    PanelPrincipal(i, j).cuadroColor.colorFiguraB = archivoEntrada.ReadLine - 111
                    labor = archivoEntrada.ReadLine - 52

                    ' The figure color goes through the same check as the background.
                    If ((PanelPrincipal(i, j).cuadroColor.colorFiguraR < 0) Or (PanelPrincipal(i, j).cuadroColor.colorFiguraG < 0) Or (PanelPrincipal(i, j).cuadroColor.colorFiguraB < 0) Or (labor < 0) Or (labor > UBound(coloresImagenCargada)) Or (labor > UBound(colorDMC))) Then
                        salir = True
                        parametro1Formulario = 17
                        frmMensajesVersiones.ShowDialog()
                        frmMensajesVersiones.Dispose()
                        j = numero_cuadrosY
                        i = numero_cuadrosX
                        inicializapanel()
                    Else
                        PanelPrincipal(i, j).cuadroColor.indiceColorFigura = labor

                        If coloresImagenCargada(labor).esta = 0 Then
                            coloresImagenCargada(labor).esta = 1
                            coloresImagenCargada(labor).colorCargado.R = colorDMC(labor).R
                            coloresImagenCargada(labor).colorCargado.G = colorDMC(labor).G
                            coloresImagenCargada(labor).colorCargado.B = colorDMC(labor).B
                            coloresImagenCargada(labor).colorCargado.codigoPANDA = colorDMC(labor).codigoPANDA
                            coloresImagenCargada(labor).colorCargado.codigoDMC = colorDMC(labor).codigoDMC
                            coloresImagenCargada(labor).colorCargado.nombreColor = colorDMC(labor).nombreColor
                            colorCargado(k) = labor
                            k = k + 1
                        End If

                        PanelPrincipal(i, j).cuadroColor.nombreColorFigura = colorDMC(labor).nombreColor
                        PanelPrincipal(i, j).cuadroColor.codigoDMCFigura = colorDMC(labor).codigoDMC
                        PanelPrincipal(i, j).cuadroColor.codigoPANDAFigura = colorDMC(labor).codigoPANDA

                        ' tipo_figura is the ninth line of each cell and is stored after its
                        ' offset is subtracted.
                        PanelPrincipal(i, j).tipo_figura = archivoEntrada.ReadLine() - 50
                    End If
                End If
            Next
        Next
        ' This runs on both paths; after a rejection the file is closed once the loops have ended.
        archivoEntrada.Close() 'cerramos el ficheo

        ' Only a complete read that passed every check updates the color count and redraws.
        If Not salir Then
            Glienzo.Clear(Color.Transparent)
            lienzo.Image = Nothing
            totalColoresImagenCargada = k
            If LIMITAR_NUMERO_COLORES Then
                txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
            Else
                txtNumeroColores.Text = totalColoresImagenCargada
            End If
            ' diferencia is set to 5 on every load, whatever its earlier value, before
            ' recalcula_cuadros(1) runs.
            diferencia = 5 'DETERMINAMOS EN ESTE CASO DIFERENCIA=1CENTIMETRO
            recalcula_cuadros(1)
            proporciones_barra()
            pinta_PanelPrincipal()
            If LIMITAR_NUMERO_COLORES Then
                txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
            Else
                txtNumeroColores.Text = totalColoresImagenCargada
            End If
            ' When parametro is 0, a message from frm0Etiquetas is shown after a successful load;
            ' other values load without it.
            If parametro = 0 Then MsgBox(frm0Etiquetas(112), vbExclamation, frm0Etiquetas(82))
        End If

    End Sub

End Class
