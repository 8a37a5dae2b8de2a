' Sets up the color-selection side of the main form: it resets drawing and canvas state, loads the
' thread color table from an embedded resource, and handles mouse events on the main color
' swatches. The loader fills colorDMC and makes entry 8 the initial selected color. The swatch
' handlers read ColoresPrincipales, keyed by each PictureBox's Name, to preview, select or edit a
' color. ColorSeleccionado, ColorSeleccionadoMostrado and indiceAnteriorColorPrincipalSeleccionado
' carry the selection state between these handlers.
Imports System.Drawing.Printing
Imports System.Threading
Imports MySql.Data.MySqlClient
Imports System.Management


Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Property contadorEstas As Integer

    ''' <summary>
    ''' Returns the drawing state to its starting values: no figure, fill or line mode, no image
    ''' loaded, the canvas at offset 25,25 and a default 40 by 40 grid.
    ''' </summary>
    Private Sub inicializa_variables_globales()


        fila = 1
        columna = 1
        antColumna = 1
        antFila = 1
        diferencia = 10
        arriba = 0
        abajo = 0
        derecha = 0
        izquierda = 0
        boolDibujarUnCuadro = 0
        tipo_figura_seleccionada = 0
        dibujarFigura = 0
        lienzo.Top = 25
        lienzo.Left = 25


        barraV.Maximum = 600
        barraH.Maximum = 600
        totalFiguras = 0

        rellenarFigura = 0
        dibujalinea = 0
        imagen_cargada = False

        cargar_una_imagen = 0

        numCuadrosXpordefecto = 40
        NumCuadrosYpordefecto = 40

        ' Twenty-one indices from 0 to 420, spaced 21 apart.
        IndicesColoresPrincipales = {0, 21, 42, 63, 84, 105, 126, 147, 168, 189, 210, 231, 252, 273, 294, 315, 336, 357, 378, 399, 420}

        cabelienzo = 1

    End Sub

    Private Sub MenuContextualColorPrincipal(ByVal sender As System.Object, ByVal e As EventArgs)
        MsgBox("menu contextual")

    End Sub

    ''' <summary>
    ''' Hover handler that previews the swatch's RGB in pbColorActual without changing the
    ''' selection. The swatch's Name must hold its numeric index into ColoresPrincipales.
    ''' </summary>
    Private Sub RatonEncimaSobreUnColorPrincipal(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim UnPicture As PictureBox = sender

        pbColorActual.BackColor = Color.FromArgb(ColoresPrincipales(UnPicture.Name).R,
                                                                ColoresPrincipales(UnPicture.Name).G,
                                                                ColoresPrincipales(UnPicture.Name).B)
    End Sub

    Private Sub RatonPulsadoSobreUnColorPrincipal(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim UnPicture As PictureBox = sender


        ' These are set for every mouse button, so they hold the clicked index whichever branch
        ' below runs.
        PosicionColorSeleccionado = UnPicture.Name
        IndiceColorAcambiar = UnPicture.Name
        Dim indicePic As Integer
        indicePic = UnPicture.Name


        If e.Button = MouseButtons.Left Then


            ' A left click copies each field of the swatch's color into ColorSeleccionado and
            ' shows its RGB as the selected color.
            ColorSeleccionado.R = ColoresPrincipales(indicePic).R
            ColorSeleccionado.G = ColoresPrincipales(indicePic).G
            ColorSeleccionado.B = ColoresPrincipales(indicePic).B
            ColorSeleccionado.codigoDMC = ColoresPrincipales(indicePic).codigoDMC
            ColorSeleccionado.codigoPANDA = ColoresPrincipales(indicePic).codigoPANDA
            ColorSeleccionado.nombreColor = ColoresPrincipales(indicePic).nombreColor
            ColorSeleccionado.indiceColor = ColoresPrincipales(indicePic).indiceColor

            ColorSeleccionadoMostrado = Color.FromArgb(ColoresPrincipales(indicePic).R,
                                                                    ColoresPrincipales(indicePic).G,
                                                                    ColoresPrincipales(indicePic).B)
            ColorSeleccionado.nombreColor = ColoresPrincipales(indicePic).nombreColor

            Me.Label10.Text = ColorSeleccionado.codigoPANDA

            UnPicture.BorderStyle = BorderStyle.Fixed3D

            ' -1 means no swatch has been selected yet. Skipping the same index keeps the 3D
            ' border when a swatch is clicked twice, so exactly one swatch appears selected.
            If (indiceAnteriorColorPrincipalSeleccionado <> -1 AndAlso indiceAnteriorColorPrincipalSeleccionado <> indicePic) Then
                ColoresPrincipales(indiceAnteriorColorPrincipalSeleccionado).pbColor.BorderStyle = BorderStyle.FixedSingle
            End If


            indiceAnteriorColorPrincipalSeleccionado = indicePic

            pbColorSeleccionado.BackColor = ColorSeleccionadoMostrado


        Else
            ' Any other button opens the palette dialog modally, so Dispose runs only after the
            ' dialog closes.
            parametro1Formulario = 0
            parametro2Formulario = 1

            frmPaleta.ShowDialog()

            frmPaleta.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Parses the embedded text resource as six consecutive blocks of NUMERO_COLORES lines each:
    ''' DMC codes, PANDA codes, R, G, B and names, in that order.
    ''' </summary>
    Private Sub cargar_colores2()

        Dim Resources As New Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())

        Dim obj = Resources.GetObject("dmc_a_rgb")
        Dim arr(300) As Char


        Dim i As Integer = 0
        Dim iaux As Integer

        Dim aux As String = ""

        With obj

            For iaux = 0 To .length - 1

                ' Characters build up in aux and LF is dropped. Each CR ends a line, so a final
                ' line without a trailing CR is never stored.
                If obj(iaux) <> vbCr Then
                    If obj(iaux) <> vbLf Then
                        aux &= obj(iaux)
                    End If
                Else

                    ' The block is i divided by NUMERO_COLORES, rounded down. With 100 colors, i =
                    ' 250 gives block 2, which sets R of colorDMC(50). Lines past block 5 are
                    ' ignored.
                    Select Case Int(i / NUMERO_COLORES)
                        Case 0
                            ' The first block also zeroes the loaded-image flags and point counts
                            ' for each entry.
                            colorDMC(i).codigoDMC = CInt(aux)
                            colorDMC(i).indiceColor = i
                            colorCargado(i) = 0
                            coloresImagenCargada(i).esta = 0
                            coloresImagenCargada(i).numerodepuntos = 0
                        Case 1
                            colorDMC(i - NUMERO_COLORES).codigoPANDA = aux
                        Case 2
                            colorDMC(i - (NUMERO_COLORES * 2)).R = CInt(aux)
                        Case 3
                            colorDMC(i - (NUMERO_COLORES * 3)).G = CInt(aux)
                        Case 4
                            colorDMC(i - (NUMERO_COLORES * 4)).B = CInt(aux)
                        Case 5
                            colorDMC(i - (NUMERO_COLORES * 5)).nombreColor = aux

                    End Select
                    i = i + 1
                    aux = ""
                End If


            Next iaux
        End With

        ColorSeleccionado.R = ArrayPicturescolores(0).R
        ColorSeleccionado.G = ArrayPicturescolores(0).G
        ColorSeleccionado.B = ArrayPicturescolores(0).B
        ColorSeleccionado.codigoDMC = ArrayPicturescolores(0).codigoDMC

        ' Entry 8 of the parsed table becomes the initial selected color and is shown in
        ' pbColorSeleccionado.
        ColorSeleccionado.R = colorDMC(8).R
        ColorSeleccionado.G = colorDMC(8).G
        ColorSeleccionado.B = colorDMC(8).B

        ColorSeleccionadoMostrado = Color.FromArgb(colorDMC(8).R,
                                                                 colorDMC(8).G,
                                                                 colorDMC(8).B)

        ColorSeleccionado.nombreColor = colorDMC(8).nombreColor
        ColorSeleccionado.codigoDMC = colorDMC(8).codigoDMC
        ColorSeleccionado.codigoPANDA = colorDMC(8).codigoPANDA
        ColorSeleccionado.indiceColor = colorDMC(8).indiceColor

        pbColorSeleccionado.BackColor = ColorSeleccionadoMostrado


    End Sub


End Class
