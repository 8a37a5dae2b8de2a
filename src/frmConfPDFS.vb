' A dialog for choosing between two settings of the shared Boolean pintarColoresPDF. On load it
' centres itself, sizes its logo and banner images from embedded resources, and takes its captions
' from frm21Etiquetas. It then checks the radio button that matches the flag. The radio clicks
' change only the in-memory flag. Button1 saves the choice to hps.ini and closes the form.
Imports System.Resources
Imports System.Reflection
Public Class frmConfPDFS

    Private Sub frmConfPDFS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim recurso As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        ' The division yields a Double that is converted back to an Integer pixel position, which
        ' centres the form on the primary screen's working area.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        Dim imagenLogoVentana As Bitmap

        imagenLogoVentana = CType(recurso.GetObject(imagenLogotipo), Bitmap)
        Me.pbLogoVentanas.Top = 0
        Me.pbLogoVentanas.Left = 0
        Me.pbLogoVentanas.Width = imagenLogoVentana.Width
        Me.pbLogoVentanas.Height = imagenLogoVentana.Height
        Me.pbLogoVentanas.Image = imagenLogoVentana
        Me.PictureBox1.Top = 0
        Me.PictureBox1.Left = 0
        Me.PictureBox1.Width = Me.Width
        ' Stacks PictureBox2 directly under PictureBox1, using whatever height PictureBox1 already
        ' has.
        Me.PictureBox2.Top = Me.PictureBox1.Height
        Me.PictureBox2.Left = 0
        Me.PictureBox2.Width = Me.Width
        Me.BackgroundImage = CType(recurso.GetObject("fondocuadricula2"), System.Drawing.Image)
        Me.Icon = CType(recurso.GetObject(logotipoVentanas), Icon)

        Me.Text = frm21Etiquetas(0)
        Me.Button1.Text = frm21Etiquetas(1)
        Me.Button1.Left = (Me.Width - Button1.Width) / 2
        ' Places the button two button-heights plus 5 pixels above the bottom edge; for example, a
        ' form height of 300 and a button height of 23 give Top 249.
        Me.Button1.Top = Me.Height - 2 * Button1.Height - 5
        Me.GroupBox1.Text = frm21Etiquetas(2)
        Me.RadioButton1.Text = frm21Etiquetas(3)
        Me.RadioButton2.Text = frm21Etiquetas(4)
        Me.Label1.Text = frm21Etiquetas(0)

        If pintarColoresPDF = True Then
            Me.RadioButton1.Checked = True
            Me.RadioButton2.Checked = False
        Else
            Me.RadioButton1.Checked = False
            Me.RadioButton2.Checked = True
        End If

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rutaIni As String
        Dim ficheroIni() As String

        rutaIni = System.AppDomain.CurrentDomain.BaseDirectory & "\configuracion\hps.ini"
        ' The file must already exist and have at least two lines, because index 1 is overwritten.
        ficheroIni = IO.File.ReadAllLines(rutaIni)
        If pintarColoresPDF = True Then
            ' True is saved as "1" and False as "2" on the second line.
            ficheroIni(1) = 1
        Else
            ficheroIni(1) = 2
        End If
        IO.File.WriteAllLines(rutaIni, ficheroIni)
        Me.Close()
    End Sub


    ''' <summary>
    ''' The flag changes at once, even if the form is later closed without pressing Button1.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Me.RadioButton1.Checked = True
        Me.RadioButton2.Checked = False
        pintarColoresPDF = True
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Me.RadioButton1.Checked = False
        Me.RadioButton2.Checked = True
        pintarColoresPDF = False
    End Sub
End Class
