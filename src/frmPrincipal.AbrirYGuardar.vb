' Loads and saves the grid panel through file dialogs, toggles a cursor mode, highlights cells by
' color, and draws the page details and color key onto a supplied Graphics. The load and save
' handlers store the chosen path in NombreArchivoACargar and set imagen_cargada before they call
' cargar_PanelPrincipal or guardar_PanelPrincipal, which read the path from that shared field.
' Saving walks the 1-based PanelPrincipal grid and writes each value on its own text line with a
' fixed offset added. Highlighting rewrites every cell's destacar flag. The drawing helpers place
' text and shapes at fixed page coordinates.
Imports System.IO
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'archivo de salida

    Private Sub CargarPanelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu1Opcion2.Click
        ' Errors from the dialog, the extension check and cargar_PanelPrincipal all reach the
        ' outer Catch, which shows the exception message under the form's caption.
        Try
            With odlgTextFile
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "hps"
                .DereferenceLinks = True
                .Filter = frm0Etiquetas(81)
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = True
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = frm0Etiquetas(78)
                .ValidateNames = True
                .FileName = ""
                ' Cancelling the dialog leaves NombreArchivoACargar, imagen_cargada and the panel
                ' unchanged.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Try
                        Dim subcadena As String
                        ' The path is stored before the extension is checked, so a rejected file
                        ' still leaves its name in NombreArchivoACargar.
                        NombreArchivoACargar = .FileName
                        ' Only the last three characters are compared, ignoring case, as the
                        ' order file's extension is.
                        subcadena = .FileName.Substring(.FileName.Length - 3, 3)
                        ' A path shorter than three characters makes the Substring above throw
                        ' before this check. Any other ending shows the frm0Etiquetas warning and
                        ' returns without loading.
                        If Not String.Equals(subcadena, "hps", StringComparison.OrdinalIgnoreCase) Then
                            MsgBox(frm0Etiquetas(79), MsgBoxStyle.Exclamation, frm0Etiquetas(80))
                            Exit Sub
                        End If
                        ' The flag is set before loading starts, so it is already True if
                        ' cargar_PanelPrincipal throws.
                        imagen_cargada = True
                        cargar_PanelPrincipal(0)

                    Catch exc As Exception
                        Throw exc
                    End Try
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole panel to NombreArchivoACargar as plain text, one value per line: four
    ''' descriptive lines, the two grid sizes, then nine lines per cell. A 40 x 30 grid gives 6 + 9
    ''' * 1200 = 10806 lines. Only parametro = 0 shows the confirmation, so other callers can save
    ''' silently.
    ''' </summary>
    Private Sub guardar_PanelPrincipal(ByVal parametro As Integer)
        Dim cadena As String
        Dim i, j As Integer
        ' The StreamWriter replaces any existing file at that path instead of appending to it.
        archivosalida = New StreamWriter(NombreArchivoACargar)
        cadena = NombreBordado
        archivosalida.WriteLine(cadena)
        cadena = AutorBordado
        archivosalida.WriteLine(cadena)
        cadena = FechaBordado
        archivosalida.WriteLine(cadena)

        cadena = ComentariosBordado
        archivosalida.WriteLine(cadena)


        ' Each number gets a fixed offset and the sum is written as text, so 40 columns are stored
        ' as 137. The offsets are part of the file layout, and changing one changes the file's
        ' contents.
        cadena = numero_cuadrosX + 97
        archivosalida.WriteLine(cadena)
        cadena = numero_cuadrosY + 108
        archivosalida.WriteLine(cadena)
        '********* BORDAMOS EL PUNTO 
        For j = 1 To numero_cuadrosY
            For i = 1 To numero_cuadrosX
                ' Each cell writes background R, G, B and index, then figure R, G, B and index,
                ' then tipo_figura, and each of these has its own offset.
                cadena = PanelPrincipal(i, j).cuadroColor.colorFondoR + 101
                archivosalida.WriteLine(cadena)
                cadena = PanelPrincipal(i, j).cuadroColor.colorFondoG + 106
                archivosalida.WriteLine(cadena)
                cadena = PanelPrincipal(i, j).cuadroColor.colorFondoB + 97
                archivosalida.WriteLine(cadena)
                cadena = PanelPrincipal(i, j).cuadroColor.indiceColorFondo + 110
                archivosalida.WriteLine(cadena)
                cadena = PanelPrincipal(i, j).cuadroColor.colorFiguraR + 100
                archivosalida.WriteLine(cadena)
                cadena = PanelPrincipal(i, j).cuadroColor.colorFiguraG + 114
                archivosalida.WriteLine(cadena)
                cadena = PanelPrincipal(i, j).cuadroColor.colorFiguraB + 111
                archivosalida.WriteLine(cadena)
                cadena = PanelPrincipal(i, j).cuadroColor.indiceColorFigura + 52
                archivosalida.WriteLine(cadena)
                cadena = PanelPrincipal(i, j).tipo_figura + 50
                archivosalida.WriteLine(cadena)
            Next
        Next
        ' Close flushes the buffered lines to disk.
        archivosalida.Close()
        If parametro = 0 Then MsgBox(frm0Etiquetas(77), MsgBoxStyle.Exclamation, frm0Etiquetas(131))
    End Sub

    Private Sub GuardarPanelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu1Opcion3.Click
        ' The save dialog is created on each click, while loading uses the odlgTextFile component.
        Dim ventana As New SaveFileDialog
        Try
            With ventana
                .CheckPathExists = True
                .DefaultExt = "hps"
                .DereferenceLinks = True
                .Filter = frm0Etiquetas(75)
                .RestoreDirectory = True
                .ShowHelp = True
                .Title = frm0Etiquetas(76)
                .ValidateNames = True
                .FileName = ""
                ' Saving does no extension check. DefaultExt adds hps when the typed name has no
                ' extension.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Try
                        ' guardar_PanelPrincipal reads its path from this field, so the field must
                        ' be set before the call.
                        NombreArchivoACargar = .FileName
                        imagen_cargada = True
                        guardar_PanelPrincipal(0)
                    Catch exc As Exception
                        Throw exc
                    End Try
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' The grid options and both Menu5 checks are cleared and the canvas is wiped.
    ''' recalcula_cuadros runs before proporciones_barra and pinta_PanelPrincipal, so the redraw
    ''' uses the recalculated cell layout.
    ''' </summary>
    Private Sub btnPresentacion_Click(ByVal sender As Object, ByVal e As EventArgs)
        diferencia = 1
        MostrarTodaRejilla = 0
        Menu5Opcion2.Checked = False
        Menu5Opcion1.Checked = False
        Glienzo.Clear(Color.Transparent)
        tamanoSimbolo = 1
        recalcula_cuadros(0)
        MostrarTodaRejilla = 0
        proporciones_barra()
        pinta_PanelPrincipal()
    End Sub

    ''' <summary>
    ''' Toggles goteroActivado between 1 and 0. While it is on, the button is Flat and the canvas
    ''' cursor shows the btnGotero10 image; turning it off restores the Standard style and the
    ''' default cursor.
    ''' </summary>
    Private Sub btnGotero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGotero.Click
        If goteroActivado = 1 Then
            goteroActivado = 0
            btnGotero.FlatStyle = Windows.Forms.FlatStyle.Standard
            Me.lienzo.Cursor = Cursors.Default
        Else
            goteroActivado = 1
            Dim puntero As Cursor
            btnGotero.FlatStyle = Windows.Forms.FlatStyle.Flat
            ' The cursor is built from the resource bytes through a MemoryStream because Cursor
            ' takes a stream, not a byte array.
            Dim ms As New MemoryStream(My.Resources.btnGotero10)
            puntero = New Cursor(ms)
            Me.lienzo.Cursor = puntero
        End If
    End Sub
    ''' <summary>
    ''' Sets destacar on every cell: True where codigoDMCFondo equals colorABuscar and False
    ''' elsewhere, which clears any earlier highlight. Only the background is compared.
    ''' </summary>
    Private Sub buscarColoresAdestacar()
        Dim i, j As Integer
        For i = 1 To numero_cuadrosX
            For j = 1 To numero_cuadrosY
                If PanelPrincipal(i, j).cuadroColor.codigoDMCFondo = colorABuscar Then
                    PanelPrincipal(i, j).destacar = True
                Else
                    PanelPrincipal(i, j).destacar = False
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Shows frmColoresdeImagen modally, then acts on the shared fields it leaves behind. If
    ''' destacarColores is True, cells are highlighted and the canvas is repainted. Otherwise, a
    ''' chosen entry becomes the current selected color.
    ''' </summary>
    Private Sub PaletaDeColoresDeLaIMAGENCARGADAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu3Opcion2.Click
        Dim ultimoColor As Integer
        Dim i, j As Integer
        ultimoColor = indiceColorSeleccionado
        ' -1 marks that no color was picked. If the value is still -1 after the dialog closes, the
        ' saved ultimoColor is restored.
        indiceColorSeleccionado = -1
        frmColoresdeImagen.ShowDialog()
        frmColoresdeImagen.Dispose()
        If destacarColores = True Then
            Menu3Opcion2BIS.Enabled = True
            For i = 1 To numero_cuadrosX
                For j = 1 To numero_cuadrosY
                    ' Unlike buscarColoresAdestacar, this compares both the background and the
                    ' figure color indexes.
                    If PanelPrincipal(i, j).cuadroColor.indiceColorFondo = colorABuscar Or PanelPrincipal(i, j).cuadroColor.indiceColorFigura = colorABuscar Then
                        PanelPrincipal(i, j).destacar = True
                    Else
                        PanelPrincipal(i, j).destacar = False
                    End If
                Next
            Next
            ' The canvas is cleared and repainted so the new destacar flags show at once.
            Glienzo.Clear(Color.Transparent)
            proporciones_barra()
            pinta_PanelPrincipal()
            lienzo.Refresh()
        Else
            If indiceColorSeleccionado = -1 Then
                indiceColorSeleccionado = ultimoColor
            Else
                ' The chosen coloresImagenCargada entry is copied field by field into
                ' ColorSeleccionado, and Label10 and the swatch are updated from it.
                ColorSeleccionado.R = coloresImagenCargada(indiceColorSeleccionado).colorCargado.R
                ColorSeleccionado.G = coloresImagenCargada(indiceColorSeleccionado).colorCargado.G
                ColorSeleccionado.B = coloresImagenCargada(indiceColorSeleccionado).colorCargado.B
                ColorSeleccionado.codigoDMC = coloresImagenCargada(indiceColorSeleccionado).colorCargado.codigoDMC
                ColorSeleccionado.codigoPANDA = coloresImagenCargada(indiceColorSeleccionado).colorCargado.codigoPANDA
                ColorSeleccionado.nombreColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.nombreColor
                ColorSeleccionado.indiceColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.indiceColor
                ColorSeleccionadoMostrado = Color.FromArgb(coloresImagenCargada(indiceColorSeleccionado).colorCargado.R, coloresImagenCargada(indiceColorSeleccionado).colorCargado.G, coloresImagenCargada(indiceColorSeleccionado).colorCargado.B)
                ColorSeleccionado.nombreColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.nombreColor
                Label10.Text = ColorSeleccionado.codigoPANDA
                pbColorSeleccionado.BackColor = ColorSeleccionadoMostrado
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws the page frame at fixed coordinates: a title and page number above a rule at y 65, a
    ''' heading above a rule at y 677, two columns of details below it, and a closing rule at y 767.
    ''' The rules run from x 20 to 575, so j = 20 is the margin on both sides of 595.
    ''' </summary>
    Private Sub ponerDatos(ByRef graficoPasado As Graphics, ByVal tpaginas As Integer, ByRef bandera As Integer)
        Dim cadena As String
        Dim i, j As Integer
        ' i is the body font size of 8 points and also shifts each detail row. The heading uses 11
        ' points, and the left column rows fall at y 692, 706, 721, 735 and 750.
        i = 8
        j = 20
        graficoPasado.DrawLine(Pens.Black, j, 65, 595 - j, 65)
        graficoPasado.DrawString(frm0Etiquetas(63) + NombreBordado, New System.Drawing.Font("Lucida Sans", 7, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(1, Byte)), Brushes.Brown, j, 36)
        graficoPasado.DrawString(paginaActual & "/" & totalpaginas, New System.Drawing.Font("Lucida Sans", 7, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(1, Byte)), Brushes.Brown, 576 - j, 36)
        graficoPasado.DrawLine(Pens.Black, j, 677, 595 - j, 677)
        graficoPasado.DrawString(frm0Etiquetas(66), New Font("Lucida Sans", i + 3, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Brown, j, 662)
        cadena = NombreBordado
        graficoPasado.DrawString(frm0Etiquetas(67) & cadena, New Font("Lucida Sans", i, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Black, bordeDerechoImpresion + 32, 684 + i)
        cadena = AutorBordado
        graficoPasado.DrawString(frm0Etiquetas(68) & cadena, New Font("Lucida Sans", i, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Black, bordeDerechoImpresion + 32, 698 + i)
        cadena = FechaBordado
        graficoPasado.DrawString(frm0Etiquetas(69) & cadena, New Font("Lucida Sans", i, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Black, bordeDerechoImpresion + 32, 713 + i)
        cadena = numero_cuadrosX & " x " & numero_cuadrosY
        graficoPasado.DrawString(frm0Etiquetas(71) + cadena, New Font("Lucida Sans", i, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Black, bordeDerechoImpresion + 32, 727 + i)
        cadena = ComentariosBordado
        graficoPasado.DrawString(frm0Etiquetas(70) + cadena, New Font("Lucida Sans", i, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Black, bordeDerechoImpresion + 32, 742 + i)


        Dim puntosX, puntosY As Integer
        'Calculo de los puntos para centimetro
        puntosX = Int(numero_cuadrosX / numeroPuntosPorCentimetro)
        If (numero_cuadrosX Mod numeroPuntosPorCentimetro) > 0 Then
            puntosX = puntosX + 1
        End If
        puntosY = Int(numero_cuadrosY / numeroPuntosPorCentimetro)
        If (numero_cuadrosY Mod numeroPuntosPorCentimetro) > 0 Then
            puntosY = puntosY + 1
        End If
        ' The rounded counts are multiplied by tipoLabor and drawn in the right column, 284 units
        ' past bordeDerechoImpresion.
        cadena = puntosX * tipoLabor & " x " & puntosY * tipoLabor
        graficoPasado.DrawString(frm0Etiquetas(72) + cadena, New Font("Lucida Sans", i, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Black, bordeDerechoImpresion + 284, 684 + i)
        ' The total is columns times rows, so 40 x 30 gives 1200.
        cadena = CStr(numero_cuadrosX * numero_cuadrosY)
        graficoPasado.DrawString(frm0Etiquetas(73) + cadena, New Font("Lucida Sans", i, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Black, bordeDerechoImpresion + 284, 698 + i)
        cadena = totalColoresImagenCargada
        graficoPasado.DrawString(frm0Etiquetas(74) + cadena, New Font("Lucida Sans", i, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Black, bordeDerechoImpresion + 284, 713 + i)
        graficoPasado.DrawLine(Pens.Black, j, 767, 595 - j, 767)
    End Sub
    ''' <summary>
    ''' Draws one key row for each color whose esta is nonzero: a filled 20 x 20 square, the color
    ''' name and its codigoPANDA. fila counts only the drawn rows, so skipped colors leave no gaps.
    ''' If entries 0, 3 and 7 are present, they land at y 0, 25 and 50 with 5 units between squares.
    ''' </summary>
    Private Sub ponerInformacionColores(ByRef graficopasado As Graphics)
        Dim Picture1 As PictureBox
        Dim i, j As Integer
        Dim pincelColor As Brush
        i = 10
        j = 10
        Dim fila As Integer = 0 'fila de la lista: solo los colores que están en el bordado
        For x As Integer = 0 To NUMERO_COLORES - 1
            If coloresImagenCargada(x).esta = 0 Then Continue For
            Picture1 = New System.Windows.Forms.PictureBox
            Picture1.Width = 20
            Picture1.Height = 20
            Picture1.Top = 25 * fila
            Picture1.Left = bordeDerechoImpresion
            Picture1.BorderStyle = BorderStyle.FixedSingle
            Picture1.BackColor = Color.FromArgb(coloresImagenCargada(x).colorCargado.R, coloresImagenCargada(x).colorCargado.G, coloresImagenCargada(x).colorCargado.B)
            pincelColor = New SolidBrush(Color.FromArgb(coloresImagenCargada(x).colorCargado.R, coloresImagenCargada(x).colorCargado.G, coloresImagenCargada(x).colorCargado.B))
            ' The swatch is 20 x 20 at bordeDerechoImpresion. The name is drawn 30 units to its
            ' right and the thread code 200 units to its right.
            graficopasado.FillRectangle(pincelColor, bordeDerechoImpresion, 25 * fila, 20, 20)
            graficopasado.DrawString(coloresImagenCargada(x).colorCargado.nombreColor, New System.Drawing.Font("Lucida Sans", 10, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte)), Brushes.Black, bordeDerechoImpresion + 30, 25 * fila)
            graficopasado.DrawString(CStr(coloresImagenCargada(x).colorCargado.codigoPANDA), New System.Drawing.Font("Lucida Sans", 10, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte)), Brushes.Black, bordeDerechoImpresion + 200, 25 * fila)
            Picture1 = Nothing
            fila = fila + 1
        Next
    End Sub

End Class
