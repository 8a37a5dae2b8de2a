' Ayudantes de las pruebas: llaman a los manejadores privados de los formularios del programa y
' preparan la carpeta configuracion junto al ensamblado de pruebas, donde el programa la busca.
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

End Module
