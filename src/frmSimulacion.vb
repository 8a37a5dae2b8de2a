<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSimulacion
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base class release the window even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lienzoSimulacion = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pbLogoVentanas = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.lienzoSimulacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogoVentanas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lienzoSimulacion
        '
        Me.lienzoSimulacion.BackColor = System.Drawing.Color.White
        Me.lienzoSimulacion.Location = New System.Drawing.Point(58, 257)
        Me.lienzoSimulacion.Name = "lienzoSimulacion"
        Me.lienzoSimulacion.Size = New System.Drawing.Size(198, 375)
        Me.lienzoSimulacion.TabIndex = 87
        Me.lienzoSimulacion.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(916, 24)
        Me.MenuStrip1.TabIndex = 88
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu1
        '
        Me.Menu1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu1Opcion1, Me.Menu1Opcion2})
        Me.Menu1.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.Menu1.Name = "Menu1"
        Me.Menu1.Size = New System.Drawing.Size(59, 20)
        Me.Menu1.Text = "Menu1"
        '
        'Menu1Opcion1
        '
        Me.Menu1Opcion1.Name = "Menu1Opcion1"
        Me.Menu1Opcion1.Size = New System.Drawing.Size(164, 22)
        Me.Menu1Opcion1.Text = "Menu1Opcion1"
        '
        'Menu1Opcion2
        '
        Me.Menu1Opcion2.Name = "Menu1Opcion2"
        Me.Menu1Opcion2.Size = New System.Drawing.Size(164, 22)
        Me.Menu1Opcion2.Text = "Menu1Opcion2"
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(331, 175)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(254, 263)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 99
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.ControlText
        Me.PictureBox2.Location = New System.Drawing.Point(0, 90)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(917, 5)
        Me.PictureBox2.TabIndex = 103
        Me.PictureBox2.TabStop = False
        '
        'pbLogoVentanas
        '
        Me.pbLogoVentanas.BackColor = System.Drawing.Color.Tan
        Me.pbLogoVentanas.Location = New System.Drawing.Point(3, 30)
        Me.pbLogoVentanas.Name = "pbLogoVentanas"
        Me.pbLogoVentanas.Size = New System.Drawing.Size(115, 35)
        Me.pbLogoVentanas.TabIndex = 100
        Me.pbLogoVentanas.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Tan
        Me.Label4.Font = New System.Drawing.Font("Century Gothic", 12.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(395, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(509, 44)
        Me.Label4.TabIndex = 101
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Tan
        Me.PictureBox1.Location = New System.Drawing.Point(0, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(918, 60)
        Me.PictureBox1.TabIndex = 102
        Me.PictureBox1.TabStop = False
        '
        'frmSimulacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(916, 612)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.pbLogoVentanas)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lienzoSimulacion)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSimulacion"
        Me.Text = "frmSimulacion"
        CType(Me.lienzoSimulacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogoVentanas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lienzoSimulacion As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu1Opcion1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu1Opcion2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogoVentanas As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'PARA LA PRESENTACION DE DATOS EN EL LIENZO EN EL FORMULARIO:
    Private PCvisibleXSimulacion As Integer   'variable que almacena el valor del ancho del lienzo
    Private PCvisibleYSimulacion As Integer   'variable que almacena el valor del alto visible del lienzo
    Private TCvisiblesXSimulacion As Integer  'variable que almacena el total de cuadros necesarios en la X del lienzo
    Private TCvisiblesYSimulacion As Integer  'variable que almacena el total de cuadros necesarios en la Y del lienzo
    Private UCvisibleXSimulacion As Integer   'variable que almacena el ultimo cuadro visible en la X del lienzo
    Private UCvisibleYSimulacion As Integer   'variable que almacena el ultimo cuadro visible en la Y del lienzo
    Private diferenciaSimulacion As Integer   'variable que almacena la diferencia entre la dimension de la X para calcular el ajuste
    Private ajusteXSimulacion As Integer      'variable que almacena el ajuste de la dimension de la X que se toma al redimensionar el lienzo 
    Private ajusteYSimulacion As Integer      'variable que almacena el ajuste de la dimension de la Y que se toma al redimensionar el lienzo
    Private margenXSimulacion As Integer      'variable que almacena el margen de la X que se toma al establecer el ajuste de la X al redimensionar el lienzo 
    Private margenYSimulacion As Integer      'variable que almacena el margen de la Y que se toma al establecer el ajuste de la X al redimensionar el lienzo 
    Private numero_cuadrosXSimulacion As Integer     'variable que almacena el numero de cuadros de la dimension de la X para llenar el lienzo 
    Private numero_cuadrosYSimulacion As Integer     'variable que almacena el numero de cuadros de la dimension de la Y para llenar el lienzo 

    ''' <summary>
    ''' This holds the bitmap with one pixel per simulation cell. The canvas displays a scaled clone
    ''' of it, not the bitmap itself.
    ''' </summary>
    Private BlienzoSimulacion As Bitmap      'variable para el bitmap del lienzo
    Private GlienzoSimulacion As Graphics    'variable para el grafico del lienzo
    Private NombreArchivoAGuardar As String  'Variable para almacenar el nombre para guardar archivo de imagen
    ''' <summary>
    ''' The bound is computed once, when the form object is created, from numero_cuadrosX and
    ''' numero_cuadrosY at that moment. Each pattern cell becomes 4 x 4 = 16 simulation cells,
    ''' matching the factor 4 used in Load. Later changes to the grid do not resize this array.
    ''' </summary>
    Private simulacion(numero_cuadrosX * numero_cuadrosY * 16, 2) As Integer  'matriz que almacena los desplazamientos de la simulacion

    Private Sub frmSimulacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ----------------------------------------------------------------------------------
        'Propósito del método: Manejar los eventos de carga del formulario
        ' Parámetros: 
        '       e As System.EventArgs: Argumentos de los eventos
        '       sender As System.Object: Objeto de la clase que desencadena o produce el evento
        'Estado: Está completo
        'Fecha de creación: 8-Ago-2008
        'Fecha de la última modificación: 7-Mar-2012 (Reestructuración del algoritmo para redimensionar lienzo y 
        'escalado del lienzo, mayor precisión y eficiencia, independencia de cuadriculas cuadradas)
        'REF: 8923478IDF
        'REFERENCIA PARA LA ESTRUCTURACION DE CODIGO: 1AE
        '----------------------------------------------------------------------------------

        Dim cambio_dimension As Decimal  'VARIABLE PARA EL CAMBIO DE DIMENSIONES
        Dim AnchoGuardaBitmap, AltoGuardaBitmap As Integer  'tamaños de la imagen para el bitmap del lienzo

        Dim flag As Boolean = True   'Variable para el algoritmo de dibujo del lienzo
        Dim flagError As Boolean = False    'Variable para el algoritmo de dibujo del lienzo

        Dim bitmap2 As Bitmap    ' variable para el bitmap del grafico temporal lienzo
        ' Length in pixels of the longer side of the displayed image. The frame size is derived
        ' from it.
        Dim AnchoTotal As Integer = 400  'variable para centrar el lienzo en el formulario

        Dim dimensionXMarco As Integer
        Dim dimensionYMarco As Integer
        Dim diferenciaMarco As Integer   'dimension mayor del bitmap para dimensionar el marco

        Dim rm As New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        ' The form is pinned to the top-left corner of the working area and then stretched to fill
        ' it.
        Me.Top = 0
        Me.Left = 0
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width
        Me.Height = Screen.PrimaryScreen.WorkingArea.Height
        'PONER EN EL MENU EL LOGO Y NOMBRE DEL SOFTWARE, ENTRE OTRAS COSAS
        Dim imagen As Bitmap = CType(rm.GetObject(imagenLogotipo), Bitmap)  'toma la imagen del logotipo
        Me.pbLogoVentanas.Top = 20
        Me.pbLogoVentanas.Left = 0
        ' The logo resource must exist. If GetObject returns Nothing, reading Width throws here.
        Me.pbLogoVentanas.Width = imagen.Width
        Me.pbLogoVentanas.Height = imagen.Height
        Me.pbLogoVentanas.Image = imagen
        Me.PictureBox1.Top = 20
        Me.PictureBox1.Left = 0
        Me.PictureBox1.Width = Me.Width
        Me.PictureBox2.Top = Me.PictureBox1.Height
        Me.PictureBox2.Left = 0
        Me.PictureBox2.Width = Me.Width
        Me.BackgroundImage = rm.GetObject("fondocuadricula2")   'carga el fondo
        Me.Icon = rm.GetObject(logotipoVentanas)    'carga el icono del formulario

        'ESTABLECE EL ANCHO DEL MENU LATERAL Y DEL PIE
        PictureBox1.Top = 20
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        ' The separator bar sits just below the header band. With Top 20 and Height 60 it starts
        ' at 80.
        PictureBox2.Top = PictureBox1.Height + PictureBox1.Top
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width
        'FIN       

        Me.BackgroundImage = rm.GetObject("fondocuadricula2")   'carga el fondo
        Me.Icon = rm.GetObject(logotipoVentanas)    'carga el icono del formulario

        rm = New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        '********************************************************************************************

        'Mostrar el formulario de aviso genérico
        Me.Hide()
        'Poner el mensaje correcto en el formulario: 
        parametro1FormularioCadena = frm22Etiquetas(0)
        parametro2FormularioCadena = frm22Etiquetas(5)
        parametro3FormularioCadena = frm22Etiquetas(6)
        ' Drawing runs on the UI thread inside Load, so the notice is shown and repainted before
        ' the work starts. Without the repaint it would stay blank until Load returns.
        frmAvisoGenerico.Show()
        Me.Cursor = Cursors.WaitCursor
        'Lema Instrucción obligatoria para que se muestre el formulario de aviso genérico
        frmAvisoGenerico.Refresh()

        Me.BackgroundImage = rm.GetObject("fondocuadricula2")   'carga el fondo
        Me.Icon = rm.GetObject(logotipoVentanas)    'carga el icono del formulario

        '------------------------------------------------------------------------------
        'CARGA DE ETIQUETAS DEL MENU
        '------------------------------------------------------------------------------
        Label4.Text = frm35Etiquetas(1)
        Label4.Top = Me.PictureBox1.Top + 10

        'tamaño y location del lienzo Simulacion
        Me.lienzoSimulacion.Top = 25
        Me.lienzoSimulacion.Left = 5
        ' This size is used only for the fit test and the scale calculation. It is replaced by the
        ' cell size and then by the final bitmap size.
        Me.lienzoSimulacion.Width = Me.Width - 15  'valor mínimo para que se vea el lienzo
        Me.lienzoSimulacion.Height = Me.Height - 40 - 20   'valor mínimo para que se vea el lienzo

        '---------------------------------------------------------------------------------

        'TRADUCIR EL FORMULARIO----|cargar etiquetas de menus en el idioma actual
        '-------------------------------------------------------------------------------

        ' CARGA DEL FORMULARIO
        Me.Text = frm15Etiquetas(0)

        ' The current language table must contain indexes 0 to 3 for this form's captions.
        Menu1.Text = frm15Etiquetas(1)
        Menu1Opcion1.Text = frm15Etiquetas(2)
        Menu1Opcion2.Text = frm15Etiquetas(3)

        '------------------------------- Función para el CONTENIDO del formulario-------------------------------
        'Valores iniciales para los calculos, aqui se establecen los ajustes iniciales al dibujo con estos valores

        numero_cuadrosXSimulacion = numero_cuadrosX * 4
        numero_cuadrosYSimulacion = numero_cuadrosY * 4
        PCvisibleXSimulacion = 1
        PCvisibleYSimulacion = 1
        margenXSimulacion = 0
        margenYSimulacion = 0
        numero_cuadrosXSimulacion = numero_cuadrosX * 4
        numero_cuadrosYSimulacion = numero_cuadrosY * 4
        PCvisibleXSimulacion = 1
        PCvisibleYSimulacion = 1
        margenXSimulacion = 0
        margenYSimulacion = 0
        Dim ajusteNumerico As Decimal 'variable para almacenar el ajuste de las dimenciones de X e Y del lienzo

        'PRECAUCION:  LOS ALGORITMOS DE REDIMENSIONAMIENTO SON MUY DELICADOS Y CUALQUIER CAMBIO 
        'MAL METIDO PUEDEN DAR RESULTADOS CATASTROFICOS
        'Antes de hacer cambios al algoritmo de redimensionamiento conviene asegurarse que se sabe lo que se hace.

        'Comprobar si los cuadros caben en el lienzo
        If numero_cuadrosXSimulacion >= lienzoSimulacion.Width Then flag = False
        ' flag stays True only when the expanded grid fits in the canvas in both directions.
        ' flagError is set only when both directions overflow.
        If numero_cuadrosYSimulacion >= lienzoSimulacion.Height Then
            If Not flag Then flagError = True
            flag = False
        End If

        'b)
        'PRIMERO HAY QUE AVERIGUAR CUAL ES LA DIMENSION MAYOR
        'EN TODOS LOS CASOS LAS IMAGENES SE REDIMENSIONAN TENIENDO EN CUENTA EL NUMERO DE CUADROS ENTEROS QUE CABEN EN CADA DIMENSION Y EN CADA CASO SE AJUSTA AL ANCHO 
        'DE LA PANTALLA O ALTO DE LA PANTALLA
        'CASOS POSIBLES:
        'CASO 1, numero_cuadrosY < numero_cuadrosX:      -->   dimension mayor = x ; dimension menor = y ;
        'CASO 2, numero_cuadrosY > numero_cuadrosX:      -->   dimension mayor = y ; dimension menor = x ;
        'CASO 3, numero_cuadrosY = numero_cuadrosX:      -->   dimension mayor = y ; dimension menor = x ;

        If numero_cuadrosY < numero_cuadrosX Then

            'c)
            '        Se calcula el ajuste como la menor de las proporciones entre el lienzo y el numero de cuadros
            If Not (flag) Then
                ' The smaller of the two ratios is taken so that both dimensions fit. Example: a
                ' 1000 x 700 canvas with 1200 x 600 cells gives 0.833 and 1.167, so the scale is
                ' 0.833.
                If ((lienzoSimulacion.Width / numero_cuadrosXSimulacion) < (lienzoSimulacion.Height / numero_cuadrosYSimulacion)) Then
                    ajusteNumerico = lienzoSimulacion.Width / numero_cuadrosXSimulacion
                Else
                    ajusteNumerico = lienzoSimulacion.Height / numero_cuadrosYSimulacion
                End If
                diferenciaSimulacion = 1
            Else
                ajusteNumerico = 1
                diferenciaSimulacion = 1
            End If

            'd) y e)
            '        d) Si el "ajuste" es menor que la unidad, la dimension de la X ajustada es el producto 
            '           del numero de cuadros de la X y el ajuste.
            '        e) en caso contrario se toma el ancho del lienzo.
            If (ajusteNumerico < 1) Then
                'REF: 8923YTE
                dimensionXAjuste = numero_cuadrosXSimulacion * ajusteNumerico
            Else
                dimensionXAjuste = lienzoSimulacion.Width
            End If
            dimensionYAjuste = numero_cuadrosYSimulacion * ajusteNumerico

        ElseIf (numero_cuadrosY > numero_cuadrosX) Then

            If Not (flag) Then
                If ((lienzoSimulacion.Width / numero_cuadrosXSimulacion) < (lienzoSimulacion.Height / numero_cuadrosYSimulacion)) Then
                    ajusteNumerico = lienzoSimulacion.Width / numero_cuadrosXSimulacion
                Else
                    ajusteNumerico = lienzoSimulacion.Height / numero_cuadrosYSimulacion
                End If
                diferenciaSimulacion = 1
            Else
                ajusteNumerico = 1
                diferenciaSimulacion = 1
            End If

            If (ajusteNumerico < 1) Then
                dimensionYAjuste = numero_cuadrosYSimulacion * ajusteNumerico
            Else
                dimensionYAjuste = lienzoSimulacion.Height
            End If
            dimensionXAjuste = numero_cuadrosXSimulacion * ajusteNumerico

            ' CASO 3: numero_cuadrosY = numero_cuadrosX:      -->   dimension mayor = y ; dimension menor = x ;

        Else
            If Not (flag) Then
                If ((lienzoSimulacion.Width / numero_cuadrosXSimulacion) < (lienzoSimulacion.Height / numero_cuadrosYSimulacion)) Then
                    ajusteNumerico = lienzoSimulacion.Width / numero_cuadrosXSimulacion
                Else
                    ajusteNumerico = lienzoSimulacion.Height / numero_cuadrosYSimulacion
                End If
                diferenciaSimulacion = 1
            Else
                ajusteNumerico = 1
                ' This branch is reached only for square grids that fit.
                diferenciaSimulacion = 1 'un píxel por celda, como en los demás casos: el bitmap es de X*4 por Y*4
            End If

            'REF: 8923YTE
            dimensionXAjuste = numero_cuadrosXSimulacion * ajusteNumerico
            'REF: 8923YTE
            dimensionYAjuste = numero_cuadrosYSimulacion * ajusteNumerico

        End If

        BlienzoSimulacion = Nothing
        GlienzoSimulacion = Nothing
        'Hay que redimensionar los elementos del picturebox, es decir lo que dibujamos internamente en el bitmap
        lienzoSimulacion.Width = numero_cuadrosXSimulacion   'X * 4
        lienzoSimulacion.Height = numero_cuadrosYSimulacion  'Y * 4

        margenXSimulacion = 0
        margenYSimulacion = 0
        'El bitmap temporal para meter el lienzo que hemos dibujado con los nuevos tamaños toma 400 
        'en la dimension mayor para que todas las imagenes salgan con el tamaño mayor igual para cualquier caso. 
        'REF: 8923478IDF
        If numero_cuadrosX > numero_cuadrosY Then
            ' The longer side of the displayed image is always AnchoTotal (400) pixels, and the
            ' shorter side keeps the grid's proportion. Example: a 50 x 30 grid gives a ratio of
            ' 1.667, so the image is 400 x 240. Equal counts fall to the Else branch and give 400
            ' x 400.
            cambio_dimension = numero_cuadrosX / numero_cuadrosY
            AnchoGuardaBitmap = AnchoTotal
            AltoGuardaBitmap = AnchoGuardaBitmap / cambio_dimension
        Else
            cambio_dimension = numero_cuadrosY / numero_cuadrosX
            ' This is a Decimal division assigned to an Integer, so the result is rounded to the
            ' nearest whole number, with halves going to the even number. It is not truncated.
            AnchoGuardaBitmap = AnchoTotal / cambio_dimension
            AltoGuardaBitmap = AnchoTotal
        End If

        'Creamos el bitmap temporal para guardar el lienzo cuya resolucion ya está ajustada
        bitmap2 = New Bitmap(AnchoGuardaBitmap, AltoGuardaBitmap)
        'Creamos el rectangulo sobre el que vamos a dibujar con la resolución ajustada
        Dim recbitmap2 As New Rectangle(0, 0, AnchoGuardaBitmap, AltoGuardaBitmap) 'para redimensionar

        'Por último, colocamos en el BitMap Temporal el contenido del bitMapLienzo
        'redimensionando al tamaño de trabajo.

        'LIENZO BITMAP
        BlienzoSimulacion = New Bitmap(numero_cuadrosXSimulacion, numero_cuadrosYSimulacion)
        'LIENZO GRAFICO
        GlienzoSimulacion = Graphics.FromImage(BlienzoSimulacion)
        'PONERLO TODO TRANSPARENTE
        GlienzoSimulacion.Clear(Color.Transparent)
        ' Anything meant to appear on screen must be drawn into BlienzoSimulacion here, after it
        ' is cleared and before the scaled copy below.
        iniciarSimulacion()
        Call pinta_PanelPrincipalSimulacion()
        'CLONAR EL PNG EN LA RESOLUCION APROPIADA EN EL GRAFICO DE DESTINO BitmapTemporal
        Dim grafico As Graphics = Graphics.FromImage(bitmap2)
        ' This stretches the bitmap, which has one pixel per simulation cell, up to the 400-pixel
        ' working size.
        grafico.DrawImage(BlienzoSimulacion, recbitmap2)
        grafico.Dispose()

        'Al lienzo real, redimensionarlo a las proporciones de trabajo
        lienzoSimulacion.Image = bitmap2.Clone
        bitmap2.Dispose()

        Me.Cursor = Cursors.Default

        'Dibujar el lienzo con las dimensiones de trabajo calculadas
        lienzoSimulacion.Height = AltoGuardaBitmap
        lienzoSimulacion.Width = AnchoGuardaBitmap

        Me.Cursor = Cursors.Default

        '''''
        'Ocultar el formulario de aviso genérico
        frmAvisoGenerico.Dispose()
        'Lema Instrucción obligatoria 
        Me.Cursor = System.Windows.Forms.Cursors.Default
        lienzoSimulacion.Refresh()

        '--------------------------------- Función para Crear el marco con la imagen del bitmap GuardaBitMap --------------------
        'Cargar la imagen de fondo de los recuadros PictBoxMarco
        Dim marco As Object = rm.GetObject("marco1")
        dimensionXMarco = AnchoTotal + 150
        dimensionYMarco = AnchoTotal + 150
        If AltoGuardaBitmap > AnchoGuardaBitmap Then
            diferenciaMarco = AltoGuardaBitmap
        Else
            diferenciaMarco = AnchoGuardaBitmap
        End If
        ' The frame is square and 175 pixels larger than the longer side of the image. Example:
        ' 400 gives 575, leaving about 87 pixels of border on each side. StretchImage scales the
        ' frame picture to fit.
        PictureBox3.Width = diferenciaMarco + 175
        PictureBox3.Height = diferenciaMarco + 175
        PictureBox3.Left = (Me.Width - PictureBox3.Width) / 2
        PictureBox3.Top = 125
        ' This centres the canvas inside the frame. Example: top 125, frame 575 and image 240 give
        ' 125 + 287.5 - 120 = 292.5, which is stored as 292.
        lienzoSimulacion.Top = PictureBox3.Top + (PictureBox3.Height / 2) - (AltoGuardaBitmap / 2)
        lienzoSimulacion.Left = PictureBox3.Left + (PictureBox3.Width / 2) - (AnchoGuardaBitmap / 2)
        PictureBox3.Image = marco
        '---------------------------------------------------------------------XX----------------------------------------------------------------------------------

        Me.Cursor = System.Windows.Forms.Cursors.Default

        '''''
        'Ocultar el formulario de aviso genérico
        frmAvisoGenerico.Dispose()
        'Lema Instrucción obligatoria 
        Me.Cursor = System.Windows.Forms.Cursors.Default
        lienzoSimulacion.Refresh()


        Cursor.Current = Cursors.Arrow

    End Sub

End Class
