

Partial Public Class frmSimulacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expands every cell of PanelPrincipal into 16 consecutive entries of simulacion. Each entry
    ''' takes the cell's figure colour or background colour according to the cell's pattern, then is
    ''' darkened or lightened by its own weight. Cells are visited column by column, with x over
    ''' numero_cuadrosX and y over numero_cuadrosY, both starting at 1. If either count is zero the
    ''' loops do not run and simulacion is left as it was. Each cell's weight set is picked from a
    ''' fixed list using a random factor, so two passes over the same design can give different
    ''' shading.
    ''' </summary>
    Sub iniciarSimulacion_original()

        ' Created once per call with the default time-based seed, and shared by every cell in this
        ' pass.
        Dim aleatorio As New Random

        ' Sixteen weights, por0 to por15; weight porN scales entry N of the cell's block. Every
        ' set below assigns all sixteen, so no weight carries over from the previous cell. All
        ' values lie between 0.01 and 1. Literals such as 0.43 are converted to Decimal on
        ' assignment.
        Dim por0 As Decimal
        ' Each porN is a separate local rather than an array element. So each of the nine weight
        ' sets below names all sixteen by hand, and entry N further down reads porN by name.
        ' Changing the number of entries per cell means editing all nine sets and adding another
        ' copy of the per-entry block.
        Dim por1 As Decimal
        Dim por2 As Decimal
        Dim por3 As Decimal
        Dim por4 As Decimal
        Dim por5 As Decimal
        Dim por6 As Decimal
        Dim por7 As Decimal
        Dim por8 As Decimal
        Dim por9 As Decimal
        Dim por10 As Decimal
        Dim por11 As Decimal
        Dim por12 As Decimal
        Dim por13 As Decimal
        Dim por14 As Decimal
        ' Before the first cell is processed all sixteen hold 0, the Decimal default. Both Select
        ' Case statements on segmento cover every value segmento can take, so the weights are
        ' always assigned before any entry reads them, and that default never reaches the shading
        ' arithmetic.
        Dim por15 As Decimal

        ' Buffer_Pixel row N holds the red, green and blue (columns 0, 1 and 2) of block entry N
        ' before shading; only rows 0 to 15 are read. It is declared outside the loops, so it
        ' keeps whatever the last matched cell wrote until another Case overwrites it. Before the
        ' first match every value is zero.
        Dim Buffer_Pixel(16, 2), PixelR, PixelG, PixelB As Integer
        ' Runs pending window messages once before the loops start. Nothing is processed while the
        ' loops run, so the form does not repaint until the method returns.
        Application.DoEvents()
        ' PanelPrincipal is indexed (x, y) directly from 1, so its bounds must reach
        ' numero_cuadrosX in the first dimension and numero_cuadrosY in the second.
        For x = 1 To numero_cuadrosX
            ' Consecutive y values within a column produce consecutive 16-entry blocks in
            ' simulacion.
            For y = 1 To numero_cuadrosY
                ' pos and pos2 are declared in the loop body, but as VB locals they keep one slot
                ' for the whole call. Both are assigned from x and y before being read on every
                ' pass, so nothing from the previous cell carries into this one.
                Dim pos As Integer
                Dim pos2 As Integer
                ' First row of this cell's 16-entry block. Each column of cells takes
                ' numero_cuadrosY × 16 rows, and each cell takes 16 of them. Example: with
                ' numero_cuadrosY = 10, x = 2 and y = 3, the start is 2 × 16 + 160 × 1 = 192, so
                ' the block uses rows 192 to 207. The largest row written is numero_cuadrosX ×
                ' numero_cuadrosY × 16 − 1.
                pos = ((y - 1) * 16) + ((numero_cuadrosY * 16) * (x - 1))
                ' Base value for choosing the weight set. It is only used to derive segmento and
                ' is overwritten by the product below. Example: with numero_cuadrosX = 5, x = 2
                ' and y = 3, the value is 2 + 5 × 1 = 7. For the cell at (1, 1) it is 0, so that
                ' cell always gets the first weight set of its branch, whatever the random factor.
                pos2 = (y - 1) + (numero_cuadrosX * (x - 1))

                ' Both branches of the If below set segmento from pos2 with Mod before its Select
                ' Case runs. Its range is 0 to 2 on light backgrounds and 0 to 5 otherwise.
                Dim segmento As Integer
                ' A light background (all three channels at 220 or more) gets the three gentler
                ' weight sets, whose largest value is 0.43. A single channel below 220 sends the
                ' cell to the six sets in the Else branch, where weights reach 1.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR >= 220 And PanelPrincipal(x, y).cuadroColor.colorFondoG >= 220 And PanelPrincipal(x, y).cuadroColor.colorFondoB >= 220 Then

                    ' Random.Next(1, 30) returns 1 to 29 because the upper bound is exclusive.
                    ' Since the factor multiplies pos2, the reachable segments depend on pos2.
                    ' When pos2 is a multiple of 3, every product is too, so the cell always gets
                    ' Case 0. Example: pos2 = 7 with factor 5 gives 35, and 35 Mod 3 = 2.
                    pos2 = pos2 * aleatorio.Next(1, 30)
                    ' pos2 is never negative here, so Mod yields 0, 1 or 2 and one of the three
                    ' Cases always assigns the weights.
                    segmento = pos2 Mod 3
                    ' There is no Case Else, and none is reached, because pos2 Mod 3 of a
                    ' non-negative pos2 is 0, 1 or 2. If the divisor were widened without new
                    ' Cases, the porN values left by the previous cell, or zeros for the first
                    ' cell, would shade this block.
                    Select Case segmento
                        ' In this set the four largest weights (0.43, 0.2, 0.15, 0.15) fall on
                        ' entries 0 to 3. Entries 4 to 7 and 12 to 14 carry smaller peaks.
                        Case 0 'figura completa
                            ' This set is picked by the 9 factors that are multiples of 3 (3, 6,
                            ' ... 27) out of the 29 possible, so when pos2 is not a multiple of 3
                            ' it comes up with probability 9/29. Entries 0 to 3 carry 0.93 of the
                            ' set's total weight, so the darkening concentrates at the start of
                            ' the block.
                            por0 = 0.43 : por1 = 0.2 : por2 = 0.15 : por3 = 0.15 : por4 = 0.11 : por5 = 0.01 : por6 = 0.15 : por7 = 0.01 : por8 = 0.03 : por9 = 0.01 : por10 = 0.01 : por11 = 0.01
                            ' Each light set sums to 1.48. Here that is 0.93 on entries 0 to 3,
                            ' 0.28 on 4 to 7, 0.06 on 8 to 11 and 0.21 on 12 to 15. Cases 1 and 2
                            ' reuse these same four groups of four in other positions, which is
                            ' why their totals match.
                            por12 = 0.09 : por13 = 0.05 : por14 = 0.06 : por15 = 0.01
                        ' Entries 4 to 11 match Case 2 exactly. Cases 1 and 2 differ only in that
                        ' the quarters 0 to 3 and 12 to 15 are swapped between them.
                        Case 1
                            ' These are Case 0's weights moved one quarter later. Case 0's entries
                            ' 0 to 3 appear here at 4 to 7, its 4 to 7 at 8 to 11 and its 8 to 11
                            ' at 12 to 15, while its 12 to 15 wrap round to 0 to 3. When pos2 is
                            ' not a multiple of 3, this set and Case 2 each take 10 of the 29
                            ' factors.
                            por0 = 0.09 : por1 = 0.05 : por2 = 0.06 : por3 = 0.01 : por4 = 0.43 : por5 = 0.2 : por6 = 0.15 : por7 = 0.15 : por8 = 0.11 : por9 = 0.01 : por10 = 0.15 : por11 = 0.01
                            ' por12 to por15 (0.03, 0.01, 0.01, 0.01) are Case 0's quiet third
                            ' quarter, so the last four entries barely change in this set. A
                            ' channel of 200 is shaded by 6 at entry 12 and by 2 at entries 13 to
                            ' 15.
                            por12 = 0.03 : por13 = 0.01 : por14 = 0.01 : por15 = 0.01
                        ' Moves the group 0.43, 0.2, 0.15, 0.15 to entries 4 to 7, as in Case 1,
                        ' and puts 0.09, 0.05, 0.06 on entries 12 to 14, as in Case 0.
                        Case 2
                            ' Compared with Case 0, the first three quarters rotate one step and
                            ' the last quarter stays put. Case 0's entries 0 to 3 go to 4 to 7,
                            ' its 4 to 7 go to 8 to 11, and its 8 to 11 go back to 0 to 3.
                            por0 = 0.03 : por1 = 0.01 : por2 = 0.01 : por3 = 0.01 : por4 = 0.43 : por5 = 0.2 : por6 = 0.15 : por7 = 0.15 : por8 = 0.11 : por9 = 0.01 : por10 = 0.15 : por11 = 0.01
                            ' In this set entries 0 to 3 are nearly untouched. A channel of 240 at
                            ' entry 0 loses 0.03 × 240 = 7.2, rounded to 7, and at entries 1 to 3
                            ' it loses 2.4, rounded to 2.
                            por12 = 0.09 : por13 = 0.05 : por14 = 0.06 : por15 = 0.01
                    End Select

                Else
                    ' Next(2, 30) returns 2 to 29, so the factor is never 1 in this branch. If
                    ' pos2 is 0 or a multiple of 6, every product is a multiple of 6 and Case 0 is
                    ' always chosen. If pos2 is 3, an even factor gives 0 and an odd factor gives
                    ' 3, so only Cases 0 and 3 can be reached.
                    pos2 = pos2 * aleatorio.Next(2, 30)
                    ' The result is 0 to 5 and every value has a Case, so the weights are always
                    ' set before the pattern is shaded.
                    segmento = pos2 Mod 6
                    ' Which segments a cell can reach depends on pos2 Mod 6. With a remainder of 1
                    ' or 5, all six Cases are possible; with remainder 1, the factors 2 to 29
                    ' split 4, 4, 5, 5, 5 and 5 over Cases 0 to 5. With a remainder of 2 or 4 the
                    ' product is even, so only Cases 0, 2 and 4 occur.
                    Select Case segmento
                        ' Entries 11 to 13 carry the heaviest weights here (0.6, 1 and 0.4), while
                        ' entries 0 to 3 share 0.2. The shading is therefore even across the first
                        ' four entries and strongest near the end of the block.
                        Case 0 'figura circular
                            por0 = 0.2 : por1 = 0.2 : por2 = 0.2 : por3 = 0.2 : por4 = 0.3 : por5 = 0.1 : por6 = 0.1 : por7 = 0.2 : por8 = 0.2 : por9 = 0.2 : por10 = 0.1 : por11 = 0.6
                            ' Cases 0 and 1 share the last four weights (1, 0.4, 0.2 and 0.2), so
                            ' for the same colours their blocks end identically.
                            por12 = 1 : por13 = 0.4 : por14 = 0.2 : por15 = 0.2
                        ' Entry 12 has weight 1 here, as in Cases 0 and 2, so at that entry a
                        ' channel either drops to 0 or doubles, capped at 255.
                        Case 1
                            ' Entries 0 to 4 all take 0.3 here, against 0.2 to 0.3 in Case 0. por6
                            ' is also 0.3, the largest weight any set gives entry 6. A product
                            ' with remainder 1 needs both pos2 and the factor to share no factor
                            ' with 6, so this set is reachable only when pos2 leaves remainder 1
                            ' or 5.
                            por0 = 0.3 : por1 = 0.3 : por2 = 0.3 : por3 = 0.3 : por4 = 0.3 : por5 = 0.1 : por6 = 0.3 : por7 = 0.2 : por8 = 0.2 : por9 = 0.1 : por10 = 0.1 : por11 = 0.2
                            por12 = 1 : por13 = 0.4 : por14 = 0.2 : por15 = 0.2
                        ' por11 and por12 are both 1 in this set, the only set where two entries
                        ' are shaded by their full value.
                        Case 2
                            ' With por11 and por12 both 1, any background-coloured entry at 11 or
                            ' 12 comes out as (0, 0, 0). For a background of (90, 90, 90) the
                            ' shading is 90, the test gives 0 ≥ 0, and 90 − 90 = 0. Types 4, 8, 9
                            ' and 12 have background at both entries, so in this set they get two
                            ' consecutive black entries.
                            por0 = 0.2 : por1 = 0.1 : por2 = 0.2 : por3 = 0.4 : por4 = 0.2 : por5 = 0.1 : por6 = 0.1 : por7 = 0.2 : por8 = 0.2 : por9 = 0.1 : por10 = 0.1 : por11 = 1
                            por12 = 1 : por13 = 0.1 : por14 = 0.3 : por15 = 0.2
                        ' Together with Case 4, this is the only weight set in the dark branch
                        ' whose weights all stay at or below 0.4. Its peaks are 0.4 at entries 7
                        ' and 15 and 0.3 at entries 11 and 13. Case 5 also avoids a weight of 1,
                        ' but it reaches 0.7.
                        Case 3
                            ' When pos2 leaves remainder 3 on division by 6, an odd factor lands
                            ' here. The 14 odd factors from 3 to 29 give remainder 3, and the 14
                            ' even factors from 2 to 28 give 0.
                            por0 = 0.2 : por1 = 0.2 : por2 = 0.1 : por3 = 0.2 : por4 = 0.1 : por5 = 0.1 : por6 = 0.1 : por7 = 0.4 : por8 = 0.1 : por9 = 0.1 : por10 = 0.1 : por11 = 0.3
                            por12 = 0.2 : por13 = 0.3 : por14 = 0.2 : por15 = 0.4
                        ' Same sixteen weights as Case 3. Editing one without the other makes the
                        ' two segments shade differently.
                        Case 4
                            ' Case 4 is reachable when pos2 leaves remainder 2 or 4, and Case 3 is
                            ' not, so cells limited to the even segments can still get this weight
                            ' set. With remainder 2 it takes 10 of the 28 factors (those leaving 2
                            ' on division by 3), and Cases 0 and 2 take 9 each.
                            por0 = 0.2 : por1 = 0.2 : por2 = 0.1 : por3 = 0.2 : por4 = 0.1 : por5 = 0.1 : por6 = 0.1 : por7 = 0.4 : por8 = 0.1 : por9 = 0.1 : por10 = 0.1 : por11 = 0.3
                            por12 = 0.2 : por13 = 0.3 : por14 = 0.2 : por15 = 0.4
                        ' Same as Case 0 except entries 11 and 12, which are 0.7 and 0.6 here
                        ' instead of 0.6 and 1.
                        Case 5
                            ' Remainder 5 needs a product with no factor 2 or 3, so this set, like
                            ' Case 1, is reachable only when pos2 leaves remainder 1 or 5. Where
                            ' entries 11 and 12 are both figure, as in types 3 and 11, take a
                            ' figure of 100 on a background of 60 in every channel. Entry 11 is
                            ' shaded by 70, fails the test and lightens to 170. Entry 12 is shaded
                            ' by 60, passes at 60 − 60 = 0 and darkens to 40.
                            por0 = 0.2 : por1 = 0.2 : por2 = 0.2 : por3 = 0.2 : por4 = 0.3 : por5 = 0.1 : por6 = 0.1 : por7 = 0.2 : por8 = 0.2 : por9 = 0.2 : por10 = 0.1 : por11 = 0.7
                            por12 = 0.6 : por13 = 0.4 : por14 = 0.2 : por15 = 0.2
                    End Select

                End If

                ' Fills each of the 16 Buffer_Pixel rows with either colorFigura or colorFondo,
                ' according to tipo_figura. Every matched Case writes all 16 rows. Only 1 to 15
                ' and 19 are handled. Any other value, including 0 and 16 to 18, leaves the rows
                ' as the previous matched cell set them. If no cell has matched yet, the rows are
                ' all zero, and with non-negative background channels the shading below stores
                ' those entries as 0 in every channel.
                Select Case PanelPrincipal(x, y).tipo_figura
                    ' Figure colour at entries 0, 4, 5, 8, 9, 10 and 12 to 15; background at 1, 2,
                    ' 3, 6, 7 and 11.
                    Case 1
                        ' Write entry N as row N \ 4 and column N Mod 4. The figure entries here
                        ' are those with column ≤ row, ten of the sixteen, and the background
                        ' fills the six with column > row. Case 5 mirrors this with column ≥ row,
                        ' so the two share the figure entries 0, 5, 10 and 15.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        ' Under light Case 0, the background entries 1 to 3 take weights 0.2, 0.15
                        ' and 0.15. On a background of 240 those channels become 192, 204 and 204.
                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB
                    ' Figure colour only at entries 0, 4, 8 and 12; the other twelve entries take
                    ' the background.
                    Case 2
                        ' These are the entries with column 0 (N Mod 4 = 0); Case 6 uses column 3
                        ' instead. Under light Case 0 the four figure entries are shaded by 0.43,
                        ' 0.11, 0.03 and 0.09. Under light Case 1 they are shaded by 0.09, 0.43,
                        ' 0.11 and 0.03, so the factor decides which figure entry comes out
                        ' darkest.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        ' Under light Cases 1 and 2 this figure entry takes the set's 0.43 peak. A
                        ' figure channel of 200 then loses 86 and becomes 114.
                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB
                    ' Figure colour at entries 3, 6, 7 and 9 to 15; background at 0, 1, 2, 4, 5
                    ' and 8.
                    Case 3
                        ' The figure entries are those with row + column ≥ 3, ten in all. Case 7
                        ' takes row + column ≤ 3, so the two overlap on entries 3, 6, 9 and 12,
                        ' the same four that Case 10 uses.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        ' Under light Case 0, the six background entries 0, 1, 2, 4, 5 and 8 carry
                        ' 0.93 of the 1.48 total weight (0.43 + 0.2 + 0.15 + 0.11 + 0.01 + 0.03).
                        ' Nearly all of that set's darkening therefore lands on the background.
                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB
                    ' Figure colour at entries 0 to 3 and background at 4 to 15. Case 15 puts the
                    ' figure at the other end, at 12 to 15.
                    Case 4
                        ' The figure entries are row 0 (N \ 4 = 0). Under light Case 0 they take
                        ' the four heaviest weights, 0.43, 0.2, 0.15 and 0.15. Under light Case 2
                        ' they take 0.03, 0.01, 0.01 and 0.01, so the same cell can come out
                        ' strongly or barely darkened depending on the factor.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        ' Entries 4 to 15 all read the background. On a light background they
                        ' darken by their weights, for example by 0.43 at entry 4 under light
                        ' Cases 1 and 2.
                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB
                    ' Figure colour at entries 0 to 3, 5, 6, 7, 10, 11 and 15; background at 4, 8,
                    ' 9, 12, 13 and 14.
                    Case 5
                        ' The figure entries are those with column ≥ row, ten in all. The six
                        ' background entries 4, 8, 9, 12, 13 and 14 are exactly Case 1's figure
                        ' entries that lie off the diagonal.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        ' Entry 4 is the first background entry here. Under light Cases 1 and 2 it
                        ' carries the 0.43 peak, so in those sets the strongest darkening falls on
                        ' the background rather than on the figure.
                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB
                    ' Figure colour only at entries 3, 7, 11 and 15.
                    Case 6
                        ' The figure entries are column 3 (N Mod 4 = 3). In every dark set entries
                        ' 7 and 15 have the same weight, 0.4 under Cases 3 and 4 and 0.2
                        ' otherwise, so these two figure entries always shade alike on dark
                        ' backgrounds.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB
                    ' Figure colour at entries 0 to 6, 8, 9 and 12; background at 7, 10, 11, 13,
                    ' 14 and 15.
                    Case 7
                        ' The figure entries are those with row + column ≤ 3, ten in all. The
                        ' background entries 7, 10, 11, 13, 14 and 15 are Case 3's figure entries
                        ' without the shared anti-diagonal 3, 6, 9 and 12.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        ' Under dark Cases 3 and 4, the 0.4 peaks at entries 7 and 15 both fall on
                        ' background entries in this pattern.
                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB
                    ' Every entry takes the background, so colorFigura is never read for this
                    ' type. The shading then depends only on colorFondo and the weights, and every
                    ' entry is darkened.
                    Case 8

                        ' Each entry is the background darkened by its own porN. On a background
                        ' of (240, 240, 240) under light Case 0, entry 0 becomes 240 − 103 = 137
                        ' (0.43 × 240 = 103.2), and entry 5 becomes 240 − 2 = 238.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        ' Under dark Cases 0, 1 and 2 por12 is 1, so this background entry always
                        ' becomes (0, 0, 0). Under dark Case 2 entry 11 does the same.
                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                    ' Figure colour only at entries 0, 5, 10 and 15.
                    Case 9
                        ' The figure entries are the diagonal, where row equals column. Under dark
                        ' Cases 3 and 4 entry 15 is weighted 0.4 and entry 0 only 0.2, so the two
                        ' ends of the diagonal are shaded differently.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        ' Entries 5 and 10 weigh 0.1 in every dark set, so on dark backgrounds the
                        ' two middle diagonal entries always get the same shading. A figure of
                        ' (200, 200, 200) on a background of (50, 50, 50) becomes 180 in each
                        ' channel at both entries.
                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Figure colour only at entries 3, 6, 9 and 12.
                    Case 10
                        ' The figure entries are the anti-diagonal, where row + column = 3. Entry
                        ' 12 is one of them, so under dark Cases 0 to 2 its weight of 1 turns that
                        ' figure entry black or doubles it. Which one depends on whether every
                        ' background channel reaches the figure channel.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        ' Entry 6 weighs 0.15 in all three light sets. On a light background this
                        ' figure entry always darkens to 85% of the figure colour, rounded,
                        ' whatever the factor.
                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB
                    ' Background at entries 0 to 7 and figure colour at 8 to 15, the exact
                    ' complement of Case 12.
                    Case 11
                        ' Rows 0 and 1 (N \ 4 ≤ 1) take the background, and rows 2 and 3 take the
                        ' figure. Under light Case 0 the figure half carries only 0.27 of the 1.48
                        ' weight (0.06 + 0.21), so the figure is barely shaded while the
                        ' background half takes 1.21.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB


                        ' Entry 8 is the first figure entry. Under light Case 1 the figure half
                        ' gets 0.28 on entries 8 to 11 plus 0.06 on 12 to 15. Under light Case 2
                        ' it gets 0.28 plus 0.21.
                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB


                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB
                    ' Figure colour at entries 0 to 7 and background at 8 to 15, the exact
                    ' complement of Case 11.
                    Case 12
                        ' Rows 0 and 1 take the figure. Under light Case 0 that half carries 1.21
                        ' of the 1.48 total weight, the reverse of Case 11, so nearly all the
                        ' darkening lands on the figure.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB


                        ' The background entries 8 to 15 include 11 and 12. Under dark Case 2 both
                        ' come out black, and under dark Cases 0 and 1 entry 12 does.
                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                    ' Figure colour at entries 2, 3, 6, 7, 10, 11, 14 and 15, the exact complement
                    ' of Case 14.
                    Case 13
                        ' The figure entries are columns 2 and 3 (N Mod 4 ≥ 2), and Case 14 holds
                        ' columns 0 and 1. Under light Case 0 the eight figure entries weigh 0.15,
                        ' 0.15, 0.15, 0.01, 0.01, 0.01, 0.06 and 0.01, a total of 0.55. The
                        ' background entries carry the other 0.93.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB


                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB


                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB
                    ' Figure colour at entries 0, 1, 4, 5, 8, 9, 12 and 13, the exact complement
                    ' of Case 13.
                    Case 14
                        ' The figure entries are columns 0 and 1. Under light Case 0 they take
                        ' 0.93 of the weight, including entry 0's 0.43. Switching a cell between
                        ' types 13 and 14 therefore moves most of the darkening between the figure
                        ' and the background.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB


                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB


                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB
                    ' Background at entries 0 to 11 and figure colour at 12 to 15.
                    Case 15
                        ' The figure entries are row 3 (N \ 4 = 3). In the light sets these
                        ' entries weigh at most 0.09. Under dark Cases 0 to 2 they include entry
                        ' 12 at weight 1.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB
                    ' Figure colour at entries 0, 3, 5, 6, 9, 10, 12 and 15; background at 1, 2,
                    ' 4, 7, 8, 11, 13 and 14. Types 16 to 18 have no Case before this one.
                    Case 19
                        ' The figure entries are both diagonals, where row = column or row +
                        ' column = 3. That is the union of Case 9's and Case 10's figure entries.
                        ' The two diagonals share no entry, so there are eight figure entries.
                        Buffer_Pixel(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB


                        Buffer_Pixel(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB


                        Buffer_Pixel(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB


                        Buffer_Pixel(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        Buffer_Pixel(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        Buffer_Pixel(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        Buffer_Pixel(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        Buffer_Pixel(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        Buffer_Pixel(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        Buffer_Pixel(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB
                End Select

                'relleno la matriz invisible 16 por 16

                PixelR = por0 * Buffer_Pixel(0, 0)
                ' PixelR, PixelG and PixelB are Integer, so each Decimal product is rounded on
                ' assignment, with halves going to the even neighbour. For example, 0.43 × 200 =
                ' 86, 0.15 × 90 = 13.5 becomes 14, and 0.15 × 70 = 10.5 becomes 10.
                PixelG = por0 * Buffer_Pixel(0, 1)
                ' All three channels share one weight. Darkening therefore leaves each channel at
                ' about (1 − weight) of its value and lightening at about (1 + weight), so the
                ' ratio between channels holds apart from rounding and the 255 cap.
                PixelB = por0 * Buffer_Pixel(0, 2)
                ' This test decides per entry whether to darken or lighten. It compares the cell's
                ' background colour, not the entry's own colour, against the shading amount. All
                ' three channels must pass, or the entry is lightened in all three. No weight
                ' exceeds 1, so the shading of a background-coloured entry never exceeds the
                ' background itself, and such entries (with non-negative channels) are always
                ' darkened. Figure-coloured entries darken only when every background channel is
                ' at least weight × the figure channel.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    ' Subtracting a fraction of the entry's own value keeps each channel between 0
                    ' and its original value, so no lower clamp is needed. Example: background
                    ' (230, 230, 230), figure (200, 50, 50) and por0 = 0.43 give shading (86, 22,
                    ' 22), since 21.5 rounds to 22. The test passes and the entry becomes (114,
                    ' 28, 28).
                    simulacion(pos + 0, 0) = Buffer_Pixel(0, 0) - PixelR
                    simulacion(pos + 0, 1) = Buffer_Pixel(0, 1) - PixelG
                    simulacion(pos + 0, 2) = Buffer_Pixel(0, 2) - PixelB
                Else
                    ' Lightening adds the same shading and caps each channel at 255. Example:
                    ' background (40, 40, 40), figure (200, 200, 200) and weight 1 give shading
                    ' 200. Since 40 − 200 is negative, the entry becomes 200 + 200 = 400, capped
                    ' to 255.
                    If Buffer_Pixel(0, 0) + PixelR <= 255 Then simulacion(pos + 0, 0) = Buffer_Pixel(0, 0) + PixelR Else simulacion(pos + 0, 0) = 255
                    ' Red uses <= 255 while green and blue use < 255. A sum of exactly 255 stores
                    ' 255 either way, so the three channels give the same result.
                    If Buffer_Pixel(0, 1) + PixelG < 255 Then simulacion(pos + 0, 1) = Buffer_Pixel(0, 1) + PixelG Else simulacion(pos + 0, 1) = 255
                    If Buffer_Pixel(0, 2) + PixelB < 255 Then simulacion(pos + 0, 2) = Buffer_Pixel(0, 2) + PixelB Else simulacion(pos + 0, 2) = 255
                End If


                ' Entry 1 repeats the steps of entry 0 with por1, reading Buffer_Pixel row 1 and
                ' writing row pos + 1. Every later entry N follows the same pattern with porN, row
                ' N and pos + N.
                PixelR = por1 * Buffer_Pixel(1, 0)
                ' por1 is 0.2, 0.05 or 0.01 in light Cases 0, 1 and 2. In the dark sets it ranges
                ' from 0.1 to 0.3, with 0.1 only in dark Case 2.
                PixelG = por1 * Buffer_Pixel(1, 1)
                PixelB = por1 * Buffer_Pixel(1, 2)
                ' For channels of 0 to 255 this test always passes in the light branch. The
                ' largest light weight is 0.43, and 0.43 × 255 = 109.65 rounds to 110, below the
                ' 220 that every background channel has there. So only cells that took the Else
                ' branch of the background test ever lighten.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 1, 0) = Buffer_Pixel(1, 0) - PixelR
                    simulacion(pos + 1, 1) = Buffer_Pixel(1, 1) - PixelG
                    simulacion(pos + 1, 2) = Buffer_Pixel(1, 2) - PixelB
                Else
                    ' Example for this entry under dark Case 1 (weight 0.3): a figure of (250,
                    ' 250, 250) on a background of (50, 50, 50) gives shading 75. The test fails
                    ' at 50 − 75, and 250 + 75 = 325 is capped to 255 in all three channels.
                    If Buffer_Pixel(1, 0) + PixelR <= 255 Then simulacion(pos + 1, 0) = Buffer_Pixel(1, 0) + PixelR Else simulacion(pos + 1, 0) = 255
                    If Buffer_Pixel(1, 1) + PixelG < 255 Then simulacion(pos + 1, 1) = Buffer_Pixel(1, 1) + PixelG Else simulacion(pos + 1, 1) = 255
                    If Buffer_Pixel(1, 2) + PixelB < 255 Then simulacion(pos + 1, 2) = Buffer_Pixel(1, 2) + PixelB Else simulacion(pos + 1, 2) = 255
                End If

                ' por2 is 0.15 in light Case 0 and 0.4 in dark Case 3 of the other branch...
                PixelR = por2 * Buffer_Pixel(2, 0)
                ' In the dark sets por2 is 0.2, 0.3, 0.2, 0.1, 0.1 and 0.2 for Cases 0 to 5. On
                ' light backgrounds it is 0.15, 0.06 and 0.01.
                PixelG = por2 * Buffer_Pixel(2, 1)
                PixelB = por2 * Buffer_Pixel(2, 2)
                ' The comparison is ≥ 0, so equality counts as darkening. Under dark Case 1 (0.3),
                ' a figure of (200, 100, 50) on a background of (60, 60, 60) gives shading (60,
                ' 30, 15). Red gives exactly 0, the test passes, and the entry becomes (140, 70,
                ' 35).
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 2, 0) = Buffer_Pixel(2, 0) - PixelR
                    simulacion(pos + 2, 1) = Buffer_Pixel(2, 1) - PixelG
                    simulacion(pos + 2, 2) = Buffer_Pixel(2, 2) - PixelB
                Else
                    If Buffer_Pixel(2, 0) + PixelR <= 255 Then simulacion(pos + 2, 0) = Buffer_Pixel(2, 0) + PixelR Else simulacion(pos + 2, 0) = 255
                    If Buffer_Pixel(2, 1) + PixelG < 255 Then simulacion(pos + 2, 1) = Buffer_Pixel(2, 1) + PixelG Else simulacion(pos + 2, 1) = 255
                    If Buffer_Pixel(2, 2) + PixelB < 255 Then simulacion(pos + 2, 2) = Buffer_Pixel(2, 2) + PixelB Else simulacion(pos + 2, 2) = 255
                End If

                ' por3 reaches 0.4 in dark Case 2, the largest weight that set gives to the first
                ' four entries.
                PixelR = por3 * Buffer_Pixel(3, 0)
                ' Example with that 0.4: a figure channel of 180 on a background of 70 in every
                ' channel gives shading 72. The background cannot cover it (70 − 72 < 0), so the
                ' entry lightens to 252, just under the cap.
                PixelG = por3 * Buffer_Pixel(3, 1)
                PixelB = por3 * Buffer_Pixel(3, 2)
                ' Elsewhere por3 is 0.15, 0.01 and 0.01 in the light sets and 0.2 or 0.3 in the
                ' other dark sets.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 3, 0) = Buffer_Pixel(3, 0) - PixelR
                    simulacion(pos + 3, 1) = Buffer_Pixel(3, 1) - PixelG
                    simulacion(pos + 3, 2) = Buffer_Pixel(3, 2) - PixelB
                Else
                    If Buffer_Pixel(3, 0) + PixelR <= 255 Then simulacion(pos + 3, 0) = Buffer_Pixel(3, 0) + PixelR Else simulacion(pos + 3, 0) = 255
                    If Buffer_Pixel(3, 1) + PixelG < 255 Then simulacion(pos + 3, 1) = Buffer_Pixel(3, 1) + PixelG Else simulacion(pos + 3, 1) = 255
                    If Buffer_Pixel(3, 2) + PixelB < 255 Then simulacion(pos + 3, 2) = Buffer_Pixel(3, 2) + PixelB Else simulacion(pos + 3, 2) = 255
                End If

                ' por4 is 0.43 in light Cases 1 and 2, the strongest shading those sets apply
                ' anywhere.
                PixelR = por4 * Buffer_Pixel(4, 0)
                ' Rounding happens before the test, so it can decide the branch. With weight 0.3
                ' (dark Cases 0, 1 and 5), a figure channel of 255 gives 76.5, rounded to 76. A
                ' background channel of 76 then passes at 76 − 76 = 0, and the entry darkens to
                ' 179, although the unrounded 76.5 would have failed.
                PixelG = por4 * Buffer_Pixel(4, 1)
                PixelB = por4 * Buffer_Pixel(4, 2)
                ' In the dark sets por4 is 0.3, 0.3, 0.2, 0.1, 0.1 and 0.3 for Cases 0 to 5. Under
                ' light Case 0 it drops to 0.11, because that set puts its 0.43 peak at entry 0.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 4, 0) = Buffer_Pixel(4, 0) - PixelR
                    simulacion(pos + 4, 1) = Buffer_Pixel(4, 1) - PixelG
                    simulacion(pos + 4, 2) = Buffer_Pixel(4, 2) - PixelB
                Else
                    If Buffer_Pixel(4, 0) + PixelR <= 255 Then simulacion(pos + 4, 0) = Buffer_Pixel(4, 0) + PixelR Else simulacion(pos + 4, 0) = 255
                    If Buffer_Pixel(4, 1) + PixelG < 255 Then simulacion(pos + 4, 1) = Buffer_Pixel(4, 1) + PixelG Else simulacion(pos + 4, 1) = 255
                    If Buffer_Pixel(4, 2) + PixelB < 255 Then simulacion(pos + 4, 2) = Buffer_Pixel(4, 2) + PixelB Else simulacion(pos + 4, 2) = 255
                End If

                ' por5 is 0.2 in light Cases 1 and 2 and at most 0.1 in the dark sets, so this
                ' entry changes little on darker backgrounds.
                PixelR = por5 * Buffer_Pixel(5, 0)
                ' Every dark set uses 0.1 here, so the random factor has no effect on entry 5 on
                ' dark backgrounds. A background-coloured channel of 150 always becomes 135.
                PixelG = por5 * Buffer_Pixel(5, 1)
                PixelB = por5 * Buffer_Pixel(5, 2)
                ' Under light Case 0 por5 is 0.01, so a channel of 230 loses only 2.3, rounded to
                ' 2. Under light Cases 1 and 2 the same channel loses 46.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 5, 0) = Buffer_Pixel(5, 0) - PixelR
                    simulacion(pos + 5, 1) = Buffer_Pixel(5, 1) - PixelG
                    simulacion(pos + 5, 2) = Buffer_Pixel(5, 2) - PixelB
                Else
                    If Buffer_Pixel(5, 0) + PixelR <= 255 Then simulacion(pos + 5, 0) = Buffer_Pixel(5, 0) + PixelR Else simulacion(pos + 5, 0) = 255
                    If Buffer_Pixel(5, 1) + PixelG < 255 Then simulacion(pos + 5, 1) = Buffer_Pixel(5, 1) + PixelG Else simulacion(pos + 5, 1) = 255
                    If Buffer_Pixel(5, 2) + PixelB < 255 Then simulacion(pos + 5, 2) = Buffer_Pixel(5, 2) + PixelB Else simulacion(pos + 5, 2) = 255
                End If

                ' por6 is 0.15 in all three light sets. In the dark sets it ranges from 0.1 to
                ' 0.3.
                PixelR = por6 * Buffer_Pixel(6, 0)
                ' With 0.15 in every light set, entry 6 on a light background comes out the same
                ' whichever set the factor picks. A channel of 240 loses 36, giving 204.
                PixelG = por6 * Buffer_Pixel(6, 1)
                PixelB = por6 * Buffer_Pixel(6, 2)
                ' In the dark sets por6 is 0.3 only under Case 1; the other five use 0.1.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 6, 0) = Buffer_Pixel(6, 0) - PixelR
                    simulacion(pos + 6, 1) = Buffer_Pixel(6, 1) - PixelG
                    simulacion(pos + 6, 2) = Buffer_Pixel(6, 2) - PixelB
                Else
                    If Buffer_Pixel(6, 0) + PixelR <= 255 Then simulacion(pos + 6, 0) = Buffer_Pixel(6, 0) + PixelR Else simulacion(pos + 6, 0) = 255
                    If Buffer_Pixel(6, 1) + PixelG < 255 Then simulacion(pos + 6, 1) = Buffer_Pixel(6, 1) + PixelG Else simulacion(pos + 6, 1) = 255
                    If Buffer_Pixel(6, 2) + PixelB < 255 Then simulacion(pos + 6, 2) = Buffer_Pixel(6, 2) + PixelB Else simulacion(pos + 6, 2) = 255
                End If

                ' por7 reaches 0.4 in dark Cases 3 and 4 and is otherwise 0.2 or less.
                PixelR = por7 * Buffer_Pixel(7, 0)
                ' Because one failing channel lightens all three, a strongly coloured figure can
                ' brighten in its weak channels. With 0.4, a figure of (250, 40, 40) on a
                ' background of (90, 90, 90) gives shading (100, 16, 16). Red fails, so the entry
                ' becomes (255, 56, 56), with red capped from 350.
                PixelG = por7 * Buffer_Pixel(7, 1)
                PixelB = por7 * Buffer_Pixel(7, 2)
                ' por7 is 0.01 under light Case 0 and 0.15 under light Cases 1 and 2.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 7, 0) = Buffer_Pixel(7, 0) - PixelR
                    simulacion(pos + 7, 1) = Buffer_Pixel(7, 1) - PixelG
                    simulacion(pos + 7, 2) = Buffer_Pixel(7, 2) - PixelB
                Else
                    If Buffer_Pixel(7, 0) + PixelR <= 255 Then simulacion(pos + 7, 0) = Buffer_Pixel(7, 0) + PixelR Else simulacion(pos + 7, 0) = 255
                    If Buffer_Pixel(7, 1) + PixelG < 255 Then simulacion(pos + 7, 1) = Buffer_Pixel(7, 1) + PixelG Else simulacion(pos + 7, 1) = 255
                    If Buffer_Pixel(7, 2) + PixelB < 255 Then simulacion(pos + 7, 2) = Buffer_Pixel(7, 2) + PixelB Else simulacion(pos + 7, 2) = 255
                End If

                ' por8 is 0.11 in light Cases 1 and 2 and 0.03 in Case 0; in the dark sets it is
                ' 0.1 or 0.2.
                PixelR = por8 * Buffer_Pixel(8, 0)
                ' Example of a background-coloured entry at weight 0.2 (dark Cases 0, 1, 2 and 5):
                ' a background of (150, 80, 200) gives shading (30, 16, 40). Each value is at most
                ' its background channel, so the test passes and the entry becomes (120, 64, 160).
                PixelG = por8 * Buffer_Pixel(8, 1)
                PixelB = por8 * Buffer_Pixel(8, 2)
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 8, 0) = Buffer_Pixel(8, 0) - PixelR
                    simulacion(pos + 8, 1) = Buffer_Pixel(8, 1) - PixelG
                    simulacion(pos + 8, 2) = Buffer_Pixel(8, 2) - PixelB
                Else
                    If Buffer_Pixel(8, 0) + PixelR <= 255 Then simulacion(pos + 8, 0) = Buffer_Pixel(8, 0) + PixelR Else simulacion(pos + 8, 0) = 255
                    If Buffer_Pixel(8, 1) + PixelG < 255 Then simulacion(pos + 8, 1) = Buffer_Pixel(8, 1) + PixelG Else simulacion(pos + 8, 1) = 255
                    If Buffer_Pixel(8, 2) + PixelB < 255 Then simulacion(pos + 8, 2) = Buffer_Pixel(8, 2) + PixelB Else simulacion(pos + 8, 2) = 255
                End If

                ' por9 is 0.01 in every light set, so on light backgrounds this entry stays within
                ' about 1% of its colour. Example: a channel of 240 gives shading 2.4, rounded to
                ' 2.
                PixelR = por9 * Buffer_Pixel(9, 0)
                ' In the dark sets por9 is 0.2 under Cases 0 and 5 and 0.1 under the other four.
                PixelG = por9 * Buffer_Pixel(9, 1)
                PixelB = por9 * Buffer_Pixel(9, 2)
                ' As with entry 6, the weight here is identical in all three light sets, so on
                ' light backgrounds entry 9 does not depend on the random factor.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 9, 0) = Buffer_Pixel(9, 0) - PixelR
                    simulacion(pos + 9, 1) = Buffer_Pixel(9, 1) - PixelG
                    simulacion(pos + 9, 2) = Buffer_Pixel(9, 2) - PixelB
                Else
                    If Buffer_Pixel(9, 0) + PixelR <= 255 Then simulacion(pos + 9, 0) = Buffer_Pixel(9, 0) + PixelR Else simulacion(pos + 9, 0) = 255
                    If Buffer_Pixel(9, 1) + PixelG < 255 Then simulacion(pos + 9, 1) = Buffer_Pixel(9, 1) + PixelG Else simulacion(pos + 9, 1) = 255
                    If Buffer_Pixel(9, 2) + PixelB < 255 Then simulacion(pos + 9, 2) = Buffer_Pixel(9, 2) + PixelB Else simulacion(pos + 9, 2) = 255
                End If

                ' por10 is 0.15 in light Cases 1 and 2, and only 0.1 in every dark set.
                PixelR = por10 * Buffer_Pixel(10, 0)
                ' With 0.1 in all six dark sets and 0.01, 0.15 and 0.15 in the light ones, entry
                ' 10 varies with the factor only on light backgrounds. Under light Case 1 a
                ' channel of 230 loses 34.5, which rounds to the even 34, giving 196.
                PixelG = por10 * Buffer_Pixel(10, 1)
                PixelB = por10 * Buffer_Pixel(10, 2)
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 10, 0) = Buffer_Pixel(10, 0) - PixelR
                    simulacion(pos + 10, 1) = Buffer_Pixel(10, 1) - PixelG
                    simulacion(pos + 10, 2) = Buffer_Pixel(10, 2) - PixelB
                Else
                    If Buffer_Pixel(10, 0) + PixelR <= 255 Then simulacion(pos + 10, 0) = Buffer_Pixel(10, 0) + PixelR Else simulacion(pos + 10, 0) = 255
                    If Buffer_Pixel(10, 1) + PixelG < 255 Then simulacion(pos + 10, 1) = Buffer_Pixel(10, 1) + PixelG Else simulacion(pos + 10, 1) = 255
                    If Buffer_Pixel(10, 2) + PixelB < 255 Then simulacion(pos + 10, 2) = Buffer_Pixel(10, 2) + PixelB Else simulacion(pos + 10, 2) = 255
                End If

                ' por11 is 1 in dark Case 2, 0.7 in Case 5 and 0.6 in Case 0. With weight 1 the
                ' test reduces to background ≥ figure colour in every channel. If that holds, a
                ' figure entry goes to 0; otherwise it doubles, capped at 255.
                PixelR = por11 * Buffer_Pixel(11, 0)
                ' por11 is 0.01 in every light set, so this entry swings most between branches:
                ' 0.01 on light backgrounds and up to 1 on dark ones. In dark Cases 1, 3 and 4 it
                ' is 0.2, 0.3 and 0.3.
                PixelG = por11 * Buffer_Pixel(11, 1)
                PixelB = por11 * Buffer_Pixel(11, 2)
                ' Example at weight 1 (dark Case 2): a figure of (80, 60, 40) on a background of
                ' (100, 100, 100) passes in every channel, so the entry becomes (0, 0, 0).
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 11, 0) = Buffer_Pixel(11, 0) - PixelR
                    simulacion(pos + 11, 1) = Buffer_Pixel(11, 1) - PixelG
                    simulacion(pos + 11, 2) = Buffer_Pixel(11, 2) - PixelB
                Else
                    If Buffer_Pixel(11, 0) + PixelR <= 255 Then simulacion(pos + 11, 0) = Buffer_Pixel(11, 0) + PixelR Else simulacion(pos + 11, 0) = 255
                    If Buffer_Pixel(11, 1) + PixelG < 255 Then simulacion(pos + 11, 1) = Buffer_Pixel(11, 1) + PixelG Else simulacion(pos + 11, 1) = 255
                    If Buffer_Pixel(11, 2) + PixelB < 255 Then simulacion(pos + 11, 2) = Buffer_Pixel(11, 2) + PixelB Else simulacion(pos + 11, 2) = 255
                End If

                ' por12 is 1 in dark Cases 0, 1 and 2. There, a background-coloured entry always
                ' becomes 0 in all three channels, and a figure entry becomes 0 or doubles as the
                ' test decides. Example: a figure of (120, 60, 30) on background (100, 100, 100)
                ' fails the red test and becomes (240, 120, 60).
                PixelR = por12 * Buffer_Pixel(12, 0)
                ' In the light sets por12 is 0.09, 0.03 and 0.09. Under dark Cases 3, 4 and 5 it
                ' is 0.2, 0.2 and 0.6.
                PixelG = por12 * Buffer_Pixel(12, 1)
                PixelB = por12 * Buffer_Pixel(12, 2)
                ' A zero channel stays 0 when lightened. A figure of (200, 0, 0) on a background
                ' of (100, 100, 100) fails on red and becomes (255, 0, 0), with red capped from
                ' 400.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 12, 0) = Buffer_Pixel(12, 0) - PixelR
                    simulacion(pos + 12, 1) = Buffer_Pixel(12, 1) - PixelG
                    simulacion(pos + 12, 2) = Buffer_Pixel(12, 2) - PixelB
                Else
                    If Buffer_Pixel(12, 0) + PixelR <= 255 Then simulacion(pos + 12, 0) = Buffer_Pixel(12, 0) + PixelR Else simulacion(pos + 12, 0) = 255
                    If Buffer_Pixel(12, 1) + PixelG < 255 Then simulacion(pos + 12, 1) = Buffer_Pixel(12, 1) + PixelG Else simulacion(pos + 12, 1) = 255
                    If Buffer_Pixel(12, 2) + PixelB < 255 Then simulacion(pos + 12, 2) = Buffer_Pixel(12, 2) + PixelB Else simulacion(pos + 12, 2) = 255
                End If

                ' por13 is 0.4 in dark Cases 0, 1 and 5 and 0.1 in Case 2. In the light sets it is
                ' 0.05 or 0.01.
                PixelR = por13 * Buffer_Pixel(13, 0)
                ' Example at 0.4: a figure of (120, 200, 90) on a background of (60, 90, 100)
                ' gives shading (48, 80, 36). Every channel is covered, with 12, 10 and 64 to
                ' spare, so the entry darkens to (72, 120, 54).
                PixelG = por13 * Buffer_Pixel(13, 1)
                PixelB = por13 * Buffer_Pixel(13, 2)
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 13, 0) = Buffer_Pixel(13, 0) - PixelR
                    simulacion(pos + 13, 1) = Buffer_Pixel(13, 1) - PixelG
                    simulacion(pos + 13, 2) = Buffer_Pixel(13, 2) - PixelB
                Else
                    If Buffer_Pixel(13, 0) + PixelR <= 255 Then simulacion(pos + 13, 0) = Buffer_Pixel(13, 0) + PixelR Else simulacion(pos + 13, 0) = 255
                    If Buffer_Pixel(13, 1) + PixelG < 255 Then simulacion(pos + 13, 1) = Buffer_Pixel(13, 1) + PixelG Else simulacion(pos + 13, 1) = 255
                    If Buffer_Pixel(13, 2) + PixelB < 255 Then simulacion(pos + 13, 2) = Buffer_Pixel(13, 2) + PixelB Else simulacion(pos + 13, 2) = 255
                End If

                ' por14 is 0.06 in light Cases 0 and 2 and 0.01 in Case 1. It is 0.2 or 0.3 in the
                ' dark sets.
                PixelR = por14 * Buffer_Pixel(14, 0)
                ' Example under dark Case 2 (0.3): a background-coloured entry of (200, 100, 0)
                ' gives shading (60, 30, 0) and becomes (140, 70, 0). A zero channel stays 0
                ' whichever branch is taken.
                PixelG = por14 * Buffer_Pixel(14, 1)
                PixelB = por14 * Buffer_Pixel(14, 2)
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 14, 0) = Buffer_Pixel(14, 0) - PixelR
                    simulacion(pos + 14, 1) = Buffer_Pixel(14, 1) - PixelG
                    simulacion(pos + 14, 2) = Buffer_Pixel(14, 2) - PixelB
                Else
                    If Buffer_Pixel(14, 0) + PixelR <= 255 Then simulacion(pos + 14, 0) = Buffer_Pixel(14, 0) + PixelR Else simulacion(pos + 14, 0) = 255
                    If Buffer_Pixel(14, 1) + PixelG < 255 Then simulacion(pos + 14, 1) = Buffer_Pixel(14, 1) + PixelG Else simulacion(pos + 14, 1) = 255
                    If Buffer_Pixel(14, 2) + PixelB < 255 Then simulacion(pos + 14, 2) = Buffer_Pixel(14, 2) + PixelB Else simulacion(pos + 14, 2) = 255
                End If

                ' Last entry of the block. The next cell written starts at pos + 16, including
                ' when y wraps to the next column, because a column's blocks end exactly where the
                ' next column's begin. Blocks therefore follow one another with no gaps or
                ' overlap.
                PixelR = por15 * Buffer_Pixel(15, 0)
                ' por15 is 0.01 in all three light sets, so, as with entries 6, 9 and 11, the
                ' light result does not depend on the factor. In the dark sets it is 0.4 under
                ' Cases 3 and 4 and 0.2 otherwise, matching por7.
                PixelG = por15 * Buffer_Pixel(15, 1)
                PixelB = por15 * Buffer_Pixel(15, 2)
                ' A white figure is unchanged when lightened. Under dark Case 3 (0.4), a figure of
                ' (255, 255, 255) on a background of (200, 90, 150) gives shading 102 in each
                ' channel. Green fails at 90 − 102, and every sum of 357 is capped back to 255.
                If PanelPrincipal(x, y).cuadroColor.colorFondoR - PixelR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - PixelG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - PixelB >= 0 Then
                    simulacion(pos + 15, 0) = Buffer_Pixel(15, 0) - PixelR
                    simulacion(pos + 15, 1) = Buffer_Pixel(15, 1) - PixelG
                    simulacion(pos + 15, 2) = Buffer_Pixel(15, 2) - PixelB
                Else
                    If Buffer_Pixel(15, 0) + PixelR <= 255 Then simulacion(pos + 15, 0) = Buffer_Pixel(15, 0) + PixelR Else simulacion(pos + 15, 0) = 255
                    If Buffer_Pixel(15, 1) + PixelG < 255 Then simulacion(pos + 15, 1) = Buffer_Pixel(15, 1) + PixelG Else simulacion(pos + 15, 1) = 255
                    If Buffer_Pixel(15, 2) + PixelB < 255 Then simulacion(pos + 15, 2) = Buffer_Pixel(15, 2) + PixelB Else simulacion(pos + 15, 2) = 255
                End If


            Next
        Next
    End Sub

End Class
