' Sustituto de cmd.exe, que no existe fuera de Windows. Solo hace lo que el programa le pide:
' "cmd.exe /c programa argumentos" ejecuta el programa (una ruta de Windows relativa a la carpeta
' actual) con esos argumentos, espera a que termine y devuelve su código de salida. Las \ de las
' rutas de Windows pasan a ser /, porque Mono lee la \ de los argumentos como escape.

Module Interprete

    Function Main() As Integer
        Dim linea As String = Environment.CommandLine
        Dim posicion As Integer = linea.IndexOf("/c ", StringComparison.OrdinalIgnoreCase)
        If posicion < 0 Then Return 1
        Dim orden As String = linea.Substring(posicion + 3).Trim()
        Dim espacio As Integer = orden.IndexOf(" "c)
        Dim programa As String = If(espacio < 0, orden, orden.Substring(0, espacio))
        Dim argumentos As String = If(espacio < 0, "", orden.Substring(espacio + 1))
        Dim inicio As New ProcessStartInfo(programa.Replace("\", "/"), argumentos.Replace("\", "/"))
        inicio.UseShellExecute = False
        Using proceso As Process = Process.Start(inicio)
            proceso.WaitForExit()
            Return proceso.ExitCode
        End Using
    End Function

End Module
