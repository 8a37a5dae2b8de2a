' Paints a grid of cells onto a drawing surface and lets the user save the rendered picture as a
' JPEG or close the form. Each cell is a 4x4 block of small squares whose colours come from
' consecutive rows of the simulacion array. pinta_PanelPrincipalSimulacion visits every cell and
' calls pinta_relleno_de_cuadroSimulacion, which turns the cell's grid position into a pixel
' origin and a base row in simulacion. Painting reads shared form state (GlienzoSimulacion,
' diferenciaSimulacion, the two margins, the cell counts and simulacion), so all of it must be set
' before painting starts. Saving writes the image held by lienzoSimulacion, and any error is
' reported in a message box.
Partial Public Class frmSimulacion
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Walks x in the outer loop and y in the inner one, both 1-based and inclusive, so each cell
    ''' is painted once; a count of zero or less paints nothing.
    ''' </summary>
    Public Sub pinta_PanelPrincipalSimulacion()
        For x As Integer = 1 To numero_cuadrosX
            For y As Integer = 1 To numero_cuadrosY
                pinta_relleno_de_cuadroSimulacion(x, y)
            Next
        Next
    End Sub
''' <summary>
''' A cell spans 4*diferenciaSimulacion pixels per side and is filled as 16 squares in row order:
''' rows +0..+3 of the base index form the top row, +4..+7 the second, and so on. Columns 0, 1 and 2
''' of each simulacion row are red, green and blue, and Color.FromArgb throws if any of them falls
''' outside 0..255.
''' </summary>
Private Sub pinta_relleno_de_cuadroSimulacion(ByVal x As Integer, ByVal y As Integer)
        Dim brush1 As Brush
        Dim aX1 As Integer
        Dim aY1 As Integer

        Dim variableParaCuentas As Integer
        ' Pixel origin of the cell's top-left square, for example diferenciaSimulacion=5,
        ' margenXSimulacion=10 and x=3 give 4*5*2+10 = 50.
        aX1 = 4 * diferenciaSimulacion * (x - 1) + margenXSimulacion
        aY1 = 4 * diferenciaSimulacion * (y - 1) + margenYSimulacion
        ' Each cell owns 16 rows, cells in one column are consecutive, and columns lie
        ' 16*numero_cuadrosY rows apart. For example numero_cuadrosY=10, x=2 and y=3 give
        ' 16*2+16*10*1 = 192, so the cell uses rows 192..207. The highest row read is
        ' 16*numero_cuadrosX*numero_cuadrosY-1, so simulacion must have at least that many rows.
        variableParaCuentas = 16 * (y - 1) + 16 * numero_cuadrosY * (x - 1)
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas, 0), simulacion(variableParaCuentas, 1), simulacion(variableParaCuentas, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1, aY1, diferenciaSimulacion, diferenciaSimulacion)
        ' A new brush is made for every square and disposed straight after its fill, so none of
        ' the 16 brushes per cell is left holding a GDI handle.
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*1
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 1, 0), simulacion(variableParaCuentas + 1, 1), simulacion(variableParaCuentas + 1, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 1, aY1, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*2
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 2, 0), simulacion(variableParaCuentas + 2, 1), simulacion(variableParaCuentas + 2, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 2, aY1, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*3
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 3, 0), simulacion(variableParaCuentas + 3, 1), simulacion(variableParaCuentas + 3, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 3, aY1, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        '======================
        ' 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*1    
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 4, 0), simulacion(variableParaCuentas + 4, 1), simulacion(variableParaCuentas + 4, 2)))
        ' Offsets +4..+7 form the second row of squares: the same four x steps, moved down by one
        ' diferenciaSimulacion.
        GlienzoSimulacion.FillRectangle(brush1, aX1, aY1 + diferenciaSimulacion * 1, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*1 , 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*1   
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 5, 0), simulacion(variableParaCuentas + 5, 1), simulacion(variableParaCuentas + 5, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 1, aY1 + diferenciaSimulacion * 1, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*2 , 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*1   
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 6, 0), simulacion(variableParaCuentas + 6, 1), simulacion(variableParaCuentas + 6, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 2, aY1 + diferenciaSimulacion * 1, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*3 , 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*1   
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 7, 0), simulacion(variableParaCuentas + 7, 1), simulacion(variableParaCuentas + 7, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 3, aY1 + diferenciaSimulacion * 1, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        '======================
        ' 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*2    
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 8, 0), simulacion(variableParaCuentas + 8, 1), simulacion(variableParaCuentas + 8, 2)))
        ' Offsets +8..+11 form the third row, moved down by two square sides.
        GlienzoSimulacion.FillRectangle(brush1, aX1, aY1 + diferenciaSimulacion * 2, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*1 , 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*2   
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 9, 0), simulacion(variableParaCuentas + 9, 1), simulacion(variableParaCuentas + 9, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 1, aY1 + diferenciaSimulacion * 2, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*2 , 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*2   
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 10, 0), simulacion(variableParaCuentas + 10, 1), simulacion(variableParaCuentas + 10, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 2, aY1 + diferenciaSimulacion * 2, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*3 , 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*2   
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 11, 0), simulacion(variableParaCuentas + 11, 1), simulacion(variableParaCuentas + 11, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 3, aY1 + diferenciaSimulacion * 2, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        '======================
        ' 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*3    
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 12, 0), simulacion(variableParaCuentas + 12, 1), simulacion(variableParaCuentas + 12, 2)))
        ' Offsets +12..+15 form the bottom row, moved down by three square sides.
        GlienzoSimulacion.FillRectangle(brush1, aX1, aY1 + diferenciaSimulacion * 3, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*1 , 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*3   
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 13, 0), simulacion(variableParaCuentas + 13, 1), simulacion(variableParaCuentas + 13, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 1, aY1 + diferenciaSimulacion * 3, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*2 , 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*3   
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 14, 0), simulacion(variableParaCuentas + 14, 1), simulacion(variableParaCuentas + 14, 2)))
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 2, aY1 + diferenciaSimulacion * 3, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
        ' 4*diferenciaSimulacion*(x-1)+margenXSimulacion+diferenciaSimulacion*3 , 4*diferenciaSimulacion*(y-1)+margenYSimulacion+diferenciaSimulacion*3   
        brush1 = New SolidBrush(Color.FromArgb(simulacion(variableParaCuentas + 15, 0), simulacion(variableParaCuentas + 15, 1), simulacion(variableParaCuentas + 15, 2)))
        ' Offset +15 is the bottom-right square, at aX1+3d and aY1+3d where d is
        ' diferenciaSimulacion, which closes the 4x4 block.
        GlienzoSimulacion.FillRectangle(brush1, aX1 + diferenciaSimulacion * 3, aY1 + diferenciaSimulacion * 3, diferenciaSimulacion, diferenciaSimulacion)
        brush1.Dispose()
    End Sub


    ''' <summary>
    ''' Closes the form whenever it runs.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks for a target path and writes the rendered picture there. The dialog is disposed in the
    ''' Finally block on every path.
    ''' </summary>
    Private Sub GuardarSimulaciónComoArchivoDeImagenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu1Opcion1.Click
        Dim objetoGuardar As New SaveFileDialog
        Try
            With objetoGuardar
                .CheckPathExists = True
                .DefaultExt = "jpg"
                .DereferenceLinks = True
                ' Filter and title come from entries 4 and 5 of frm15Etiquetas. A filter text that
                ' is not in "description|pattern" form makes this assignment throw, and the outer
                ' Catch then shows the error.
                .Filter = frm15Etiquetas(4)
                .RestoreDirectory = True
                .ShowHelp = True
                .Title = frm15Etiquetas(5)
                .ValidateNames = True
                ' Opens the dialog with no file name filled in.
                .FileName = ""
                ' Only an OK result saves; cancelling leaves both the file and
                ' NombreArchivoAGuardar untouched.
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    Try
                        ' The chosen path is kept in the form-level NombreArchivoAGuardar.
                        NombreArchivoAGuardar = .FileName
                        ' The picture is always encoded as JPEG, whatever extension the user
                        ' typed. If lienzoSimulacion holds no image, this line throws.
                        Me.lienzoSimulacion.Image.Save(NombreArchivoAGuardar, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Catch ex As Exception
                        ' The save error is passed on to the outer Catch, which reports it.
                        Throw ex
                    End Try
                End If
            End With
        Catch exception As Exception
            ' Any error from setting up the dialog or from saving is shown with the form's caption
            ' instead of escaping the click handler.
            MsgBox(exception.Message, MsgBoxStyle.Exclamation, Me.Text)
        Finally
            objetoGuardar.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The second menu option closes the form.
    ''' </summary>
    Private Sub Menu1Opcion2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu1Opcion2.Click
        Me.Close()
    End Sub
End Class 'frmSimulacion
