Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports System.Management


Partial Public Class frmSimulacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills simulacion with the shaded colour of every cell of every square. Each square of the
    ''' numero_cuadrosX by numero_cuadrosY grid takes 16 consecutive rows, one per pattern cell,
    ''' with red, green and blue in columns 0, 1 and 2. The highest row written is 16 *
    ''' numero_cuadrosX * numero_cuadrosY - 1, so simulacion needs at least that many rows; a 3 by 4
    ''' grid writes up to row 191. PanelPrincipal is read with indices starting at 1 in both
    ''' directions.
    ''' </summary>
    Public Sub iniciarSimulacion()
        ' Shading factors for the sixteen cells. Every case of both the light and the dark
        ' selection below sets all sixteen, so no factor carries over from the previous square.
        ' The number in a factor's name is not its cell index; the pairing is listed before the
        ' first shading step.
        Dim c1, c2, c3, c4, c5, c6, c7, c8, c9, c10, c11, c12, c13, c14, c15, c16 As Decimal
        ' Pattern colours: one row per cell and one column per channel (0 red, 1 green, 2 blue).
        ' The bounds allow rows 0 to 16, but only rows 0 to 15 are used. The array is declared
        ' outside the loops, so a square whose tipo_figura has no matching case keeps the colours
        ' built for the previous square. The first square would keep all zeros.
        Dim c(16, 2) As Integer
        ' valorR, valorG and valorB hold one cell's shading per channel. They are recomputed from
        ' that cell's factor and colour before its test, so nothing leaks from one cell to the
        ' next. Being Integer, they make the test and the sums below work on whole numbers.
        Dim valorR, valorG, valorB As Integer
        ' posicion1 is the row base in simulacion, and posicion2 only selects a factor set. Both
        ' are assigned at the top of every square before anything reads them.
        Dim posicion1, posicion2 As Integer
        ' One generator serves every square of the call. On .NET Framework the default seed comes
        ' from the system clock, so two calls started within the same clock tick make the same
        ' sequence of picks.
        Dim rnd As New System.Random
        ' Pending window messages are processed once, here, before the loops. Nothing between
        ' squares yields to them.
        System.Windows.Forms.Application.DoEvents()

        ' x is the outer loop and y the inner, so squares are visited with y changing fastest.
        ' This is also the order in which posicion1 lays their rows out.
        For x As Integer = 1 To numero_cuadrosX
            ' The end values of both loops are read once, when each loop starts. If
            ' numero_cuadrosX or numero_cuadrosY is 0 or negative, the matching loop runs no times
            ' and simulacion is left untouched.
            For y As Integer = 1 To numero_cuadrosY

                'indicador de posicion del cuadro (letras) A1, B3, C8

                posicion1 = (16 * (y - 1)) + (16 * numero_cuadrosY * (x - 1))
                ' posicion1, set just above, is the first of this square's 16 rows. With
                ' numero_cuadrosY = 4, the square at x = 2, y = 3 starts at 16*2 + 16*4*1 = 96 and
                ' fills rows 96 to 111. posicion2 only feeds the random choice of a factor set. It
                ' is reassigned here for every square, so the multiplication below never builds up
                ' across squares.
                posicion2 = (y - 1) + (numero_cuadrosX * (x - 1))

                ' A square counts as light only when all three background channels are at least
                ' 220; a background of (220, 220, 219) takes the dark branch. The light branch has
                ' three factor sets with values of at most 0.43. The dark branch has six sets with
                ' values up to 1.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR >= 220 And PanelPrincipal(x, y).cuadroColor.colorFondoG >= 220 And PanelPrincipal(x, y).cuadroColor.colorFondoB >= 220) Then

                    ' rnd.Next(1, 30) returns 1 to 29. posicion2 is 0 for the square at x = 1, y =
                    ' 1, so that square always gets case 0. Any square whose posicion2 is a
                    ' multiple of 3 also always gets case 0, whatever the random pick.
                    posicion2 = posicion2 * (rnd.Next(1, 30))
                    ' posicion2 is never negative here, so Mod 3 yields only 0, 1 or 2, and the
                    ' three cases cover every outcome.
                    Select Case (posicion2 Mod 3)

                        ' Heaviest shading falls on cell 0 (c1 = 0.43) and cell 1 (c2 = 0.2). A
                        ' channel of 200 loses 86 in cell 0 and 40 in cell 1.
                        Case 0
                            ' Listed by cell: 0.43 on cell 0, 0.2 on cell 1, 0.15 on cells 2, 3
                            ' and 6, 0.11 on cell 4, 0.09 on cell 12, 0.06 on cell 14, 0.05 on
                            ' cell 13, 0.03 on cell 8, and 0.01 on cells 5, 7, 9, 10, 11 and 15.
                            c1 = 0.43
                            c2 = 0.2
                            c6 = 0.15
                            c7 = 0.15
                            c8 = 0.11
                            c9 = 0.01
                            c10 = 0.15
                            c11 = 0.01
                            c12 = 0.03
                            c13 = 0.01
                            c4 = 0.01
                            c5 = 0.01
                            c14 = 0.09
                            c15 = 0.05
                            c16 = 0.06
                            ' Statement order inside a case does not matter, because no factor is
                            ' read until the Select has finished. That is why c3 can be set last
                            ' although it shades cell 15.
                            c3 = 0.01

                        ' Heaviest shading moves to cell 4 (c8 = 0.43) and cell 5 (c9 = 0.2). This
                        ' set and case 2 differ only in c1, c2 and c6 against c14, c15 and c16.
                        ' Here the first three are 0.09, 0.05 and 0.06, and the last three are
                        ' 0.03, 0.01 and 0.01.
                        Case 1
                            ' Take a posicion2 that is not a multiple of 3. Of the 29 possible
                            ' picks, nine leave remainder 0 and ten each leave remainder 1 or 2,
                            ' whichever of 1 or 2 posicion2 itself leaves. So cases 1 and 2 each
                            ' come up 10 times in 29, and case 0 comes up 9 times in 29.
                            c1 = 0.09
                            ' Listed by cell: 0.43 on cell 4, 0.2 on cell 5, 0.15 on cells 6, 7
                            ' and 10, 0.11 on cell 8, 0.09 on cell 0, 0.06 on cell 2, 0.05 on cell
                            ' 1, 0.03 on cell 12, and 0.01 on cells 3, 9, 11, 13, 14 and 15.
                            c2 = 0.05
                            c6 = 0.06
                            c7 = 0.01
                            c8 = 0.43
                            c9 = 0.2
                            c10 = 0.15
                            c11 = 0.15
                            c12 = 0.11
                            c13 = 0.01
                            c4 = 0.15
                            c5 = 0.01
                            c14 = 0.03
                            c15 = 0.01
                            c16 = 0.01
                            c3 = 0.01

                        ' Mirror of case 1: c1, c2 and c6 drop to 0.03, 0.01 and 0.01, while c14,
                        ' c15 and c16 rise to 0.09, 0.05 and 0.06. That shifts the extra shading
                        ' from cells 0, 1 and 2 to cells 12, 13 and 14.
                        Case 2
                            ' Listed by cell: 0.43 on cell 4, 0.2 on cell 5, 0.15 on cells 6, 7
                            ' and 10, 0.11 on cell 8, 0.09 on cell 12, 0.06 on cell 14, 0.05 on
                            ' cell 13, 0.03 on cell 0, and 0.01 on cells 1, 2, 3, 9, 11 and 15.
                            c1 = 0.03
                            c2 = 0.01
                            c6 = 0.01
                            c7 = 0.01
                            c8 = 0.43
                            c9 = 0.2
                            ' Cell 6 gets 0.15 in all three light sets, and cells 9, 11 and 15 get
                            ' 0.01 in all three. Those four cells shade the same in every light
                            ' square, whatever the random pick.
                            c10 = 0.15
                            c11 = 0.15
                            c12 = 0.11
                            c13 = 0.01
                            c4 = 0.15
                            c5 = 0.01
                            c14 = 0.09
                            c15 = 0.05
                            c16 = 0.06
                            c3 = 0.01

                    End Select

                    'cuadro comun rojo claro
                Else

                    ' rnd.Next(2, 30) returns 2 to 29. The square at x = 1, y = 1 has posicion2 =
                    ' 0 and always gets case 0. A posicion2 that is a multiple of 6 also always
                    ' gives case 0. An even posicion2 can reach only cases 0, 2 and 4, and
                    ' posicion2 = 3 can reach only cases 0 and 3.
                    posicion2 = posicion2 * (rnd.Next(2, 30))

                    ' Mod 6 on a non-negative value yields 0 to 5, and each has a case, so every
                    ' factor is set.
                    Select Case (posicion2 Mod 6)
                        ' c14 = 1 removes the full value of cell 12 when that cell darkens, so a
                        ' channel of 180 becomes 0. When the cell lightens instead, the value
                        ' doubles and is capped at 255.
                        Case 0
                            ' Listed by cell: 1 on cell 12, 0.6 on cell 11, 0.4 on cell 13, 0.3 on
                            ' cell 4, 0.2 on cells 0, 1, 2, 3, 7, 8, 9, 14 and 15, and 0.1 on
                            ' cells 5, 6 and 10.
                            c1 = 0.2
                            c2 = 0.2
                            c6 = 0.2
                            c7 = 0.2
                            c8 = 0.3
                            c9 = 0.1
                            c10 = 0.1
                            c11 = 0.2
                            c12 = 0.2
                            c13 = 0.2
                            c4 = 0.1
                            ' On a background channel of 150, cell 11 loses 0.6 * 150 = 90 and
                            ' keeps 60.
                            c5 = 0.6
                            c14 = 1
                            c15 = 0.4
                            c16 = 0.2
                            c3 = 0.2

                        ' Flatter than case 0: most factors are 0.3, 0.2 or 0.1, and c5 is 0.2
                        ' instead of 0.6. c14 is still 1, so cell 12 is still removed in full when
                        ' it darkens.
                        Case 1
                            ' Listed by cell: 1 on cell 12, 0.4 on cell 13, 0.3 on cells 0 to 4
                            ' and 6, 0.2 on cells 7, 8, 11, 14 and 15, and 0.1 on cells 5, 9 and
                            ' 10.
                            c1 = 0.3
                            c2 = 0.3
                            c6 = 0.3
                            c7 = 0.3
                            c8 = 0.3
                            c9 = 0.1
                            c10 = 0.3
                            c11 = 0.2
                            c12 = 0.2
                            c13 = 0.1
                            c4 = 0.1
                            c5 = 0.2
                            c14 = 1
                            c15 = 0.4
                            c16 = 0.2
                            c3 = 0.2


                        ' Two factors are 1 here: c5 for cell 11 and c14 for cell 12. Both cells
                        ' drop to 0 when they darken. c7 = 0.4 weighs on cell 3.
                        Case 2
                            ' Listed by cell: 1 on cells 11 and 12, 0.4 on cell 3, 0.3 on cell 14,
                            ' 0.2 on cells 0, 2, 4, 7, 8 and 15, and 0.1 on cells 1, 5, 6, 9, 10
                            ' and 13.
                            c1 = 0.2
                            c2 = 0.1
                            c6 = 0.2
                            c7 = 0.4
                            c8 = 0.2
                            c9 = 0.1
                            c10 = 0.1
                            c11 = 0.2
                            c12 = 0.2
                            c13 = 0.1
                            c4 = 0.1
                            c5 = 1
                            c14 = 1
                            c15 = 0.1
                            c16 = 0.3
                            c3 = 0.2

                        ' Cases 3 and 4 set identical factors, so this set is picked for two of
                        ' the six remainders. The heaviest factors are 0.4, on cell 7 (c11) and
                        ' cell 15 (c3), and no factor here exceeds 0.4.
                        Case 3
                            ' How often each remainder comes up depends on posicion2. With
                            ' posicion2 = 1, the 28 picks from 2 to 29 leave remainders 0 and 1
                            ' four times each and remainders 2 to 5 five times each. So the set
                            ' shared by cases 3 and 4 is used 10 times in 28, and case 0 and case
                            ' 1 are used 4 times in 28 each.
                            c1 = 0.2
                            ' Listed by cell: 0.4 on cells 7 and 15, 0.3 on cells 11 and 13, 0.2
                            ' on cells 0, 1, 3, 12 and 14, and 0.1 on cells 2, 4, 5, 6, 8, 9 and
                            ' 10.
                            c2 = 0.2
                            c6 = 0.1
                            c7 = 0.2
                            c8 = 0.1
                            c9 = 0.1
                            c10 = 0.1
                            c11 = 0.4
                            c12 = 0.1
                            c13 = 0.1
                            c4 = 0.1
                            c5 = 0.3
                            c14 = 0.2
                            c15 = 0.3
                            c16 = 0.2
                            c3 = 0.4


                        ' Same values as case 3.
                        Case 4
                            ' Editing only one of cases 3 and 4 splits this set in two, and each
                            ' new set is then chosen for a single remainder.
                            c1 = 0.2
                            c2 = 0.2
                            c6 = 0.1
                            c7 = 0.2
                            c8 = 0.1
                            c9 = 0.1
                            c10 = 0.1
                            c11 = 0.4
                            c12 = 0.1
                            c13 = 0.1
                            c4 = 0.1
                            c5 = 0.3
                            c14 = 0.2
                            c15 = 0.3
                            c16 = 0.2
                            c3 = 0.4

                        ' Same as case 0 except in two places. c5 is 0.7 instead of 0.6 (cell 11),
                        ' and c14 is 0.6 instead of 1 (cell 12), so cell 12 keeps 40 percent of
                        ' its value when it darkens.
                        Case 5
                            ' Listed by cell: 0.7 on cell 11, 0.6 on cell 12, 0.4 on cell 13, 0.3
                            ' on cell 4, 0.2 on cells 0, 1, 2, 3, 7, 8, 9, 14 and 15, and 0.1 on
                            ' cells 5, 6 and 10.
                            c1 = 0.2
                            c2 = 0.2
                            c6 = 0.2
                            c7 = 0.2
                            c8 = 0.3
                            c9 = 0.1
                            c10 = 0.1
                            c11 = 0.2
                            c12 = 0.2
                            c13 = 0.2
                            ' c4 and c9, which shade cells 10 and 5, are 0.1 in every dark set, so
                            ' those two cells shade the same in every dark square.
                            c4 = 0.1
                            c5 = 0.7
                            ' On a background channel of 90, cell 12 loses 0.6 * 90 = 54 and keeps
                            ' 36.
                            c14 = 0.6
                            c15 = 0.4
                            c16 = 0.2
                            c3 = 0.2

                    End Select



                End If

                ' Builds the 4 by 4 pattern as 16 cells, indexed 0 to 15, each copied from either
                ' the figure colour or the background colour. Only values 1 to 15 and 19 have a
                ' case; any other tipo_figura leaves c as it was. Each case below lists the cells
                ' that take the figure colour, and every other cell takes the background.
                Select Case PanelPrincipal(x, y).tipo_figura
                    ' Figure cells: 0, 4, 5, 8, 9, 10, 12, 13, 14, 15 (ten of sixteen).
                    Case 1
                        ' Types 1 and 5 together cover all sixteen cells and share only cells 0,
                        ' 5, 10 and 15, which are the figure cells of type 9. Each cell copies the
                        ' chosen colour channel for channel.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Figure cells: 0, 4, 8, 12.
                    Case 2
                        ' The figure cells are the indices divisible by 4. Type 6 uses the indices
                        ' that leave 3 on division by 4. This set lies inside type 14's figure
                        ' cells, and type 6's lies inside type 13's.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                    ' Figure cells: 3, 6, 7, 9, 10, 11, 12, 13, 14, 15.
                    Case 3
                        ' Types 3 and 7 together cover all sixteen cells and share only cells 3,
                        ' 6, 9 and 12, which are the figure cells of type 10.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Figure cells: 0, 1, 2, 3.
                    Case 4
                        ' The figure takes the first four indices. Type 12 extends it to indices 0
                        ' to 7, and type 15 takes the last four.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                    ' Figure cells: 0, 1, 2, 3, 5, 6, 7, 10, 11, 15.
                    Case 5
                        ' The background cells here are 4, 8, 9, 12, 13 and 14. These are exactly
                        ' the cells of type 1 that lie outside type 9.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Figure cells: 3, 7, 11, 15.
                    Case 6
                        ' The figure cells are the indices that leave 3 on division by 4, and all
                        ' four lie inside type 13's figure cells.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Figure cells: 0, 1, 2, 3, 4, 5, 6, 8, 9, 12.
                    Case 7
                        ' The background cells here are 7, 10, 11, 13, 14 and 15. These are
                        ' exactly the cells of type 3 that lie outside type 10.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                    ' No figure cells: all sixteen take the background, so the figure colour has
                    ' no effect for this type.
                    Case 8
                        ' c ends up exactly as the Case Else branch leaves it, so a type 8 square
                        ' shades the same as a square whose type has no case of its own.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                    ' Figure cells: 0, 5, 10, 15.
                    Case 9
                        ' Types 9 and 10 share no cell, and together they make up type 19.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Figure cells: 3, 6, 9, 12.
                    Case 10
                        ' These four cells are the only figure cells that types 3 and 7 share.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                    ' Figure cells: 8 to 15, the complement of type 12.
                    Case 11
                        ' In a dark square the two heaviest factors fall on cells 11 and 12, which
                        ' here carry the figure colour. Each of those cells either falls towards 0
                        ' or, where a scaled figure channel exceeds the background, lightens.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Figure cells: 0 to 7, the complement of type 11.
                    Case 12
                        ' Cells 11 and 12 take the background here, so they always pass the test.
                        ' Cell 12 becomes (0, 0, 0) in dark cases 0, 1 and 2, and cell 11 does too
                        ' in dark case 2.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                    ' Figure cells: 2, 3, 6, 7, 10, 11, 14, 15, the complement of type 14.
                    Case 13
                        ' These are the indices that leave 2 or 3 on division by 4. Type 14 takes
                        ' those that leave 0 or 1.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Figure cells: 0, 1, 4, 5, 8, 9, 12, 13, the complement of type 13.
                    Case 14
                        ' Type 2's four figure cells all fall inside this set.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                    ' Figure cells: 12, 13, 14, 15.
                    Case 15
                        ' The figure takes the last four indices, where type 4 takes the first
                        ' four.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Types 16 to 18 have no case and leave c unchanged. Figure cells here: 0, 3,
                    ' 5, 6, 9, 10, 12, 15.
                    Case 19
                        ' These eight cells are the figure cells of types 9 and 10 together.
                        c(0, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(0, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(0, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(1, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(1, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(1, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(2, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(2, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(2, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(3, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(3, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(3, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(4, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(4, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(4, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(5, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(5, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(5, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(6, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(6, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(6, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(7, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(7, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(7, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(8, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(8, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(8, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(9, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(9, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(9, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(10, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(10, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(10, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(11, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(11, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(11, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(12, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(12, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(12, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                        c(13, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(13, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(13, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(14, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                        c(14, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                        c(14, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB

                        c(15, 0) = PanelPrincipal(x, y).cuadroColor.colorFiguraR
                        c(15, 1) = PanelPrincipal(x, y).cuadroColor.colorFiguraG
                        c(15, 2) = PanelPrincipal(x, y).cuadroColor.colorFiguraB

                    ' Any tipo_figura outside 1 to 15 and 19 lands here, including 0, 16, 17, 18
                    ' and negative values. So every branch of this Select sets the pattern, and
                    ' none carries over from an earlier square.
                    Case Else 'cuadro sin puntada: se ve la tela (el color de fondo) en las 16 celdas
                        For k As Integer = 0 To 15
                            ' k walks the same rows 0 to 15 that the listed cases fill one by one,
                            ' so row 16 of c is never written by any branch.
                            c(k, 0) = PanelPrincipal(x, y).cuadroColor.colorFondoR
                            c(k, 1) = PanelPrincipal(x, y).cuadroColor.colorFondoG
                            c(k, 2) = PanelPrincipal(x, y).cuadroColor.colorFondoB
                        Next

                End Select


                ' Cell 0 with factor c1. A cell's shading is its factor times its own channel.
                ' Decimal times Integer gives a Decimal, which is rounded to the nearest Integer
                ' on assignment, with ties going to the even value. So 0.2 * 200 = 40, 0.1 * 255 =
                ' 25.5 becomes 26, and 0.3 * 255 = 76.5 becomes 76. Cells 0 to 15 use c1, c2, c6,
                ' c7, c8, c9, c10, c11, c12, c13, c4, c5, c14, c15, c16, c3 in that order, and
                ' cell k is written to row posicion1 + k.
                valorR = c1 * c(0, 0)
                ' c1 is 0.43, 0.09 or 0.03 in the light sets and 0.2 or 0.3 in the dark sets. Cell
                ' 0 is shaded hardest in light case 0, where a background channel of 230 loses
                ' 98.9, rounded to 99, and keeps 131.
                valorG = c1 * c(0, 1)
                valorB = c1 * c(0, 2)

                ' The test checks the shading against the background channels, not the cell's own
                ' colour, and all three channels must pass. If any one fails, all three channels
                ' of the cell take the lightening branch. No factor exceeds 1, so a background
                ' cell always passes and is darkened, and a darkened channel never goes below 0.
                ' In a light square the shading is at most 0.43 * 255, about 110, below the 220
                ' floor, so every cell of a light square is darkened. A figure cell fails when a
                ' scaled figure channel exceeds the matching background channel. With background
                ' (100, 100, 100), figure (250, 50, 50) and factor 0.6, the shading is (150, 30,
                ' 30), red fails, and the cell becomes (255, 80, 80).
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    ' Darkening stores channel minus shading. With a channel of 200 and c1 = 0.43
                    ' the stored value is 114.
                    simulacion(posicion1 + 0, 0) = c(0, 0) - valorR
                    simulacion(posicion1 + 0, 1) = c(0, 1) - valorG
                    simulacion(posicion1 + 0, 2) = c(0, 2) - valorB
                Else
                    ' Lightening adds the shading to the cell's channel and caps the sum at 255.
                    ' While the square's colours stay within 0 to 255, every stored channel does
                    ' too.
                    If (c(0, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 0, 0) = c(0, 0) + valorR

                    Else
                        ' Take a figure red of 230 on a background red of 40, with factor 0.2. The
                        ' shading is 46, so the test fails, and the sum 230 + 46 = 276 is stored
                        ' as 255.
                        simulacion(posicion1 + 0, 0) = 255

                    End If
                    ' Green and blue test with < while red tests with <=. Both give the same
                    ' result, because a sum of exactly 255 is stored as 255 either way.
                    If (c(0, 1) + valorG < 255) Then
                        simulacion(posicion1 + 0, 1) = c(0, 1) + valorG

                    Else
                        simulacion(posicion1 + 0, 1) = 255

                    End If
                    If (c(0, 2) + valorB < 255) Then
                        simulacion(posicion1 + 0, 2) = c(0, 2) + valorB

                    Else
                        simulacion(posicion1 + 0, 2) = 255

                    End If

                End If


                '---------------cuadro2-----------------

                valorR = c2 * c(1, 0)
                ' Each block below applies the rule used for cell 0 to the next cell index. Only
                ' the factor and the row offset change.
                valorG = c2 * c(1, 1)
                ' c2 is 0.2, 0.05 or 0.01 in the light sets and 0.1 to 0.3 in the dark sets. In
                ' light case 0 a background channel of 230 loses 46 and keeps 184.
                valorB = c2 * c(1, 2)

                ' A figure brighter than the background can still be darkened. In dark case 1 (c2
                ' = 0.3), figure (90, 90, 90) on background (30, 30, 30) gives shading 27 per
                ' channel. 30 - 27 is not negative, so the cell passes and becomes (63, 63, 63).
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 1, 0) = c(1, 0) - valorR
                    simulacion(posicion1 + 1, 1) = c(1, 1) - valorG
                    simulacion(posicion1 + 1, 2) = c(1, 2) - valorB
                Else
                    If (c(1, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 1, 0) = c(1, 0) + valorR

                    Else
                        ' With c(1, 0) = 250 and shading 75 (0.3 * 250), the sum 325 is stored as
                        ' 255.
                        simulacion(posicion1 + 1, 0) = 255

                    End If
                    If (c(1, 1) + valorG < 255) Then
                        simulacion(posicion1 + 1, 1) = c(1, 1) + valorG

                    Else
                        simulacion(posicion1 + 1, 1) = 255

                    End If
                    If (c(1, 2) + valorB < 255) Then
                        simulacion(posicion1 + 1, 2) = c(1, 2) + valorB

                    Else
                        simulacion(posicion1 + 1, 2) = 255

                    End If

                End If



                '--------------cuadro6----------------------
                valorR = c6 * c(2, 0)
                ' c6 is 0.15, 0.06 or 0.01 in the light sets and 0.1 to 0.3 in the dark sets. In
                ' light case 0 a channel of 230 gives 34.5, which rounds to the even 34 and leaves
                ' 196.
                valorG = c6 * c(2, 1)
                valorB = c6 * c(2, 2)

                ' In dark case 1 (c6 = 0.3), figure (0, 200, 0) on background (50, 50, 50) gives
                ' shading (0, 60, 0). Green fails the test, so the cell lightens to (0, 255, 0): a
                ' figure channel of 0 gets no shading and stays 0.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 2, 0) = c(2, 0) - valorR
                    simulacion(posicion1 + 2, 1) = c(2, 1) - valorG
                    simulacion(posicion1 + 2, 2) = c(2, 2) - valorB
                Else
                    If (c(2, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 2, 0) = c(2, 0) + valorR

                    Else
                        simulacion(posicion1 + 2, 0) = 255

                    End If
                    If (c(2, 1) + valorG < 255) Then
                        simulacion(posicion1 + 2, 1) = c(2, 1) + valorG

                    Else
                        simulacion(posicion1 + 2, 1) = 255

                    End If
                    If (c(2, 2) + valorB < 255) Then
                        simulacion(posicion1 + 2, 2) = c(2, 2) + valorB

                    Else
                        simulacion(posicion1 + 2, 2) = 255

                    End If

                End If

                '------------------cuadro7----------------------
                valorR = c7 * c(3, 0)
                ' c7 is 0.15 in light case 0 and 0.01 in the other light sets. In the dark sets it
                ' is 0.2 or 0.3, and 0.4 in case 2. With 0.4, a background channel of 100 loses 40
                ' and keeps 60.
                valorG = c7 * c(3, 1)
                valorB = c7 * c(3, 2)

                ' With c7 = 0.4, figure (150, 60, 60) on background (50, 50, 50) gives shading
                ' (60, 24, 24). Red fails, so all three channels lighten, to (210, 84, 84), even
                ' though green and blue alone would have passed.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 3, 0) = c(3, 0) - valorR
                    simulacion(posicion1 + 3, 1) = c(3, 1) - valorG
                    simulacion(posicion1 + 3, 2) = c(3, 2) - valorB
                Else
                    If (c(3, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 3, 0) = c(3, 0) + valorR

                    Else
                        simulacion(posicion1 + 3, 0) = 255

                    End If
                    If (c(3, 1) + valorG < 255) Then
                        simulacion(posicion1 + 3, 1) = c(3, 1) + valorG

                    Else
                        simulacion(posicion1 + 3, 1) = 255

                    End If
                    If (c(3, 2) + valorB < 255) Then
                        simulacion(posicion1 + 3, 2) = c(3, 2) + valorB

                    Else
                        simulacion(posicion1 + 3, 2) = 255

                    End If

                End If
                '---------------cuadro8----------------------
                valorR = c8 * c(4, 0)
                ' c8 is 0.11 in light case 0, 0.43 in light cases 1 and 2, and 0.1 to 0.3 in the
                ' dark sets. With 0.43, a background channel of 240 loses 103.2, rounded to 103,
                ' and keeps 137.
                valorG = c8 * c(4, 1)
                valorB = c8 * c(4, 2)

                ' In dark cases 0, 1 and 5 (c8 = 0.3), a figure channel of 255 gives 76.5, which
                ' rounds to the even 76. On a background of (77, 77, 77) a white figure cell
                ' passes and darkens to 179 per channel. On (75, 75, 75) it fails and each channel
                ' is capped at 255.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 4, 0) = c(4, 0) - valorR
                    simulacion(posicion1 + 4, 1) = c(4, 1) - valorG
                    simulacion(posicion1 + 4, 2) = c(4, 2) - valorB
                Else
                    If (c(4, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 4, 0) = c(4, 0) + valorR

                    Else
                        simulacion(posicion1 + 4, 0) = 255

                    End If
                    If (c(4, 1) + valorG < 255) Then
                        simulacion(posicion1 + 4, 1) = c(4, 1) + valorG

                    Else
                        simulacion(posicion1 + 4, 1) = 255

                    End If
                    If (c(4, 2) + valorB < 255) Then
                        simulacion(posicion1 + 4, 2) = c(4, 2) + valorB

                    Else
                        simulacion(posicion1 + 4, 2) = 255

                    End If

                End If

                '---------------cuadro9------------------
                valorR = c9 * c(5, 0)
                ' c9 is 0.01 in light case 0, 0.2 in light cases 1 and 2, and 0.1 in every dark
                ' set. On a dark background channel of 150 that shading is 15, which leaves 135.
                valorG = c9 * c(5, 1)
                valorB = c9 * c(5, 2)

                ' With 0.1, a figure channel of 255 gives 25.5, which rounds to the even 26. On a
                ' background of 25 that channel fails the test, and on a background of 26 it
                ' passes.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 5, 0) = c(5, 0) - valorR
                    simulacion(posicion1 + 5, 1) = c(5, 1) - valorG
                    simulacion(posicion1 + 5, 2) = c(5, 2) - valorB
                Else
                    If (c(5, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 5, 0) = c(5, 0) + valorR

                    Else
                        simulacion(posicion1 + 5, 0) = 255

                    End If
                    If (c(5, 1) + valorG < 255) Then
                        simulacion(posicion1 + 5, 1) = c(5, 1) + valorG

                    Else
                        simulacion(posicion1 + 5, 1) = 255

                    End If
                    If (c(5, 2) + valorB < 255) Then
                        simulacion(posicion1 + 5, 2) = c(5, 2) + valorB

                    Else
                        simulacion(posicion1 + 5, 2) = 255

                    End If

                End If

                '-------------cuadro10---------------------
                valorR = c10 * c(6, 0)
                ' c10 is 0.15 in all three light sets. In the dark sets it is 0.1, or 0.3 in case
                ' 1. A light channel of 250 gives 37.5, which rounds to the even 38 and leaves
                ' 212.
                valorG = c10 * c(6, 1)
                valorB = c10 * c(6, 2)


                ' In dark case 1 (c10 = 0.3), a background channel of 200 loses 60 and keeps 140.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 6, 0) = c(6, 0) - valorR
                    simulacion(posicion1 + 6, 1) = c(6, 1) - valorG
                    simulacion(posicion1 + 6, 2) = c(6, 2) - valorB
                Else
                    If (c(6, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 6, 0) = c(6, 0) + valorR

                    Else
                        simulacion(posicion1 + 6, 0) = 255

                    End If
                    If (c(6, 1) + valorG < 255) Then
                        simulacion(posicion1 + 6, 1) = c(6, 1) + valorG

                    Else
                        simulacion(posicion1 + 6, 1) = 255

                    End If
                    If (c(6, 2) + valorB < 255) Then
                        simulacion(posicion1 + 6, 2) = c(6, 2) + valorB

                    Else
                        simulacion(posicion1 + 6, 2) = 255

                    End If

                End If

                '----------cuadro11-----------------
                valorR = c11 * c(7, 0)
                ' c11 is 0.01 in light case 0 and 0.15 in light cases 1 and 2. In the dark sets it
                ' is 0.2, or 0.4 in cases 3 and 4.
                valorG = c11 * c(7, 1)
                valorB = c11 * c(7, 2)

                ' With 0.4, figure (120, 120, 120) on background (100, 100, 100) gives shading 48
                ' per channel. 100 - 48 is not negative, so the cell darkens to 72 per channel,
                ' although the figure is brighter than the background.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 7, 0) = c(7, 0) - valorR
                    simulacion(posicion1 + 7, 1) = c(7, 1) - valorG
                    simulacion(posicion1 + 7, 2) = c(7, 2) - valorB
                Else
                    If (c(7, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 7, 0) = c(7, 0) + valorR

                    Else
                        simulacion(posicion1 + 7, 0) = 255

                    End If
                    If (c(7, 1) + valorG < 255) Then
                        simulacion(posicion1 + 7, 1) = c(7, 1) + valorG

                    Else
                        simulacion(posicion1 + 7, 1) = 255

                    End If
                    If (c(7, 2) + valorB < 255) Then
                        simulacion(posicion1 + 7, 2) = c(7, 2) + valorB

                    Else
                        simulacion(posicion1 + 7, 2) = 255

                    End If

                End If
                '-------------cuadro12-----------------
                valorR = c12 * c(8, 0)
                ' c12 is 0.03 in light case 0 and 0.11 in light cases 1 and 2. In the dark sets it
                ' is 0.2, or 0.1 in cases 3 and 4. A light channel of 225 with 0.11 gives 24.75,
                ' rounded to 25, which leaves 200.
                valorG = c12 * c(8, 1)
                valorB = c12 * c(8, 2)

                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 8, 0) = c(8, 0) - valorR
                    simulacion(posicion1 + 8, 1) = c(8, 1) - valorG
                    simulacion(posicion1 + 8, 2) = c(8, 2) - valorB
                Else
                    If (c(8, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 8, 0) = c(8, 0) + valorR

                    Else
                        simulacion(posicion1 + 8, 0) = 255

                    End If
                    If (c(8, 1) + valorG < 255) Then
                        simulacion(posicion1 + 8, 1) = c(8, 1) + valorG

                    Else
                        simulacion(posicion1 + 8, 1) = 255

                    End If
                    If (c(8, 2) + valorB < 255) Then
                        simulacion(posicion1 + 8, 2) = c(8, 2) + valorB

                    Else
                        simulacion(posicion1 + 8, 2) = 255

                    End If

                End If

                '--------------------cuadro13-----------------
                valorR = c13 * c(9, 0)
                ' c13 is 0.01 in every light set. In the dark sets it is 0.2 in cases 0 and 5 and
                ' 0.1 in the rest. A light channel of 240 gives 2.4, rounded to 2, which leaves
                ' 238.
                valorG = c13 * c(9, 1)
                valorB = c13 * c(9, 2)

                ' In a light square, 0.01 changes a channel by at most 3, since 0.01 * 255 = 2.55
                ' rounds to 3.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 9, 0) = c(9, 0) - valorR
                    simulacion(posicion1 + 9, 1) = c(9, 1) - valorG
                    simulacion(posicion1 + 9, 2) = c(9, 2) - valorB
                Else
                    If (c(9, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 9, 0) = c(9, 0) + valorR

                    Else
                        simulacion(posicion1 + 9, 0) = 255

                    End If
                    If (c(9, 1) + valorG < 255) Then
                        simulacion(posicion1 + 9, 1) = c(9, 1) + valorG

                    Else
                        simulacion(posicion1 + 9, 1) = 255

                    End If
                    If (c(9, 2) + valorB < 255) Then
                        simulacion(posicion1 + 9, 2) = c(9, 2) + valorB

                    Else
                        simulacion(posicion1 + 9, 2) = 255

                    End If

                End If

                '-----------------cuadro4----------------
                valorR = c4 * c(10, 0)
                ' c4 is 0.01 in light case 0, 0.15 in light cases 1 and 2, and 0.1 in every dark
                ' set.
                valorG = c4 * c(10, 1)
                valorB = c4 * c(10, 2)

                ' Cell 10 uses c4. Up to here the factor numbers ran ahead of the cell index (cell
                ' 2 used c6 through cell 9 using c13), and from this cell on the pairing is
                ' irregular.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    ' On a background of (0, 0, 0), a background cell gets shading 0 and stays
                    ' black. A figure cell (10, 0, 0) there gets red shading 1, fails the test,
                    ' and lightens to (11, 0, 0). A figure red of 4 gives 0.4, rounded to 0, so
                    ' that cell passes unchanged.
                    simulacion(posicion1 + 10, 0) = c(10, 0) - valorR
                    simulacion(posicion1 + 10, 1) = c(10, 1) - valorG
                    simulacion(posicion1 + 10, 2) = c(10, 2) - valorB
                Else
                    If (c(10, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 10, 0) = c(10, 0) + valorR

                    Else
                        simulacion(posicion1 + 10, 0) = 255

                    End If
                    If (c(10, 1) + valorG < 255) Then
                        simulacion(posicion1 + 10, 1) = c(10, 1) + valorG

                    Else
                        simulacion(posicion1 + 10, 1) = 255

                    End If
                    If (c(10, 2) + valorB < 255) Then
                        simulacion(posicion1 + 10, 2) = c(10, 2) + valorB

                    Else
                        simulacion(posicion1 + 10, 2) = 255

                    End If

                End If

                '----------------cuadro5---------------
                valorR = c5 * c(11, 0)
                ' c5 is 0.01 in every light set. In the dark sets it is 0.6, 0.2, 1, 0.3, 0.3 and
                ' 0.7 for cases 0 to 5. With 0.7, a background channel of 100 loses 70 and keeps
                ' 30.
                valorG = c5 * c(11, 1)
                valorB = c5 * c(11, 2)

                ' Cell 11. In the dark branch c5 goes up to 1 (case 2), so this cell can be
                ' darkened to 0.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    ' With c5 = 1, a figure cell passes only when no figure channel is brighter
                    ' than the background's. Figure (40, 40, 40) on background (60, 60, 60) then
                    ' becomes (0, 0, 0).
                    simulacion(posicion1 + 11, 0) = c(11, 0) - valorR
                    simulacion(posicion1 + 11, 1) = c(11, 1) - valorG
                    simulacion(posicion1 + 11, 2) = c(11, 2) - valorB
                Else
                    If (c(11, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 11, 0) = c(11, 0) + valorR

                    Else
                        simulacion(posicion1 + 11, 0) = 255

                    End If
                    If (c(11, 1) + valorG < 255) Then
                        simulacion(posicion1 + 11, 1) = c(11, 1) + valorG

                    Else
                        simulacion(posicion1 + 11, 1) = 255

                    End If
                    If (c(11, 2) + valorB < 255) Then
                        simulacion(posicion1 + 11, 2) = c(11, 2) + valorB

                    Else
                        simulacion(posicion1 + 11, 2) = 255

                    End If

                End If

                '---------------cuadro14------------------
                valorR = c14 * c(12, 0)
                ' c14 is 0.09, 0.03 and 0.09 in the light sets. In the dark sets it is 1 in cases
                ' 0 to 2, 0.2 in cases 3 and 4, and 0.6 in case 5.
                valorG = c14 * c(12, 1)
                valorB = c14 * c(12, 2)

                ' Cell 12. c14 is 1 in dark cases 0, 1 and 2, so the cell becomes (0, 0, 0) when
                ' it passes. A figure cell passes only if none of its channels exceeds the
                ' background's.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    ' With c14 = 1, figure (200, 30, 30) on background (60, 60, 60) has shading
                    ' (200, 30, 30). Red fails, so the cell lightens: red 400 is capped at 255,
                    ' and green and blue double to 60, giving (255, 60, 60).
                    simulacion(posicion1 + 12, 0) = c(12, 0) - valorR
                    simulacion(posicion1 + 12, 1) = c(12, 1) - valorG
                    simulacion(posicion1 + 12, 2) = c(12, 2) - valorB
                Else
                    If (c(12, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 12, 0) = c(12, 0) + valorR

                    Else
                        simulacion(posicion1 + 12, 0) = 255

                    End If
                    If (c(12, 1) + valorG < 255) Then
                        simulacion(posicion1 + 12, 1) = c(12, 1) + valorG

                    Else
                        simulacion(posicion1 + 12, 1) = 255

                    End If
                    If (c(12, 2) + valorB < 255) Then
                        simulacion(posicion1 + 12, 2) = c(12, 2) + valorB

                    Else
                        simulacion(posicion1 + 12, 2) = 255

                    End If

                End If

                '---------------cuadro15------------------
                valorR = c15 * c(13, 0)
                ' c15 is 0.05, 0.01 and 0.05 in the light sets. In the dark sets it is 0.4 in
                ' cases 0, 1 and 5, 0.1 in case 2, and 0.3 in cases 3 and 4. A light channel of
                ' 250 with 0.05 gives 12.5, which rounds to the even 12 and leaves 238.
                valorG = c15 * c(13, 1)
                valorB = c15 * c(13, 2)

                ' With 0.4, a figure grey of 150 on a background grey of 50 gives shading 60. The
                ' test fails, and the cell lightens to 210 per channel.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 13, 0) = c(13, 0) - valorR
                    simulacion(posicion1 + 13, 1) = c(13, 1) - valorG
                    simulacion(posicion1 + 13, 2) = c(13, 2) - valorB
                Else
                    If (c(13, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 13, 0) = c(13, 0) + valorR

                    Else
                        simulacion(posicion1 + 13, 0) = 255

                    End If
                    If (c(13, 1) + valorG < 255) Then
                        simulacion(posicion1 + 13, 1) = c(13, 1) + valorG

                    Else
                        simulacion(posicion1 + 13, 1) = 255

                    End If
                    If (c(13, 2) + valorB < 255) Then
                        simulacion(posicion1 + 13, 2) = c(13, 2) + valorB

                    Else
                        simulacion(posicion1 + 13, 2) = 255

                    End If

                End If
                'cuadro16
                valorR = c16 * c(14, 0)
                ' c16 is 0.06, 0.01 and 0.06 in the light sets. In the dark sets it is 0.2, or 0.3
                ' in case 2.
                valorG = c16 * c(14, 1)
                valorB = c16 * c(14, 2)

                ' With 0.3, figure (200, 50, 50) on background (50, 100, 100) gives shading (60,
                ' 15, 15). Red fails, so the cell lightens to (255, 65, 65), with the red sum of
                ' 260 capped.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 14, 0) = c(14, 0) - valorR
                    simulacion(posicion1 + 14, 1) = c(14, 1) - valorG
                    simulacion(posicion1 + 14, 2) = c(14, 2) - valorB
                Else
                    If (c(14, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 14, 0) = c(14, 0) + valorR

                    Else
                        simulacion(posicion1 + 14, 0) = 255

                    End If
                    If (c(14, 1) + valorG < 255) Then
                        simulacion(posicion1 + 14, 1) = c(14, 1) + valorG

                    Else
                        simulacion(posicion1 + 14, 1) = 255

                    End If
                    If (c(14, 2) + valorB < 255) Then
                        simulacion(posicion1 + 14, 2) = c(14, 2) + valorB

                    Else
                        simulacion(posicion1 + 14, 2) = 255

                    End If

                End If

                'cuadro3
                valorR = c3 * c(15, 0)
                ' c3 is 0.01 in every light set. In the dark sets it is 0.2, or 0.4 in cases 3 and
                ' 4.
                valorG = c3 * c(15, 1)
                valorB = c3 * c(15, 2)

                ' Cell 15 uses c3 and is the last row of the square, at posicion1 + 15. The next
                ' square starts at posicion1 + 16.
                If (PanelPrincipal(x, y).cuadroColor.colorFondoR - valorR >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoG - valorG >= 0 And PanelPrincipal(x, y).cuadroColor.colorFondoB - valorB >= 0) Then
                    simulacion(posicion1 + 15, 0) = c(15, 0) - valorR
                    simulacion(posicion1 + 15, 1) = c(15, 1) - valorG
                    simulacion(posicion1 + 15, 2) = c(15, 2) - valorB
                Else
                    If (c(15, 0) + valorR <= 255) Then
                        simulacion(posicion1 + 15, 0) = c(15, 0) + valorR

                    Else
                        ' With 0.4, a figure red of 255 on a background red of 90 gives shading
                        ' 102. The test fails, and 255 + 102 = 357 is stored as 255.
                        simulacion(posicion1 + 15, 0) = 255

                    End If
                    If (c(15, 1) + valorG < 255) Then
                        simulacion(posicion1 + 15, 1) = c(15, 1) + valorG

                    Else
                        simulacion(posicion1 + 15, 1) = 255

                    End If
                    If (c(15, 2) + valorB < 255) Then
                        simulacion(posicion1 + 15, 2) = c(15, 2) + valorB

                    Else
                        simulacion(posicion1 + 15, 2) = 255

                    End If

                End If


            Next
        Next

    End Sub

End Class
