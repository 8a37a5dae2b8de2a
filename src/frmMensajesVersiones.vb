Imports System.Resources
Imports System.Net

Public Class frmMensajesVersiones

    ''' <summary>
    ''' Empty until Button2_Click sets it to the My Documents folder. client_DownloadCompleted reads
    ''' it to rebuild the exact path the file was saved to.
    ''' </summary>
    Private carpetaDescargas As String
    ''' <summary>
    ''' One WebClient per form instance, shared by Button2_Click and the two download event handlers
    ''' it attaches.
    ''' </summary>
    Private client As New WebClient


    Private Sub frmVERSIONNOOPERATIVA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Loads the logo, icon and background image by resource name from the running assembly.
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())


        ' Centres the form in the primary screen's working area. For example, a 1920-wide area and
        ' a 400-wide form give Left = 760.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        ' The logo picture box is placed at the top-left corner and sized to the bitmap. Cases 20
        ' and 23 later use its width as the left edge of Label9.
        Dim bmp As Bitmap = rm.GetObject(imagenLogotipo)

        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = bmp.Width
        pbLogoVentanas.Height = bmp.Height
        pbLogoVentanas.Image = bmp

        ' The two picture-box bands span the form's width, with PictureBox2 placed directly under
        ' PictureBox1. Cases 20 and 23 widen both again after changing the form width.
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = rm.GetObject("fondocuadricula2")
        Me.Icon = rm.GetObject(logotipoVentanas)

        ProgressBar1.Visible = False

        ' Mode 4 is the only mode that shows Button2, which starts the download. Both buttons get
        ' the width of the wider one, so the gap sums below stay equal.
        If parametro1Formulario = 4 Then
            Button2.Text = frm27Etiquetas(92)
            Button1.Text = frm27Etiquetas(93)
            Dim ancho As Integer = Button2.Width
            If Button1.Width > ancho Then ancho = Button1.Width
            Button1.Width = ancho
            Button2.Width = ancho
            ' Splits the free width into three equal gaps: left of Button2, between the buttons
            ' and right of Button1. With a form 400 wide and buttons 100 wide, 200/3 rounds to 67,
            ' so Button2.Left = 67 and Button1.Left = 234.
            Dim posicion As Integer = (Me.Width - Button1.Width - Button2.Width) / 3
            Button2.Left = posicion
            Button1.Left = posicion * 2 + Button2.Width


            ' Places the buttons two button-heights plus 20 pixels above the form's bottom edge.
            ' Cases 20 and 23 redo this with 5 instead of 20.
            Button1.Top = Me.Height - 2 * Button1.Height - 20
            Button2.Top = Button1.Top

        Else
            Button2.Visible = False
            Button1.Text = frm27Etiquetas(0)
            Button1.Left = (Me.Width - Button1.Width) / 2
            Button1.Top = Me.Height - 2 * Button1.Height - 20
        End If

        ' Runs after the button layout, so in mode 16 neither button is visible.
        If parametro1Formulario = 16 Then
            Button1.Visible = False
        End If

        ' Cases 1 to 17 each take five consecutive frm27Etiquetas entries starting at 5n-4: title,
        ' Label9, then Label1 to Label3. For example, case 3 uses entries 11 to 15. Cases 18 to 27
        ' use frm12Etiquetas, and most leave Label1 and Label3 empty.
        Select Case parametro1Formulario
            Case 1
                Me.Text = frm27Etiquetas(1)
                Label9.Text = frm27Etiquetas(2)
                Label1.Text = frm27Etiquetas(3)
                Label2.Font = New System.Drawing.Font("Lucida", 11.0!, System.Drawing.FontStyle.Bold)
                Label2.Text = frm27Etiquetas(4)
                Label3.Text = frm27Etiquetas(5)
            Case 2
                Me.Text = frm27Etiquetas(6)
                Label9.Text = frm27Etiquetas(7)
                Label1.Text = frm27Etiquetas(8)
                Label2.Text = frm27Etiquetas(9)
                Label3.Text = frm27Etiquetas(10)
            Case 3
                Me.Text = frm27Etiquetas(11)
                Label9.Text = frm27Etiquetas(12)
                Label1.Text = frm27Etiquetas(13)
                Label2.Text = frm27Etiquetas(14)
                Label3.Text = frm27Etiquetas(15)
            Case 4
                Me.Text = frm27Etiquetas(16)
                Label9.Text = frm27Etiquetas(17)
                Label1.Text = frm27Etiquetas(18)
                Label2.Text = frm27Etiquetas(19)
                Label3.Text = frm27Etiquetas(20)
            Case 5
                Me.Text = frm27Etiquetas(21)
                Label9.Text = frm27Etiquetas(22)
                Label1.Text = frm27Etiquetas(23)
                Label2.Text = frm27Etiquetas(24)
                Label3.Text = frm27Etiquetas(25)
            Case 6
                Me.Text = frm27Etiquetas(26)
                Label9.Text = frm27Etiquetas(27)
                Label1.Text = frm27Etiquetas(28)
                Label2.Text = frm27Etiquetas(29)
                Label3.Text = frm27Etiquetas(30)
            Case 7
                Me.Text = frm27Etiquetas(31)
                Label9.Text = frm27Etiquetas(32)
                Label1.Text = frm27Etiquetas(33)
                Label2.Text = frm27Etiquetas(34)
                Label3.Text = frm27Etiquetas(35)
            Case 8
                Me.Text = frm27Etiquetas(36)
                Label9.Text = frm27Etiquetas(37)
                Label1.Text = frm27Etiquetas(38)
                Label2.Text = frm27Etiquetas(39)
                Label3.Text = frm27Etiquetas(40)
            Case 9
                Me.Text = frm27Etiquetas(41)
                Label9.Text = frm27Etiquetas(42)
                Label1.Text = frm27Etiquetas(43)
                Label2.Text = frm27Etiquetas(44)
                Label3.Text = frm27Etiquetas(45)
            Case 10
                Me.Text = frm27Etiquetas(46)
                Label9.Text = frm27Etiquetas(47)
                Label1.Text = frm27Etiquetas(48)
                Label2.Text = frm27Etiquetas(49)
                Label3.Text = frm27Etiquetas(50)
            Case 11
                Me.Text = frm27Etiquetas(51)
                Label9.Text = frm27Etiquetas(52)
                Label1.Text = frm27Etiquetas(53)
                Label2.Text = frm27Etiquetas(54)
                Label1.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Bold)
                Label2.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Bold)
                Label3.Text = frm27Etiquetas(55)
            Case 12
                Me.Text = frm27Etiquetas(56)
                Label9.Text = frm27Etiquetas(57)
                Label1.Text = frm27Etiquetas(58)
                Label2.Text = frm27Etiquetas(59)
                Label3.Text = frm27Etiquetas(60)
            Case 13
                Me.Text = frm27Etiquetas(61)
                Label9.Text = frm27Etiquetas(62)
                Label1.Text = frm27Etiquetas(63)
                Label2.Text = frm27Etiquetas(64)
                Label3.Text = frm27Etiquetas(65)
            Case 14
                Me.Text = frm27Etiquetas(66)
                Label9.Text = frm27Etiquetas(67)
                Label1.Text = frm27Etiquetas(68)
                Label2.Text = frm27Etiquetas(69)
                Label3.Text = frm27Etiquetas(70)
            Case 15
                Me.Text = frm27Etiquetas(71)
                Label9.Text = frm27Etiquetas(72)
                Label1.Text = frm27Etiquetas(73)
                Label2.Text = frm27Etiquetas(74)
                Label3.Text = frm27Etiquetas(75)
            Case 16
                Me.Text = frm27Etiquetas(76)
                Label9.Text = frm27Etiquetas(77)
                Label1.Text = frm27Etiquetas(78)
                Label2.Text = frm27Etiquetas(79)
                Label3.Font = New System.Drawing.Font("Lucida", 15.0!, System.Drawing.FontStyle.Bold)
                Label3.Text = frm27Etiquetas(80)
            Case 17
                Me.Text = frm27Etiquetas(81)
                Label9.Text = frm27Etiquetas(82)
                Label1.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = frm27Etiquetas(83)
                Label2.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm27Etiquetas(84)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = frm27Etiquetas(85)
            Case 18
                'SIN CONECTIVIDAD
                Me.Text = frm12Etiquetas(32)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(32)
                Label1.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = ""
                Label2.Font = New System.Drawing.Font("Lucida", 9.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(33)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""
            Case 19
                'SIN DATOS
                Me.Text = frm12Etiquetas(32)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(32)
                Label1.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = ""
                Label2.Font = New System.Drawing.Font("Lucida", 9.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(34)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""
            Case 20

                ' Modes 20 and 23 widen the form, so the bands, the header and the three labels
                ' are resized to the new width before their texts are set.
                Me.Width = 450
                PictureBox2.Width = Me.Width
                PictureBox1.Width = Me.Width
                Label9.Left = pbLogoVentanas.Width
                Label9.Width = Me.Width - Label9.Left
                Label1.Width = Me.Width
                Label2.Width = Me.Width
                Label3.Width = Me.Width

                'NO EXISTE 
                Me.Text = frm12Etiquetas(32)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(32)
                Label1.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = ""
                Label2.Font = New System.Drawing.Font("Lucida", 9.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(35)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""
                ' The button layout from before the Select used the old form width, so Button1 is
                ' centred again here for the wider form.
                Button2.Visible = False
                Button1.Text = frm27Etiquetas(0)
                Button1.Left = (Me.Width - Button1.Width) / 2
                Button1.Top = Me.Height - 2 * Button1.Height - 5

            Case 21
                'NO INICIADO FORMULARIO
                Me.Text = frm12Etiquetas(32)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(32)
                Label1.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = ""
                Label2.Font = New System.Drawing.Font("Lucida", 9.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(36)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""
            Case 22
                'NO INICIADO FORMULARIO CON EL IDIOMA
                Me.Text = frm12Etiquetas(32)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(32)
                Label1.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = ""
                Label2.Font = New System.Drawing.Font("Lucida", 9.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(37)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""
            Case 23

                Me.Width = 475
                PictureBox2.Width = Me.Width
                PictureBox1.Width = Me.Width
                Label9.Left = pbLogoVentanas.Width
                Label9.Width = Me.Width - Label9.Left
                Label1.Width = Me.Width
                Label2.Width = Me.Width
                Label3.Width = Me.Width

                'IDIOMA NO COINCIDE 
                Me.Text = frm12Etiquetas(32)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(32)
                Label1.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = ""
                Label2.Font = New System.Drawing.Font("Lucida", 9.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(38)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""
                Button2.Visible = False
                Button1.Text = frm27Etiquetas(0)
                Button1.Left = (Me.Width - Button1.Width) / 2
                Button1.Top = Me.Height - 2 * Button1.Height - 5
            Case 24
                'SIN EJERCICIO ABIERTO    
                Me.Text = frm12Etiquetas(32)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(32)
                Label1.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = ""
                Label2.Font = New System.Drawing.Font("Lucida", 9.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(39)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""
            Case 25
                'EJERCICIO NO CORRESPONDE AL AÑO INICIADO EN EL SISTEMA
                Me.Text = frm12Etiquetas(32)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(32)
                Label1.Font = New System.Drawing.Font("Lucida", 11.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = ""
                Label2.Font = New System.Drawing.Font("Lucida", 9.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(40)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""
            Case 26
                'error conexion
                Me.Text = frm12Etiquetas(41)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(41)
                Label1.Font = New System.Drawing.Font("Lucida", 11.0!, System.Drawing.FontStyle.Regular)
                Label1.Text = ""
                Label2.Font = New System.Drawing.Font("Lucida", 9.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(42)
                Label3.Font = New System.Drawing.Font("Lucida", 8.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""
            Case 27
                'estamos en modo mantenimiento
                Me.Text = frm12Etiquetas(31)
                Label9.Font = New System.Drawing.Font("Lucida", 12.0!, System.Drawing.FontStyle.Regular)
                Label9.Text = frm12Etiquetas(31)

                Label3.Font = New System.Drawing.Font("Lucida", 11.0!, System.Drawing.FontStyle.Regular)
                Label3.Text = ""

                Label1.Font = New System.Drawing.Font("Lucida", 11.0!, System.Drawing.FontStyle.Regular)
                ' Splits entry 30 at a fixed place: characters 0 to 33 go to Label1 and everything
                ' from index 35 goes to Label2, so the character at index 34 is not shown. The
                ' entry must be at least 35 characters long. For example, a 50-character entry
                ' puts 34 characters in Label1 and 15 in Label2.
                Label1.Text = frm12Etiquetas(30).Substring(0, 34)
                Label2.Font = New System.Drawing.Font("Lucida", 11.0!, System.Drawing.FontStyle.Regular)
                Label2.Text = frm12Etiquetas(30).Substring(35, frm12Etiquetas(30).Length - 35)
        End Select

        ' Centring happens after the Select, so it uses the final form width and the label widths
        ' as they stand after the new texts and fonts.
        Label1.Left = (Me.Width - Label1.Width) / 2
        Label2.Left = (Me.Width - Label2.Width) / 2
        Label3.Left = (Me.Width - Label3.Width) / 2

    End Sub
    ''' <summary>
    ''' Closes only this form. In mode 4 it is the second of the two buttons, and it is hidden while
    ''' a download runs.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Handles WebClient progress events attached in Button2_Click and refreshes the percentage
    ''' text, the size text and the bar.
    ''' </summary>
    Private Sub client_ProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs)
        Dim megaBytesRecibidos As Decimal = Double.Parse(e.BytesReceived.ToString())
        Dim megaBytesTotales As Decimal = Double.Parse(e.TotalBytesToReceive.ToString())
        ' Works out the bar percentage from the byte counts. When the total size is not known or
        ' is zero, it gives 0 rather than dividing. For example, 2,560,000 of 5,120,000 bytes
        ' gives 50.
        Dim PorcentajeDecimal As Double = If(megaBytesTotales > 0, megaBytesRecibidos / megaBytesTotales * 100, 0)


        ' The text uses the event's own ProgressPercentage, while the bar below uses the
        ' percentage worked out from the bytes.
        Label1.Text = frm27Etiquetas(87) & " " & Decimal.Round(e.ProgressPercentage, 2) & " %"
        ' Converts bytes to the displayed MB by dividing by 1024 and then by 1000. For example,
        ' 5,120,000 bytes shows as 5 MB.
        Label2.Text = Decimal.Round((megaBytesRecibidos / 1024) / 1000, 2) & "  MB / " & Decimal.Round((megaBytesTotales / 1024) / 1000, 2) & " MB"


        Label1.Left = (Me.Width - Label1.Width) / 2
        Label2.Left = (Me.Width - Label2.Width) / 2
        Label3.Visible = False

        ' Truncates rather than rounds, so 49.9 shows as 49 on the bar.
        ProgressBar1.Value = Integer.Parse(Math.Truncate(PorcentajeDecimal).ToString())

    End Sub
    ''' <summary>
    ''' On cancel or error the form is made closable again by showing Button1 and the control box,
    ''' with a message box for errors only. Button2 stays hidden, so the download cannot be
    ''' restarted from this form.
    ''' </summary>
    Private Sub client_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        If e.Cancelled OrElse e.Error IsNot Nothing Then
            If e.Error IsNot Nothing Then MessageBox.Show(e.Error.Message, Me.Text)
            ProgressBar1.Visible = False
            Button1.Visible = True
            Me.ControlBox = True
            Return
        End If
        ' Only a finished download without error reaches this point, where the file is launched.
        client_DownloadCompleted()
    End Sub
    Private Sub client_DownloadCompleted()

        ' Rebuilds the same folder, entry 88, parametro2FormularioCadena and ".exe" path used as
        ' the download target in Button2_Click. Both must stay identical or the launch points at a
        ' different file.
        Process.Start(carpetaDescargas & "\" & frm27Etiquetas(88) & parametro2FormularioCadena & ".exe")
        ' Exits the whole application right after starting the downloaded program.
        Application.Exit()

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        ' Handlers are attached before DownloadFileAsync so no progress or completion event is
        ' missed. The button is hidden below, so this runs only once per form.
        AddHandler client.DownloadProgressChanged, AddressOf client_ProgressChanged
        AddHandler client.DownloadFileCompleted, AddressOf client_DownloadFileCompleted

        ' Must be set before the path strings below and before completion, because
        ' client_DownloadCompleted rebuilds the file path from this field.
        carpetaDescargas = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)


        ' Picks the download address by IDIOMA_APLICACION. Only "spanish", "ingles" and "frances"
        ' start a download, and all three save to the same file name.
        Select Case IDIOMA_APLICACION
            Case "spanish"
                client.DownloadFileAsync(New Uri("https://downloads.example/latest-software"), carpetaDescargas & "\" & frm27Etiquetas(88) & parametro2FormularioCadena & ".exe")
            Case "ingles"
                client.DownloadFileAsync(New Uri("https://downloads.example/en/latest-software"), carpetaDescargas & "\" & frm27Etiquetas(88) & parametro2FormularioCadena & ".exe")
            Case "frances"
                client.DownloadFileAsync(New Uri("https://downloads.example/fr/latest-software"), carpetaDescargas & "\" & frm27Etiquetas(88) & parametro2FormularioCadena & ".exe")
        End Select

        Label1.Visible = True
        Label2.Visible = True
        Label3.Visible = True

        Me.Text = frm27Etiquetas(89)

        Label9.Text = frm27Etiquetas(90)
        Label1.Text = frm27Etiquetas(90)

        ' Placeholder size text shown until the first progress event replaces it.
        Label2.Text = "0,0  MB /  0 MB"
        Label3.Text = ""

        Label1.Font = New System.Drawing.Font("lucida", 14.0!, System.Drawing.FontStyle.Bold)
        Label2.Font = New System.Drawing.Font("lucida", 12.0!, System.Drawing.FontStyle.Bold)

        Label1.Left = (Me.Width - Label1.Width) / 2
        Label2.Left = (Me.Width - Label2.Width) / 2

        ' Moves Label2 down 10 pixels to make room for the larger bold fonts set just above.
        Label2.Top = Label2.Top + 10

        ProgressBar1.Visible = True

        ' Hides both buttons and the title-bar control box for the duration of the download.
        ' client_DownloadFileCompleted restores Button1 and the control box on failure.
        Button1.Visible = False
        Button2.Visible = False

        Me.ControlBox = False
    End Sub
End Class
