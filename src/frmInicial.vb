' Sets up a fixed 600 by 300 start window whose images, icon and texts come from the embedded
' resources and the shared frm29Etiquetas array. The user picks one of two options and toggles an
' assistant flag. The radio buttons keep the shared parametro1Formulario at 1 or 2, and the check
' box keeps the shared ASISTENTE_ACTIVO at 0 or 1 as soon as either changes. Pressing Button1
' writes the flag into the fifth line of configuracion\hps.ini and closes the form, while the
' chosen option stays only in memory.
Imports System.Drawing.Drawing2D
Public Class frmInicial

    Private Sub frmInicial_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmInicial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rm As Resources.ResourceManager
        rm = New Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Me.Width = 600
        Me.Height = 300
        ' Centers the form on the primary screen's working area; with a 1920-pixel-wide area, Left
        ' becomes (1920 - 600) / 2 = 660.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Dim imageL As System.Drawing.Bitmap = rm.GetObject(imagenLogotipo)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = imageL.Width
        pbLogoVentanas.Height = imageL.Height
        pbLogoVentanas.Image = imageL
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = 600
        PictureBox2.Top = 1 * PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width
        Me.BackgroundImage = rm.GetObject("fondocuadricula2")
        Me.Icon = rm.GetObject(logotipoVentanas)
        Me.Text = frm29Etiquetas(0)
        Label10.Text = frm29Etiquetas(1)
        RadioButton1.Font = New Font("Lucida", 10, FontStyle.Regular)
        RadioButton2.Font = New Font("Lucida", 10, FontStyle.Regular)
        CheckBox1.Font = New Font("Lucida", 10, FontStyle.Regular)
        Button1.Font = New Font("Lucida", 10, FontStyle.Regular)
        RadioButton1.Text = frm29Etiquetas(2)
        RadioButton2.Text = frm29Etiquetas(3)
        CheckBox1.Text = frm29Etiquetas(4)
        Button1.Text = frm29Etiquetas(5)

        ' Leaves two button heights plus 15 pixels above the form's bottom edge; a 23-pixel button
        ' lands at 300 - 46 - 15 = 239.
        Button1.Top = Me.Height - 2 * Button1.Height - 15
        Dim x2 As Integer
        x2 = (Me.Width - Button1.Width) / 2
        Button1.Left = x2

        ' A change to Checked here also runs CheckBox1_CheckedChanged, which writes the same value
        ' back to ASISTENTE_ACTIVO.
        If ASISTENTE_ACTIVO = 1 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        ' If this changes the check state, the radio handlers already set parametro1Formulario to
        ' 2. The next line sets it even when no event fires.
        RadioButton2.Checked = True
        parametro1Formulario = 2
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim directory = AppDomain.CurrentDomain.BaseDirectory
        Dim iniPath = directory + "\configuracion\hps.ini"
        ' The file needs at least five lines because index 4 is overwritten; all other lines are
        ' written back unchanged.
        Dim lineas As String() = IO.File.ReadAllLines(iniPath)
        If Not CheckBox1.Checked Then
            lineas(4) = "0"
            ASISTENTE_ACTIVO = 0
        Else
            lineas(4) = "1"
            ASISTENTE_ACTIVO = 1
        End If
        System.IO.File.WriteAllLines(iniPath, lineas)
        Close()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If Not CheckBox1.Checked Then
            ASISTENTE_ACTIVO = 0
        Else
            ASISTENTE_ACTIVO = 1
        End If

    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            parametro1Formulario = 2
        Else
            parametro1Formulario = 1
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            parametro1Formulario = 1
        Else
            parametro1Formulario = 2
        End If
    End Sub
End Class
