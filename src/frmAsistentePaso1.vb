' First step of a wizard: the user picks an image file, and its path is kept in shared variables
' for later steps. Button2 and Button3 both hide the form instead of closing it, and Button2 only
' does so once a path is chosen. Button3 first sets parametro1Formulario to -3, so the caller can
' tell the two exits apart. Labels come from the frm30Etiquetas and frm0Etiquetas arrays, and the
' logo, background and icon come from the embedded resource set.
Imports System.Resources
Public Class frmAsistentePaso1
    Private Sub frmAsistentePaso1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close by the user while the form is visible clears seguirConAsistente; a close of
        ' the hidden form leaves it as it is.
        If e.CloseReason = CloseReason.UserClosing And Me.Visible Then
            seguirConAsistente = False
        End If
    End Sub

    Private Sub frmAsistentePaso1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rm As ResourceManager
        Dim imagen1 As Bitmap
        rm = New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        ' Centers the form on the primary screen's working area; for example, a working width of
        ' 1920 and a form width of 600 give Left = 660.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        ' The picture box sits at the top-left corner and is sized exactly to the logo bitmap.
        imagen1 = DirectCast(rm.GetObject(imagenLogotipo), Bitmap)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = imagen1.Width
        pbLogoVentanas.Height = imagen1.Height
        pbLogoVentanas.Image = imagen1
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        ' PictureBox2 is stacked directly under PictureBox1, and both span the full form width.
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width
        Me.BackgroundImage = DirectCast(rm.GetObject("fondocuadricula2"), Image)
        Me.Icon = DirectCast(rm.GetObject(logotipoVentanas), Icon)
        Me.Text = frm30Etiquetas(0)
        Label10.Text = frm30Etiquetas(1)
        Label1.Font = New Drawing.Font("Lucida", 10, FontStyle.Regular)
        Label1.Text = frm30Etiquetas(2)
        TextBox1.Left = 10
        Label1.Left = 10
        Button1.Text = frm30Etiquetas(3)
        Button2.Text = frm30Etiquetas(4)
        Button3.Text = frm30Etiquetas(7)
        Dim ancho As Integer
        Dim desplazar As Integer
        ' Both buttons take the wider width, and the spare width is split into three equal gaps; a
        ' form 600 wide with buttons 150 wide gives 100, so Button3 sits at 100 and Button2 at
        ' 350.
        ancho = Button2.Width
        If Button3.Width > ancho Then
            ancho = Button3.Width
        End If
        Button2.Width = ancho
        Button3.Width = ancho
        desplazar = CInt((Me.Width - Button2.Width - Button3.Width) / 3)
        Button3.Left = desplazar
        Button2.Left = Button3.Width + 2 * desplazar
        ' Height includes the title bar and borders, so this keeps the buttons clear of the bottom
        ' edge.
        Button2.Top = Me.Height - 2 * Button2.Height - 20
        Button3.Top = Button2.Top
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            With odlgTextFile
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "jpg"
                .DereferenceLinks = True
                .Filter = frm0Etiquetas(103) + " (*.jpg,*.gif,*bmp,*.png)|*.jpg;*.gif;*.bmp;*.png"
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = True
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = frm0Etiquetas(88)
                .ValidateNames = True
                .FileName = ""
                ' Cancel leaves every path untouched; OK copies the same path into both names, the
                ' text box and rutaImagen_asistente.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Try
                        NombreArchivoACargarOriginal = .FileName
                        NombreArchivoACargar = .FileName
                    Catch ex As Exception
                        Throw ex
                    End Try
                    TextBox1.Text = NombreArchivoACargar
                    rutaImagen_asistente = NombreArchivoACargar
                End If
            End With
        Catch ex As Exception
            ' Any failure is shown as a warning under the form's title instead of propagating.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' With no path chosen, parametro1Formulario is set to 3 before frmAviso3 opens modally,
        ' and the dialog is disposed after it closes.
        If TextBox1.Text <> "" Then
            Me.Hide()
        Else
            parametro1Formulario = 3
            frmAviso3.ShowDialog()
            frmAviso3.Dispose()
        End If
    End Sub

    Private Sub frmAsistentePaso1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Any close of this step ends the whole application, so the buttons only hide the form to
        ' move on. Under Mono, hiding this step when it is shown again after Back raises this event
        ' too, with the form already hidden, as in the other steps' FormClosing.
        If Me.Visible Then Application.Exit()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Button2 never sets parametro1Formulario on its way out, so -3 marks this exit.
        parametro1Formulario = -3
        Me.Hide()
    End Sub
End Class
