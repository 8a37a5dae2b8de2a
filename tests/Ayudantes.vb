' Ayudantes de las pruebas: llaman a los manejadores privados de los formularios del programa,
' preparan la carpeta configuracion junto al ensamblado de pruebas (donde el programa la busca),
' arrancan la ventana principal una vez y contestan los diálogos modales que el programa abre.
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Ayudantes

    Public Function Invocar(ByVal objeto As Object, ByVal metodo As String, ByVal ParamArray argumentos() As Object) As Object
        Dim info As MethodInfo = objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            Return info.Invoke(objeto, argumentos)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Function Clic(ByVal formulario As Object, ByVal metodo As String) As Object
        Return Invocar(formulario, metodo, formulario, EventArgs.Empty)
    End Function

    Public Function CarpetaConfiguracion() As String
        Dim carpeta As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "configuracion")
        Directory.CreateDirectory(carpeta)
        Return carpeta
    End Function

    ''' <summary>Los archivos de configuración que el programa trae, con el aviso de inicio
    ''' (línea 5 de hps.ini) indicado y la licencia FREE aún sin registrar.</summary>
    Public Sub ConfiguracionInicial(Optional ByVal asistente As String = "0")
        Dim origen As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src", "configuracion")
        Dim ini() As String = File.ReadAllLines(Path.Combine(origen, "hps.ini"))
        ini(4) = asistente
        File.WriteAllLines(Path.Combine(CarpetaConfiguracion(), "hps.ini"), ini)
        File.Copy(Path.Combine(origen, "hps_licencia.ini"), Path.Combine(CarpetaConfiguracion(), "hps_licencia.ini"), True)
    End Sub

    Private principalIniciada As Boolean

    ''' <summary>La ventana principal (instancia por defecto, la que usa todo el programa),
    ''' arrancada una sola vez como la arranca el programa. Los temporizadores de la licencia
    ''' se paran: las pruebas de la licencia los llaman ellas mismas.</summary>
    Public Function Principal() As frmPrincipal
        Dim ventana As frmPrincipal = BradaVio.My.MyProject.Forms.frmPrincipal
        If Not principalIniciada Then
            principalIniciada = True
            ConfiguracionInicial()
            ' La línea de órdenes del ejecutor de pruebas no nombra un .hps: el programa lo avisa.
            CuandoSeAbra(Function(f) f.Text = frm0Etiquetas(80), Sub(f) f.Close())
            ventana.Show()
            Application.DoEvents()
            ventana.Timer1.Enabled = False
            ventana.Timer2.Enabled = False
        End If
        Return ventana
    End Function

    ''' <summary>Cuando el programa abra el formulario de ese nombre (con ShowDialog), hace con él
    ''' lo que diga la acción, como lo haría el usuario.</summary>
    Public Sub CuandoSeAbra(ByVal nombreFormulario As String, ByVal accion As Action(Of Form))
        CuandoSeAbra(Function(f) f.Name = nombreFormulario, accion)
    End Sub

    Public Sub CuandoSeAbra(ByVal condicion As Func(Of Form, Boolean), ByVal accion As Action(Of Form))
        Dim temporizador As New Timer With {.Interval = 50}
        AddHandler temporizador.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.Visible AndAlso condicion(f) Then
                        temporizador.Stop()
                        temporizador.Dispose()
                        accion(f)
                        Exit For
                    End If
                Next
            End Sub
        temporizador.Start()
    End Sub

End Module
