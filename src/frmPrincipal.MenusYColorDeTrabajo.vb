' Handles menu items and picture-box clicks on the main form, each opening a modal dialog and, in
' three handlers, acting on what that dialog leaves in form-level fields. Those three handlers
' share one sequence: they save indiceColorSeleccionado, set it to -1 as a "nothing chosen"
' marker, and show frmColoresdeImagen. When the dialog returns, they either highlight every grid
' cell that uses colorABuscar and redraw, or copy the chosen loaded color into the current
' selection. The remaining handlers show a dialog and dispose it. One of them sets
' generarPedidoAPartirGrafico only for the duration of its dialog.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form


    Private Sub Menu3Opcion4ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Menu3Opcion4.Click

        ' Keeps the selection from before the dialog so it can be restored if the dialog closes
        ' without a choice.
        Dim indiceSeleccionadoAnterior As Integer

        indiceSeleccionadoAnterior = indiceColorSeleccionado

        ' The -1 marker is how the code after ShowDialog tells whether a color was picked.
        indiceColorSeleccionado = -1

        ' ShowDialog blocks until the dialog closes, so the checks below see the values left in
        ' destacarColores, colorABuscar and indiceColorSeleccionado.
        frmColoresdeImagen.ShowDialog()
        frmColoresdeImagen.Dispose()

        ' When destacarColores is True the dialog chose highlight mode, and the selection index is
        ' left as the dialog set it.
        If destacarColores = True Then

            Dim y As Integer
            Dim x As Integer

            Menu3Opcion2BIS.Enabled = True

            ' The grid is walked 1-based up to numero_cuadrosX and numero_cuadrosY, so index 0 in
            ' either dimension is never visited.
            For x = 1 To numero_cuadrosX
                For y = 1 To numero_cuadrosY


                    ' A cell is highlighted if either its background or its figure index matches.
                    ' With colorABuscar = 5, a cell with fondo 5 and figura 2 gets True. A cell
                    ' with fondo 3 and figura 2 gets False, which also clears any earlier
                    ' highlight.
                    If PanelPrincipal(x, y).cuadroColor.indiceColorFondo = colorABuscar Or PanelPrincipal(x, y).cuadroColor.indiceColorFigura = colorABuscar Then
                        PanelPrincipal(x, y).destacar = True
                    Else
                        PanelPrincipal(x, y).destacar = False
                    End If

                Next y
            Next x

            ' Clears the drawing surface to transparent before repainting, so highlights from the
            ' previous search do not stay visible.
            Glienzo.Clear(Color.Transparent)

            proporciones_barra()

            ' The panel is repainted only after every destacar flag has been set, so the redraw
            ' reflects the whole grid at once.
            pinta_PanelPrincipal()

            ' Refresh makes the control show the newly drawn content.
            lienzo.Refresh()
        Else


            ' Still -1 means no color was chosen. For example, if 7 was selected before and the
            ' dialog was closed without picking, 7 is put back.
            If indiceColorSeleccionado = -1 Then
                indiceColorSeleccionado = indiceSeleccionadoAnterior
            Else

                ' Copies the chosen loaded color field by field into ColorSeleccionado, indexed by
                ' what the dialog stored in indiceColorSeleccionado.
                ColorSeleccionado.R = coloresImagenCargada(indiceColorSeleccionado).colorCargado.R
                ColorSeleccionado.G = coloresImagenCargada(indiceColorSeleccionado).colorCargado.G
                ColorSeleccionado.B = coloresImagenCargada(indiceColorSeleccionado).colorCargado.B
                ColorSeleccionado.codigoDMC = coloresImagenCargada(indiceColorSeleccionado).colorCargado.codigoDMC
                ColorSeleccionado.codigoPANDA = coloresImagenCargada(indiceColorSeleccionado).colorCargado.codigoPANDA
                ColorSeleccionado.nombreColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.nombreColor
                ColorSeleccionado.indiceColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.indiceColor
                ' Color.FromArgb with three components yields an opaque color built from the same
                ' R, G and B.
                ColorSeleccionadoMostrado = Color.FromArgb(coloresImagenCargada(indiceColorSeleccionado).colorCargado.R, coloresImagenCargada(indiceColorSeleccionado).colorCargado.G, coloresImagenCargada(indiceColorSeleccionado).colorCargado.B)
                ColorSeleccionado.nombreColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.nombreColor

                ' The label shows the PANDA code and the picture box shows the color, so both
                ' visible indicators match the new selection.
                Me.Label10.Text = ColorSeleccionado.codigoPANDA
                Me.pbColorSeleccionado.BackColor = ColorSeleccionadoMostrado

            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles Menu4Opcion4 with the same save, marker, dialog and apply steps as the Menu3Opcion4
    ''' handler. A change to one copy of this logic needs the same change in the others.
    ''' </summary>
    Private Sub Menu4Opcion3ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Menu4Opcion4.Click

        Dim indiceSeleccionadoAnterior As Integer

        indiceSeleccionadoAnterior = indiceColorSeleccionado

        indiceColorSeleccionado = -1

        frmColoresdeImagen.ShowDialog()
        frmColoresdeImagen.Dispose()

        If destacarColores = True Then

            Dim y As Integer
            Dim x As Integer

            Menu3Opcion2BIS.Enabled = True

            For x = 1 To numero_cuadrosX
                For y = 1 To numero_cuadrosY


                    If PanelPrincipal(x, y).cuadroColor.indiceColorFondo = colorABuscar Or PanelPrincipal(x, y).cuadroColor.indiceColorFigura = colorABuscar Then
                        PanelPrincipal(x, y).destacar = True
                    Else
                        PanelPrincipal(x, y).destacar = False
                    End If

                Next y
            Next x

            Glienzo.Clear(Color.Transparent)

            proporciones_barra()

            pinta_PanelPrincipal()

            lienzo.Refresh()
        Else


            If indiceColorSeleccionado = -1 Then
                indiceColorSeleccionado = indiceSeleccionadoAnterior
            Else

                ColorSeleccionado.R = coloresImagenCargada(indiceColorSeleccionado).colorCargado.R
                ColorSeleccionado.G = coloresImagenCargada(indiceColorSeleccionado).colorCargado.G
                ColorSeleccionado.B = coloresImagenCargada(indiceColorSeleccionado).colorCargado.B
                ColorSeleccionado.codigoDMC = coloresImagenCargada(indiceColorSeleccionado).colorCargado.codigoDMC
                ColorSeleccionado.codigoPANDA = coloresImagenCargada(indiceColorSeleccionado).colorCargado.codigoPANDA
                ColorSeleccionado.nombreColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.nombreColor
                ColorSeleccionado.indiceColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.indiceColor
                ColorSeleccionadoMostrado = Color.FromArgb(coloresImagenCargada(indiceColorSeleccionado).colorCargado.R, coloresImagenCargada(indiceColorSeleccionado).colorCargado.G, coloresImagenCargada(indiceColorSeleccionado).colorCargado.B)
                ColorSeleccionado.nombreColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.nombreColor

                Me.Label10.Text = ColorSeleccionado.codigoPANDA
                Me.pbColorSeleccionado.BackColor = ColorSeleccionadoMostrado

            End If

        End If

    End Sub

    Private Sub Menu6Opcion1BIS_Click(sender As System.Object, e As System.EventArgs) Handles Menu6Opcion1BIS.Click

        ' The flag is True only while frmCrearPedido is open, so the dialog can tell it was opened
        ' from here.
        generarPedidoAPartirGrafico = True

        frmCrearPedido.ShowDialog()
        frmCrearPedido.Dispose()

        ' Resetting after the dialog keeps later openings of frmCrearPedido from seeing True.
        generarPedidoAPartirGrafico = False

    End Sub

    ''' <summary>
    ''' Opens frmNumeroColoresMaximo modally and disposes it when it closes.
    ''' </summary>
    Private Sub Menu1Opcion85_Click(sender As System.Object, e As System.EventArgs) Handles Menu1Opcion85.Click

        frmNumeroColoresMaximo.ShowDialog()

        frmNumeroColoresMaximo.Dispose()


    End Sub


    Private Sub pbColorSeleccionado_Click(sender As System.Object, e As System.EventArgs) Handles pbColorSeleccionado.Click

        ' Both parameters are set to 1 before frmPaleta opens, so they are already in place while
        ' it runs.
        parametro1Formulario = 1

        parametro2Formulario = 1

        frmPaleta.ShowDialog()

        frmPaleta.Dispose()

    End Sub

    ''' <summary>
    ''' Clicking the current-color box runs the same save, marker, dialog and apply sequence as the
    ''' menu handlers above.
    ''' </summary>
    Private Sub pbColorActual_Click(sender As System.Object, e As System.EventArgs) Handles pbColorActual.Click

        Dim indiceSeleccionadoAnterior As Integer

        indiceSeleccionadoAnterior = indiceColorSeleccionado

        indiceColorSeleccionado = -1

        frmColoresdeImagen.ShowDialog()
        frmColoresdeImagen.Dispose()

        If destacarColores = True Then

            Dim y As Integer
            Dim x As Integer

            Menu3Opcion2BIS.Enabled = True


            For x = 1 To numero_cuadrosX
                For y = 1 To numero_cuadrosY
                    ' Same matching rule as in the menu handlers: either the background or the
                    ' figure index equal to colorABuscar marks the cell.
                    If PanelPrincipal(x, y).cuadroColor.indiceColorFondo = colorABuscar Or PanelPrincipal(x, y).cuadroColor.indiceColorFigura = colorABuscar Then
                        PanelPrincipal(x, y).destacar = True
                    Else
                        PanelPrincipal(x, y).destacar = False
                    End If

                Next y
            Next x

            Glienzo.Clear(Color.Transparent)

            proporciones_barra()

            pinta_PanelPrincipal()

            lienzo.Refresh()
        Else


            ' A -1 left by the dialog restores the earlier selection, as in the menu handlers.
            If indiceColorSeleccionado = -1 Then
                indiceColorSeleccionado = indiceSeleccionadoAnterior
            Else

                ColorSeleccionado.R = coloresImagenCargada(indiceColorSeleccionado).colorCargado.R
                ColorSeleccionado.G = coloresImagenCargada(indiceColorSeleccionado).colorCargado.G
                ColorSeleccionado.B = coloresImagenCargada(indiceColorSeleccionado).colorCargado.B
                ColorSeleccionado.codigoDMC = coloresImagenCargada(indiceColorSeleccionado).colorCargado.codigoDMC
                ColorSeleccionado.codigoPANDA = coloresImagenCargada(indiceColorSeleccionado).colorCargado.codigoPANDA
                ColorSeleccionado.nombreColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.nombreColor
                ColorSeleccionado.indiceColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.indiceColor
                ColorSeleccionadoMostrado = Color.FromArgb(coloresImagenCargada(indiceColorSeleccionado).colorCargado.R, coloresImagenCargada(indiceColorSeleccionado).colorCargado.G, coloresImagenCargada(indiceColorSeleccionado).colorCargado.B)
                ColorSeleccionado.nombreColor = coloresImagenCargada(indiceColorSeleccionado).colorCargado.nombreColor

                Me.Label10.Text = ColorSeleccionado.codigoPANDA
                Me.pbColorSeleccionado.BackColor = ColorSeleccionadoMostrado

            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens frmRegistro modally and disposes it once the user closes it.
    ''' </summary>
    Private Sub Menu7Opcion3ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Menu7Opcion3.Click

        frmRegistro.ShowDialog()

        frmRegistro.Dispose()


    End Sub



End Class
