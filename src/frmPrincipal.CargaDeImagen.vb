Imports System.Drawing
Imports System.Drawing.Brush
Imports System.Drawing.SystemBrushes
Imports System.Drawing.SystemPens
Imports System.Drawing.Rectangle
Imports System.Drawing.Graphics
Imports System.Drawing.Bitmap
Imports System.Drawing.Color
Imports System.IO
Imports System.Windows.Forms
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Variables Generales"

#End Region

#Region "Controles"
#End Region

#Region "Programa"

    ''' <summary>
    ''' realiza la carga de un archivo de imagen en el programa
    ''' </summary>
    ''' <param name="errorParametro">Bandera
    ''' que indica 0 = NO HA HABIDO ERROR, 1 = HA HABIDO ERROR
    ''' </param>
    Public Sub realizar_carga(ByRef errorParametro As Boolean, ByVal bandera As Integer, ByVal procedencia As Integer)
        ' Clearing the bitmap here makes the block at 156 load the file when bandera is not 0.
        ' The bandera 0 path has already loaded it for the size checks.
        TempBitmap = Nothing
        Dim estarepetido As Integer
        Dim colori As Color
        Dim indice_color As Integer
        Dim cargar__imagen As Boolean = True
        Dim num_dibujando_tplX, num_dibujando_BPX, num_dibujando_LGX As Integer
        Dim num_dibujando_tplY, num_dibujando_BPY, num_dibujando_LGY As Integer

        If bandera = 0 Then
            ' le damos nombre a la ventana en la barra de título si se cargó con éxito
            nombreImagenACargar = NombreArchivoACargar
            TempBitmap = New Bitmap(NombreArchivoACargar.Replace("\"c, IO.Path.DirectorySeparatorChar)) ' le indicamos que cargue una imagen

            'Se comprueban las dimensiones
            imagen_cargada = True
            ' The picture is only processed when a branch below sets this back to True. Any
            ' dialog outcome that is not handled leaves it False.
            cargar__imagen = False
            ' ocupamos el formulario AVISO 2 para mostrele al usuario las dimensiones máximas
            ' verificamos si las dimensiones son mayores o igual a 1000 píxeles.
            If TempBitmap.Width >= 1000 Or TempBitmap.Height >= 1000 Then
                parametro1Formulario = TempBitmap.Width
                parametro2Formulario = TempBitmap.Height
                parametro3Formulario = 1
                ' frmAviso2 reports the choice back through parametro4Formulario. It is zeroed
                ' first so that closing the dialog without a choice counts as 0.
                parametro4Formulario = 0
                frmAviso2.ShowDialog() ' cargamos el formulario como modal
                frmAviso2.Dispose() ' liberamos recursos
                If parametro4Formulario = 0 Then
                    cargar__imagen = False
                    errorParametro = True
                    TempBitmap.Dispose()
                Else
                    cargar__imagen = False
                    If ACTIVAR_OPCIONES_PROFESIONAL = True Then
                        frmManipuladorImagenes2.ShowDialog()
                        frmManipuladorImagenes2.Dispose()
                    Else
                        frmManipuladorImagenes.ShowDialog()
                        frmManipuladorImagenes.Dispose()
                    End If
                    TempBitmap.Dispose()
                    If accionDespuesManipular = 2 Then
                        ' vamos a cargar la imagen original, cargamos la imagen manipulada temporal
                        cargaImagenManipulada()
                    End If
                End If
            Else
                If TempBitmap.Width > 400 Or TempBitmap.Height > 400 Then
                    parametro1Formulario = TempBitmap.Width
                    parametro2Formulario = TempBitmap.Height
                    frmAviso1.ShowDialog() ' aviso para que el usuario sepa las medidas
                    frmAviso1.Dispose()
                    ' en el formulario 3 si o si debo mirar si se ha dado al botón modificar
                    If parametro3Formulario = 1 Then
                        cargar__imagen = True
                        errorParametro = False
                    ElseIf parametro3Formulario = 3 Then
                        cargar__imagen = False
                        If ACTIVAR_OPCIONES_PROFESIONAL = True Then
                            frmManipuladorImagenes2.ShowDialog()
                            frmManipuladorImagenes2.Dispose()
                        Else
                            frmManipuladorImagenes.ShowDialog()
                            frmManipuladorImagenes.Dispose()
                        End If
                        TempBitmap.Dispose()
                        If accionDespuesManipular = 2 Then
                            ' vamos a cargar la imagen manupuladaTemporal
                            cargaImagenManipulada()
                        End If
                    Else
                        cargar__imagen = False
                        errorParametro = True
                        TempBitmap.Dispose()
                    End If
                Else
                    cargar__imagen = True
                    errorParametro = False
                End If
            End If
        End If

        If (cargar__imagen = True) Then
            mostrarSimbolo = False
            ' Ponemos un cartel de cargando hasta que tomamos el tamaño original de la imagen
            ' hacemos los calculos necesarios para hacer todo el proceso
            frmCargandoImagen.Focus()
            frmCargandoImagen.Refresh()
            frmCargandoImagen.Show()

            ' The bitmap is only Nothing here when bandera is not 0. The bandera 0 path always
            ' loads it before the size checks.
            If TempBitmap Is Nothing Then
                ' le damos nombre a la ventana en la barra de título si se cargó con éxito
                nombreImagenACargar = NombreArchivoACargar
                TempBitmap = New Bitmap(NombreArchivoACargar.Replace("\"c, IO.Path.DirectorySeparatorChar)) ' le indicamos que cargue una imagen
                imagen_cargada = True
            End If
            ' The canvas stays disabled during the scan and is enabled again at the end of a
            ' completed load.
            Me.lienzo.Enabled = False
            ' Each pixel becomes one grid cell, so the grid is exactly the picture size.
            numero_cuadrosX = Me.TempBitmap.Width
            numero_cuadrosY = Me.TempBitmap.Height

            ' ReDim takes upper bounds, so each panel runs 0..width by 0..height and the cells
            ' 1..width, 1..height fit. A 300x200 picture gives 301x201 entries; row 0 and
            ' column 0 are never filled by the loop below.
            ReDim PanelPrincipal(numero_cuadrosX, numero_cuadrosY)
            ReDim panelAuxiliarAjustes(numero_cuadrosX, numero_cuadrosY)
            ReDim panel_anterior(numero_cuadrosX, numero_cuadrosY)
            ReDim panel_rehacer(numero_cuadrosX, numero_cuadrosY)

            NumeroCuadrosXImagenOriginal = Me.TempBitmap.Width
            NumeroCuadrosYImagenOriginal = Me.TempBitmap.Height
            Me.txtTotalAncho.Text = numero_cuadrosX 'Total ancho del panel
            barraV.Maximum = Me.TempBitmap.Height
            barraH.Maximum = Me.TempBitmap.Width
            ajusteRojo = 5
            ajusteVerde = 5
            ajusteAzul = 5
            diferencia = 1 ' hacemos que cada cuadrito equivalga a un píxel
            MostrarTodaRejilla = 0  ' > 0; muestra la rejilla de blanco
            Menu5Opcion1.Checked = False ' no ver cuadrícula de blanco
            Menu5Opcion2.Checked = False ' no ver cuadrícula de rojo
            Menu5Opcion3.Checked = False ' no ver centímetros
            Menu5Opcion2.Enabled = True
            Menu5Opcion2.Enabled = False
            Menu5Opcion3.Enabled = False
            tamanoRejillaRoja = 2
            MostrarRejillaRoja = 1

            btnDeshacer.Enabled = False
            btnRehacer.Enabled = False
            '¡¡¡¡¡¡muy importante!!!!!!!
            'la asignamos la bandera_car= 1 para que no este cargando
            ' las imageners en la sub inicializar() y no se produzcan conflicots
            inicializaPanelPrincipal(numero_cuadrosX, numero_cuadrosY, 1, colorTelaBordado)
            ' One progress step is taken per pixel, so the loop reaches Maximum exactly. For
            ' example, 400x300 gives 120000 steps.
            frmCargandoImagen.barracarga.Maximum = numero_cuadrosX * numero_cuadrosY
            frmCargandoImagen.barracarga.Value = 0
            ' The flags and counts must be cleared before the scan. Otherwise colours and
            ' point counts from the previous picture would be added to this one.
            For B = 0 To NUMERO_COLORES - 1
                colorCargado(B) = -1
                coloresImagenCargada(B).esta = 0
                coloresImagenCargada(B).numerodepuntos = 0
            Next B
            indice_color = 0
            ' empezamos desde 1 porque el 0, y la paleta de la izquierda el inicial que no se ve
            For num_dibujando_tplX = 1 To numero_cuadrosX
                For num_dibujando_tplY = 1 To numero_cuadrosY
                    ' localiza el color
                    colori = TempBitmap.GetPixel(num_dibujando_tplX - 1, num_dibujando_tplY - 1)
                    ' posiciona el vector hacia delante que contiene el indice del color IndiceColorImagenCargada
                    ' que tiene una longitud máxima hasta donde tiene colores el programa
                    estarepetido = esta_color(colori.R, colori.G, colori.B,
                                              num_dibujando_tplX, num_dibujando_tplY)
                    ' A catalogue colour is appended to colorCargado only the first time it is
                    ' met. colorCargado therefore lists the colours in the order they are
                    ' found, and indice_color ends as the number of distinct catalogue
                    ' colours.
                    If coloresImagenCargada(estarepetido).esta = 0 Then
                        ' el color no esta cargados
                        colorCargado(indice_color) = estarepetido
                        coloresImagenCargada(estarepetido).esta = 1
                        indice_color = indice_color + 1
                    End If
                    coloresImagenCargada(estarepetido).numerodepuntos = coloresImagenCargada(estarepetido).numerodepuntos + 1
                    coloresImagenCargada(estarepetido).colorCargado.R = colorDMC(estarepetido).R
                    coloresImagenCargada(estarepetido).colorCargado.G = colorDMC(estarepetido).G
                    coloresImagenCargada(estarepetido).colorCargado.B = colorDMC(estarepetido).B
                    coloresImagenCargada(estarepetido).colorCargado.indiceColor = estarepetido
                    coloresImagenCargada(estarepetido).colorCargado.codigoDMC = colorDMC(estarepetido).codigoDMC
                    coloresImagenCargada(estarepetido).colorCargado.codigoPANDA = colorDMC(estarepetido).codigoPANDA
                    coloresImagenCargada(estarepetido).colorCargado.nombreColor = colorDMC(estarepetido).nombreColor
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.colorFiguraR = colorDMC(estarepetido).R
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.colorFiguraG = colorDMC(estarepetido).G
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.colorFiguraB = colorDMC(estarepetido).B
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.codigoDMCFigura = colorDMC(estarepetido).codigoDMC
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.codigoPANDAFigura = colorDMC(estarepetido).codigoPANDA
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.indiceColorFigura = estarepetido
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.nombreColorFigura = colorDMC(estarepetido).nombreColor
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.colorFondoR = colorDMC(estarepetido).R
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.colorFondoG = colorDMC(estarepetido).G
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.colorFondoB = colorDMC(estarepetido).B
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.codigoDMCFondo = colorDMC(estarepetido).codigoDMC
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.codigoPANDAFondo = colorDMC(estarepetido).codigoPANDA
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.indiceColorFondo = estarepetido
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).cuadroColor.nombreColorFondo = colorDMC(estarepetido).nombreColor
                    ' The symbol number is the catalogue index, so cells sharing a thread
                    ' colour always share a symbol.
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).simbolo = estarepetido
                    PanelPrincipal(num_dibujando_tplX, num_dibujando_tplY).tipo_figura = 8
                Next num_dibujando_tplY
                ' La barra avanza una columna cada vez: repintarla en cada píxel hace la carga muy lenta.
                frmCargandoImagen.barracarga.Value = frmCargandoImagen.barracarga.Value + numero_cuadrosY
                ' This is the percentage done, truncated by Int. For example, 59999 of
                ' 120000 shows 49.
                frmCargandoImagen.Label2.Text = Int((frmCargandoImagen.barracarga.Value * 100) / frmCargandoImagen.barracarga.Maximum)
                ' This lets the loading form repaint while the scan runs. Other events can
                ' also run meanwhile, which is why the canvas is disabled at the start of
                ' the load.
                Application.DoEvents()
                frmCargandoImagen.Focus()
                frmCargandoImagen.Refresh()
            Next num_dibujando_tplX
            ' recalcula la posición del cursor que corresponde sobre el panel de color
            ' que se encuentra en la parte superior del formulario principal
            PCvisibleX = 1
            PCvisibleY = 1
            ' recalcula el número de cuadritos absolutos que caben en el lienzo
            ' dependiendo de la precisión en que nos encontremos, es decir cuanto más zoom (aumentemos)
            ' más cuadritos absolutos caben en el lienzo, y menos cuando disminuimos el zoom
            TCvisiblesX = Me.lienzo.Width / diferencia
            TCvisiblesY = Me.lienzo.Height / diferencia
            totalColoresImagenCargada = indice_color
            If LIMITAR_NUMERO_COLORES Then
                Me.txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
            Else
                Me.txtNumeroColores.Text = totalColoresImagenCargada
            End If

            ' This only runs when the scan found more catalogue colours than the limit.
            ' Pictures within the limit keep every matched colour.
            If totalColoresImagenCargada > MAX_COLORES_GRAFICO Then
                OptimizacionColores()
            End If
            frmCargandoImagen.Dispose()
            Me.Refresh()
            ' Every pixel has now been copied into PanelPrincipal, so the bitmap is no longer
            ' read. Disposing it also releases the file that GDI+ keeps open for a Bitmap
            ' built from a path.
            Me.TempBitmap.Dispose()
            Me.Refresh()
            Me.Focus()
            Me.lienzo.Refresh()
            Me.lienzo.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The reduction works on the adjustments panel. The result must then be copied back, or
    ''' PanelPrincipal would keep the unreduced colours. The label is refreshed afterwards with
    ''' whatever count the reduction leaves.
    ''' </summary>
    Private Sub OptimizacionColores()
        VolcarPanelPrincipalAlPanelAjustes()
        nuevoNumeroDeColores = MAX_COLORES_GRAFICO
        AjustarEnColores(0, nuevoNumeroDeColores, numero_cuadrosX, numero_cuadrosY)
        VolcarPanelAjustesAlPanelPrincipal(numero_cuadrosX, numero_cuadrosY)
        If LIMITAR_NUMERO_COLORES Then
            Me.txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        Else
            Me.txtNumeroColores.Text = totalColoresImagenCargada
        End If
    End Sub

    ''' <summary>
    ''' This drops the colours used by fewer than 20 cells from the target count. For example,
    ''' 50 colours with 12 of them under 20 cells gives a target of 38. The canvas is then
    ''' redrawn at two screen pixels per cell.
    ''' </summary>
    Private Sub optimizado()
        Dim indice As Integer
        Dim sum_colores As Integer = 0
        For indice = 0 To NUMERO_COLORES - 1
            If coloresImagenCargada(indice).numerodepuntos < 20 And coloresImagenCargada(indice).esta = 1 Then
                sum_colores = sum_colores + 1
            End If
        Next
        coloresOptimizar = sum_colores

        VolcarPanelPrincipalAlPanelAjustes()
        nuevoNumeroDeColores = totalColoresImagenCargada - sum_colores
        If LIMITAR_NUMERO_COLORES Then
            Me.txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        Else
            Me.txtNumeroColores.Text = totalColoresImagenCargada
        End If
        nuevaX = numero_cuadrosX
        nuevaY = numero_cuadrosY
        VolcarPanelAjustesAlPanelPrincipal(numero_cuadrosX, numero_cuadrosY)
        ' Each cell is drawn two screen pixels wide, so half as many cells fit across the
        ' canvas as at diferencia 1.
        diferencia = 2
        ' optimizamos la memoria y los recursos
        Blienzo = Nothing
        Glienzo = Nothing
        Bbuffer = Nothing
        Gbuffer = Nothing
        ' A fresh canvas sized to the current control is created and cleared to transparent
        ' before the panel is drawn on it.
        Blienzo = New Bitmap(lienzo.Width, lienzo.Height)
        Glienzo = Graphics.FromImage(Blienzo)
        Glienzo.Clear(Color.Transparent)
        recalcula_cuadros(0)  ' para el dimensionado de la pantalla y recalcular los cuadritos
        proporciones_barra()  ' para la de ajustar las barras a la imagen de la pantalla
        pinta_PanelPrincipal() ' para el dibujado de los cuadraditos
        ' A copy is shown, so later drawing on Glienzo does not appear until the image is
        ' assigned again.
        lienzo.Image = Blienzo.Clone ' por necesario para cargar el panel principal
    End Sub

    ''' <summary>
    ''' Carga a pantalla la paleta de colores iniciales
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub cargarColoresIniciales()
        Dim num_colori As Integer
        totalColoresImagenCargada = 1  ' 1 por el color blanco de las caras esta repetido en la inicialización
        num_colori = PanelPrincipal(1, 1).cuadroColor.indiceColorFondo

        colorCargado(0) = num_colori
        coloresImagenCargada(num_colori).esta = 1
        coloresImagenCargada(num_colori).numerodepuntos = numero_cuadrosX * numero_cuadrosY

        coloresImagenCargada(num_colori).colorCargado.nombreColor = colorDMC(num_colori).nombreColor
        coloresImagenCargada(num_colori).colorCargado.codigoDMC = colorDMC(num_colori).codigoDMC
        coloresImagenCargada(num_colori).colorCargado.codigoPANDA = colorDMC(num_colori).codigoPANDA
        coloresImagenCargada(num_colori).colorCargado.R = colorDMC(num_colori).R
        coloresImagenCargada(num_colori).colorCargado.G = colorDMC(num_colori).G
        coloresImagenCargada(num_colori).colorCargado.B = colorDMC(num_colori).B
        coloresImagenCargada(num_colori).colorCargado.indiceColor = num_colori
    End Sub

    ''' <summary>
    ''' Carga la imagen pasada por parámetro
    ''' </summary>
    ''' <param name="errorcargando">indica si se ha podido cargar la imágen (si función array asociado se ha llenado con datos)</param>
    ''' <remarks></remarks>
    Public Sub cargar_imagen(ByVal bandera As Integer, ByRef errorcargando As Boolean, ByVal bandera1 As Integer, ByVal procedencia As Integer)
        Dim errorparametro As Boolean

        errorparametro = False

        realizar_carga(errorparametro, bandera1, procedencia)
        errorcargando = errorparametro

        If errorparametro = False Then
            Blienzo = Nothing
            Glienzo = Nothing
            Bbuffer = Nothing
            Gbuffer = Nothing
            Blienzo = New Bitmap(lienzo.Width, lienzo.Height)
            Glienzo = Graphics.FromImage(Blienzo)
            Menu5Opcion41.Checked = True
            Menu5Opcion42.Checked = False
            Menu5Opcion43.Checked = False
            recalcula_cuadros(0)  ' para el dimensionado de la pantalla
            proporciones_barra()
            pinta_PanelPrincipal()
            ' Here the canvas bitmap itself is shown rather than a copy, so drawing on Glienzo
            ' shows on the next refresh of lienzo.
            lienzo.Image = Blienzo
        End If
        frmCargandoImagen.Dispose()
    End Sub

    ''' <summary>
    ''' reinicializa el panel principal y los controles
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub inicializoPanel()
        existeManipulada = 0
        ' inicializamos el panel principal como una nueva imagen
        Bbuffer = Nothing
        Gbuffer = Nothing
        Blienzo = Nothing
        Glienzo = Nothing
        Bdibujo = Nothing
        Gdibujo = Nothing

        ' A 40x40 blank panel is built first, so a failed or cancelled load leaves an empty
        ' pattern rather than the previous one.
        inicializaPanelPrincipal(40, 40, 1, colorTelaBordado)
        Bbuffer = New Bitmap(lienzo.Width, lienzo.Height)
        Gbuffer = Graphics.FromImage(Bbuffer)
        Blienzo = New Bitmap(lienzo.Width, lienzo.Height)
        Glienzo = Graphics.FromImage(Blienzo)
        Bdibujo = New Bitmap(lienzo.Width, lienzo.Height)
        Gdibujo = Graphics.FromImage(Bdibujo)

        btnTodosColores.Enabled = False
        cargar_colores2() ' cargamos la paleta de colores, para su posterior uso
        cargarColoresIniciales()
        lienzo.Image = Blienzo.Clone ' por necesario para cargar el panel principal
        ' This replaces the entry set by cargarColoresIniciales with index 445 and gives it
        ' 255,255,255. Only the fields assigned below are set for index 445.
        colorCargado(0) = 445 ' establecemos el color blanco como color para las tablas que no se asigne
        ' la función cargar_imagen lo cambia porque crea las tablas de colores
        coloresImagenCargada(445).esta = 1
        coloresImagenCargada(445).numerodepuntos = numero_cuadrosX * numero_cuadrosY
        coloresImagenCargada(445).colorCargado.codigoPANDA = "5w"
        coloresImagenCargada(445).colorCargado.codigoDMC = "9001"
        coloresImagenCargada(445).colorCargado.indiceColor = 445
        coloresImagenCargada(445).colorCargado.nombreColor = colorDMC(445).nombreColor
        coloresImagenCargada(445).colorCargado.R = 255
        coloresImagenCargada(445).colorCargado.G = 255
        coloresImagenCargada(445).colorCargado.B = 255
    End Sub

    Private Sub AbrirUnaImagenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Menu1Opcion5.Click
        Try
            Dim ofd As OpenFileDialog
            ofd = odlgTextFile ' propiedades del control
            ofd.CheckFileExists = True
            ofd.CheckPathExists = True
            ofd.DefaultExt = "jpg"
            ofd.DereferenceLinks = True
            ' filtra las imágenes de tipo jpg, gif, bmp
            ' para que estos ficheros sean mostrados
            ofd.Filter = frm0Etiquetas(103) + " (*.jpg,*.gif,*bmp,*.png)|*.jpg;*.gif;*.bmp;*.png"
            ofd.Multiselect = False
            ofd.RestoreDirectory = True
            ofd.ShowHelp = True
            ofd.ShowReadOnly = False
            ofd.ReadOnlyChecked = False
            ofd.Title = frm0Etiquetas(104)
            ofd.ValidateNames = True
            ofd.FileName = ""
            If ofd.ShowDialog() = DialogResult.OK Then  ' validas la opción disponible
                ' y se pulsa abrir, con lo cual podemos proceder al procesado del archivo
                Try
                    ' me guardo la ruta completa y me lo asigno al nombre del archivo al formulario
                    NombreArchivoACargar = ofd.FileName
                    imagen_cargada = True
                    margenX = 0
                    margenY = 0

                    ' The panel and palette are reset before loading. cargar_imagen passes 0
                    ' as bandera1, so realizar_carga runs its size checks on the chosen file.
                    inicializoPanel()
                    cargar_imagen(0, errorCargaImagen, 0, 1)  ' llamada a la función de carga del archivo
                Catch ex As Exception
                    Throw ex
                End Try
                If errorCargaImagen = False Then
                    ' la carga del archivo se realizo con éxito, guardamos el panel principal
                    NombreArchivoACargar = carpetaTrabajo + "\original.pan"
                    guardar_PanelPrincipal(1)
                    Me.Menu4Opcion5.Enabled = True
                    imagen_cargada = True
                    activacionMenuAjustes()
                Else
                    ' hubo un error al cargar el archivo
                    errorCargaImagen = False
                    ' recalculamos todos los parámetros para dibuja de nuevo el panel vacío
                    recalcula_cuadros(1) ' para el dimensionado de la pantalla
                    ' After a failed load, the empty panel is rebuilt and drawn again at the
                    ' current grid size.
                    Glienzo.Clear(Color.Transparent)
                    inicializaPanelPrincipal(numero_cuadrosX, numero_cuadrosY, 1, colorTelaBordado)
                    proporciones_barra()  ' para la de ajustar las barras a la imagen de la pantalla
                    pinta_PanelPrincipal() ' para el dibujado de los cuadraditos
                    lienzo.Refresh()
                End If
            End If
            ofd = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' The file is read as five consecutive blocks of NUMERO_COLORES lines each: codes, red,
    ''' green, blue and names. The loops must keep this order to match the file.
    ''' </summary>
    Private Sub cargar_paleta_colores121212()
        Dim ni As Integer
        Dim cadena As String
        Dim archivo_c As String
        archivo_c = AppDomain.CurrentDomain.BaseDirectory + "\codigos\dmc_a_rgb.txt"
        archivoEntrada = New StreamReader(archivo_c)

        For ni = 0 To NUMERO_COLORES - 1
            cadena = archivoEntrada.ReadLine()
            colorDMC(ni).codigoDMC = CInt(cadena)
            colorDMC(ni).indiceColor = ni
        Next
        For ni = 0 To NUMERO_COLORES - 1
            cadena = archivoEntrada.ReadLine()
            colorDMC(ni).R = cadena
        Next
        For ni = 0 To NUMERO_COLORES - 1
            cadena = archivoEntrada.ReadLine()
            colorDMC(ni).G = cadena
        Next
        For ni = 0 To NUMERO_COLORES - 1
            cadena = archivoEntrada.ReadLine()
            colorDMC(ni).B = cadena
        Next
        For ni = 0 To NUMERO_COLORES - 1
            cadena = archivoEntrada.ReadLine()
            colorDMC(ni).nombreColor = cadena
        Next
        archivoEntrada.Close()
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs)
        ' These two values tell frmPaleta how it was opened; it reads them while shown as a
        ' modal dialog.
        parametro1Formulario = 0
        parametro2Formulario = 1
        frmPaleta.ShowDialog()
        frmPaleta.Dispose()
    End Sub

    Private Sub pbcolor1_Click(sender As Object, e As EventArgs)
        selecciondecolor(1)
    End Sub

    ''' <summary>
    ''' The chosen main colour is copied both into the displayed Color and into the
    ''' selected-colour record, including its name.
    ''' </summary>
    Private Sub selecciondecolor(ByVal indice As Integer)
        ColorSeleccionadoMostrado = Color.FromArgb(ColoresPrincipales(indice).R, ColoresPrincipales(indice).G, ColoresPrincipales(indice).B)
        ColorSeleccionado.R = ColoresPrincipales(indice).R
        ColorSeleccionado.G = ColoresPrincipales(indice).G
        ColorSeleccionado.B = ColoresPrincipales(indice).B
        ColorSeleccionado.nombreColor = ColoresPrincipales(indice).nombreColor
    End Sub

    Private Sub CambiarDimensionesDelPanelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Menu2Opcion1.Click
        frmTipoTela.ShowDialog()
        frmTipoTela.Dispose()
    End Sub

#End Region
End Class
