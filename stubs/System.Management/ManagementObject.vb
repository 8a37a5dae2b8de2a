' Sustituto del servicio WMI de Windows (System.Management), que Mono no implementa: un objeto WMI
' con sus propiedades. New ManagementObject(ruta) solo conoce Win32_LogicalDisk.DeviceID="C:",
' que aquí es el sistema de archivos raíz.
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ManagementObject
        Private ruta As String
        Private propiedades As PropertyDataCollection

        Friend Sub New()
            propiedades = New PropertyDataCollection()
        End Sub

        Public Sub New(ByVal path As String)
            ruta = path
        End Sub

        ' Como en WMI, los nombres de propiedad no distinguen mayúsculas.
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim propiedad As PropertyData = Properties(propertyName)
                ' Real WMI throws a ManagementException for an unknown property name, but this
                ' stub throws an ArgumentException.
                If propiedad Is Nothing Then Throw New ArgumentException("Propiedad WMI desconocida: " & propertyName)
                Return propiedad.Value
            End Get
        End Property

        ' El objeto pedido por ruta se lee al usar sus propiedades por primera vez, como en WMI.
        Public ReadOnly Property Properties As PropertyDataCollection
            Get
                If propiedades Is Nothing Then
                    ' Unlike WMI, which can bind any object path, this stub resolves only
                    ' Win32_LogicalDisk.DeviceID of C:, built from the root file system. Any other
                    ' class throws NotSupportedException, and any other drive letter throws
                    ' DriveNotFoundException.
                    Dim partes As Match = Regex.Match(ruta, "^(\w+)\.DeviceID=""?([A-Za-z]:)""?$")
                    If Not partes.Success OrElse Not String.Equals(partes.Groups(1).Value, "Win32_LogicalDisk", StringComparison.OrdinalIgnoreCase) Then
                        Throw New NotSupportedException("Ruta WMI no reconocida: " & ruta)
                    End If
                    If Not String.Equals(partes.Groups(2).Value, "C:", StringComparison.OrdinalIgnoreCase) Then
                        Throw New IO.DriveNotFoundException("No encontrado: " & ruta)
                    End If
                    propiedades = Maquina.DiscoLogicoC().propiedades
                End If
                Return propiedades
            End Get
        End Property

        Friend Sub Agregar(ByVal nombre As String, ByVal valor As Object)
            propiedades.Agregar(New PropertyData(nombre, valor))
        End Sub
    End Class

    Public Class PropertyData
        Private nombrePropiedad As String
        Private valorPropiedad As Object

        Friend Sub New(ByVal nombre As String, ByVal valor As Object)
            nombrePropiedad = nombre
            valorPropiedad = valor
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return nombrePropiedad
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return valorPropiedad
            End Get
        End Property
    End Class

    Public Class PropertyDataCollection
        Implements IEnumerable

        Private lista As New List(Of PropertyData)

        Friend Sub Agregar(ByVal propiedad As PropertyData)
            lista.Add(propiedad)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return lista.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                Return lista.Find(Function(p) String.Equals(p.Name, propertyName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function GetEnumerator() As PropertyDataEnumerator
            Return New PropertyDataEnumerator(lista)
        End Function

        Private Function GetEnumeratorNoGenerico() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Class PropertyDataEnumerator
            Implements IEnumerator

            Private lista As List(Of PropertyData)
            Private posicion As Integer = -1

            Friend Sub New(ByVal propiedades As List(Of PropertyData))
                lista = propiedades
            End Sub

            Public ReadOnly Property Current As PropertyData
                Get
                    Return lista(posicion)
                End Get
            End Property

            Private ReadOnly Property CurrentNoGenerico As Object Implements IEnumerator.Current
                Get
                    Return Current
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                posicion += 1
                Return posicion < lista.Count
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                posicion = -1
            End Sub
        End Class
    End Class

End Namespace
