' Handles the colour-reduction, grid, display-mode and zoom menu items of the main form, loads the
' interface labels at startup and counts thread skeins. Most handlers change shared form-level
' state (diferencia, MostrarTodaRejilla, MostrarRejillaRoja, tamanoRejillaRoja, mostrarColores,
' mostrarSimbolo) and then call pinta_PanelPrincipal to redraw. Zoom changes first call
' recalcula_cuadros and then proporciones_barra before painting, so the visible cell range and
' scrollbars match the new cell size. The colour adjustment works on a separate adjustment panel
' and copies it back to the main panel only after the user confirms; otherwise it restores the
' colour table from coloresImagenCargadaAuxiliar. CargarEtiquetas reads a configuration file and
' splits one resource string into lines, which it hands out in fixed-size blocks to per-form label
' arrays.
Imports MySql.Data.MySqlClient
Imports System.Management
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two modal dialogs pass data through shared fields: the colour dialog sets
    ''' aplicarAjusteDeColores and nuevoNumeroDeColores, and the confirmation dialog sets
    ''' confirmarAjustes.
    ''' </summary>
    Private Sub AjustarElNúmeroDeColoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu4Opcion2.Click
        ' The count is saved before the dialog opens so it can be put back if the user rejects the
        ' result.
        totalColoresImagenCargadaCopia = totalColoresImagenCargada
        frmAjustarColoresBordado.ShowDialog()
        ' Disposing the default form instance after ShowDialog means the next use of
        ' frmAjustarColoresBordado gets a fresh form with no leftover state.
        frmAjustarColoresBordado.Dispose()
        Dim i As Integer
        If aplicarAjusteDeColores Then
            ' The reduction runs on the adjustment panel, which is a copy of the main panel, over
            ' the whole grid of numero_cuadrosX by numero_cuadrosY cells. The main image is not
            ' touched until the user accepts.
            VolcarPanelPrincipalAlPanelAjustes()
            AjustarEnColores(1, nuevoNumeroDeColores, numero_cuadrosX, numero_cuadrosY)
            ' Both flags are cleared here so the next time the menu opens it starts without a
            ' pending adjustment.
            aplicarAjusteDeColores = False
            aplicarAjusteDePuntos = False
            ' The confirmation dialog reads the grid size from these shared fields.
            dimensionXAjuste = numero_cuadrosX
            dimensionYAjuste = numero_cuadrosY
            frmConfirmarAjustePuntos.ShowDialog()
            If confirmarAjustes = True Then
                totalColoresImagenCargada = nuevoNumeroDeColores

                ' With the limit on, the box shows the count together with the ceiling. For
                ' example, 12 colours with a maximum of 40 shows "12 (Max.40)".
                If LIMITAR_NUMERO_COLORES Then
                    Me.txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"

                Else
                    Me.txtNumeroColores.Text = totalColoresImagenCargada

                End If
                ' confirmarAjustes is compared with True above; assigning 0 sets it back to False.
                confirmarAjustes = 0
                ' Accepted: the reduced cells are copied back from the adjustment panel to the
                ' main panel.
                VolcarPanelAjustesAlPanelPrincipal(numero_cuadrosX, numero_cuadrosY)
                ' diferencia is the cell size in pixels (the wheel handler divides the canvas
                ' height by it), so this resets the view to 2 pixels per cell.
                diferencia = 2
                ' The old canvas bitmap and its Graphics are released before new ones are built at
                ' the current picture box size. The buffer references are only dropped, not
                ' disposed.
                If Glienzo IsNot Nothing Then Glienzo.Dispose()
                If Blienzo IsNot Nothing Then Blienzo.Dispose()
                Blienzo = Nothing
                Glienzo = Nothing
                Bbuffer = Nothing
                Gbuffer = Nothing
                Blienzo = New Bitmap(lienzo.Width, lienzo.Height)
                Glienzo = Graphics.FromImage(Blienzo)
                Glienzo.Clear(Color.Transparent)
                ' The order matters: cell layout first, then scrollbar proportions, then painting.
                ' Painting with stale layout values would draw the wrong range of cells.
                recalcula_cuadros(0)
                proporciones_barra()
                pinta_PanelPrincipal()
                ' The picture box receives a clone, so Blienzo stays free for further drawing. The
                ' previous image is disposed only after it has been replaced, so the control never
                ' holds a disposed image.
                Dim imagenAnterior As Image = lienzo.Image
                lienzo.Image = Blienzo.Clone
                If imagenAnterior IsNot Nothing Then imagenAnterior.Dispose()
            Else
                ' Rejected: every one of the NUMERO_COLORES entries is restored field by field
                ' from the auxiliary table, and the colour count is restored from the snapshot
                ' taken before the dialog.
                For i = 0 To NUMERO_COLORES - 1
                    coloresImagenCargada(i).esta = coloresImagenCargadaAuxiliar(i).esta
                    coloresImagenCargada(i).colorCargado = coloresImagenCargadaAuxiliar(i).colorCargado
                    coloresImagenCargada(i).numerodepuntos = coloresImagenCargadaAuxiliar(i).numerodepuntos
                Next
                totalColoresImagenCargada = totalColoresImagenCargadaCopia


                If LIMITAR_NUMERO_COLORES Then
                    Me.txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"

                Else
                    Me.txtNumeroColores.Text = totalColoresImagenCargada

                End If


            End If

            ' The confirmation dialog is disposed on both paths, accepted or rejected.
            frmConfirmarAjustePuntos.Dispose()
            Me.Focus()
            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Toggles the full grid. Turning it off unchecks and disables both red-grid sub-options.
    ''' Turning it on switches the red grid off and enables both sub-options unchecked, so the user
    ''' must pick one again.
    ''' </summary>
    Private Sub MostrarRejillaDeSeparaciÓnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu5Opcion1.Click

        If Menu5Opcion1.Checked Then
            MostrarTodaRejilla = 0
            Menu5Opcion1.Checked = False
            Menu5Opcion2.Enabled = False
            Menu5Opcion3.Enabled = False
            Menu5Opcion2.Checked = False
            Menu5Opcion3.Checked = False

        Else
            MostrarTodaRejilla = 1
            MostrarRejillaRoja = 0

            Menu5Opcion1.Checked = True
            Menu5Opcion2.Checked = False
            Menu5Opcion3.Checked = False
            Menu5Opcion2.Enabled = True
            Menu5Opcion3.Enabled = True
        End If
        Call pinta_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' The two red-grid items act as a pair that excludes each other. MostrarRejillaRoja switches
    ''' the red grid on, tamanoRejillaRoja chooses the variant (1 here, 2 for the other item, 0 when
    ''' off), and clicking a checked item turns both off.
    ''' </summary>
    Private Sub MostrarRejillaDeSeparaciÓnROJACada10CuadrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu5Opcion2.Click

        If Menu5Opcion2.Checked Then
            Menu5Opcion2.Checked = False
            Menu5Opcion3.Checked = False
            tamanoRejillaRoja = 0

            MostrarRejillaRoja = 0
        Else
            Menu5Opcion2.Checked = True
            Menu5Opcion3.Checked = False
            tamanoRejillaRoja = 1
            MostrarRejillaRoja = 1
        End If
        Call pinta_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Same pattern as the previous handler with grid variant 2; checking this item unchecks the
    ''' other one.
    ''' </summary>
    Private Sub MostrarRejillaDeCUADRANTESDEIMPRESIÓN50x60ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu5Opcion3.Click
        If Menu5Opcion3.Checked Then
            Menu5Opcion2.Checked = False
            Menu5Opcion3.Checked = False
            tamanoRejillaRoja = 0
            MostrarRejillaRoja = 0

        Else
            Menu5Opcion2.Checked = False
            Menu5Opcion3.Checked = True
            tamanoRejillaRoja = 2
            MostrarRejillaRoja = 1
        End If
        Call pinta_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' The three display modes work like radio buttons. The canvas is cleared to transparent before
    ''' repainting so symbols or colours from the previous mode do not remain under the new drawing.
    ''' </summary>
    Private Sub MostrarColoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu5Opcion41.Click
        Menu5Opcion41.Checked = True
        Menu5Opcion42.Checked = False
        Menu5Opcion43.Checked = False
        mostrarColores = True
        mostrarSimbolo = False
        Glienzo.Clear(Color.Transparent)
        Call pinta_PanelPrincipal()
    End Sub

    Private Sub MostrarSímbolosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu5Opcion42.Click
        Menu5Opcion41.Checked = False
        Menu5Opcion42.Checked = True
        Menu5Opcion43.Checked = False
        mostrarColores = False
        mostrarSimbolo = True
        Glienzo.Clear(Color.Transparent)
        Call pinta_PanelPrincipal()
    End Sub

    Private Sub MostrarSímbolosYColoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu5Opcion43.Click
        Menu5Opcion41.Checked = False
        Menu5Opcion42.Checked = False
        Menu5Opcion43.Checked = True
        mostrarColores = True
        mostrarSimbolo = True
        Glienzo.Clear(Color.Transparent)
        Call pinta_PanelPrincipal()
    End Sub


    ''' <summary>
    ''' Maximum zoom uses 50 pixels per cell with symbol size 20. Every grid overlay is switched off
    ''' and its menu items disabled before the layout is recalculated.
    ''' </summary>
    Private Sub ZoomMÁximoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu5Opcion5.Click
        diferencia = 50
        MostrarTodaRejilla = 0
        MostrarRejillaRoja = 0
        tamanoRejillaRoja = 0
        Menu5Opcion2.Checked = False
        Menu5Opcion3.Checked = False
        Menu5Opcion2.Enabled = False
        Menu5Opcion3.Enabled = False
        Menu5Opcion1.Checked = False
        tamanoSimbolo = 20
        Glienzo.Clear(Color.Transparent)
        recalcula_cuadros(0)
        proporciones_barra()
        pinta_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Minimum zoom uses 1 pixel per cell. It forces colours-only mode and symbol size 1, turns off
    ''' all grids, and disables undo and redo.
    ''' </summary>
    Private Sub ZoomMínimoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu5Opcion6.Click
        diferencia = 1
        MostrarTodaRejilla = 0
        Menu5Opcion1.Checked = False
        Menu5Opcion2.Checked = False
        Menu5Opcion3.Checked = False
        Menu5Opcion2.Enabled = False
        Menu5Opcion3.Enabled = False
        MostrarTodaRejilla = 0
        btnRehacer.Enabled = False
        btnDeshacer.Enabled = False
        Menu5Opcion1.Checked = False
        Menu5Opcion2.Enabled = False
        Menu5Opcion3.Enabled = False
        Menu5Opcion2.Checked = False
        Menu5Opcion3.Checked = False
        mostrarColores = True
        mostrarSimbolo = False
        Glienzo.Clear(Color.Transparent)
        tamanoSimbolo = 1
        recalcula_cuadros(0)
        proporciones_barra()
        pinta_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Menu7Opcion3 ends up visible in both cases, but it is disabled only when the professional
    ''' options are active. Menu1Opcion85 appears only in that mode.
    ''' </summary>
    Private Sub manipularMenus()
        Menu1Opcion84.Visible = False
        If ACTIVAR_OPCIONES_PROFESIONAL Then
            Menu7Opcion3.Enabled = False
        End If
        If ACTIVAR_OPCIONES_PROFESIONAL Then
            Me.Menu1Opcion85.Visible = True
            Me.Menu7Opcion3.Visible = True
        Else
            Me.Menu1Opcion85.Visible = False
            Me.Menu7Opcion3.Visible = True
        End If

        Me.Menu3Opcion1.Visible = False
        Me.Menu3Opcion2.Visible = False
        Me.Menu3Opcion1.Enabled = False
        Me.Menu3Opcion2.Enabled = False
        Me.Menu3Opcion4.Visible = False
        Me.Menu3Opcion2BIS.Visible = False
        Me.Menu3Opcion4.Enabled = False
        Me.Menu3Opcion2BIS.Enabled = False
        Me.ToolStripSeparator10.Visible = False
    End Sub
    ''' <summary>
    ''' The first five lines of hps.ini are read in a fixed order: language, the PDF colour flag (1
    ''' means true), the encrypted colour maximum, one skipped line, and the assistant flag. A
    ''' missing file or a non-numeric value in a CInt line throws an exception before any label is
    ''' set.
    ''' </summary>
    Private Sub CargarEtiquetas()
        Dim idiomaPorDefecto As String = 1
        Dim trozosIdioma As String = ""
        Dim i As Integer
        Dim indiceVector As Integer
        Dim dirFichero As String
        Dim dato As String
        Dim j As Integer

        dirFichero = System.AppDomain.CurrentDomain.BaseDirectory & "\configuracion\hps.ini"
        archivoEntrada = New System.IO.StreamReader(dirFichero)

        dato = archivoEntrada.ReadLine
        idiomaSeleccionado = CInt(dato)
        dato = archivoEntrada.ReadLine

        If CInt(dato) = 1 Then
            pintarColoresPDF = True
        Else
            pintarColoresPDF = False
        End If

        dato = archivoEntrada.ReadLine
        ' The third line is passed through Desencriptar, and the result becomes the colour maximum
        ' shown in txtNumeroColores.
        MAX_COLORES_GRAFICO = Desencriptar(dato)

        dato = archivoEntrada.ReadLine
        dato = archivoEntrada.ReadLine
        ASISTENTE_ACTIVO = CInt(dato)

        ' The reader is closed here, so archivoEntrada is not left open for later users of that
        ' shared field.
        archivoEntrada.Close()

        Dim rm As New Resources.ResourceManager("BradaVio.resources", Reflection.Assembly.GetExecutingAssembly())
        Dim rm2 As New Resources.ResourceManager("BradaVio.resources", Reflection.Assembly.GetExecutingAssembly())


        ' The logo image comes from the same resource set as the label text.
        imagenLogo = rm2.GetObject("logo")


        ' The resource is looked up by language key. It is then used late-bound as a string: its
        ' length and its characters are indexed one by one below.
        Dim AllMyStrings = rm.GetObject(IDIOMA_APLICACION)


        ' The array holds 772 lines (indices 0 to 771). A resource with more carriage returns
        ' would index past the end and throw.
        Dim stringArray(771) As String
        Dim chars(300) As Char
        Dim index_fichero As Integer = 0

        indiceVector = 0
        Dim numeroLineas As Integer = AllMyStrings.length
        Dim w As Integer = 0
        ' A CR moves to the next slot and an LF is dropped, so CRLF endings split lines while a
        ' bare LF does not. For example, "Abc" CR LF "De" gives slot 0 = "Abc" and slot 1 = "De".
        ' An empty line leaves its slot Nothing.
        For i = 0 To AllMyStrings.length - 1

            If AllMyStrings(i) <> vbCr Then

                If AllMyStrings(i) <> vbLf Then

                    stringArray(indiceVector) = stringArray(indiceVector) & AllMyStrings(i)
                End If
            Else
                indiceVector = indiceVector + 1

            End If

        Next


        'FORM 0
        j = 0

        For i = 0 To 139
            frm0Etiquetas(i) = stringArray(i)
        Next
        j = j + 141

        ' Some controls reuse entries by index. For example, Menu3 and Menu3Opcion1 both take
        ' entry 19, and Menu6Opcion1BIS and Menu6Opcion12 both take entry 42.
        Me.Label1.Text = frm0Etiquetas(0)
        Me.Label2.Text = frm0Etiquetas(1)
        Me.Label8.Text = frm0Etiquetas(2)
        Me.Label4.Text = frm0Etiquetas(3)
        Me.Label3.Text = frm0Etiquetas(4)

        'MENUS PRINCIPAL
        Me.Menu1.Text = frm0Etiquetas(5)


        Me.Menu1Opcion1.Text = frm0Etiquetas(6)
        Me.Menu1Opcion2BIS.Text = frm0Etiquetas(7)
        Me.Menu1Opcion2.Text = frm0Etiquetas(8)
        Me.Menu1Opcion3.Text = frm0Etiquetas(9)
        Me.Menu1Opcion4.Text = frm0Etiquetas(10)
        Me.Menu1Opcion5.Text = frm0Etiquetas(11)
        Me.Menu1Opcion6.Text = frm0Etiquetas(12)
        Me.Menu1Opcion7.Text = frm0Etiquetas(13)
        Me.Menu1Opcion8.Text = frm0Etiquetas(83)
        Me.Menu1Opcion82.Text = frm0Etiquetas(129)
        Me.Menu1Opcion83.Text = frm0Etiquetas(130)
        Me.Menu1Opcion84.Text = frm0Etiquetas(16)
        Me.Menu1Opcion85.Text = frm0Etiquetas(132)
        Me.Menu1Opcion86.Text = frm0Etiquetas(137)
        Me.Menu1Opcion88.Text = frm0Etiquetas(139)
        Me.Menu1Opcion86.Checked = True

        Me.Menu2.Text = frm0Etiquetas(14)
        Me.Menu2Opcion1.Text = frm0Etiquetas(15)
        Me.Menu2Opcion2.Text = frm0Etiquetas(16)
        Me.Menu2Opcion3.Text = frm0Etiquetas(17)


        Me.Menu3.Text = frm0Etiquetas(19)
        Me.Menu3Opcion1.Text = frm0Etiquetas(19)
        Me.Menu3Opcion2BIS.Text = frm0Etiquetas(20)
        Me.Menu3Opcion2.Text = frm0Etiquetas(21)
        Me.Menu3Opcion3.Text = frm0Etiquetas(22)

        Me.Menu4.Text = frm0Etiquetas(23)
        Me.Menu4Opcion0.Text = frm0Etiquetas(24)
        Me.Menu4Opcion1.Text = frm0Etiquetas(25)
        Me.Menu4Opcion2.Text = frm0Etiquetas(26)
        Me.Menu4Opcion3.Text = frm0Etiquetas(27)
        Me.Menu4Opcion4.Text = frm0Etiquetas(21)
        Me.Menu4Opcion5.Text = frm0Etiquetas(28)
        ' The text is set, but the item is then hidden and disabled, so its click handler cannot
        ' be reached from the menu.
        Me.Menu4Opcion5.Visible = False
        Me.Menu4Opcion5.Enabled = False

        Me.Menu5.Text = frm0Etiquetas(29)
        Me.Menu5Opcion1.Text = frm0Etiquetas(30)
        Me.Menu5Opcion2.Text = frm0Etiquetas(31)
        Me.Menu5Opcion3.Text = frm0Etiquetas(32)
        Me.Menu5Opcion4.Text = frm0Etiquetas(33)
        Me.Menu5Opcion41.Text = frm0Etiquetas(34)
        Me.Menu5Opcion42.Text = frm0Etiquetas(35)
        Me.Menu5Opcion43.Text = frm0Etiquetas(36)
        Me.Menu5Opcion5.Text = frm0Etiquetas(37)
        Me.Menu5Opcion6.Text = frm0Etiquetas(38)

        Me.Menu6.Text = frm0Etiquetas(39)
        Me.Menu6Opcion1BIS.Text = frm0Etiquetas(42)
        Me.Menu6Opcion1.Text = frm0Etiquetas(40)
        Me.Menu6Opcion11.Text = frm0Etiquetas(41)
        Me.Menu6Opcion12.Text = frm0Etiquetas(42)
        Me.Menu6Opcion2.Text = frm0Etiquetas(85)
        Me.Menu6Opcion3.Text = frm0Etiquetas(86)

        Me.Menu7.Text = frm0Etiquetas(43)
        Me.Menu7Opcion1.Text = frm0Etiquetas(44)
        Me.Menu7Opcion2.Text = frm0Etiquetas(45)
        Me.Menu7Opcion3.Text = frm0Etiquetas(136)

        Me.Menu8.Text = frm0Etiquetas(46)
        Me.Menu1Opcion8.Text = frm0Etiquetas(83)
        Me.Menu1Opcion81.Text = frm0Etiquetas(84)


        Me.cbInspectorCeldas.Text = frm0Etiquetas(47)
        Me.grpColoresCelda.Text = frm0Etiquetas(89)
        Me.grpMezclaColores.Text = frm0Etiquetas(113)
        Me.Menu1Opcion9.Text = frm0Etiquetas(114)


        'FORM 1

        For i = 0 To 15
            frm1Etiquetas(i) = stringArray(i + j)

        Next
        j = j + 17

        'FORM 2

        For i = 0 To 26
            frm2Etiquetas(i) = stringArray(i + j)
        Next

        j = j + 28

        'FORM 3
        For i = 0 To 15
            frm3Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 17

        'FORM4
        For i = 0 To 2
            frm4Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 4

        'FORM5 
        For i = 0 To 8
            frm5Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 10

        'FORM 6
        For i = 0 To 8
            frm6Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 10

        'FORM 7
        For i = 0 To 11
            frm7Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 13

        'FORM 8
        For i = 0 To 6
            frm8Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 8
        'FORM 9
        For i = 0 To 14
            frm9Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 16

        'FORM 10
        For i = 0 To 12
            frm10Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 14

        'FORM11
        For i = 0 To 98
            frm11Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 100

        'FORM 12
        For i = 0 To 44
            frm12Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 46

        'FORM13
        For i = 0 To 13
            frm13Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 15

        'FORM14
        For i = 0 To 13
            frm14Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 15

        'FORM 15
        For i = 0 To 5
            frm15Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 7

        'FORM 16
        For i = 0 To 10
            frm16Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 12

        'FORM 17
        For i = 0 To 32
            ' The help texts take a block of 33 lines here instead of a per-form label array.
            Ayuda(i) = stringArray(i + j)
        Next

        j = j + 34
        'FORM 18
        For i = 0 To 9
            ' From this point on, each FORM comment number is one higher than the array it fills;
            ' for example, FORM 18 fills frm17Etiquetas.
            frm17Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 11

        'FORM 19
        For i = 0 To 13
            frm18Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 15

        'FORM 20
        For i = 0 To 11
            frm19Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 13

        'FORM 21
        For i = 0 To 11
            frm20Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 13

        'FORM 22
        For i = 0 To 4
            frm21Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 6

        'FORM 23
        For i = 0 To 6
            frm22Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 8

        'FORM 24
        For i = 0 To 9
            frm23Etiquetas(i) = stringArray(i + j)
        Next
        ' This block advances by 12 after 10 lines, so two lines are skipped, not one.
        j = j + 12


        'FORM 25
        For i = 0 To 3
            frm24Etiquetas(i) = stringArray(i + j)
        Next
        ' This block advances by exactly 4, so no line is skipped after it.
        j = j + 4


        'FORM 26
        For i = 0 To 5
            frm25Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 7

        'FORM 27
        For i = 0 To 3
            frm26Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 5

        'FORM 28
        For i = 0 To 93
            frm27Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 95

        'FORM 29
        For i = 0 To 6
            frm28Etiquetas(i) = stringArray(i + j)
        Next
        ' This block also advances by exactly its own 7 lines, with no skipped line.
        j = j + 7

        'FORM 30
        For i = 0 To 5
            frm29Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 7

        'FORM 31
        For i = 0 To 7
            frm30Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 9

        'FORM 32
        For i = 0 To 5
            frm31Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 7

        'FORM 33
        For i = 0 To 5
            frm32Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 7

        'FORM 34
        For i = 0 To 5
            frm33Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 7

        'FORM 35
        For i = 0 To 4
            frm34Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 6

        'FORM 36
        For i = 0 To 4
            frm35Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 6

        'FORM 37
        For i = 0 To 44
            ' frm36Etiquetas copies all 45 labels of frm12Etiquetas and consumes no resource
            ' lines. Only its three extra labels come from stringArray.
            frm36Etiquetas(i) = frm12Etiquetas(i)
        Next
        For i = 0 To 2
            frm36BISEtiquetas(i) = stringArray(i + j)
        Next
        j = j + 4

        'FORM 38
        For i = 0 To 9
            frm37Etiquetas(i) = stringArray(i + j)
        Next
        j = j + 11

        'FORM 39
        For i = 0 To 3
            ' This is the last block read. Any resource lines after it are ignored.
            frm38Etiquetas(i) = stringArray(i + j)
        Next


    End Sub

    Private Sub Menu6Opcion4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The flag is set only while the order dialog is open and is cleared after it closes, so
        ' other code reading it sees True only during that dialog.
        generarPedidoAPartirGrafico = True
        frmCrearPedido.ShowDialog()
        frmCrearPedido.Dispose()
        generarPedidoAPartirGrafico = False
    End Sub

    Private Sub Menu1Opcion7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu1Opcion7.Click
        Me.Close()
    End Sub

    Private Sub Menu4Opcion0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu4Opcion0.Click
        frmDatosBordado.ShowDialog()
        frmDatosBordado.Dispose()
    End Sub

    Private Sub frmPrincipal_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' Scrolling only happens when margenY is not positive. Each wheel notch moves diferencia *
        ' (60 / diferencia), which is about 60 pixels at any zoom, and the value is clamped to the
        ' range 0 to Maximum.
        If margenY <= 0 Then
            If e.Delta > 0 Then
                If barraV.Value - (diferencia * (60 / diferencia)) <= 0 Then
                    barraV.Value = 0
                Else
                    barraV.Value = barraV.Value - (diferencia * (60 / diferencia))
                End If
            Else
                If barraV.Value + (diferencia * (60 / diferencia)) >= barraV.Maximum Then
                    barraV.Value = barraV.Maximum
                Else
                    barraV.Value = barraV.Value + (diferencia * (60 / diferencia))
                End If
            End If
            ' The scroll value is converted into cell rows. For example, with value 120,
            ' diferencia 4 and a canvas height of 400, PCvisibleY = 31, TCvisiblesY = 100 and
            ' UCvisibleY = 131.
            PCvisibleY = CInt(barraV.Value / diferencia) + 1

            TCvisiblesY = Int(lienzo.Height / diferencia)
            UCvisibleY = PCvisibleY + TCvisiblesY

            ' The new visible range is recalculated before the canvas is cleared and repainted,
            ' then the control is refreshed so the change appears at once.
            Call calcularNuevosCuadros(1)
            Glienzo.Clear(Color.Transparent)
            pinta_PanelPrincipal()
            lienzo.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Returns the total number of skeins across all colours, despite the name of the accumulator.
    ''' Each colour's point count is rounded up to whole skeins: 250 points at 100 per skein gives 2
    ''' + 1 = 3. Colours with no points add 0.
    ''' </summary>
    Public Function calcularMadejas()
        Dim numero As Integer
        Dim i As Integer
        Dim numeroPuntos As Integer = 0
        Dim puntos_por_madeja As Integer
        ' tipoLabor 1 uses puntosPC points per skein and any other value uses puntosPD. A value of
        ' zero makes the integer division throw a divide-by-zero exception.
        If tipoLabor = 1 Then
            puntos_por_madeja = puntosPC

        Else
            puntos_por_madeja = puntosPD
        End If


        For i = 0 To NUMERO_COLORES - 1
            numero = coloresImagenCargada(i).numerodepuntos \ puntos_por_madeja
            If coloresImagenCargada(i).numerodepuntos Mod puntos_por_madeja <> 0 Then
                numero = numero + 1
            End If

            numeroPuntos = numeroPuntos + numero
        Next


        Return numeroPuntos

    End Function

    Private Sub Menu4Opcion5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu4Opcion5.Click
        ' Reloads original.hps from the working folder at 1 pixel per cell, in colours-only mode
        ' with all grids off. The shared archivoEntrada is opened on that file before
        ' cargar_PanelPrincipal(1) is called.
        diferencia = 1
        NombreArchivoACargar = carpetaTrabajo & "\original.hps"

        archivoEntrada = New System.IO.StreamReader(NombreArchivoACargar)

        ' Only the full-grid item stays enabled, and it is unchecked; both red-grid sub-options
        ' are unchecked and disabled until the full grid is switched on again.
        Menu5Opcion1.Checked = False
        Menu5Opcion1.Enabled = True
        Menu5Opcion2.Enabled = False
        Menu5Opcion3.Enabled = False
        Menu5Opcion2.Checked = False
        Menu5Opcion3.Checked = False

        mostrarColores = True
        mostrarSimbolo = False

        MostrarRejillaRoja = 0
        MostrarTodaRejilla = 0


        cargar_PanelPrincipal(1)

    End Sub
End Class
