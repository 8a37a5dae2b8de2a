' Handles three menu commands of the main form. One toggles a limit on the number of colours and
' shows it in the colour-count box. Another opens the palette dialog, then clears the per-colour
' counters, recounts the colours and repaints the panel and canvas. The third shows the assistant
' preview dialog modally.
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub Menu1Opcion86_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu1Opcion86.Click
        ' The maximum is first raised to the loaded image's colour count, so the "(Max.)" text
        ' never shows a limit below the current count.
        If MAX_COLORES_GRAFICO < totalColoresImagenCargada Then
            MAX_COLORES_GRAFICO = totalColoresImagenCargada 'Cogemos todos los colores
        End If
        If Menu1Opcion86.Checked = True Then
            Menu1Opcion86.Checked = False
            LIMITAR_NUMERO_COLORES = False
            txtNumeroColores.Text = totalColoresImagenCargada
        Else
            Menu1Opcion86.Checked = True
            LIMITAR_NUMERO_COLORES = True
            txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        End If
    End Sub

    Private Sub Menu1Opcion87ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu1Opcion87ToolStripMenuItem.Click
        parametro1Formulario = 2 'Significa que traigo la paleta para seleccionar los colores a sustituir
        parametro2Formulario = 0 'vacío no me interesa
        frmPaleta.ShowDialog()
        frmPaleta.Dispose()

        'Reseteo y pinto
        Dim ij As Integer
        ' Every slot from 0 to NUMERO_COLORES - 1 is zeroed before contarColores runs, so the
        ' recount starts from empty counters.
        For ij = 0 To NUMERO_COLORES - 1 Step 1
            colorCargado(ij) = 0
            coloresImagenCargada(ij).esta = 0
            coloresImagenCargada(ij).numerodepuntos = 0
        Next ij
        contarColores()
        pinta_PanelPrincipal() 'Pinto el panel inicial
        lienzo.Refresh()
    End Sub

    Private Sub Menu1Opcion88_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu1Opcion88.Click
        frmVisualizarAsistente.ShowDialog()
        frmVisualizarAsistente.Dispose()
    End Sub

    Private Sub pbLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLogo.Click

    End Sub
End Class
