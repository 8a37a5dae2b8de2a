' Lets the user turn the ASISTENTE_ACTIVO flag on or off, and stores the choice on the fifth line
' of configuracion\hps.ini. The form centres itself and lays out its controls at load time, with
' texts taken from frm33Etiquetas. The radio buttons update the global flag as soon as the
' selection changes, and Button1 writes it to the file. If the user closes the window,
' seguirConAsistente is cleared.
Imports System.IO
Public Class frmVisualizarAsistente
    Private Sub frmVisualizarAsistente_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only closes reported as UserClosing clear seguirConAsistente, and other close reasons
        ' leave it unchanged.
        If e.CloseReason = CloseReason.UserClosing Then
            seguirConAsistente = False
        End If
    End Sub

    Private Sub frmVisualizarAsistente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Con esta instrucción accedemos a los recursos, incluyendo imágenes:
        Dim rm As New Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Me.Width = 600
        Me.Height = 300
        ' Centres the form in the working area, so a 1920-pixel-wide area gives Left = (1920 -
        ' 600) / 2 = 660.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Dim b As Bitmap = rm.GetObject(imagenLogotipo)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = b.Width
        pbLogoVentanas.Height = b.Height


        pbLogoVentanas.Image = b

        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = 600

        ' Stacks PictureBox2 directly below PictureBox1, using PictureBox1's designer height.
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width


        Me.BackgroundImage = rm.GetObject("fondocuadricula2")
        Me.Icon = rm.GetObject(logotipoVentanas)
        ' frm33Etiquetas needs entries at indexes 0 through 5 for the texts set in this method.
        Me.Text = frm33Etiquetas(0)
        Label10.Text = frm33Etiquetas(1)

        RadioButton1.Font = New Font("Lucida", 10, FontStyle.Regular)
        RadioButton2.Font = New Font("Lucida", 10, FontStyle.Regular)
        CheckBox1.Font = New Font("Lucida", 10, FontStyle.Regular)
        Button1.Font = New Font("Lucida", 10, FontStyle.Regular)

        RadioButton1.Text = frm33Etiquetas(3)
        RadioButton2.Text = frm33Etiquetas(4)

        Button1.Text = frm33Etiquetas(5)
        ' Places the button two button-heights plus 20 pixels above the bottom, so a 23-pixel
        ' button gets Top = 300 - 46 - 20 = 234.
        Button1.Top = Me.Height - 2 * Button1.Height - 20
        Dim posicion As Integer
        posicion = (Me.Width - Button1.Width) / 2
        Button1.Left = posicion
        If ASISTENTE_ACTIVO Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        parametro1Formulario = 1

        Label1.Font = New Font("Lucida", 10, FontStyle.Regular)
        Label1.Text = frm33Etiquetas(2)

        ' Centring happens after the font and text are set, so it uses the label's resulting
        ' width.
        Label1.Left = (Me.Width - Label1.Width) / 2

        ' Setting Checked here raises the CheckedChanged handlers, which assign ASISTENTE_ACTIVO
        ' the value it already holds.
        If ASISTENTE_ACTIVO Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If


    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fichero As String
        fichero = System.AppDomain.CurrentDomain.BaseDirectory & "\configuracion\hps.ini"
        Dim vectorCadenas As String()
        ' The file needs at least five lines, because index 4 is overwritten below.
        vectorCadenas = File.ReadAllLines(fichero)

        If RadioButton1.Checked Then
            vectorCadenas(4) = "1"
            ASISTENTE_ACTIVO = 1
        Else
            vectorCadenas(4) = "0"
            ASISTENTE_ACTIVO = 0
        End If

        ' Rewrites every line, so the other settings stay exactly as they were read.
        File.WriteAllLines(fichero, vectorCadenas)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Together with the RadioButton2 handler, this keeps the global flag in step with the
    ''' selection before Button1 is clicked, and both handlers agree when the selection moves.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            ASISTENTE_ACTIVO = 1
        Else
            ASISTENTE_ACTIVO = 0
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            ASISTENTE_ACTIVO = 0
        Else
            ASISTENTE_ACTIVO = 1
        End If
    End Sub
End Class
