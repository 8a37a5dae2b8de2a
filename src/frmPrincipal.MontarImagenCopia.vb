' Paints the form's PanelPrincipal grid onto a Graphics supplied by the caller, one square per
' cell, then lays numbered ruler lines over it. The cell size and orientation come from
' numero_cuadrosX and numero_cuadrosY. The grid is centred horizontally on x = 413 and starts at
' margenY. When it has more columns than rows and more than 200 columns, it is drawn turned so
' that source columns become screen rows. Each cell's background colour, figure colour and figure
' type are read from PanelPrincipal, indexed (column, row) from 1, and the pen, font and brushes
' created here are disposed before returning.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws in three passes: cell backgrounds, then figures on top of each background, then ruler
    ''' lines and labels, so each later pass paints over the earlier ones.
    ''' </summary>
    Private Sub montarImagenCOPIA(ByRef graficopasado As Graphics, ByVal bandera As Integer)
        Dim m_real As Integer
        Dim n_real As Integer
        ' Reused for every cell: a fresh brush is made for the background and another for the
        ' figure, and each is disposed straight after use.
        Dim cuadro As Brush
        Dim i As Integer
        ' Shared by all ruler lines; its colour is switched to black or red before each mark, and
        ' the border lines reuse whichever colour was set last.
        Dim pen As New Pen(Color.Black, 1)
        Dim colorPropio As Color
        Dim colorFiguraPropia As Color
        Dim testX As Integer
        Dim testY As Integer
        Dim x_real As Integer
        Dim y_real As Integer
        Dim M_inic As Integer
        Dim N_inic As Integer
        Dim M_final As Integer
        Dim N_final As Integer
        Dim M_aum As Integer
        ' Half the drawn grid width, subtracted from 413 so the grid is centred on that x.
        Dim miscelaneo As Integer
        Dim porY As Boolean
        Dim tarifa As Integer

        ' Both margins are form fields reset on every call; margenY is the top edge of the grid
        ' and the baseline for both rulers.
        margenX = 90
        margenY = 100

        ' And binds tighter than Or, so this reads (X <= Y) Or ((X >= Y) And X <= 200). The
        ' rotated branch is taken only when X > Y and X > 200; for example X = 300 and Y = 100 go
        ' to Else.
        If (numero_cuadrosX <= numero_cuadrosY) Or (numero_cuadrosX >= numero_cuadrosY) And ((700 - numero_cuadrosX) >= 500) Then
            i = 1

            ' Finds the largest whole cell size that fits 700 px across and 800 px down. For X =
            ' 50, Y = 80 the loop stops at 11, giving i = 10. If X > 700 or Y > 800 the loop never
            ' runs and i ends at 0.
            While numero_cuadrosX * i <= 700 And numero_cuadrosY * i <= 800
                i += 1
            End While
            i = i - 1
            N_inic = 1 : N_final = numero_cuadrosY
            M_inic = 1 : M_final = numero_cuadrosX
            M_aum = 1
            ' With X = 50 and i = 10 this is 250, so columns span x = 163 to 663 and rows span y =
            ' 100 to 900.
            miscelaneo = CInt(Int(numero_cuadrosX * i / 2))
            porY = False
        Else
            i = 1

            ' The limits are swapped because source rows run across the screen and source columns
            ' run down. For X = 300, Y = 100 this gives i = 2 and miscelaneo = 100.
            While numero_cuadrosY * i <= 700 And numero_cuadrosX * i <= 800
                i += 1
            End While
            i = i - 1
            ' Walking rows from Y down to 1 puts the last source row in the leftmost screen
            ' column.
            N_inic = numero_cuadrosY : N_final = 1
            M_inic = 1 : M_final = numero_cuadrosX
            M_aum = -1
            porY = True
            miscelaneo = CInt(Int(numero_cuadrosY * i / 2))
        End If

        testX = 0
        testY = 0
        For m_real = M_inic To M_final
            ' Each source column becomes screen row m, and testX restarts at 1 to count screen
            ' columns across it.
            If porY Then
                testX = 1
                testY = m_real
            End If
            For n_real = N_inic To N_final Step M_aum
                If porY Then
                    ' With i = 2 and miscelaneo = 100, m = 1 and n = 100 give (313, 100), then n =
                    ' 99 gives (315, 100).
                    x_real = (testX - 1) * i + 413 - miscelaneo
                    y_real = (testY - 1) * i + margenY
                    testX = testX + 1
                Else
                    ' Upright layout: column m maps to x and row n to y; with the 50 × 80 example,
                    ' cell (1, 1) sits at (163, 100).
                    x_real = (m_real - 1) * i + 413 - miscelaneo
                    y_real = (n_real - 1) * i + margenY
                End If

                ' Both colours are built from stored RGB components; Color.FromArgb throws if any
                ' component is outside 0 to 255.
                colorPropio = Color.FromArgb(PanelPrincipal(m_real, n_real).cuadroColor.colorFondoR, PanelPrincipal(m_real, n_real).cuadroColor.colorFondoG, PanelPrincipal(m_real, n_real).cuadroColor.colorFondoB)
                colorFiguraPropia = Color.FromArgb(PanelPrincipal(m_real, n_real).cuadroColor.colorFiguraR, PanelPrincipal(m_real, n_real).cuadroColor.colorFiguraG, PanelPrincipal(m_real, n_real).cuadroColor.colorFiguraB)
                cuadro = New SolidBrush(colorPropio)
                ' The background fills the whole i × i square, so neighbouring cells touch with no
                ' gap.
                graficopasado.FillRectangle(cuadro, x_real, y_real, i, i)
                cuadro.Dispose()

                ' Type 8 shows only the background. Type 0 and any value without a Case below get
                ' a brush but paint nothing.
                If PanelPrincipal(m_real, n_real).tipo_figura <> 8 Then
                    cuadro = New SolidBrush(colorFiguraPropia)
                    Select Case PanelPrincipal(m_real, n_real).tipo_figura
                        Case 0
                        Case 1
                            ' Triangle filling the lower-left half of the cell.
                            Dim point1 As New Point(x_real, y_real)
                            Dim point2 As New Point(x_real, (y_real + i))
                            Dim point3 As New Point(x_real + i, y_real + i)
                            Dim Ipoints() As Point = {point1, point2, point3}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 2
                            ' Strip along the left edge, a fixed 3 px wide whatever the cell size.
                            graficopasado.FillRectangle(cuadro, x_real, y_real, 3, i)
                        Case 3
                            ' Triangle filling the lower-right half.
                            Dim point1 As New Point(x_real + i, y_real)
                            Dim point2 As New Point(x_real + i, y_real + i)
                            Dim point3 As New Point(x_real, y_real + i)
                            Dim Ipoints() As Point = {point1, point2, point3}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 4
                            ' Strip along the top edge, 3 px tall.
                            graficopasado.FillRectangle(cuadro, x_real, y_real, i, 3)
                        Case 5
                            ' Triangle filling the upper-right half.
                            Dim point1 As New Point(x_real, y_real)
                            Dim point2 As New Point(x_real + i, y_real)
                            Dim point3 As New Point(x_real + i, y_real + i)
                            Dim Ipoints() As Point = {point1, point2, point3}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 6
                            ' Strip along the right edge; the x - 3 offset keeps it inside the
                            ' cell.
                            graficopasado.FillRectangle(cuadro, (x_real + i - 3), y_real, 3, i)
                        Case 7
                            ' Triangle filling the upper-left half.
                            Dim point1 As New Point(x_real, y_real)
                            Dim point2 As New Point(x_real + i, y_real)
                            Dim point3 As New Point(x_real, y_real + i)
                            Dim Ipoints() As Point = {point1, point2, point3}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 8
                            graficopasado.FillRectangle(cuadro, x_real, y_real, i, i)
                        Case 9
                            ' Band along the top-left to bottom-right diagonal, i / 10 thick. The
                            ' division gives a Double that is rounded into the Point, so i = 10
                            ' gives 1 px, while i = 4 rounds to 0 and collapses the band.
                            Dim point1 As New Point(x_real, y_real)
                            Dim point2 As New Point(x_real + (i / 10), y_real)
                            Dim point3 As New Point(x_real + i, y_real + i - (i / 10))
                            Dim point4 As New Point(x_real + i, y_real + i)
                            Dim point5 As New Point(x_real + i - (i / 10), y_real + i)
                            Dim point6 As New Point(x_real, y_real + (i / 10))
                            Dim Ipoints() As Point = {point1, point2, point3, point4, point5, point6}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 10
                            ' Mirror of case 9: band along the top-right to bottom-left diagonal.
                            Dim point1 As New Point(x_real + i, y_real)
                            Dim point2 As New Point(x_real + i, y_real + (i / 10))
                            Dim point3 As New Point(x_real + (i / 10), y_real + i)
                            Dim point4 As New Point(x_real, y_real + i)
                            Dim point5 As New Point(x_real, y_real + i - (i / 10))
                            Dim point6 As New Point(x_real + i - (i / 10), y_real)
                            Dim Ipoints() As Point = {point1, point2, point3, point4, point5, point6}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 11
                            ' Bottom half of the cell; i / 2 is rounded to even, so i = 7 puts the
                            ' split 4 px down.
                            Dim point1 As New Point(x_real, y_real + (i / 2))
                            Dim point2 As New Point(x_real + i, y_real + (i / 2))
                            Dim point3 As New Point(x_real + i, y_real + i)
                            Dim point4 As New Point(x_real, y_real + i)
                            Dim Ipoints() As Point = {point1, point2, point3, point4}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 12
                            ' Top half of the cell.
                            Dim point1 As New Point(x_real + i, y_real)
                            Dim point2 As New Point(x_real, y_real)
                            Dim point3 As New Point(x_real, y_real + (i / 2))
                            Dim point4 As New Point(x_real + i, y_real + (i / 2))
                            Dim Ipoints() As Point = {point1, point2, point3, point4}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 13
                            ' Right half of the cell.
                            Dim point1 As New Point(x_real + (i / 2), y_real)
                            Dim point2 As New Point(x_real + i, y_real)
                            Dim point3 As New Point(x_real + i, y_real + i)
                            Dim point4 As New Point((x_real + (i / 2)), y_real + i)
                            Dim Ipoints() As Point = {point1, point2, point3, point4}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 14
                            ' Left half of the cell.
                            Dim point1 As New Point(x_real, y_real)
                            Dim point2 As New Point(x_real + (i / 2), y_real)
                            Dim point3 As New Point(x_real + (i / 2), y_real + i)
                            Dim point4 As New Point(x_real, y_real + i)
                            Dim Ipoints() As Point = {point1, point2, point3, point4}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                        Case 19
                            ' Draws both diagonal bands of cases 9 and 10 to form a cross.
                            Dim point1 As New Point(x_real, y_real)
                            Dim point2 As New Point(x_real + (i / 10), y_real)
                            Dim point3 As New Point(x_real + i, y_real + i - (i / 10))
                            Dim point4 As New Point(x_real + i, y_real + i)
                            Dim point5 As New Point(x_real + i - (i / 10), y_real + i)
                            Dim point6 As New Point(x_real, y_real + (i / 10))
                            Dim Ipoints() As Point = {point1, point2, point3, point4, point5, point6}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                            Dim point7 As New Point(x_real + i, y_real)
                            Dim point8 As New Point(x_real + i, y_real + (i / 10))
                            Dim point9 As New Point(x_real + (i / 10), y_real + i)
                            Dim point10 As New Point(x_real, y_real + i)
                            Dim point11 As New Point(x_real, y_real + i - (i / 10))
                            Dim point12 As New Point(x_real + i - (i / 10), y_real)
                            Ipoints = New Point() {point7, point8, point9, point10, point11, point12}
                            graficopasado.FillPolygon(cuadro, Ipoints)
                    End Select
                    ' Only the figure brush is released here; the background brush was disposed
                    ' right after its fill.
                    cuadro.Dispose()
                End If
            Next n_real
        Next m_real

        ' Labels get 5 px text when cells are a single pixel, and 8 px otherwise.
        If i = 1 Then
            tarifa = 5
        Else
            tarifa = 8
        End If
        Dim fuente As New Font("Lucida Sans", tarifa, FontStyle.Regular, GraphicsUnit.Pixel, 1)


        ' Upright layout: the rows are marked down the left side and the columns across the top.
        If porY = False Then
            'Pintar regla vertical
            For n_real = 1 To numero_cuadrosY
                x_real = 413 - miscelaneo

                ' Every 10th row boundary gets a black line across the grid and a label left of
                ' it. 10 * n / 10 equals n, so n = 20 prints "20" at y = margenY + 20 * i - 1.
                If (n_real Mod 10) = 0 Then
                    pen.Width = 1
                    pen.Color = Color.Black
                    graficopasado.DrawLine(pen, 413 - miscelaneo, n_real * i + margenY, 413 + miscelaneo, n_real * i + margenY)
                    graficopasado.DrawString(CStr(10 * n_real / 10), fuente, Brushes.Brown, 413 - miscelaneo - 20, n_real * i + margenY - 1)
                End If
                ' Red marks come after black ones, so a row such as 110 that is a multiple of both
                ' ends up red.
                If n_real Mod 55 = 0 Then
                    pen.Width = 1
                    pen.Color = Color.Red
                    graficopasado.DrawLine(pen, 413 - miscelaneo, n_real * i + margenY, 413 + miscelaneo, n_real * i + margenY)
                End If
            Next n_real
            ' Top border, in whatever colour the loop last set on the pen.
            graficopasado.DrawLine(pen, 413 - miscelaneo, margenY, 413 + miscelaneo, margenY)
            ' After the For loop n_real is Y + 1, so this bottom border sits at margenY + Y * i.
            graficopasado.DrawLine(pen, 413 - miscelaneo, margenY + i * (n_real - 1), 413 + miscelaneo, margenY + i * (n_real - 1))

            'Pintar regla horizontal
            For m_real = 1 To numero_cuadrosX
                ' Right edge of column m.
                x_real = m_real * i + 413 - miscelaneo
                ' Every 10th column gets a full-height black line and a label 10 px above the
                ' grid.
                If m_real Mod 10 = 0 Then
                    pen.Width = 1
                    pen.Color = Color.Black
                    graficopasado.DrawLine(pen, x_real, margenY, x_real, numero_cuadrosY * i + margenY)
                    graficopasado.DrawString(CStr(m_real), fuente, Brushes.Brown, x_real - 5, margenY - 10)
                End If
                ' Columns use red every 40, while rows use red every 55.
                If m_real Mod 40 = 0 Then
                    pen.Width = 1
                    pen.Color = Color.Red
                    graficopasado.DrawLine(pen, x_real, margenY, x_real, numero_cuadrosY * i + margenY)
                End If
            Next m_real
            ' m_real is X + 1 here, so these two lines are the right and left borders.
            x_real = (m_real - 1) * i + 413 - miscelaneo
            graficopasado.DrawLine(pen, x_real, margenY, x_real, numero_cuadrosY * i + margenY)
            graficopasado.DrawLine(pen, 413 - miscelaneo, margenY, 413 - miscelaneo, numero_cuadrosY * i + margenY)
        Else
            ' Rotated layout: screen rows hold source columns, so these marks count columns, with
            ' red every 40 as in the upright layout.
            For n_real = 1 To numero_cuadrosX
                x_real = 413 - miscelaneo
                If n_real Mod 10 = 0 Then
                    pen.Width = 1
                    pen.Color = Color.Black
                    graficopasado.DrawLine(pen, 413 - miscelaneo, n_real * i + margenY, 413 + miscelaneo, n_real * i + margenY)
                    graficopasado.DrawString(CStr(n_real), fuente, Brushes.Brown, 413 - miscelaneo - 20, n_real * i + margenY)
                End If
                If n_real Mod 40 = 0 Then
                    pen.Width = 1
                    pen.Color = Color.Red
                    graficopasado.DrawLine(pen, 413 - miscelaneo, n_real * i + margenY, 413 + miscelaneo, n_real * i + margenY)
                End If
            Next n_real
            graficopasado.DrawLine(pen, 413 - miscelaneo, margenY, 413 + miscelaneo, margenY)
            ' Bottom border at margenY + X * i, because n_real is X + 1 after the loop.
            graficopasado.DrawLine(pen, 413 - miscelaneo, ((n_real - 1) * i) + margenY, 413 + miscelaneo, ((n_real - 1) * i) + margenY)
            ' Screen columns hold source rows in reverse order, so the labels count down from Y.
            For m_real = 1 To numero_cuadrosY
                x_real = m_real * i + 413 - miscelaneo
                ' The label is Y - m. With Y = 100, m = 10 prints "90" on the boundary next to
                ' source row 90. At m = Y the label is "0" on the right edge, and since 0 Mod 55 =
                ' 0 it is redrawn red; that is the only right border drawn in this layout.
                If (numero_cuadrosY - m_real) Mod 10 = 0 Then
                    pen.Width = 1
                    pen.Color = Color.Black
                    graficopasado.DrawLine(pen, x_real, margenY, x_real, numero_cuadrosX * i + margenY)
                    graficopasado.DrawString(CStr(numero_cuadrosY - m_real), fuente, Brushes.Brown, x_real - 5, margenY - 10)
                End If
                ' Red marks follow source row numbers every 55, matching the upright layout.
                If (numero_cuadrosY - m_real) Mod 55 = 0 Then
                    pen.Width = 1
                    pen.Color = Color.Red
                    graficopasado.DrawLine(pen, x_real, margenY, x_real, numero_cuadrosX * i + margenY)
                End If
            Next m_real

            ' Left border of the rotated grid.
            graficopasado.DrawLine(pen, 413 - miscelaneo, margenY, 413 - miscelaneo, (numero_cuadrosX * i) + margenY)

        End If
        ' The pen and font belong to this call and are released here; the Graphics stays with the
        ' caller.
        fuente.Dispose()
        pen.Dispose()

    End Sub

End Class
