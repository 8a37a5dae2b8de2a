''' <summary>
''' A wizard step form: it lets the user choose a colour count and, on confirmation, runs
''' pdfs\convert.exe to rescale the wizard's image into manipulada.jpg in the working folder, then
''' loads that copy into the main form. Load lays out the controls, fills the colour list and sets
''' the localized texts. All input and output pass through shared variables such as
''' rutaImagen_asistente, carpetaTrabajo, proporcionAsistente, indicePPP, MAX_COLORES_GRAFICO and
''' PanelPrincipal. Both buttons hide the form instead of closing it, so only a close by the user
''' sets seguirConAsistente to False.
''' </summary>
Public Class frmAsistentePaso22

    Private Sub frmAsistentePaso22_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close by the user ends the wizard. Me.Hide elsewhere raises this event only under
        ' Mono, and then the form is already hidden.
        If e.CloseReason = CloseReason.UserClosing And Me.Visible Then
            seguirConAsistente = False
        End If
    End Sub

    Private Sub frmAsistentePaso22_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim imagenLogotipoVentanas As Bitmap
        Dim rm As System.Resources.ResourceManager
        rm = New Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())

        Dim i As Integer
        Dim pasito As Integer


        ' Centres the form in the primary screen's working area; "/" yields a Double, which is
        ' rounded when assigned to the Integer property.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        imagenLogotipoVentanas = rm.GetObject(imagenLogotipo)

        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = imagenLogotipoVentanas.Width
        pbLogoVentanas.Height = imagenLogotipoVentanas.Height
        pbLogoVentanas.Image = imagenLogotipoVentanas


        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width

        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        PictureBox2.Top = PictureBox1.Height

        Me.BackgroundImage = rm.GetObject("fondocuadricula2")

        Me.Icon = rm.GetObject(logotipoVentanas)

        ComboBox2.Items.Clear()
        Dim palabraColores As String = ""

        ' If the language matches none of these cases, palabraColores stays empty and the items
        ' show bare numbers.
        Select Case IDIOMA_APLICACION
            Case "spanish"
                palabraColores = " colores"
            Case "frances"
                palabraColores = " couleurs"
            Case "frances_teltelio"
                palabraColores = " couleurs"
            Case "ingles"
                palabraColores = " colors"
        End Select

        ' Step -1 gives 101 items, from "120 colors" at index 0 down to "20 colors" at index 100.
        For i = 120 To 20 Step -1
            ComboBox2.Items.Add(CStr(i) & palabraColores)
        Next
        ' Starts with the first item selected, which is the highest count, 120.
        ComboBox2.Text = ComboBox2.Items(0)
        ComboBox2.SelectedIndex = 0

        Label14.Text = frm34Etiquetas(1)
        Label19.Text = frm34Etiquetas(2)
        Button4.Text = frm34Etiquetas(3)
        Button3.Text = frm34Etiquetas(4)

        ' Splits the width the two buttons leave free into three equal gaps. For example, Width
        ' 400 with two 100-pixel buttons gives 66.67, which is stored as 67, so Button3 sits at 67
        ' and Button4 at 234.
        pasito = (Width - Button4.Width - Button3.Width) / 3

        Button3.Left = pasito
        Button4.Left = Button3.Width + (2 * pasito)
        ' Both buttons share one row, placed two button heights plus 20 pixels above the form's
        ' bottom edge.
        Button4.Top = Height - (2 * Button4.Height) - 20
        Button3.Top = Button4.Top

        Text = frm34Etiquetas(0)

    End Sub

    Private Sub func_aux()
        Dim i, j As Integer
        Dim rutica As String
        Dim rutica3 As String

        Dim argumento(300) As Char
        Dim argumento2(300) As Char
        Dim rutica2(300) As Char

        Dim argu As String


        ' Builds the same convert command as Button4_Click, but without the "%" after the size.
        ' The result is loaded through cargaImagenManipulada.
        rutica = rutaImagen_asistente

        ' Wraps the path in quotes and doubles each backslash, so C:\a\b.jpg becomes
        ' "C:\\a\\b.jpg". The escaped path plus both quotes must fit in 301 characters, or the
        ' array index runs out of range.
        j = 0
        argumento(j) = """" : j = j + 1
        For i = 0 To Len(rutica) - 1
            argumento(j) = rutica(i)
            If rutica(i) = "\" Then j = j + 1 : argumento(j) = "\"
            j = j + 1
        Next
        argumento(j) = """"
        Label7.Text = argumento

        j = 0
        rutica3 = carpetaTrabajo & "\manipulada.jpg"

        argumento2(j) = """" : j = j + 1
        For i = 0 To Len(rutica3) - 1
            argumento2(j) = rutica3(i)
            If rutica3(i) = "\" Then j = j + 1 : argumento2(j) = "\"
            j = j + 1
        Next
        argumento2(j) = """"
        Label8.Text = argumento2

        Dim cadena() As String

        ReDim cadena(7)
        cadena(0) = "pdfs\convert.exe -density "
        cadena(1) = CStr(indicePPP)
        cadena(2) = " -resize "
        cadena(3) = CStr(proporcionAsistente)
        cadena(4) = " "
        cadena(5) = Label7.Text
        cadena(6) = " "
        cadena(7) = Label8.Text

        argu = String.Concat(cadena)


        Shell(argu, AppWinStyle.Hide, True)

        accionDespuesManipular = 2
        existeManipulada = 1


        numero_cuadrosX = imagenManipular.Width * proporcionAsistente / 100
        numero_cuadrosY = imagenManipular.Height * proporcionAsistente / 100
        ReDim PanelPrincipal(0 To numero_cuadrosX, 0 To numero_cuadrosY)

        frmPrincipal.cargaImagenManipulada()

        Me.Hide()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim i, j As Integer
        Dim rutica As String
        Dim rutica3 As String

        Dim argumento(300) As Char
        Dim argumento2(300) As Char
        Dim rutica2(300) As Char

        Dim argu As String



        rutica = rutaImagen_asistente

        ' Same escaping as in func_aux. Label7 and Label8 then hold the quoted source and target
        ' paths, which cadena(5) and cadena(7) read back.
        j = 0
        argumento(j) = """" : j = j + 1
        For i = 0 To Len(rutica) - 1
            argumento(j) = rutica(i)
            If rutica(i) = "\" Then j = j + 1 : argumento(j) = "\"
            j = j + 1
        Next
        argumento(j) = """"
        ' Solo la parte escrita del vector: los Chr(0) que siguen cortarían la orden de convert.
        Label7.Text = New String(argumento, 0, j + 1)

        j = 0
        rutica3 = carpetaTrabajo & "\manipulada.jpg"

        argumento2(j) = """" : j = j + 1
        For i = 0 To Len(rutica3) - 1
            argumento2(j) = rutica3(i)
            If rutica3(i) = "\" Then j = j + 1 : argumento2(j) = "\"
            j = j + 1
        Next
        argumento2(j) = """"
        Label8.Text = New String(argumento2, 0, j + 1)


        ' Int drops the fractional part, so a scale of 37.8 is passed to convert as 37.
        proporcionAsistente = Int(proporcionAsistente)

        Dim cadena() As String

        ReDim cadena(7)
        ' The finished command is: pdfs\convert.exe -density <indicePPP> -resize <scale>%
        ' "<source>" "<working folder>\manipulada.jpg". The relative pdfs path depends on the
        ' current directory.
        cadena(0) = "pdfs\convert.exe -density "
        cadena(1) = CStr(indicePPP)
        cadena(2) = " -resize "
        cadena(3) = CStr(proporcionAsistente)
        cadena(4) = "% "
        cadena(5) = Label7.Text
        cadena(6) = " "
        cadena(7) = Label8.Text

        argu = String.Concat(cadena)


        ' Waiting for the hidden process to end ensures manipulada.jpg has been written before it
        ' is loaded below.
        Shell(argu, AppWinStyle.Hide, True)

        accionDespuesManipular = 2
        existeManipulada = 1

        Select Case ComboBox2.SelectedIndex
            Case 0
                MAX_COLORES_GRAFICO = 120
            Case 1
                MAX_COLORES_GRAFICO = 110
            Case 2
                MAX_COLORES_GRAFICO = 100
            Case 3
                MAX_COLORES_GRAFICO = 90
            Case 4
                MAX_COLORES_GRAFICO = 80
            Case 5
                MAX_COLORES_GRAFICO = 70
            Case 6
                MAX_COLORES_GRAFICO = 60
            Case 7
                MAX_COLORES_GRAFICO = 50
            Case 8
                MAX_COLORES_GRAFICO = 40
            Case 9
                MAX_COLORES_GRAFICO = 30
            Case 10
                MAX_COLORES_GRAFICO = 20
        End Select


        ' The list runs from 120 down in steps of one, so 120 minus the index equals the number in
        ' the chosen item; for example, index 5 is "115 colors".
        MAX_COLORES_GRAFICO = 120 - ComboBox2.SelectedIndex


        ' Sizes the grid by the same percentage as the image. A width of 800 at 37 gives 296, so
        ' that axis gets indices 0 to 296. ReDim without Preserve discards the old grid contents.
        numero_cuadrosX = imagenManipular.Width * proporcionAsistente / 100
        numero_cuadrosY = imagenManipular.Height * proporcionAsistente / 100
        ReDim PanelPrincipal(0 To numero_cuadrosX, 0 To numero_cuadrosY)

        ' Se carga la foto ya convertida al tamaño elegido, no la original.
        NombreArchivoACargar = carpetaTrabajo & "\manipulada.jpg"
        frmPrincipal.realizar_carga(False, 0, 1)

        ' Hiding instead of closing leaves seguirConAsistente unchanged, so the wizard continues.
        Me.Hide()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Cancels by storing -3 in the shared parametro1Formulario and hiding the form, without
        ' converting anything or changing the grid.
        parametro1Formulario = -3
        Me.Hide()
    End Sub

    Private Sub ComboBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.Click

    End Sub
End Class
