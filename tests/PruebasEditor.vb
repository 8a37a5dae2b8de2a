' Pruebas del editor: cada trabajo se hace como lo hace el usuario, por los menús, botones y el
' ratón de la ventana principal, con sus diálogos contestados por CuandoSeAbra; después, las
' reglas y caminos de error en que se apoyan (cancelar, medidas fuera de rango, confirmaciones).
Imports System.ComponentModel
Imports System.Reflection
Imports System.Diagnostics

''' <summary>
''' xUnit creates a new instance of this class for each test and disposes it afterwards, so the
''' constructor runs before every test and Dispose after it. The program state behind it is still
''' shared by every test class: the one main window from Principal and the program's global
''' variables. Each test therefore sets up the canvas it needs, and settings it changes are put back
''' in Finally blocks.
''' </summary>
Public Class PruebasEditor
    Implements IDisposable

#Region "Ayudas de esta clase"

    ''' <summary>
    ''' The same folder under the system temp path for every instance, so files from earlier runs
    ''' stay there; tests that check a file was written delete it first.
    ''' </summary>
    Private ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), "PruebasEditor")

    ''' <summary>
    ''' CreateDirectory does nothing when the folder already exists, so running it before each test
    ''' is harmless.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(carpeta)
    End Sub

    ''' <summary>Tras cada prueba, el lienzo de 40 x 40 del arranque, el que esperan las demás clases
    ''' (Form1_Load vuelve a llenar 40 x 40 celdas sin redimensionar el panel).</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The reset goes through the same menu path the tests use, so it needs Principal's window
        ' and the frmNuevoLienzo answer. It also leaves the fill tool on type 8 and the working
        ' colour on Coral.
        NuevoLienzo(40, 40)
    End Sub

    ''' <summary>
    ''' GetField with NonPublic does not return private fields declared on a base class, so the
    ''' lookup climbs BaseType one level at a time. It stops after Object, whose BaseType is
    ''' Nothing, and then throws MissingFieldException naming the field.
    ''' </summary>
    Private Shared Function Campo(ByVal objeto As Object, ByVal nombre As String) As Object
        Dim tipo As Type = objeto.GetType()
        Do While tipo IsNot Nothing
            Dim info As FieldInfo = tipo.GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If info IsNot Nothing Then Return info.GetValue(objeto)
            tipo = tipo.BaseType
        Loop
        Throw New MissingFieldException(nombre)
    End Function

    ''' <summary>Como Clic, para un manejador privado de la clase base (frmManipuladorImagenes2 hereda
    ''' los de frmManipuladorImagenes).</summary>
    Private Shared Sub ClicBase(ByVal formulario As Object, ByVal metodo As String)
        ' The climb stops at the first type that declares the handler. The method must exist
        ' somewhere in the form's inheritance chain for the loop to end on a type.
        Dim tipo As Type = formulario.GetType()
        Do While tipo.GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public) Is Nothing
            tipo = tipo.BaseType
        Loop
        Try
            ' The handler gets the usual click signature: the form itself as sender and
            ' EventArgs.Empty.
            tipo.GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(formulario, {formulario, EventArgs.Empty})
        Catch ex As TargetInvocationException
            ' Reflection wraps whatever the handler throws, so the inner exception is thrown on
            ' and a test sees the program's own error.
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>Píxel del lienzo en el centro de la celda (columna, fila).</summary>
    Private Shared Function Punto(ByVal c As Integer, ByVal f As Integer) As Point
        ' Cells are counted from 1 and the grid scrolls, so the offset is taken from the first
        ' visible cell PCvisibleX/PCvisibleY. With margenX = 10, diferencia = 12, PCvisibleX = 1
        ' and column 5, X = 10 + 12 * 4 + 6 = 64, the centre of that cell. A cell outside the
        ' visible range gives a pixel outside the drawn grid, and some tests use that on purpose.
        Dim v As frmPrincipal = Principal()
        Return New Point(v.margenX + v.diferencia * (c - v.PCvisibleX) + v.diferencia \ 2, v.margenY + v.diferencia * (f - v.PCvisibleY) + v.diferencia \ 2)
    End Function

    ''' <summary>Lanza en el lienzo el evento del ratón (MouseMove, MouseDown, MouseClick, MouseUp).</summary>
    Private Shared Sub Raton(ByVal evento As String, ByVal boton As MouseButtons, ByVal p As Point)
        ' A move without a button reports 0 clicks and any pressed button reports 1. The wheel
        ' delta is always 0.
        Dim argumentos As New MouseEventArgs(boton, If(boton = MouseButtons.None, 0, 1), p.X, p.Y, 0)
        Try
            ' The protected OnMouseX method is looked up on Control and invoked on the canvas.
            ' That raises the canvas's event, so the form's own mouse handlers run just as they
            ' would for real input.
            GetType(Control).GetMethod("On" & evento, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Principal().lienzo, {argumentos})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>Pulsar y soltar el ratón: de la celda 1 a la 2 (la misma para un clic).</summary>
    Private Shared Sub Arrastrar(ByVal c1 As Integer, ByVal f1 As Integer, ByVal c2 As Integer, ByVal f2 As Integer, Optional ByVal boton As MouseButtons = MouseButtons.Left)
        ' The steps match a real drag. A plain move first gives the program the starting position,
        ' the press and a move with the button held reach the end cell, and the click and release
        ' both happen there. When both cells are the same, this is a single click.
        Raton("MouseMove", MouseButtons.None, Punto(c1, f1))
        Raton("MouseDown", boton, Punto(c1, f1))
        Raton("MouseMove", boton, Punto(c2, f2))
        Raton("MouseClick", boton, Punto(c2, f2))
        Raton("MouseUp", boton, Punto(c2, f2))
    End Sub

    Private Shared Sub Pulsar(ByVal c As Integer, ByVal f As Integer)
        ' A click in place, painting with whatever tool and colour are selected.
        Arrastrar(c, f, c, f)
    End Sub

    Private Shared Function ColorFondo(ByVal c As Integer, ByVal f As Integer) As Integer
        ' PanelPrincipal is indexed (column, row), both counted from 1 like the program's grid.
        Return PanelPrincipal(c, f).cuadroColor.indiceColorFondo
    End Function

    ''' <summary>
    ''' Counts Coral backgrounds in the inclusive rectangle, which needs c1 &lt;= c2 and f1 &lt;=
    ''' f2; otherwise the loops do not run and the result is 0. For example, (2, 20)-(10, 28) checks
    ''' 9 x 9 = 81 cells.
    ''' </summary>
    Private Shared Function Pintadas(ByVal c1 As Integer, ByVal f1 As Integer, ByVal c2 As Integer, ByVal f2 As Integer) As Integer
        Dim n As Integer = 0
        For c As Integer = c1 To c2
            For f As Integer = f1 To f2
                If ColorFondo(c, f) = Coral Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>Lienzo nuevo por Archivo > Nuevo lienzo, con el color de trabajo de partida.</summary>
    Private Shared Sub NuevoLienzo(ByVal x As Integer, ByVal y As Integer)
        ' The answer has to be registered before the menu click, because PerformClick only returns
        ' once ShowDialog has closed. Meanwhile the timer's Tick keeps running in the dialog's
        ' message loop.
        Dim v As frmPrincipal = Principal()
        CuandoSeAbra("frmNuevoLienzo", Sub(f)
                                           Dim nuevo As frmNuevoLienzo = CType(f, frmNuevoLienzo)
                                           ' The integers are put into the text boxes as their
                                           ' decimal text, as if typed.
                                           nuevo.tbNuevaX.Text = x
                                           nuevo.tbNuevaY.Text = y
                                           Clic(nuevo, "btnContinuar_Click")
                                       End Sub)
        v.Menu1Opcion1.PerformClick()
        ' A new canvas does not reset the brush, so the full-stitch fill and the Coral working
        ' colour are set again. Every test then starts from the same tool.
        Clic(v, "btnRelleno8_Click")
        ColorDeTrabajo(Coral)
    End Sub

    ''' <summary>Pulsa la muestra de color 'muestra' del formulario y elige en frmPaleta el color
    ''' 'indice' del catálogo.</summary>
    Private Shared Sub ElegirColor(ByVal formulario As Form, ByVal muestra As Control, ByVal indice As Integer)
        ' RatonPulsado gets the catalogue swatch of entry 'indice' as its sender, which is how the
        ' palette learns the chosen colour. ArrayPicturescolores is indexed like colorDMC.
        CuandoSeAbra("frmPaleta", Sub(f)
                                      Invocar(f, "RatonPulsado", ArrayPicturescolores(indice).pbColor, EventArgs.Empty)
                                      Clic(f, "btnAceptar_Click")
                                  End Sub)
        ' The sample's Click handler is found by name as muestra.Name & "_Click". The form must
        ' declare a handler with exactly that name.
        Invocar(formulario, muestra.Name & "_Click", muestra, EventArgs.Empty)
    End Sub

    Private Shared Sub ColorDeTrabajo(ByVal indice As Integer)
        ' Principal is called twice here but returns the same default-instance window both times.
        ElegirColor(Principal(), Principal().pbColorSeleccionado, indice)
    End Sub

    ''' <summary>Como CuandoSeAbra, para un diálogo que puede no abrirse: devuelve el temporizador
    ''' para pararlo al acabar.</summary>
    Private Shared Function Contestar(ByVal condicion As Func(Of Form, Boolean), ByVal accion As Action(Of Form)) As Timer
        ' Stop runs before the action, because the action may click a button that opens another
        ' modal dialog. The timer would keep ticking inside that loop and fire the action a second
        ' time. Unlike CuandoSeAbra, the timer is returned and not disposed, so the caller's
        ' Finally can stop it when the dialog never appeared. A timer left running could answer a
        ' dialog in a later test.
        Dim temporizador As New Timer With {.Interval = 50}
        AddHandler temporizador.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.Visible AndAlso condicion(f) Then
                        temporizador.Stop()
                        accion(f)
                        Exit For
                    End If
                Next
            End Sub
        temporizador.Start()
        Return temporizador
    End Function

    ''' <summary>Contesta el siguiente diálogo de abrir o guardar archivo con esa ruta.</summary>
    Private Shared Sub ElegirArchivo(ByVal ruta As String)
        ' A file dialog shows as a form whose type is named DialogForm. Its 'owner' field holds
        ' the FileDialog component. The path goes into that component's file name box, and its
        ' open/save button handler runs as if the button were pressed, so ShowDialog returns with
        ' that path.
        CuandoSeAbra(Function(f) f.GetType().Name = "DialogForm",
                     Sub(f)
                         Dim dialogo As Object = Campo(f, "owner")
                         CType(Campo(dialogo, "fileNameComboBox"), ComboBox).Text = ruta
                         GetType(FileDialog).GetMethod("OnClickOpenSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dialogo, {dialogo, EventArgs.Empty})
                     End Sub)
    End Sub

    ''' <summary>Cierra el siguiente mensaje (MsgBox) con ese título.</summary>
    Private Shared Sub CerrarMensaje(ByVal titulo As String)
        ' The message is matched only by its caption and closed without pressing any of its
        ' buttons.
        CuandoSeAbra(Function(f) f.Text = titulo, Sub(f) f.Close())
    End Sub

    ''' <summary>Imagen de prueba en franjas verticales iguales de esos colores, de izquierda a derecha.</summary>
    Private Function Imagen(ByVal nombre As String, ByVal ancho As Integer, ByVal alto As Integer, ByVal ParamArray colores() As Color) As String
        ' Each stripe is filled from its own start to the full width, and each later stripe paints
        ' over the rest. So every stripe ends where the next one begins and the last one reaches
        ' the edge. With ancho = 20 and two colours, columns 0-9 get the first colour and 10-19
        ' the second.
        Dim ruta As String = Path.Combine(carpeta, nombre)
        Using bmp As New Bitmap(ancho, alto)
            Using g As Graphics = Graphics.FromImage(bmp)
                For i As Integer = 0 To colores.Length - 1
                    g.FillRectangle(New SolidBrush(colores(i)), ancho * i \ colores.Length, 0, ancho, alto)
                Next
            End Using
            ' The bitmap is saved as PNG to the test folder, overwriting any earlier file with
            ' that name.
            bmp.Save(ruta, Imaging.ImageFormat.Png)
        End Using
        Return ruta
    End Function

    ''' <summary>El sustituto de pdfs\convert.exe, junto al programa como lo pone la compilación.</summary>
    Private Shared Sub ConvertJuntoAlPrograma()
        ' The parent folder's name gives the build configuration. From tests/bin/Debug/net48/ that
        ' is "Debug", so the tool is taken from the program's own src/bin/Debug/net48 output.
        Dim base As String = AppDomain.CurrentDomain.BaseDirectory
        Dim conf As String = New DirectoryInfo(base).Parent.Name
        Dim origen As String = Path.Combine(base, "..", "..", "..", "..", "src", "bin", conf, "net48")
        Directory.CreateDirectory(Path.Combine(base, "pdfs"))
        ' con MONO_IOMAP, File.Copy llevaría el nombre con \ a pdfs/convert.exe: se copia con cp
        For Each nombre As String In {"pdfs/convert.exe", "pdfs\convert.exe"}
            ' cp -p keeps the source's file mode, including its execute permission. Both names are
            ' copied, one into a pdfs subfolder and one whose file name contains a backslash.
            Using cp As Process = Process.Start("cp", "-p """ & Path.Combine(origen, nombre) & """ """ & Path.Combine(base, nombre) & """")
                ' The copy must finish before the test goes on to load an image. The exit code is
                ' not checked.
                cp.WaitForExit()
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Indexes into the colorDMC catalogue. The arranque tests check that entry 8 is DMC 351 and
    ''' entry 445 is DMC 9001.
    ''' </summary>
    Private Const Coral As Integer = 8           ' DMC 351, el color de partida
    Private Const AzulReal As Integer = 125      ' DMC 797
    Private Const Verde As Integer = 244         ' DMC 700
    Private Const Blanco As Integer = 445        ' la tela, DMC 9001

#End Region

#Region "Un trabajo, una prueba"

    ''' <summary>
    ''' The far corner (30, 20) exists and shows the fabric, so the grid really runs from 1 to the
    ''' requested size. A blank canvas counts one colour, the fabric.
    ''' </summary>
    <Fact>
    Public Sub NuevoLienzoDelTamanoPedido()
        Dim v As frmPrincipal = Principal()

        NuevoLienzo(30, 20)

        Assert.Equal({30, 20}, {numero_cuadrosX, numero_cuadrosY})
        Assert.Equal(Blanco, ColorFondo(30, 20))
        Assert.StartsWith("30 (", v.txtTotalAncho.Text)
        Assert.Equal(1, totalColoresImagenCargada)
    End Sub

    <Fact>
    Public Sub PintarPuntosCuentagotasDeshacerYRehacer()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(20, 20)

        ' punto entero en la celda pulsada; el puntero muestra su posición
        Pulsar(5, 7)
        ' A full stitch paints the cell's background, and the position boxes show the clicked cell
        ' as column and row.
        Assert.Equal(Coral, ColorFondo(5, 7))
        Assert.Equal({"5", "7"}, {v.txtPosicionCursorX.Text, v.txtPosicionCursorY.Text})
        ' medio punto (tipo 5): la figura toma el color, el fondo sigue siendo la tela
        Clic(v, "btnRelleno5_Click")
        Pulsar(6, 7)
        Assert.Equal({5, Coral, Blanco}, {PanelPrincipal(6, 7).tipo_figura, PanelPrincipal(6, 7).cuadroColor.indiceColorFigura, ColorFondo(6, 7)})
        ' Two colours are counted: the fabric still showing around the stitches and Coral.
        Assert.Equal(2, totalColoresImagenCargada)

        ' deshacer quita el último punto y rehacer lo devuelve
        Clic(v, "btnDeshacer_Click")
        ' Undo brings the cell back to the blank canvas state, a type 8 cell whose figure is the
        ' fabric colour.
        Assert.Equal(8, PanelPrincipal(6, 7).tipo_figura)
        Assert.Equal(Blanco, PanelPrincipal(6, 7).cuadroColor.indiceColorFigura)
        Clic(v, "btnRehacer_Click")
        Assert.Equal(5, PanelPrincipal(6, 7).tipo_figura)

        ' el cuentagotas toma el color de fondo de la celda pulsada
        Clic(v, "btnRelleno8_Click")
        ColorDeTrabajo(AzulReal)
        Clic(v, "btnGotero_Click")
        Pulsar(5, 7)
        Assert.Equal(Coral, ColorSeleccionado.indiceColor)
        Assert.Equal("351", v.Label10.Text)

        ' el color que deja de usarse sale de la lista de colores del bordado
        ColorDeTrabajo(AzulReal)
        Pulsar(5, 7)
        Pulsar(6, 7)
        Assert.Equal({Blanco, AzulReal}, {colorCargado(0), colorCargado(1)})
        Assert.Equal(2, totalColoresImagenCargada)
    End Sub

    <Fact>
    Public Sub FigurasCuadroRellenoLineaYCirculo()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(40, 40)

        ' A square outline from (2,2) to (6,5) paints its corners, but interior cell (4,3) stays
        ' fabric.
        Clic(v, "btnDibujaCuadro_Click")
        Arrastrar(2, 2, 6, 5)
        Assert.Equal({Coral, Coral, Coral, Blanco}, {ColorFondo(2, 2), ColorFondo(6, 5), ColorFondo(2, 5), ColorFondo(4, 3)})

        ' A filled square covers its inside and corner (12,4), but stops before column 13.
        Clic(v, "btnDibujaInteriorCuadro_Click")
        Arrastrar(10, 2, 12, 4)
        Assert.Equal({Coral, Coral, Blanco}, {ColorFondo(11, 3), ColorFondo(12, 4), ColorFondo(13, 4)})

        ' A diagonal line fills both end cells and neither of the other corners. The range of 9 to
        ' 17 cells allows anything from a thin diagonal to a stepped one inside the 81-cell box.
        Clic(v, "btnLinea_Click")
        Arrastrar(2, 20, 10, 28)
        Assert.Equal({Coral, Coral, Blanco, Blanco}, {ColorFondo(2, 20), ColorFondo(10, 28), ColorFondo(2, 28), ColorFondo(10, 20)})
        Assert.InRange(Pintadas(2, 20, 10, 28), 9, 17)

        ' The circle is counted in a box two cells wider than the drag on each side, and its
        ' centre (25,25) must stay unpainted, so only a ring is drawn.
        Clic(v, "btncirculo_Click")
        Arrastrar(20, 20, 30, 30)
        Assert.InRange(Pintadas(18, 18, 32, 32), 20, 60)
        Assert.Equal(Blanco, ColorFondo(25, 25))
        ' tras soltar, un clic vuelve a pintar un solo punto
        Assert.Equal(0, Campo(v, "dibujarFigura"))

        ' hacia arriba y a la izquierda también se pinta, y la línea llega a la celda donde se suelta
        Clic(v, "btnDibujaCuadro_Click")
        Arrastrar(38, 16, 34, 12)
        Assert.Equal({Coral, Coral, Blanco}, {ColorFondo(34, 12), ColorFondo(38, 16), ColorFondo(36, 14)})
        Clic(v, "btnLinea_Click")
        Arrastrar(36, 38, 36, 33)
        Assert.Equal({Coral, Coral, Blanco}, {ColorFondo(36, 33), ColorFondo(36, 38), ColorFondo(36, 39)})
        ' soltar fuera de la rejilla no sale de ella
        Clic(v, "btnLinea_Click")
        Arrastrar(37, 8, 44, 8)
        Assert.Equal({Coral, Coral}, {ColorFondo(37, 8), ColorFondo(40, 8)})
        Clic(v, "btnDibujaInteriorCuadro_Click")
        Arrastrar(38, 2, 44, 4)
        Clic(v, "btncirculo_Click")
        Arrastrar(34, 22, 44, 30)
        Assert.True(Pintadas(33, 21, 40, 31) > 0)
    End Sub

    <Fact>
    Public Sub ZoomDesplazamientoRejillasVistasEInspector()
        Dim v As frmPrincipal = Principal()
        ' The canvas is 200 x 150 so that zooming in leaves it wider than the view and the
        ' horizontal bar has room to scroll.
        NuevoLienzo(200, 150)
        Dim antes As Integer = v.diferencia

        For i As Integer = 1 To 4
            Clic(v, "btnAumentar_Click")
        Next
        Assert.True(v.diferencia > antes)
        Assert.True(v.TCvisiblesX < 200)

        ' Setting Value in code does not raise Scroll, so the form's handler is called directly
        ' with the new position.
        v.barraH.Value = v.barraH.Maximum \ 2
        Invocar(v, "barraH_Scroll", v.barraH, New ScrollEventArgs(ScrollEventType.ThumbPosition, v.barraH.Value))
        Assert.True(v.PCvisibleX > 1)
        ' un clic en la flecha de la barra mueve una parte de la vista, no una fracción de celda
        Dim primera As Integer = v.PCvisibleX
        ' SmallChange is one arrow click. The first visible column has to move by more than one.
        v.barraH.Value += v.barraH.SmallChange
        Invocar(v, "barraH_Scroll", v.barraH, New ScrollEventArgs(ScrollEventType.SmallIncrement, v.barraH.Value))
        Assert.True(v.PCvisibleX - primera > 1)

        ' Menu5Opcion1 toggles the full grid: the first click clears both the flag and the check
        ' mark, and the second sets the flag back.
        v.Menu5Opcion1.PerformClick()
        Assert.Equal({0, 0}, {v.MostrarTodaRejilla, If(v.Menu5Opcion1.Checked, 1, 0)})
        v.Menu5Opcion1.PerformClick()
        Assert.Equal(1, v.MostrarTodaRejilla)
        ' The symbol view and the colour view exclude each other: choosing one clears the other.
        v.Menu5Opcion42.PerformClick()
        Assert.True(v.mostrarSimbolo And Not v.mostrarColores)
        v.Menu5Opcion41.PerformClick()
        Assert.True(v.mostrarColores And Not v.mostrarSimbolo)
        ' tras el zoom máximo la posición de la barra se lee como la primera columna visible: derecha e izquierda vuelven a ella
        v.Menu5Opcion5.PerformClick()
        Dim inicio As Integer = v.PCvisibleX
        For Each paso As Integer In {v.barraH.SmallChange, -v.barraH.SmallChange}
            v.barraH.Value += paso
            Invocar(v, "barraH_Scroll", v.barraH, New ScrollEventArgs(ScrollEventType.SmallIncrement, v.barraH.Value))
        Next
        Assert.Equal(inicio, v.PCvisibleX)

        ' el inspector de celdas describe la celda bajo el puntero
        v.cbInspectorCeldas.Checked = True
        Try
            Dim celda As New Point(v.PCvisibleX + 2, v.PCvisibleY + 3)
            Raton("MouseMove", MouseButtons.None, Punto(celda.X, celda.Y))
            Dim ayuda As ToolTip = CType(Campo(v, "informacionCelda"), ToolTip)
            Assert.True(ayuda.Active)
            ' The tooltip text ends with labels 99 and 100 of the main form, followed by the
            ' column and row of the cell under the pointer.
            Assert.EndsWith(frm0Etiquetas(99) & " " & celda.X & " " & frm0Etiquetas(100) & " " & celda.Y, ayuda.GetToolTip(v.lienzo))
        Finally
            v.cbInspectorCeldas.Checked = False
        End Try

        ' un bordado que cabe en el lienzo: mover las barras lo deja entero, desde la celda 1
        NuevoLienzo(30, 30)
        For Each barra As ScrollBar In {v.barraH, v.barraV}
            barra.Value = barra.Maximum \ 2
            Invocar(v, If(barra Is v.barraH, "barraH_Scroll", "barraV_Scroll"), barra, New ScrollEventArgs(ScrollEventType.LargeIncrement, barra.Value))
        Next
        Assert.Equal({1, 1, 30, 30}, {v.PCvisibleX, v.PCvisibleY, v.UCvisibleX, v.UCvisibleY})
    End Sub

    <Fact>
    Public Sub CambiarElTamanoConservaElBordado()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(30, 30)
        ' (30, 30) is painted so the resize can be seen to cut it off.
        Pulsar(3, 4)
        Pulsar(30, 30)

        CuandoSeAbra("frmCambiarDimensionesdelLienzo", Sub(f)
                                                           Dim dim2 As frmCambiarDimensionesdelLienzo = CType(f, frmCambiarDimensionesdelLienzo)
                                                           dim2.tbNuevaX.Text = "50"
                                                           dim2.tbNuevaY.Text = "20"
                                                           Clic(dim2, "btnContinuar_Click")
                                                       End Sub)
        v.Menu2Opcion2.PerformClick()

        ' The height shrinks from 30 to 20, so row 30 and the Coral cell in it are lost. Cell
        ' (3,4) keeps its colour, the new columns up to 50 are fabric, and the count stays at 2
        ' because Coral is still used at (3,4).
        Assert.Equal({50, 20}, {numero_cuadrosX, numero_cuadrosY})
        Assert.Equal({Coral, Blanco}, {ColorFondo(3, 4), ColorFondo(50, 20)})
        Assert.Equal(2, totalColoresImagenCargada)
        Assert.StartsWith("50 (", v.txtTotalAncho.Text)
    End Sub

    <Fact>
    Public Sub TelaYTipoDeLabor()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(44, 22)
        ' These three globals are read by everything that uses the fabric, so they are saved and
        ' put back in Finally for the tests that expect the defaults.
        Dim puntos As Decimal = numeroPuntosPorCentimetro, labor As Integer = tipoLabor, tela As Integer = colorTelaBordado
        CuandoSeAbra("frmTipoTela", Sub(f)
                                        Dim t As frmTipoTela = CType(f, frmTipoTela)
                                        t.RadioButton2.Checked = True
                                        t.ComboBox1.SelectedIndex = 6     ' lino de 28 hilos, 11 por cm
                                        ' The palette opens while frmTipoTela is still modal. Its
                                        ' answer is registered from inside the first answer and
                                        ' fires in the nested dialog's loop.
                                        ElegirColor(t, t.pbColorTela, Verde)
                                        Clic(t, "btnAceptar_Click")
                                    End Sub)
        Try
            v.Menu1Opcion82.PerformClick()

            Assert.Equal(11D, numeroPuntosPorCentimetro)
            Assert.Equal({2, Verde}, {tipoLabor, colorTelaBordado})
            ' 44 puntos / 11 por cm = 4 cm, por 2 hilos = 8 cm
            Assert.Equal("44 (8) cm", v.txtTotalAncho.Text)
            ' los lienzos nuevos empiezan con el color de la tela
            NuevoLienzo(10, 10)
            ' Only the fabric colour is checked. The new canvas comes from NuevoLienzo in the same
            ' test.
            Assert.Equal(Verde, ColorFondo(10, 10))
        Finally
            ' Only the globals are restored. The fabric dialog's controls are not reset.
            numeroPuntosPorCentimetro = puntos : tipoLabor = labor : colorTelaBordado = tela
        End Try
    End Sub

    <Fact>
    Public Sub GuardarYAbrirUnBordadoConSusDatos()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(25, 15)
        ' The corner cell is painted so the reload can be checked at the far end of the grid.
        Pulsar(25, 15)
        ' los datos cancelados no cambian nada
        NombreBordado = "Antes"
        CuandoSeAbra("frmDatosBordado", Sub(f)
                                            CType(f, frmDatosBordado).txtNombre.Text = "Otro"
                                            Clic(f, "btnCancelar_Click")
                                        End Sub)
        v.Menu4Opcion0.PerformClick()
        Assert.Equal("Antes", NombreBordado)
        CuandoSeAbra("frmDatosBordado", Sub(f)
                                            Dim d As frmDatosBordado = CType(f, frmDatosBordado)
                                            d.txtNombre.Text = "Flores"
                                            d.txtAutor.Text = "Ana"
                                            d.txtComentarios.Text = "Primera prueba"
                                            Clic(d, "btnAceptar_Click")
                                        End Sub)
        v.Menu4Opcion0.PerformClick()
        Dim ruta As String = Path.Combine(carpeta, "flores.hps")
        ' The file is deleted first, so File.Exists proves this save wrote it.
        File.Delete(ruta)

        ' Both answers are registered before the menu click: first the save dialog, then the
        ' message whose caption is label 131. Each timer waits for its own form.
        ElegirArchivo(ruta)
        CerrarMensaje(frm0Etiquetas(131))
        v.Menu1Opcion3.PerformClick()
        Assert.True(File.Exists(ruta))

        NuevoLienzo(10, 10)
        ' The name and author are cleared so the assertions after loading show they came from the
        ' file.
        NombreBordado = "" : AutorBordado = ""
        ElegirArchivo(ruta)
        CerrarMensaje(frm0Etiquetas(82))
        v.Menu1Opcion2.PerformClick()

        ' Reloading restores the 25 x 15 size, the painted corner, the untouched fabric, the saved
        ' details, and the count of two colours.
        Assert.Equal({25, 15}, {numero_cuadrosX, numero_cuadrosY})
        Assert.Equal({Coral, Blanco}, {ColorFondo(25, 15), ColorFondo(1, 1)})
        Assert.Equal({"Flores", "Ana", "Primera prueba"}, {NombreBordado, AutorBordado, ComentariosBordado})
        Assert.Equal(2, totalColoresImagenCargada)
    End Sub

    <Fact>
    Public Sub AbrirUnaImagenPequenaComoGrafico()
        Dim v As frmPrincipal = Principal()
        ' Two stripes of 10 columns each in a 20 x 15 image, one Coral and one black, so 10 x 15 =
        ' 150 cells get Coral (351) and the rest 310.
        AbrirImagen(Imagen("pequena.png", 20, 15, Color.FromArgb(233, 106, 103), Color.Black))

        Assert.Equal({20, 15}, {numero_cuadrosX, numero_cuadrosY})
        Assert.Equal({"351", "310"}, {PanelPrincipal(1, 1).cuadroColor.codigoDMCFondo, PanelPrincipal(20, 15).cuadroColor.codigoDMCFondo})
        Assert.Equal(2, totalColoresImagenCargada)
        Assert.Equal(150, coloresImagenCargada(Coral).numerodepuntos)
        ' Loading an image enables the Bordado stitch-adjustment menu entry.
        Assert.True(v.Menu4Opcion1.Enabled)
    End Sub

    <Fact>
    Public Sub ImagenDe400A999PixelesSeCargaTalCualDesdeElAviso1()
        Dim v As frmPrincipal = Principal()
        ' 410 pixels is above the 400 limit of a direct load, so the program asks through
        ' frmAviso1 first.
        Dim ruta As String = Imagen("mediana.png", 410, 12, Color.White, Color.Black)
        Dim aviso As String = Nothing
        CuandoSeAbra("frmAviso1", Sub(f)
                                      aviso = CType(f, frmAviso1).Label1.Text
                                      Clic(f, "btnCargar_Click")
                                  End Sub)
        ElegirArchivo(ruta)
        v.Menu1Opcion2BIS.PerformClick()

        ' The warning reads label 2 of that form, the size as "410 x 12", and then label 3.
        Assert.Equal(frm5Etiquetas(2) & " 410 x 12 " & frm5Etiquetas(3), aviso)
        Assert.Equal({410, 12}, {numero_cuadrosX, numero_cuadrosY})
    End Sub

    <Fact>
    Public Sub ImagenDe1000PixelesSePreparaConConvertYSeCarga()
        Dim v As frmPrincipal = Principal()
        ConvertJuntoAlPrograma()
        Dim ruta As String = Imagen("grande.png", 1000, 400, Color.FromArgb(233, 106, 103), Color.Black)
        ' The old output file is deleted so the loaded grid and existeManipulada must come from
        ' this run's conversion.
        File.Delete(Path.Combine(carpetaTrabajo, "manipulada.jpg"))
        Dim propuesta As String = Nothing
        CuandoSeAbra("frmAviso2", Sub(f) Clic(f, "btnPreparar_Click"))
        ' TypeOf also matches forms that inherit from frmManipuladorImagenes. btnAceptar_Click is
        ' declared on that base class, so ClicBase looks it up there.
        CuandoSeAbra(Function(f) TypeOf f Is frmManipuladorImagenes,
                     Sub(f)
                         Dim m As frmManipuladorImagenes = CType(f, frmManipuladorImagenes)
                         propuesta = m.tbAncho.Text & "x" & m.tbAlto.Text
                         ' Only the width is typed. The asserted size of 50 x 20 means the height
                         ' follows the 1000 x 400 ratio: 400 * 50 / 1000 = 20.
                         m.tbAncho.Text = "50"
                         ClicBase(m, "btnAceptar_Click")
                     End Sub)
        ElegirArchivo(ruta)
        v.Menu1Opcion2BIS.PerformClick()

        ' se propone el mayor tamaño que cabe (1000 puntos) y se carga el de 50 x 20 que hizo convert
        Assert.Equal("1000x400", propuesta)
        Assert.Equal({50, 20}, {numero_cuadrosX, numero_cuadrosY})
        Assert.Equal(1, existeManipulada)
        ' Cell (2,10) lies in the left, Coral half and (49,10) in the right, black half of the
        ' converted image.
        Assert.Equal("351", PanelPrincipal(2, 10).cuadroColor.codigoDMCFondo)
        Assert.Equal("310", PanelPrincipal(49, 10).cuadroColor.codigoDMCFondo)
    End Sub

    <Fact>
    Public Sub PrepararUnaImagenDesdeElMenu()
        Dim v As frmPrincipal = Principal()
        ConvertJuntoAlPrograma()
        ' At 300 x 200, a width of 30 scales the height to 20.
        Dim ruta As String = Imagen("preparar.png", 300, 200, Color.White, Color.Black)
        Dim errorAncho As String = Nothing
        CuandoSeAbra(Function(f) TypeOf f Is frmManipuladorImagenes,
                     Sub(f)
                         Dim m As frmManipuladorImagenes = CType(f, frmManipuladorImagenes)
                         ' una medida fuera de rango deja el formulario abierto con su aviso
                         m.tbAncho.Text = "5"
                         ClicBase(m, "btnAceptar_Click")
                         ' The first width is rejected. The error provider holds label 12 of that
                         ' form, and the dialog stays open for the second attempt.
                         errorAncho = CType(Campo(m, "errorprovider1"), ErrorProvider).GetError(m.tbAncho)
                         m.tbAncho.Text = "30"
                         ClicBase(m, "btnAceptar_Click")
                     End Sub)
        ElegirArchivo(ruta)
        v.Menu1Opcion9.PerformClick()

        Assert.Equal(frm13Etiquetas(12), errorAncho)
        Assert.Equal({30, 20}, {numero_cuadrosX, numero_cuadrosY})
        ' The white half is checked with a threshold rather than exact equality, so a near-white
        ' red channel also passes.
        Assert.True(PanelPrincipal(1, 1).cuadroColor.colorFondoR >= 250)
        Assert.Equal("310", PanelPrincipal(30, 20).cuadroColor.codigoDMCFondo)
    End Sub

    <Fact>
    Public Sub ColorDeTrabajoDesdeElMenuColoresYDesdeLosColoresDelBordado()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(20, 20)

        ColorDeTrabajo(AzulReal)
        ' Painting with blue puts DMC 797 into the embroidery's colour list, which
        ' frmColoresdeImagen later shows.
        Pulsar(1, 1)
        CuandoSeAbra("frmPaleta", Sub(f)
                                      Invocar(f, "RatonPulsado", ArrayPicturescolores(Verde).pbColor, EventArgs.Empty)
                                      Clic(f, "btnAceptar_Click")
                                  End Sub)
        ' Menu3 opens the palette directly, and its choice becomes the working colour shown in
        ' Label10.
        v.Menu3.PerformClick()
        Assert.Equal({Verde, 700}, {ColorSeleccionado.indiceColor, CInt(v.Label10.Text)})

        ' y en Bordado > Colores del bordado, el azul del punto (1,1)
        CuandoSeAbra("frmColoresdeImagen", Sub(f)
                                               ' The swatches are found by DMC code, because their
                                               ' order follows the colours of the current
                                               ' embroidery.
                                               Dim slot As Integer = Array.FindIndex(ArrayPicturesColoresImagenCargada, Function(d) d.codigoDMC = "797")
                                               ' This handler gets real left-button MouseEventArgs,
                                               ' unlike the palette's RatonPulsado, which is passed
                                               ' EventArgs.Empty.
                                               Invocar(f, "RatonPulsado", ArrayPicturesColoresImagenCargada(slot).pbColor, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                               Clic(f, "Button1_Click")
                                           End Sub)
        v.Menu4Opcion4.PerformClick()
        Assert.Equal({AzulReal, 797}, {ColorSeleccionado.indiceColor, CInt(v.Label10.Text)})
        Assert.Equal(ColorDelCatalogo(AzulReal).ToArgb(), v.pbColorSeleccionado.BackColor.ToArgb())
    End Sub

    Private Shared Function ColorDelCatalogo(ByVal i As Integer) As Color
        ' The colour is built from the catalogue's RGB values, so it can be compared with a
        ' control's BackColor using ToArgb.
        Return Color.FromArgb(colorDMC(i).R, colorDMC(i).G, colorDMC(i).B)
    End Function

    <Fact>
    Public Sub MenuDelBotonDerechoActuaSobreLaCeldaPulsada()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(20, 20)
        ' Three Coral cells and one blue cell, so a replacement shows which colour it touched.
        Pulsar(2, 2)
        Pulsar(3, 3)
        Pulsar(10, 10)
        ColorDeTrabajo(AzulReal)
        Pulsar(15, 15)

        ' Sustituir este color en todo el bordado: el coral pasa a verde; el azul sigue
        CuandoSeAbra("frmPaleta", Sub(f)
                                      Invocar(f, "RatonPulsado", ArrayPicturescolores(Verde).pbColor, EventArgs.Empty)
                                      Clic(f, "btnAceptar_Click")
                                  End Sub)
        ' Option 0 of the right-click menu, on a Coral cell, replaces Coral throughout: all three
        ' Coral cells turn green, and Coral's 'esta' flag drops to 0.
        MenuDerecho(3, 3, 0)
        Assert.Equal({Verde, Verde, Verde, AzulReal}, {ColorFondo(2, 2), ColorFondo(3, 3), ColorFondo(10, 10), ColorFondo(15, 15)})
        Assert.Equal(0, coloresImagenCargada(Coral).esta)

        ' Unificar: sólo se muestran los puntos del color pulsado; otra vez, todos
        MenuDerecho(15, 15, 2)
        Assert.Equal({True, False}, {PanelPrincipal(15, 15).destacar, PanelPrincipal(2, 2).destacar})
        MenuDerecho(15, 15, 2)
        Assert.False(destacarColores)

        ' Destacar este color (PRO): se marcan los puntos del color pulsado
        If ACTIVAR_OPCIONES_PROFESIONAL Then
            MenuDerecho(2, 2, 3)
            Assert.Equal({True, True, False}, {PanelPrincipal(2, 2).resaltar, PanelPrincipal(10, 10).resaltar, PanelPrincipal(15, 15).resaltar})
            MenuDerecho(2, 2, 3)
            Assert.Equal(-1, colorAResaltar)
        End If
    End Sub

    ''' <summary>Botón derecho en la celda y la opción 'opcion' del menú que sale, como el usuario. El
    ''' menú se queda abierto dentro de MouseClick (ContextMenu.Show no vuelve hasta cerrarlo), y ahí
    ''' Mono no pasa los Tick de un Timer: la opción se elige desde otro hilo con BeginInvoke.</summary>
    Private Shared Sub MenuDerecho(ByVal c As Integer, ByVal f As Integer, ByVal opcion As Integer)
        ' The helper thread only waits and then posts work to the UI thread. All control access
        ' happens in the BeginInvoke delegate.
        Dim v As frmPrincipal = Principal()
        Dim elegir As New Threading.Thread(
            Sub()
                ' The 300 ms give the UI thread time to get through the mouse events below and
                ' into the open menu's loop.
                Threading.Thread.Sleep(300)
                v.BeginInvoke(New Action(
                    Sub()
                        Dim menu As ContextMenu = CType(Campo(v, "buttonMenu"), ContextMenu)
                        ' elegir una opción cierra el menú y luego lanza su Click
                        GetType(ContextMenu).GetMethod("Hide", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(menu, Nothing)
                        menu.MenuItems(opcion).PerformClick()
                    End Sub))
            End Sub)
        ' The thread is started before the mouse events, because the right click blocks the test's
        ' thread while the menu is open.
        elegir.Start()
        Raton("MouseMove", MouseButtons.None, Punto(c, f))
        Raton("MouseDown", MouseButtons.Right, Punto(c, f))
        Raton("MouseClick", MouseButtons.Right, Punto(c, f))
        Raton("MouseUp", MouseButtons.Right, Punto(c, f))
        ' Join keeps the call from returning before the chosen option has been posted.
        elegir.Join()
    End Sub

    <Fact>
    Public Sub SustituirUnColorPorOtroEnTodoElBordado()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(20, 20)
        ' Cell (4,4) gets a full Coral stitch and (5,5) a partial one (fill type 2), so the
        ' replacement is checked on both a background and a figure.
        Pulsar(4, 4)
        Clic(v, "btnRelleno2_Click")
        Pulsar(5, 5)
        Clic(v, "btnRelleno8_Click")
        CuandoSeAbra("frmPaleta", Sub(f)
                                      ' Two picks in the palette: first the colour to replace,
                                      ' then its replacement.
                                      Invocar(f, "RatonPulsado", ArrayPicturescolores(Coral).pbColor, EventArgs.Empty)
                                      Invocar(f, "RatonPulsado", ArrayPicturescolores(Verde).pbColor, EventArgs.Empty)
                                      Clic(f, "btnAceptar_Click")
                                  End Sub)
        v.Menu1Opcion87ToolStripMenuItem.PerformClick()

        ' The full stitch's background turns green, the partial stitch's figure turns green, and
        ' its background stays fabric. Coral is no longer marked as used and green is.
        Assert.Equal({Verde, Verde, Blanco}, {ColorFondo(4, 4), PanelPrincipal(5, 5).cuadroColor.indiceColorFigura, ColorFondo(5, 5)})
        Assert.Equal({0, 1}, {coloresImagenCargada(Coral).esta, coloresImagenCargada(Verde).esta})
    End Sub

    <Fact>
    Public Sub LimiteDeColoresAlPintar()
        Dim v As frmPrincipal = Principal()
        ' The limit and whether limiting is on are saved, and the Finally block puts both back.
        Dim maximo As Integer = MAX_COLORES_GRAFICO, limitar As Boolean = LIMITAR_NUMERO_COLORES
        NuevoLienzo(20, 20)
        Pulsar(1, 1)
        Dim aviso As String = Nothing
        ' Starts at -1 so the assertion fails if the dialog never ran.
        Dim guardadoBajoElMinimo As Integer = -1
        CuandoSeAbra("frmNumeroColoresMaximo", Sub(f)
                                                   Dim n As frmNumeroColoresMaximo = CType(f, frmNumeroColoresMaximo)
                                                   ' por debajo del mínimo, Continuar no guarda nada
                                                   n.txtNumeroMaximo.Text = "1"
                                                   ' The Validating handler is called directly, because
                                                   ' changing Text in code does not raise it.
                                                   Invocar(n, "txtNumeroMaximo_Validating", n.txtNumeroMaximo, New CancelEventArgs())
                                                   Clic(f, "btnContinuar_Click")
                                                   ' This records the limit right after Continuar with
                                                   ' the value 1. The assertion expects it unchanged.
                                                   guardadoBajoElMinimo = MAX_COLORES_GRAFICO
                                                   n.txtNumeroMaximo.Text = "2"
                                                   Clic(f, "btnContinuar_Click")
                                               End Sub)
        Try
            ' Menu1Opcion86 toggles limiting, so it is clicked only when limiting is off.
            If Not LIMITAR_NUMERO_COLORES Then v.Menu1Opcion86.PerformClick()
            v.Menu1Opcion85.PerformClick()
            Assert.Equal(maximo, guardadoBajoElMinimo)
            Assert.Equal(2, MAX_COLORES_GRAFICO)
            ' The limit is written to the third line of hps.ini, in the form the program's
            ' Encriptar gives for "2".
            Assert.Equal(v.Encriptar("2"), File.ReadAllLines(Path.Combine(CarpetaConfiguracion(), "hps.ini"))(2))
            Assert.Equal("2 (Max.2)", v.txtNumeroColores.Text)

            ' un tercer color no se pinta: lo avisa frmAviso3
            CuandoSeAbra("frmAviso3", Sub(f)
                                          aviso = f.Text
                                          Clic(f, "Button1_Click")
                                      End Sub)
            ColorDeTrabajo(AzulReal)
            ' Fabric and Coral already reach the limit of 2, so a third colour is refused and the
            ' cell stays fabric.
            Pulsar(2, 2)
            Assert.NotNull(aviso)
            Assert.Equal(Blanco, ColorFondo(2, 2))

            ' sin límite, sí
            v.Menu1Opcion86.PerformClick()
            Pulsar(2, 2)
            Assert.Equal(AzulReal, ColorFondo(2, 2))
            Assert.Equal("3", v.txtNumeroColores.Text)
        Finally
            MAX_COLORES_GRAFICO = maximo
            ' If limiting was on at the start, the click above turned it off, so it is toggled
            ' back. If it was off, it was toggled on and then off again and stays as it is.
            If LIMITAR_NUMERO_COLORES <> limitar Then v.Menu1Opcion86.PerformClick()
            ' The limit written into hps.ini is replaced by the shipped configuration files.
            ConfiguracionInicial()
        End Try
    End Sub

    <Fact>
    Public Sub AjustarElNumeroDePuntosConfirmado()
        Dim v As frmPrincipal = Principal()
        ' A 40 x 20 image with its left half Coral and its right half black.
        AbrirImagen(Imagen("puntos.png", 40, 20, Color.FromArgb(233, 106, 103), Color.Black))

        ' Width 20 halves the image, so the height becomes 10. Columns 1-10 hold Coral and 11-20
        ' black, which is what (5,5) and (15,5) check.
        AjustarPuntos("20", True)

        Assert.Equal({20, 10}, {numero_cuadrosX, numero_cuadrosY})
        Assert.Equal({"351", "310"}, {PanelPrincipal(5, 5).cuadroColor.codigoDMCFondo, PanelPrincipal(15, 5).cuadroColor.codigoDMCFondo})
        Assert.StartsWith("20 (", v.txtTotalAncho.Text)
    End Sub

    ''' <summary>Archivo > Abrir imagen como gráfico (imágenes de menos de 400 píxeles).</summary>
    Private Shared Sub AbrirImagen(ByVal ruta As String)
        ' No size warning is answered here, so this only suits images narrower than 400 pixels.
        ElegirArchivo(ruta)
        Principal().Menu1Opcion2BIS.PerformClick()
    End Sub

    ''' <summary>Bordado > Ajustar el número de puntos con ese ancho (proporcional); si el ancho vale,
    ''' se confirma o se rechaza; si no, el formulario se queda abierto y se cancela.</summary>
    Private Shared Sub AjustarPuntos(ByVal ancho As String, ByVal aceptar As Boolean)
        ' The confirmation does not open for a rejected width, so its answer uses Contestar and is
        ' stopped in Finally instead of waiting for a later dialog.
        Dim confirmacion As Timer = Contestar(Function(f) f.Name = "frmConfirmarAjustePuntos", Sub(f) Clic(f, If(aceptar, "btnAceptar_Click", "btnRechazar_Click")))
        CuandoSeAbra("frmAjustarPuntosBordado", Sub(f)
                                                    Dim a As frmAjustarPuntosBordado = CType(f, frmAjustarPuntosBordado)
                                                    a.tbNuevaX.Text = ancho
                                                    Clic(a, "btnContinuar_Click")
                                                    ' When aplicarAjusteDePuntos is still false after
                                                    ' Continuar, Cancelar closes the dialog so the menu
                                                    ' click can return.
                                                    If Not aplicarAjusteDePuntos Then Clic(a, "btnCancelar_Click")
                                                End Sub)
        Try
            Principal().Menu4Opcion1.PerformClick()
        Finally
            confirmacion.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub AjustarElNumeroDeColoresConfirmado()
        ' Three stripes of 10 columns in a 30 x 10 image, giving three catalogue colours.
        AbrirImagen(Imagen("colores.png", 30, 10, Color.FromArgb(233, 106, 103), Color.FromArgb(210, 16, 53), Color.Black))
        Assert.Equal(3, totalColoresImagenCargada)

        Dim vista As Bitmap = AjustarColores("2", True)

        Assert.Equal(2, totalColoresImagenCargada)
        ' The count must match the grid, so the set collects the distinct backgrounds over all 300
        ' cells.
        Dim quedan As New HashSet(Of Integer)
        For c As Integer = 1 To 30
            For f As Integer = 1 To 10
                quedan.Add(ColorFondo(c, f))
            Next
        Next
        Assert.Equal(2, quedan.Count)
        ' la vista previa empieza en la primera celda: el píxel (0,0) es el color de la celda (1,1)
        Assert.Equal(ColorDelCatalogo(ColorFondo(1, 1)).ToArgb(), vista.GetPixel(0, 0).ToArgb())
    End Sub

    ''' <summary>Bordado > Ajustar el número de colores; si el número vale, se confirma o se rechaza y
    ''' devuelve la vista previa que se mostró; si no, se cancela.</summary>
    Private Shared Function AjustarColores(ByVal colores As String, ByVal aceptar As Boolean) As Bitmap
        ' Stays Nothing when the confirmation never opened, for example after an invalid number.
        Dim vista As Bitmap = Nothing
        Dim confirmacion As Timer = Contestar(Function(f) f.Name = "frmConfirmarAjustePuntos",
                                              Sub(f)
                                                  ' The preview is copied when it is shown, so later
                                                  ' changes the program makes to bitmapAuxiliarAjustes
                                                  ' do not affect the returned image.
                                                  vista = CType(bitmapAuxiliarAjustes.Clone(), Bitmap)
                                                  Clic(f, If(aceptar, "btnAceptar_Click", "btnRechazar_Click"))
                                              End Sub)
        CuandoSeAbra("frmAjustarColoresBordado", Sub(f)
                                                     CType(f, frmAjustarColoresBordado).txtNumeroColores.Text = colores
                                                     Clic(f, "btnContinuar_Click")
                                                     ' When aplicarAjusteDeColores is still false after
                                                     ' Continuar, Cancelar closes the dialog so the menu
                                                     ' click can return.
                                                     If Not aplicarAjusteDeColores Then Clic(f, "btnCancelar_Click")
                                                 End Sub)
        Try
            Principal().Menu4Opcion2.PerformClick()
        Finally
            confirmacion.Stop()
        End Try
        Return vista
    End Function

    ''' <summary>Media del canal verde en ese rectángulo de la imagen.</summary>
    Private Shared Function Verdor(ByVal bmp As Bitmap, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Double
        ' The rectangle includes both ends. If x1 > x2 or y1 > y2, n stays 0 and the Double
        ' division gives NaN.
        Dim suma As Double = 0, n As Integer = 0
        For x As Integer = x1 To x2
            For y As Integer = y1 To y2
                suma += bmp.GetPixel(x, y).G
                n += 1
            Next
        Next
        Return suma / n
    End Function

    <Fact>
    Public Sub SimulacionDeUnBordadoCuadradoYGuardarlaComoImagen()
        Dim v As frmPrincipal = Principal()
        ' un bordado de 20 x 20: la primera columna bordada en coral y el resto sin puntada (tipo 0)
        Dim ruta As String = Path.Combine(carpeta, "columna.hps")
        ' The file is written directly, in the order the program reads it: six header lines, then
        ' nine values per cell, row by row with the columns of each row in turn.
        Dim lineas As New List(Of String) From {"Columna", "", "", "", CStr(20 + 97), CStr(20 + 108)}
        For f As Integer = 1 To 20
            For c As Integer = 1 To 20
                ' Column 1 takes Coral's values and every other cell the fabric's. The ninth value
                ' of each cell carries figure type 8 for column 1 and 0 elsewhere, shifted by 50
                ' like the other fields are shifted.
                Dim i As Integer = If(c = 1, Coral, Blanco)
                lineas.AddRange({CStr(colorDMC(i).R + 101), CStr(colorDMC(i).G + 106), CStr(colorDMC(i).B + 97), CStr(i + 110),
                                 CStr(colorDMC(i).R + 100), CStr(colorDMC(i).G + 114), CStr(colorDMC(i).B + 111), CStr(i + 52), CStr(If(c = 1, 8, 0) + 50)})
            Next
        Next
        File.WriteAllLines(ruta, lineas)
        ElegirArchivo(ruta)
        ' The caption of the loaded-file message is label 82 of the main form, the same as after
        ' opening a saved file.
        CerrarMensaje(frm0Etiquetas(82))
        v.Menu1Opcion2.PerformClick()

        Dim imagenGuardada As String = Path.Combine(carpeta, "simulacion.jpg")
        File.Delete(imagenGuardada)
        Dim vista As Bitmap = Nothing
        CuandoSeAbra("frmSimulacion", Sub(f)
                                          Dim s As frmSimulacion = CType(f, frmSimulacion)
                                          ' The picture is cloned before the form closes, so it
                                          ' can still be read after the simulation window is gone.
                                          vista = CType(s.lienzoSimulacion.Image.Clone(), Bitmap)
                                          ' The file dialog answer is registered inside the
                                          ' simulation's modal loop, just before the save menu
                                          ' handler opens it.
                                          ElegirArchivo(imagenGuardada)
                                          Clic(s, "GuardarSimulaciónComoArchivoDeImagenToolStripMenuItem_Click")
                                          ' The simulation form's own Menu1Opcion2 handler closes
                                          ' it, which returns control from Menu8.
                                          Clic(s, "Menu1Opcion2_Click")
                                      End Sub)
        v.Menu8.PerformClick()

        Assert.True(File.Exists(imagenGuardada))
        Assert.Equal({400, 400}, {vista.Width, vista.Height})
        ' se ve todo el bordado: la columna coral ocupa 1/20 del ancho (20 píxeles) y el resto es tela
        Assert.True(Verdor(vista, 2, 100, 16, 300) < 120, "la columna bordada")
        Assert.True(Verdor(vista, 25, 100, 75, 300) > 170, "la tela junto a la columna")
        Assert.True(Verdor(vista, 300, 300, 395, 395) > 170, "la esquina inferior derecha")
    End Sub

#End Region

#Region "Reglas y caminos de error"

    <Fact>
    Public Sub NuevoLienzoRechazaMedidasFueraDeRangoYCancelarNoBorraNada()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(20, 20)
        ' One Coral stitch, so a cancelled dialog can be seen to leave both the grid and the
        ' colour counts alone.
        Pulsar(4, 4)
        Dim avisos As New List(Of Boolean)
        CuandoSeAbra("frmNuevoLienzo", Sub(f)
                                           Dim nuevo As frmNuevoLienzo = CType(f, frmNuevoLienzo)
                                           ' 5 is too small, 2000 too large and "1a" not a number.
                                           ' Each must set Cancel in the Validating handler.
                                           For Each medida As String In {"5", "2000", "1a"}
                                               nuevo.tbNuevaX.Text = medida
                                               Dim e As New CancelEventArgs
                                               Invocar(nuevo, "tbNuevaX_Validating", nuevo.tbNuevaX, e)
                                               avisos.Add(e.Cancel)
                                           Next
                                           ' con el error o con un lado vacío, Continuar no cierra
                                           Clic(nuevo, "btnContinuar_Click")
                                           ' Visible is still true after Continuar, so the dialog
                                           ' did not close.
                                           avisos.Add(nuevo.Visible)
                                           Clic(nuevo, "btnCancelar_Click")
                                       End Sub)
        v.Menu1Opcion1.PerformClick()

        Assert.Equal({True, True, True, True}, avisos)
        ' cancelar deja el bordado y su cuenta de colores como estaban
        Assert.Equal({20, 20}, {numero_cuadrosX, numero_cuadrosY})
        Assert.Equal(Coral, ColorFondo(4, 4))
        Assert.Equal(2, totalColoresImagenCargada)
        ' Coral's stitch count is still the single cell painted at (4,4).
        Assert.Equal(1, coloresImagenCargada(Coral).numerodepuntos)
    End Sub

    <Fact>
    Public Sub CambiarElTamanoRechazaMedidasFueraDeRango()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(20, 20)
        Dim cancelado As Boolean, abierto As Boolean
        CuandoSeAbra("frmCambiarDimensionesdelLienzo", Sub(f)
                                                           Dim d As frmCambiarDimensionesdelLienzo = CType(f, frmCambiarDimensionesdelLienzo)
                                                           ' 1001 is over the limit while the height of 30 is
                                                           ' valid, so the rejection comes from the width
                                                           ' alone.
                                                           d.tbNuevaX.Text = "1001"
                                                           d.tbNuevaY.Text = "30"
                                                           Dim e As New CancelEventArgs
                                                           Invocar(d, "tbNuevaX_Validating", d.tbNuevaX, e)
                                                           cancelado = e.Cancel
                                                           Clic(d, "btnContinuar_Click")
                                                           abierto = d.Visible
                                                           Clic(d, "btnCancelar_Click")
                                                       End Sub)
        v.Menu2Opcion2.PerformClick()

        ' And evaluates both flags. The dialog must have both rejected the width and stayed open.
        Assert.True(cancelado And abierto)
        Assert.Equal({20, 20}, {numero_cuadrosX, numero_cuadrosY})
    End Sub

    <Fact>
    Public Sub LimpiarElLienzoSoloSiSeConfirma()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(20, 20)
        Pulsar(4, 4)

        ' Cancelling the clear changes nothing. Continuing leaves only fabric, so Coral's 'esta'
        ' flag drops to 0 and the fabric's stays 1.
        CuandoSeAbra("frmLimpiarLienzo", Sub(f) Clic(f, "btnCancelar_Click"))
        v.Menu2Opcion3.PerformClick()
        Assert.Equal(Coral, ColorFondo(4, 4))
        Assert.Equal(2, totalColoresImagenCargada)

        CuandoSeAbra("frmLimpiarLienzo", Sub(f) Clic(f, "btnContinuar_Click"))
        v.Menu2Opcion3.PerformClick()
        Assert.Equal(Blanco, ColorFondo(4, 4))
        Assert.Equal(1, coloresImagenCargada(Blanco).esta)
        Assert.Equal(0, coloresImagenCargada(Coral).esta)
    End Sub

    <Fact>
    Public Sub UnBordadoDanadoDaElAvisoDelProgramaYNoSeCarga()
        Dim v As frmPrincipal = Principal()
        ' The saved file has a blank 10 x 10 canvas, so any change to it comes only from the
        ' edited line.
        NuevoLienzo(10, 10)
        Dim ruta As String = Path.Combine(carpeta, "danado.hps")
        File.Delete(ruta)
        ElegirArchivo(ruta)
        CerrarMensaje(frm0Etiquetas(131))
        v.Menu1Opcion3.PerformClick()
        ' el rojo de la figura del primer punto, negativo: el archivo está dañado
        Dim lineas() As String = File.ReadAllLines(ruta)
        ' The saved file is read back as lines and one of them replaced before the file is loaded.
        lineas(10) = "50"
        File.WriteAllLines(ruta, lineas)

        ' Starts at -1 so the assertion fails if frmMensajesVersiones never opens.
        Dim aviso As Integer = -1
        CuandoSeAbra("frmMensajesVersiones", Sub(f)
                                                 aviso = parametro1Formulario
                                                 Clic(f, "Button1_Click")
                                             End Sub)
        ' no ha de salir el mensaje de bordado cargado ni ningún otro
        Dim otros As Integer = 0
        ' Contestar stops after its first match, so 'otros' shows whether any other message box
        ' appeared at all: it is 0 or 1, not a full count.
        Dim mensajes As Timer = Contestar(Function(f) f.GetType().Name = "MessageBoxForm",
                                          Sub(f)
                                              otros += 1
                                              f.Close()
                                          End Sub)
        Try
            ElegirArchivo(ruta)
            v.Menu1Opcion2.PerformClick()
        Finally
            mensajes.Stop()
        End Try

        ' The program's version-message form is opened with parameter 17, and no other message
        ' appears.
        Assert.Equal({17, 0}, {aviso, otros})
        ' The first cell still has a non-negative figure red, so the damaged values were not
        ' loaded into the grid.
        Assert.True(PanelPrincipal(1, 1).cuadroColor.colorFiguraR >= 0)
    End Sub

    <Fact>
    Public Sub AvisosDeImagenGrandeCanceladosNoCarganNada()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(20, 20)
        ' 500 pixels wide takes the frmAviso1 path, and 1200 pixels wide the frmAviso2 path.
        Dim mediana As String = Imagen("mediana2.png", 500, 20, Color.White, Color.Black)
        Dim grande As String = Imagen("grande2.png", 1200, 20, Color.White, Color.Black)

        CuandoSeAbra("frmAviso1", Sub(f) Clic(f, "btnCancelar_Click"))
        ElegirArchivo(mediana)
        v.Menu1Opcion2BIS.PerformClick()
        Assert.Equal({20, 20}, {numero_cuadrosX, numero_cuadrosY})

        ' cerrar el aviso con la X también es cancelar, aunque antes se eligiera cargar
        parametro3Formulario = 1
        CuandoSeAbra("frmAviso1", Sub(f) f.Close())
        ElegirArchivo(mediana)
        v.Menu1Opcion2BIS.PerformClick()
        Assert.Equal({20, 20}, {numero_cuadrosX, numero_cuadrosY})

        Dim manipulador As Boolean = False
        CuandoSeAbra("frmAviso2", Sub(f) Clic(f, "btnAbandonar_Click"))
        ' The image tool must not open after Abandonar, so a Contestar timer is stopped in Finally
        ' and only records whether it opened.
        Dim preparar As Timer = Contestar(Function(f) TypeOf f Is frmManipuladorImagenes,
                                          Sub(f)
                                              manipulador = True
                                              f.Close()
                                          End Sub)
        Try
            ElegirArchivo(grande)
            v.Menu1Opcion2BIS.PerformClick()
        Finally
            preparar.Stop()
        End Try
        Assert.False(manipulador)
        Assert.Equal({20, 20}, {numero_cuadrosX, numero_cuadrosY})
        ' tras cancelar, el lienzo se puede seguir pintando
        Assert.True(v.lienzo.Enabled)
    End Sub

    <Fact>
    Public Sub AjustesDePuntosYColoresRechazadosOFueraDeRango()
        ' A 30 x 30 image in three stripes of 10 columns, so Coral covers 10 x 30 = 300 cells and
        ' column 30 is black.
        AbrirImagen(Imagen("rechazos.png", 30, 30, Color.FromArgb(233, 106, 103), Color.FromArgb(210, 16, 53), Color.Black))

        AjustarPuntos("15", False)
        Assert.Equal({30, 30}, {numero_cuadrosX, numero_cuadrosY})
        ' After this invalid width the confirmation never opens, so the Contestar timer inside
        ' AjustarPuntos is stopped unanswered.
        AjustarPuntos("5", True)          ' por debajo del mínimo: no se ajusta nada
        Assert.Equal({30, 30}, {numero_cuadrosX, numero_cuadrosY})

        AjustarColores("2", False)
        Assert.Equal(3, totalColoresImagenCargada)
        Assert.Equal({"351", "310"}, {PanelPrincipal(1, 1).cuadroColor.codigoDMCFondo, PanelPrincipal(30, 1).cuadroColor.codigoDMCFondo})
        Assert.Equal(300, coloresImagenCargada(Coral).numerodepuntos)
        ' 3 is not fewer than the three colours present, so nothing changes and the count stays at
        ' 3.
        AjustarColores("3", True)         ' ha de ser menos que los que hay
        Assert.Equal(3, totalColoresImagenCargada)
    End Sub

    <Fact>
    Public Sub AjustarColoresTrasAgrandarElLienzoDeUnaImagen()
        Dim v As frmPrincipal = Principal()
        ' la imagen deja el panel de ajustes de su tamaño (20 x 15); luego el lienzo crece
        AbrirImagen(Imagen("crece.png", 20, 15, Color.FromArgb(233, 106, 103), Color.Black))
        CuandoSeAbra("frmCambiarDimensionesdelLienzo", Sub(f)
                                                           Dim d As frmCambiarDimensionesdelLienzo = CType(f, frmCambiarDimensionesdelLienzo)
                                                           d.tbNuevaX.Text = "60"
                                                           d.tbNuevaY.Text = "50"
                                                           Clic(d, "btnContinuar_Click")
                                                       End Sub)
        v.Menu2Opcion2.PerformClick()
        Assert.Equal(3, totalColoresImagenCargada)

        ' The colour adjustment must cover the whole enlarged grid: it ends with two colours and
        ' the size unchanged.
        AjustarColores("2", True)

        Assert.Equal(2, totalColoresImagenCargada)
        Assert.Equal({60, 50}, {numero_cuadrosX, numero_cuadrosY})
    End Sub

#End Region

End Class
