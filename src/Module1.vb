' Holds the program's shared state as Public fields of a VB Module, which are Shared, exist once
' per process and are reached by simple name, along with the value types those fields are built
' from. Grid cells are cuadro values, each embedding a datosColoresCelda. The 448-entry colour
' tables hold datosColor, or datosColoresImagen, which embeds one. Order lines are Pedido values
' in 201-slot arrays. Every field starts at its type's default (0, False, Nothing) until other
' code assigns it. Copying a structure copies its fields, but reference fields such as PictureBox,
' Image or MailMessage stay shared between copies.
Imports System.Drawing.Imaging
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.IO.Compression
Imports System.Management
Imports System.Net.Mail
Module Module1

    ''' <summary>
    ''' These _asistente fields, and the Asistente-suffixed order and shipping fields further down,
    ''' are separate storage from the unsuffixed fields of the same kind, so writing one set leaves
    ''' the other unchanged.
    ''' </summary>
    Public seguirConAsistente As Boolean
    Public dimensionX_asistente As Integer
    Public dimensionY_asistente As Integer
    Public numeroColores_asistente As Integer
    Public rutaImagen_asistente As String
    Public ASISTENTE_ACTIVO As Integer
    Public txtPorcentaje As String
    Public txtDensidad As String
    Public textoAuxiliar As String
    Public indicePPP As Integer
    Public numero_cuadrosX_provisional As Integer
    Public numero_cuadrosY_provisional As Integer
    Public proporcionAsistente As Double
    Public imagenManipular As Image
    Public divisorAsistente As Integer
    Public tipoLaborAsistente As Integer

    Public numeroLineasPedidoAsistente As Integer

    Public tengoDatosPedido As Boolean
    Public guardarCambiosDatosFacturacion As Boolean

    Public datosEnvioNombreAsistente As String
    Public datosEnvioApellidosAsistente As String
    Public datosEnvioTelefonoAsistente As String
    Public datosEnvioEMailAsistente As String
    Public datosEnvioDireccionAsistente As String
    Public datosEnvioCodigoPostalAsistente As String
    Public datosEnvioPoblacionAsistente As String
    Public datosEnvioProvinciaAsistente As String
    Public datosEnvioPaisAsistente As String
    Public datosZonaAsistente As Integer
    Public datosFormaPagoAsistente As String
    Public datosIncluirTelaAsistente As Boolean
    Public correoAsistente As MailMessage
    ''' <summary>
    ''' Upper bound 200 gives 201 Pedido slots, indices 0 to 200, each holding zeros and Nothing
    ''' until filled. lineaPedido below has the same shape, so a line assigned from one array to the
    ''' other is copied as a value.
    ''' </summary>
    Public lineaPedidoAsistente(200) As Pedido

    ''' <summary>
    ''' One order line: colour index and two code strings, quantity, unit price, line number and an
    ''' RGB triple. R, G and B are plain Integers, and nothing here limits them to 0..255, the range
    ''' Color.FromArgb accepts.
    ''' </summary>
    Public Structure Pedido


        Public indiceColor As Integer
        Public codigoPANDA As String
        Public codigoDMC As String

        Public numeroMadejasPedidas As Integer
        Public precioColor As Double
        Public numeroDeLinea As Integer

        Public R As Integer
        Public G As Integer
        Public B As Integer

    End Structure


    ''' <summary>
    ''' A class rather than a structure, so instances are passed by reference. Its three String
    ''' properties are Nothing until set.
    ''' </summary>
    Public Class DiscoDuro
        Public Property Modelo() As String
        Public Property Tipo() As String
        Public Property Serial() As String
    End Class


    Public colorTelaBordado As Integer

    Public medidasXglobal As Decimal
    Public medidasYglobal As Decimal


    Public PaisRegistro As String
    Public CiudadRegistro As String
    Public ipRegistro As String


    Public cadenaSERVIDOR As String
    Public ACTIVAR_OPCIONES_PROFESIONAL As Boolean

    Public LIMITAR_NUMERO_COLORES As Boolean

    Public IDIOMA_APLICACION As String
    Public tipoLICENCIA As Integer

    ''' <summary>
    ''' These are Integer variables, not Const, so all four start at 0 and compare equal to each
    ''' other until code assigns them distinct values.
    ''' </summary>
    Public FREE_LOCAL As Integer
    Public PRO_LOCAL As Integer
    Public PRO_VALIDA As Integer
    Public FREE_VALIDA As Integer

    Public versionHPS As String

    ''' <summary>
    ''' Despite the upper-case names, these are ordinary mutable fields that start at 0, as are
    ''' MAXIMO_CUADROS_X and the other upper-case limits further down.
    ''' </summary>
    Public MAXIMO_NUMERO_COLORES As Integer
    Public MINIMO_NUMERO_COLORES As Integer

    ''' <summary>
    ''' Upper bound 40 in each dimension gives 41 by 41 cells, indices 0 to 40, and the four grids
    ''' share this shape. Assigning one array variable to another (panel_anterior = PanelPrincipal)
    ''' makes both names refer to the same array, whereas copying element by element duplicates the
    ''' cuadro values. MAXIMO_CUADROS_X and _Y are not tied to this bound, and index 41 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public PanelPrincipal(40, 40) As cuadro
    Public panelAuxiliarAjustes(40, 40) As cuadro
    Public panel_anterior(40, 40) As cuadro
    Public panel_rehacer(40, 40) As cuadro
    ''' <summary>
    ''' Every colour table with upper bound 447 holds 448 entries, so one index from 0 to 447 is
    ''' valid across colorDMC, coloresImagenCargada, their Copia and Aux copies, and colorCargado
    ''' alike.
    ''' </summary>
    Public colorDMC(447) As datosColor

    Public coloresImagenCargada(447) As datosColoresImagen
    Public coloresImagenCargadaAuxiliar(447) As datosColoresImagen
    Public ArrayPicturescolores(447) As datosColor

    Public ArrayPicturesColoresImagenCargada(447) As datosColor
    ''' <summary>
    ''' Upper bound 40 gives 41 PictureBox slots, each Nothing until a control is stored. Structures
    ''' below also hold a PictureBox reference, so copying them shares the control rather than
    ''' duplicating it.
    ''' </summary>
    Public ArrayColoresPrincipales(40) As PictureBox
    Public ColoresPrincipales(150) As datosColor
    ''' <summary>
    ''' Both arrays hold 22 Integers, indices 0 to 21, far fewer than the 151 entries of
    ''' ColoresPrincipales.
    ''' </summary>
    Public IndicesColoresPrincipales(21) As Integer
    Public coloresPrincipalesindice(21) As Integer
    Public colorCargado(447) As Integer

    Public picturesPaginasImprimir(80) As PictureBox
    Public picturesPaginasImprimirCodigos(80) As PictureBox

    Public CopiacolorCargado(447) As Integer
    Public CopiacoloresImagenCargada(447) As datosColoresImagen

    Public AuxCopiacolorCargado(447) As Integer
    Public AuxCopiacoloresImagenCargada(447) As datosColoresImagen

    Public txtUSER As String
    Public txtPASS As String
    Public txtServidor As String
    ''' <summary>
    ''' Stored as a String like the other connection fields, so any numeric use of the port needs
    ''' parsing first.
    ''' </summary>
    Public txtPORT As String

    Public colorAResaltar As Integer
    Public existeManipulada As Integer

    Public pintarColoresPDF As Boolean

    Public imagenLogo As Image
    Public iconoPanda As Icon

    Public puntosPC As Integer
    Public puntosPD As Integer

    Public tipoCodigoMostrado As Integer

    Public tipoTelaAsistente As String

    Public logotipoVentanas As String
    Public imagenLogotipo As String

    Public parametro1Formulario As Integer
    Public parametro2Formulario As Integer
    Public parametro3Formulario As Integer
    Public parametro4Formulario As Integer

    Public parametro1FormularioCadena As String
    Public parametro2FormularioCadena As String
    Public parametro3FormularioCadena As String
    Public parametro4FormularioCadena As String

    Public retorno1Formulario As Integer
    Public retorno2Formulario As Integer
    Public retorno3Formulario As Integer
    Public retorno4Formulario As Integer

    Public accionDespuesManipular As Integer

    Public numeroCuenta As String
    Public iban As String
    Public swiftCode As String
    Public correo As MailMessage
    Public cargandoPedido As Boolean
    Public pedidoCargar As String

    Public idiomaSeleccionado As Integer

    ''' <summary>
    ''' Declared without bounds, so it is Nothing until ReDim or an assignment gives it an array,
    ''' and indexing it before then throws NullReferenceException.
    ''' </summary>
    Public simulacion() As Integer

    Public iconoVentanas As String

    Public MAX_COLORES_GRAFICO As Integer

    Public formulariocargado As Boolean


    Public numeroPuntosPorCentimetro As Decimal

    Public colorABuscar As Integer
    Public destacarColores As Boolean
    Public carpetaTrabajo As String

    Public estiloTexto As Font
    Public nombreImagenACargar As String

    Public carpetaTrabajoCustom As String

    Public medidaXcms As Integer
    Public medidaYcms As Integer

    Public textoPDF As String

    Public precioMadeja As Decimal
    Public pesoMadeja As Decimal
    Public pesoPedido As Decimal

    Public precioGastosEnvio As Decimal
    ''' <summary>
    ''' These three are Double while the neighbouring shipping prices are Decimal, so any sum mixing
    ''' them converts between the two types.
    ''' </summary>
    Public gastosEnvioGeneralSpain As Double
    Public gastosEnvioCRSpain As Double
    Public gastosEnvioRESTOMUNDO As Double
    Public gastosEnvioAbroad As Decimal
    Public destinoNacional As Boolean
    Public formaPagoElegida As Integer
    Public tarifaGastosEnvio As Integer

    Public precioGastosEnvioUE1 As Decimal
    Public precioGastosEnvioUE2 As Decimal
    Public precioGastosEnvioUE3 As Decimal
    Public precioGastosEnvioUE4 As Decimal

    Public precioTotalPedido As Decimal
    Public precioTotalMadejas As Decimal
    Public precioTela As Decimal

    ''' <summary>
    ''' Integer here but Boolean in datosIncluirTela and datosIncluirTelaAsistente. Converting True
    ''' to Integer in VB gives -1, not 1.
    ''' </summary>
    Public incluirTela As Integer

    Public costeInicial As Integer

    Public generarPedidoAPartirGrafico As Boolean

    Public porcentaje As Integer

    Public NumeroCuadrosXImagenOriginal As Integer
    Public NumeroCuadrosYImagenOriginal As Integer
    Public numero_cuadrosX As Integer
    Public numero_cuadrosY As Integer

    Public nuevaX As Integer
    Public nuevaY As Integer
    Public mantenerProporciones As Integer

    Public aplicarAjusteDePuntos As Boolean
    Public aplicarAjusteDeColores As Boolean
    Public nuevoNumeroDeColores As Integer
    Public graficoAuxiliarAjustes As Graphics
    Public bitmapAuxiliarAjustes As Bitmap
    Public confirmarAjustes As Integer
    Public dimensionXAjuste As Integer
    Public dimensionYAjuste As Integer
    Public MAXIMO_CUADROS_X As Integer
    Public MAXIMO_CUADROS_Y As Integer
    Public MINIMO_CUADROS_Y As Integer
    Public MINIMO_CUADROS_X As Integer
    Public NUMERO_COLORES As Integer
    Public colorActivo As Color
    Public totalColoresImagenCargadaAjustes As Integer
    Public totalColoresImagenCargadaCopia As Integer


    ''' <summary>
    ''' One grid cell. posicion_fila and posicion_columna are separate values, and nothing ties them
    ''' to the array indices the cell is stored at. An unset tipo_figura is 0, which is sin_fig in
    ''' Tipos_figura. An unset color_resuelto is Color.Empty, whose alpha is 0.
    ''' </summary>
    Public Structure cuadro

        Public posicion_fila As Integer
        Public posicion_columna As Integer
        Public tipo_figura As Integer
        Public cambiar_estado As Integer
        Public cuadroColor As datosColoresCelda
        Public simbolo As String
        Public color_resuelto As Color
        Public destacar As Boolean
        Public resaltar As Boolean

    End Structure

    ''' <summary>
    ''' Two parallel colour descriptions for one cell, suffixed Figura and Fondo, each with an
    ''' index, a name, two code strings and an RGB triple. Being a structure nested in cuadro, it is
    ''' copied whole whenever the cell is copied.
    ''' </summary>
    Public Structure datosColoresCelda
        Public indiceColorFigura As Integer
        Public nombreColorFigura As String
        Public codigoDMCFigura As String
        Public codigoPANDAFigura As String

        Public colorFiguraR As Integer
        Public colorFiguraG As Integer
        Public colorFiguraB As Integer
        Public codigoDMCFondo As String
        Public codigoPANDAFondo As String

        Public indiceColorFondo As Integer
        Public nombreColorFondo As String

        Public colorFondoR As Integer
        Public colorFondoG As Integer
        Public colorFondoB As Integer


    End Structure

    ''' <summary>
    ''' A palette entry. On copy, the PictureBox reference stays shared, while the strings, index
    ''' and RGB belong to each copy.
    ''' </summary>
    Public Structure datosColor
        Public pbColor As PictureBox

        Public nombreColor As String
        Public codigoDMC As String
        Public codigoPANDA As String
        Public indiceColor As Integer

        Public R As Integer
        Public G As Integer
        Public B As Integer

    End Structure

    ''' <summary>
    ''' Wraps one datosColor with two Integer counters. Its colorCargado field is unrelated to the
    ''' module-level Integer array of the same name.
    ''' </summary>
    Public Structure datosColoresImagen
        Public colorCargado As datosColor
        Public esta As Integer
        Public numerodepuntos As Integer

    End Structure

    ''' <summary>
    ''' Each label array's upper bound fixes its size. For example, frm0Etiquetas(140) holds 141
    ''' strings, indices 0 to 140, all Nothing until loaded.
    ''' </summary>
    Public frm0Etiquetas(140) As String
    Public frm1Etiquetas(16) As String
    Public frm2Etiquetas(27) As String
    Public frm3Etiquetas(16) As String
    Public frm4Etiquetas(3) As String
    Public frm5Etiquetas(9) As String
    Public frm6Etiquetas(9) As String
    Public frm7Etiquetas(12) As String
    Public frm8Etiquetas(7) As String
    Public frm9Etiquetas(15) As String
    Public frm10Etiquetas(13) As String
    Public frm11Etiquetas(99) As String
    Public frm12Etiquetas(45) As String
    Public frm13Etiquetas(14) As String
    Public frm14Etiquetas(14) As String
    Public frm15Etiquetas(6) As String
    Public frm16Etiquetas(11) As String
    Public frm17Etiquetas(10) As String
    Public frm18Etiquetas(14) As String
    Public frm19Etiquetas(11) As String
    Public frm20Etiquetas(11) As String
    Public frm21Etiquetas(5) As String
    Public Ayuda(33) As String

    Public frm22Etiquetas(7) As String
    Public frm23Etiquetas(10) As String
    Public frm24Etiquetas(3) As String
    Public frm25Etiquetas(6) As String
    Public frm26Etiquetas(3) As String
    Public frm27Etiquetas(93) As String
    Public frm28Etiquetas(6) As String
    Public frm29Etiquetas(5) As String
    Public frm30Etiquetas(7) As String
    Public frm31Etiquetas(5) As String
    Public frm32Etiquetas(5) As String
    Public frm33Etiquetas(6) As String
    Public frm34Etiquetas(4) As String
    Public frm35Etiquetas(4) As String
    Public frm36Etiquetas(45) As String
    Public frm36BISEtiquetas(2) As String
    Public frm37Etiquetas(9) As String
    Public frm38Etiquetas(3) As String

    Public tipoLabor As Integer

    Public CopiaTotalColoresImagenCargada As Integer
    Public AuxCopiaTotalColoresImagenCargada As Integer
    Public totalColoresImagenCargada As Integer

    Public tengoDatosPedidoAsistente As Boolean

    ''' <summary>
    ''' Matches the Asistente shipping fields name for name and type for type, yet is separate
    ''' storage, so the two sets can hold different data.
    ''' </summary>
    Public datosEnvioNombre As String
    Public datosEnvioApellidos As String
    Public datosEnvioTelefono As String
    Public datosEnvioEMail As String
    Public datosEnvioDireccion As String
    Public datosEnvioCodigoPostal As String
    Public datosEnvioPoblacion As String
    Public datosEnvioProvincia As String
    Public datosEnvioPais As String
    Public datosZona As Integer
    Public datosFormaPago As String
    Public datosIncluirTela As Boolean

    Public totalpaginas As Integer

    Public lineaPedido(200) As Pedido

    Public totalIndicesColoresPrincipales As Integer
    ''' <summary>
    ''' Private, so only code inside Module1 can read or write these nine fields, unlike the Public
    ''' members around them.
    ''' </summary>
    Private totalcolorescandidatos As Integer
    Private totalcolorescandidatos2 As Integer
    Private totalcolorescandidatos3 As Integer

    Private rojoabuscar As Integer
    Private verdeabuscar As Integer
    Private azulabuscar As Integer

    Private indicerojo As Integer
    Private indiceverde As Integer
    Private indiceazul As Integer

    Public ajusteRojo As Integer
    Public ajusteVerde As Integer
    Public ajusteAzul As Integer

    Public AjusteAnteriorRojo As Integer
    Public AjusteAnteriorVerde As Integer
    Public AjusteAnteriorAzul As Integer

    Public IndiceColorAcambiar As Integer
    Public PosicionColorSeleccionado As Integer

    Public tipoLetra As Font
    Public tamanoLetra As Integer
    Public ColorSeleccionado As datosColor

    Public ColorSeleccionadoMostrado As Color

    Public seleccionadaFigura As Boolean
    Public habiaFigura As Boolean
    Public indiceColorSeleccionado As Integer
    Public indiceAnteriorColorPrincipalSeleccionado As Integer
    Public barracarga As ProgressBar
    Public puntosdeimpresionX As Integer
    Public puntosdeimpresionY As Integer
    Public totalPicsAncho As Integer
    Public totalPicsAlto As Integer
    Public totalPics As Integer
    Public esVistaPrevia As Integer

    ''' <summary>
    ''' These fields only hold references to disposable drawing objects, so code that replaces one
    ''' decides whether the old bitmap or Graphics is disposed.
    ''' </summary>
    Public Blienzo As Bitmap
    Public Bbuffer As Bitmap
    Public Bdibujo As Bitmap
    Public Glienzo As Graphics
    Public Gbuffer As Graphics
    Public Gdibujo As Graphics

    Public colorSustituir As Integer
    Public colorSustitutoDMC As Integer
    Public colorSustitutoINDICE As Integer

    Public bordeSuperiorImpresion As Integer
    Public bordeDerechoImpresion As Integer

    Public NombreArchivoACargar As String
    Public NombreArchivoACargarOriginal As String
    Public HayUnBordadoActivo As Integer

    Public NombreBordado As String
    Public AutorBordado As String
    Public FechaBordado As String
    Public ComentariosBordado As String

End Module

''' <summary>
''' Declared outside Module1, so it is named BradaVio.datos_color rather than through the module.
''' </summary>
Public Structure datos_color
    Public codigoColor As String
    Public codigoRGB As String
End Structure

''' <summary>
''' Without an access modifier the structure is Friend, and its Dim fields are Public within it. A
''' position pair and two radii accompany the figure type.
''' </summary>
Structure figura
    Dim tipo_figura As Integer
    Dim posX As Integer
    Dim posY As Integer
    Dim radioX As Integer
    Dim radioY As Integer
End Structure
' Tipos de figura de un punto (PanelPrincipal(x, y).tipo_figura): los valores son los de los Case
' numéricos de pinta_PanelPrincipal.
Public Enum Tipos_figura As Integer
    sin_fig = 0
    triangulo_sup_izq = 1
    palo_vertical_izq = 2
    triangulo_sup_dcha = 3
    palo_horizontal_sup = 4
    triangulo_izq_inf = 5
    palo_vertical_der = 6
    triangulo_der_inf = 7
    cuadrado_relleno = 8
    x_arriba_derecha = 9
    x_arriba_izquierda = 10
    pico_abajo = 11
    pico_izquierda = 12
    pico_arriba = 13
    pico_derecha = 14
    ''' <summary>
    ''' 19 follows 14 with no names for 15 to 18. Casting one of those integers to Tipos_figura
    ''' still succeeds but yields an unnamed value.
    ''' </summary>
    doble_triangulo_derecha = 19
End Enum
