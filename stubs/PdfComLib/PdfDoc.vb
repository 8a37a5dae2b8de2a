' Sustituto de la biblioteca COM de PDF de fuera (PdfComLib.PdfDoc) que impresion.vb (Button6) usa.
' Tiene solo los miembros que el programa llama, con sus mismos argumentos, y escribe un PDF de
' verdad con PDFsharp. Modelo deducido de las llamadas: hojas A4 verticales, medidas en mm desde la
' esquina superior izquierda, un cursor (SetXY, Cell, Ln) con margen izquierdo de 10 mm, tamaños de
' letra en puntos. Todas las familias de letra salen con la DejaVu Sans de este equipo.
Imports System.IO
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace PdfComLib

    Public Class PdfDoc

        Private Const MARGEN_IZQUIERDO As Double = 10
        Private Const MARGEN_CELDA As Double = 1 'hueco entre el texto y el borde de la celda

        Private documento As New PdfDocument
        Private grafico As XGraphics
        Private x, y As Double
        Private colorRelleno As XColor = XColors.Black
        Private colorTexto As XColor = XColors.Black
        Private colorTrazo As XColor = XColors.Black
        Private letra As XFont

        Shared Sub New()
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New LetrasDejaVu
        End Sub

        Public Sub New()
            SetFont("arial", "", 12)
        End Sub

        'mm a puntos de PDF
        Private Shared Function Pt(ByVal mm As Double) As Double
            Return mm * 72 / 25.4
        End Function

        ''' <summary>Nueva hoja A4 vertical (el programa pasa siempre 1); el cursor vuelve arriba a la izquierda.</summary>
        Public Sub AddPage(ByVal orientacion As Integer)
            Dim hoja As PdfPage = documento.AddPage()
            hoja.Size = PageSize.A4
            If grafico IsNot Nothing Then grafico.Dispose()
            grafico = XGraphics.FromPdfPage(hoja)
            x = MARGEN_IZQUIERDO
            y = MARGEN_IZQUIERDO
        End Sub

        Public Sub SetXY(ByVal nuevaX As Double, ByVal nuevaY As Double)
            x = nuevaX
            y = nuevaY
        End Sub

        ''' <summary>Pone el archivo de imagen en (x, y) con ese ancho y alto; tipo y enlace no se usan.</summary>
        Public Sub Image(ByVal archivo As String, ByVal xImagen As Double, ByVal yImagen As Double, ByVal ancho As Double, ByVal alto As Double, ByVal tipo As String, ByVal enlace As Integer)
            Using imagen As XImage = XImage.FromFile(archivo)
                grafico.DrawImage(imagen, Pt(xImagen), Pt(yImagen), Pt(ancho), Pt(alto))
            End Using
        End Sub

        Public Sub SetFillColor(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer)
            colorRelleno = XColor.FromArgb(r, g, b)
        End Sub

        Public Sub SetTextColor(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer)
            colorTexto = XColor.FromArgb(r, g, b)
        End Sub

        Public Sub SetDrawColor(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer)
            colorTrazo = XColor.FromArgb(r, g, b)
        End Sub

        ''' <summary>estilo "" normal, "B" negrita; tamaño en puntos.</summary>
        Public Sub SetFont(ByVal familia As String, ByVal estilo As String, ByVal tamano As Double)
            letra = New XFont(familia, tamano, If(estilo.ToUpperInvariant().Contains("B"), XFontStyleEx.Bold, XFontStyleEx.Regular))
        End Sub

        ''' <summary>
        ''' Celda de ancho x alto en el cursor. borde: suma de 1 izquierda, 2 derecha, 4 arriba, 8 abajo
        ''' (15 = caja). salto: 0 el cursor sigue a la derecha, otro valor pasa al principio de la línea
        ''' siguiente. alineacion: 0 izquierda, 1 centro, 2 derecha. relleno 1: fondo del color de
        ''' relleno. enlace no se usa.
        ''' </summary>
        Public Sub Cell(ByVal ancho As Double, ByVal alto As Double, ByVal texto As String, ByVal borde As Integer, ByVal salto As Integer, ByVal alineacion As Integer, ByVal relleno As Integer, ByVal enlace As String)
            Dim caja As New XRect(Pt(x), Pt(y), Pt(ancho), Pt(alto))
            Dim lapiz As New XPen(colorTrazo, Pt(0.2))
            Dim formato As XStringFormat

            If relleno = 1 Then grafico.DrawRectangle(New XSolidBrush(colorRelleno), caja)
            If (borde And 1) <> 0 Then grafico.DrawLine(lapiz, caja.Left, caja.Top, caja.Left, caja.Bottom)
            If (borde And 2) <> 0 Then grafico.DrawLine(lapiz, caja.Right, caja.Top, caja.Right, caja.Bottom)
            If (borde And 4) <> 0 Then grafico.DrawLine(lapiz, caja.Left, caja.Top, caja.Right, caja.Top)
            If (borde And 8) <> 0 Then grafico.DrawLine(lapiz, caja.Left, caja.Bottom, caja.Right, caja.Bottom)

            If texto <> "" Then
                Select Case alineacion
                    Case 1
                        formato = XStringFormats.Center
                    Case 2
                        formato = XStringFormats.CenterRight
                    Case Else
                        formato = XStringFormats.CenterLeft
                End Select
                caja.Inflate(-Pt(MARGEN_CELDA), 0)
                grafico.DrawString(texto, letra, New XSolidBrush(colorTexto), caja, formato)
            End If

            If salto = 0 Then
                x = x + ancho
            Else
                x = MARGEN_IZQUIERDO
                y = y + alto
            End If
        End Sub

        ''' <summary>Salto de línea: el cursor baja alto mm y vuelve al margen izquierdo.</summary>
        Public Sub Ln(ByVal alto As Double)
            x = MARGEN_IZQUIERDO
            y = y + alto
        End Sub

        ''' <summary>Línea de (x1, y1) a (x2, y2) con el color de trazo.</summary>
        Public Sub Lin(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
            grafico.DrawLine(New XPen(colorTrazo, Pt(0.2)), Pt(x1), Pt(y1), Pt(x2), Pt(y2))
        End Sub

        ''' <summary>Texto con la línea base empezando en (x, y), girado angulo grados en sentido antihorario.</summary>
        Public Sub RotatedText(ByVal xTexto As Double, ByVal yTexto As Double, ByVal texto As String, ByVal angulo As Double)
            Dim estado As XGraphicsState = grafico.Save()
            grafico.RotateAtTransform(-angulo, New XPoint(Pt(xTexto), Pt(yTexto)))
            grafico.DrawString(texto, letra, New XSolidBrush(colorTexto), Pt(xTexto), Pt(yTexto))
            grafico.Restore(estado)
        End Sub

        Public Sub SaveAsFile(ByVal archivo As String)
            If grafico IsNot Nothing Then grafico.Dispose()
            grafico = Nothing
            documento.Save(archivo)
        End Sub

    End Class

    ''' <summary>Sirve a PDFsharp la DejaVu Sans (normal y negrita) de este equipo para cualquier familia.</summary>
    Friend Class LetrasDejaVu
        Implements IFontResolver

        Private Const CARPETA As String = "/usr/share/fonts/truetype/dejavu/"

        Public Function ResolveTypeface(ByVal familia As String, ByVal negrita As Boolean, ByVal cursiva As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo(If(negrita, "DejaVuSans-Bold", "DejaVuSans"))
        End Function

        Public Function GetFont(ByVal cara As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes(CARPETA & cara & ".ttf")
        End Function
    End Class

End Namespace
