' Sustituto del servicio WMI de Windows (System.Management), que Mono no implementa. Solo tiene lo
' que el programa usa: consultas "SELECT * FROM clase [WHERE propiedad = valor]" sobre
' Win32_DiskDrive y Win32_NetworkAdapterConfiguration, contestadas con los datos de esta máquina.
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ObjectQuery
        Public Property QueryString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal query As String)
            QueryString = query
        End Sub
    End Class

    ' Como en WMI, admite el nombre de una clase o una consulta entera.
    Public Class SelectQuery
        Inherits ObjectQuery

        Public Sub New(ByVal queryOrClassName As String)
            If queryOrClassName.TrimStart().StartsWith("select", StringComparison.OrdinalIgnoreCase) Then
                QueryString = queryOrClassName
            Else
                QueryString = "select * from " & queryOrClassName
            End If
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private consulta As ObjectQuery

        Public Sub New(ByVal queryString As String)
            consulta = New ObjectQuery(queryString)
        End Sub

        Public Sub New(ByVal query As ObjectQuery)
            consulta = query
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            ' Unlike WMI, which accepts full WQL, this stub reads only the class after FROM and
            ' one optional WHERE property = value pair, with the value's quotes trimmed. Any text
            ' this pattern does not match throws NotSupportedException.
            Dim partes As Match = Regex.Match(consulta.QueryString, "from\s+(\w+)(?:\s+where\s+(\w+)\s*=\s*(.+?))?\s*$", RegexOptions.IgnoreCase)
            If Not partes.Success Then Throw New NotSupportedException("Consulta WMI no reconocida: " & consulta.QueryString)

            Dim objetos As List(Of ManagementObject) = Maquina.Instancias(partes.Groups(1).Value)
            If partes.Groups(2).Success Then
                Dim valor As String = partes.Groups(3).Value.Trim("'"c, """"c)
                objetos = objetos.FindAll(Function(o) o(partes.Groups(2).Value) IsNot Nothing AndAlso
                                              String.Equals(o(partes.Groups(2).Value).ToString(), valor, StringComparison.OrdinalIgnoreCase))
            End If
            Return New ManagementObjectCollection(objetos)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private objetos As List(Of ManagementObject)

        Friend Sub New(ByVal lista As List(Of ManagementObject))
            objetos = lista
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return objetos.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return objetos.GetEnumerator()
        End Function
    End Class

End Namespace
