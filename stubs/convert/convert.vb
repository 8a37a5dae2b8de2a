' Sustituto de pdfs\convert.exe, el convert de ImageMagick para Windows que el programa llama con
' Shell. Pasa los mismos argumentos al convert de Debian, con las rutas de Windows (\ y \\) vueltas
' rutas de Linux. La política de ImageMagick de Debian no deja escribir PDF: cuando el destino es un
' .pdf, las imágenes de entrada (con sus comodines expandidos y en orden) pasan a img2pdf.
Imports System.IO

Module Convertidor

    Private ReadOnly opcionesConValor As String() = {"-density", "-resize", "-quality", "-colors", "-geometry"}

    Function Main(ByVal argumentos As String()) As Integer
        Dim args As New List(Of String)
        For Each a As String In argumentos
            args.Add(RutaLinux(a))
        Next
        If args.Count > 1 AndAlso args(args.Count - 1).ToLowerInvariant().EndsWith(".pdf") Then
            Dim entradas As New List(Of String)
            Dim i As Integer = 0
            Do While i < args.Count - 1
                If opcionesConValor.Contains(args(i).ToLowerInvariant()) Then
                    i += 1
                ElseIf Not args(i).StartsWith("-") Then
                    entradas.AddRange(Expandir(args(i)))
                End If
                i += 1
            Loop
            If entradas.Count = 0 Then Return 1
            entradas.Add("--output")
            entradas.Add(args(args.Count - 1))
            Return Ejecutar("img2pdf", entradas)
        End If
        Return Ejecutar("convert", args)
    End Function

    Function RutaLinux(ByVal a As String) As String
        a = a.Replace("\\", "/").Replace("\", "/")
        Return a
    End Function

    Function Expandir(ByVal patron As String) As IEnumerable(Of String)
        If Not patron.Contains("*") Then Return {patron}
        Dim carpeta As String = Path.GetDirectoryName(patron)
        If carpeta = "" Then carpeta = "."
        Dim archivos As String() = Directory.GetFiles(carpeta, Path.GetFileName(patron))
        Array.Sort(archivos, StringComparer.Ordinal)
        Return archivos
    End Function

    Function Ejecutar(ByVal programa As String, ByVal args As List(Of String)) As Integer
        Dim inicio As New ProcessStartInfo(programa)
        inicio.UseShellExecute = False
        inicio.Arguments = String.Join(" ", args.Select(Function(a) """" & a.Replace("""", "\""") & """"))
        Using proceso As Process = Process.Start(inicio)
            proceso.WaitForExit()
            Return proceso.ExitCode
        End Using
    End Function

End Module
