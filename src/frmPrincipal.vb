' Holds the state of the application's main Windows Forms window. That state covers designer-bound
' menu items, controls and two Windows Forms timers, plus fields typed for a MySQL connection,
' TripleDES and MD5 providers, a text reader and writer, drawing surfaces and bitmaps, tooltips
' and a print document. Construction runs the field initializers first, then InitializeComponent,
' which creates the controls and assigns the WithEvents fields so Handles clauses elsewhere in the
' partial class attach to them. Most fields are shared mutable state for that other code: Integers
' start at zero, Booleans at False and object references at Nothing until assigned. Disposal
' releases the designer's component container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigned by InitializeComponent; because these are WithEvents, any Handles clause naming one
    ''' of them is wired when the field is set and unwired if it is replaced or set to Nothing.
    ''' </summary>
    Friend WithEvents Menu3Opcion2BIS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cbInspectorCeldas As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnTodosColores As System.Windows.Forms.Button
    Friend WithEvents Menu1Opcion8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu1Opcion81 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Menu6Opcion11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu6Opcion12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpMezclaColores As System.Windows.Forms.GroupBox
    Friend WithEvents Menu1Opcion9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu1Opcion82 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu1Opcion83 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Menu1Opcion84 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu3Opcion4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu4Opcion4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu6Opcion1BIS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu1Opcion85 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu7Opcion3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can touch the form's
    ''' controls directly; they stay idle until Enabled is set or Start is called.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Menu1Opcion86 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu1Opcion87ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu1Opcion88 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu1Opcion89 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Both providers are created during construction, before InitializeComponent runs, and are
    ''' held for the life of the form.
    ''' </summary>
    Dim des As New System.Security.Cryptography.TripleDESCryptoServiceProvider
    Dim hashmd5 As New System.Security.Cryptography.MD5CryptoServiceProvider
    Dim myKey As String = "YOUR_ENCRYPTION_KEY"
#Region "Variables MySql"
    ''' <summary>
    ''' Only declared here, so it stays Nothing until other code creates the connection; using it
    ''' before that throws a NullReferenceException.
    ''' </summary>
    Dim conexion As MySql.Data.MySqlClient.MySqlConnection
    Dim intentosREGISTRO As Integer
    ''' <summary>
    ''' Both names are Integer, since a single As clause covers every name in the Dim list.
    ''' </summary>
    Dim intentosVALIDACION, conexionMYSQLOK As Integer
#End Region
#Region "Variables GLOBALES PARA TODOS LOS PROCESOS"
    Dim posXGlobal, posYGlobal As Integer
    Dim buttonMenu As ContextMenu
    Dim A, B, C, D As Integer
    Dim difX, difY As Integer
    Dim activaFigura2 As Boolean
    Dim errorCargaImagen As Boolean
    Dim archivosalida As System.IO.StreamWriter


#End Region
#Region "Variables Cambiar Dimensiones"
    Public MostrarTodaRejilla As Integer
    Public MostrarRejillaRoja As Integer
    ''' <summary>
    ''' The bound 21 is the upper index, so the array has 22 slots, 0 to 21, all starting at zero.
    ''' </summary>
    Dim IndicesColoresPrincipales(21) As Integer

#End Region
#Region "Variables Graficos"
    Dim grafico As Graphics
    Dim grafico2 As Graphics
    Dim rellenarFigura As Integer

#End Region
#Region "Variables Reduccion de Colores"
#End Region
#Region "Variables crear Cuadricula"
    Public diferencia As Integer

    Public numero_cuadrosX_anterior, numero_cuadrosY_anterior As Integer
    Public numero_cuadrosXpordefecto, numero_cuadros_Ypordefecto As Integer
    Dim numCuadrosXpordefecto As Integer
    Dim numCuadrosYpordefecto As Integer
    Public fila, columna As Integer

    Public antColumna, antFila As Integer
    Public arrastre_inicio_X, arrastre_inicio_Y As Integer
    Dim arriba As Integer
    Dim abajo As Integer
    Dim derecha As Integer
    Dim izquierda As Integer
    Dim tamanoSimbolo As Integer
    Public mostrarSimbolo As Boolean
    Public mostrarColores As Boolean
    Dim cuadro_actual As Integer

    Dim tipo_figura_seleccionada As Integer
    Dim bordehorizontal, bordevertical As Integer
    Dim dibujarFigura As Integer
    Dim boolDibujarUnCuadro, boolDibujarInteriorCuadro As Integer



    Dim rectangulo As Rectangle




#End Region
#Region "CALCULO PUNTO-CRUZ"
    Dim antX, antY As Integer
    Dim transState As System.Drawing.Drawing2D.GraphicsState
    Dim imagen As Image


    ''' <summary>
    ''' The bound gives 11 elements of figura, indices 0 to 10.
    ''' </summary>
    Dim Lstfiguras(10) As figura
    Dim totalFiguras As Integer
    Dim dibujalinea As Integer
    Public TempBitmap As Bitmap

    Dim cabelienzo As Integer
    Public margenX As Integer
    Public margenY As Integer


    Dim coloresOptimizar As Integer


#End Region

#Region "CONTROL LIENZO"
    Dim goteroActivado As Integer
#End Region
#Region "Eliminar tipo de puntos en la celda"
    Dim graficosuperior As Graphics
    Dim grafico_a_calcular As Graphics
    Dim cargar_una_imagen As Integer
#End Region

#Region "CLASE SCROLLBARS Y LIENZO"
    ''' <summary>
    ''' Six Public Integer fields share one As clause and all start at zero; being Public, code
    ''' outside the form can read or change them.
    ''' </summary>
    Public PCvisibleX, PCvisibleY, TCvisiblesX, TCvisiblesY, UCvisibleX, UCvisibleY As Integer
    Public imagen_cargada As Boolean
    Dim diferencialX, diferencialY, diferencialX_en_barra, diferencialY_en_barra As Integer
    Dim diferencialX_en_lienzo, diferencialY_en_lienzo As Integer
    Private m_BufferBitmap As Bitmap
    Private m_BufferGraphics As Graphics
#End Region

#Region "Graficos"
    Dim grafico_original As Graphics
    Dim grafico_rejilla As Graphics
    Dim graficoRejilla As Graphics
    Dim fondo As Graphics

#End Region
#Region "Ficheros"
    Dim archivoEntrada As System.IO.StreamReader
    Dim cadena As String
#End Region
#Region "Tooltips"
    Dim Ayudas As ToolTip
#End Region
#Region "Tooltips Celdas"
    Dim informacionCelda As ToolTip

#End Region
#Region "Tamaños Rejilla"
    Dim tamanoRejillaRoja As Integer
    Dim fuenteDefecto, lengua As String
    Dim tamanoDefecto As Integer
#End Region
#Region " Información Sistema "
    Dim So_Info As System.OperatingSystem
#End Region
#Region "Función Impresión Horizontal"
    Dim g As Graphics

#End Region
#Region "Imprimir PDF"


#End Region
#Region "Varibles Puntos Miniatura"
    ''' <summary>
    ''' Indices 0 to 10 give 11 PictureBox references, each Nothing until a control is created and
    ''' stored in it.
    ''' </summary>
    Dim miniImagenes(10) As PictureBox
    Dim Bauxiliar As Bitmap
    Dim Gauxiliar As Graphics
    Dim paginapulsada As Integer
    Dim posicionPunteroX As Integer
    Dim posicionPunteroY As Integer
    Dim tamanoXminiatura As Integer
    Dim tamanoYminiatura As Integer
    Dim contadorPaginas As Integer
    Dim paginainiciograficos As Integer
    Dim sumatotalpuntos As Integer
    Dim totalpaginasinformacioncolores As Integer
    Dim paginaActual As Integer
    Dim cuadrante As Integer
    Dim totalcuadrantes As Integer

#End Region

    ''' <summary>
    ''' Created with the form; WithEvents lets a Handles clause receive its PrintPage and related
    ''' events, which fire only once Print is called.
    ''' </summary>
    Private WithEvents docToPrint As New System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' The field initializers above run before this body, so docToPrint and the crypto providers
    ''' already exist when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the call when components was never created; when disposing is False, as
        ' from a finalizer, managed components are left untouched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Reached on both paths, so the base Form runs its own cleanup whichever way disposal
        ' arrives.
        MyBase.Dispose(disposing)
    End Sub

End Class
