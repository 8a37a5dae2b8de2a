Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Public Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BradaVio.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property teltelio2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("teltelio2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a aleman.
        '''</summary>
        Public ReadOnly Property aleman() As String
            Get
                Return ResourceManager.GetString("aleman", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a arabe.
        '''</summary>
        Public ReadOnly Property arabe() As String
            Get
                Return ResourceManager.GetString("arabe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton10p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton10p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton11p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton11p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton12p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton12p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton13p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton13p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton14p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton14p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton15p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton15p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton1p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton1p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton2p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton2p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton3p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton3p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton4p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton4p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton5p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton5p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton6p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton6p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton7p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton7p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton8p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton8p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property boton9p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boton9p", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property botonDeshacer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("botonDeshacer", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property botonRehacer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("botonRehacer", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Byte[].
        '''</summary>
        Public ReadOnly Property btnGotero10() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("btnGotero10", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property btnGotero2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnGotero2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property btnREPLACE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnREPLACE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a chino.
        '''</summary>
        Public ReadOnly Property chino() As String
            Get
                Return ResourceManager.GetString("chino", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property derechosdecopia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("derechosdecopia", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Codigo DMC	        R     G     B
        '''[AV20]	204	71	61
        '''[AV20]	199	75	58
        '''[AV100]	186	48	46
        '''[AV100]	182	52	41
        '''[AV99]	173	45	55
        '''[AV99]	181	60	62
        '''[AV98]	161	40	50
        '''[AV98]	155	36	50
        '''[AV53]	89	11	18
        '''[AV52]	207	83	96.
        '''</summary>
        Public ReadOnly Property dmc_a_rgb() As String
            Get
                Return ResourceManager.GetString("dmc_a_rgb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fondo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fondo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fondocuadricula2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fondocuadricula2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a frances.
        '''</summary>
        Public ReadOnly Property frances() As String
            Get
                Return ResourceManager.GetString("frances", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Francés
        '''.
        '''</summary>
        Public ReadOnly Property frances_teltelio() As String
            Get
                Return ResourceManager.GetString("frances_teltelio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Icon similar a (Icono).
        '''</summary>
        Public ReadOnly Property iconoalejo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("iconoalejo", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Icon similar a (Icono).
        '''</summary>
        Public ReadOnly Property iconopanda() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("iconopanda", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property imagenLogotipo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imagenLogotipo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a ingles.
        '''</summary>
        Public ReadOnly Property ingles() As String
            Get
                Return ResourceManager.GetString("ingles", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a italiano.
        '''</summary>
        Public ReadOnly Property italiano() As String
            Get
                Return ResourceManager.GetString("italiano", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a japones.
        '''</summary>
        Public ReadOnly Property japones() As String
            Get
                Return ResourceManager.GetString("japones", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap similar a (Mapa de bits).
        '''</summary>
        Public ReadOnly Property logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property logo_teltelio1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_teltelio1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap similar a (Mapa de bits).
        '''</summary>
        Public ReadOnly Property logo_principal_teltelio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_principal_teltelio", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property logvent6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logvent6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property marco1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("marco1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a mixta.
        '''</summary>
        Public ReadOnly Property mixta() As String
            Get
                Return ResourceManager.GetString("mixta", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a ruso.
        '''</summary>
        Public ReadOnly Property ruso() As String
            Get
                Return ResourceManager.GetString("ruso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a spanish.
        '''</summary>
        Public ReadOnly Property spanish() As String
            Get
                Return ResourceManager.GetString("spanish", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a sueco.
        '''</summary>
        Public ReadOnly Property sueco() As String
            Get
                Return ResourceManager.GetString("sueco", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property todosloscolores() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("todosloscolores", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property v2circulo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("v2circulo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property v2contornouadro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("v2contornouadro", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property v2interiorcuadro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("v2interiorcuadro", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property v2linea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("v2linea", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property zoomIN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomIN", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property zoomOUT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomOUT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
