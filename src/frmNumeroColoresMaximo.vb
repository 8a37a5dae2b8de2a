' Lets the user set the maximum number of chart colours. The box is checked for digits and range
' as focus leaves it. Continue then copies the accepted value into the shared MAX_COLORES_GRAFICO,
' refreshes the main form's colour counter and stores the value encrypted in the settings file.
' The errorEntrada flag links these steps: Validating sets it, TextChanged clears it, and Continue
' saves only while it is false.
Imports System.IO
Imports System.Resources

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Imports System.ComponentModel

Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient

Public Class frmNumeroColoresMaximo

  ''' <summary>
  ''' True once the current text has failed a check; it stays true until the text is edited.
  ''' </summary>
  Dim errorEntrada As Boolean
    Private errorprovider1 As New ErrorProvider
    Private Sub frmNumeroColoresMaximo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap

        ' Centres the form in the primary screen's working area.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        imagen = rm.GetObject(imagenLogotipo)

        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = imagen.Width
        pbLogoVentanas.Height = imagen.Height
        pbLogoVentanas.Image = imagen

        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width

        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = rm.GetObject("fondocuadricula2")
        Me.Icon = rm.GetObject(logotipoVentanas)

        Me.Text = frm23Etiquetas(0)
        btnContinuar.Text = frm23Etiquetas(1)
        btnCancelar.Text = frm23Etiquetas(2)

        ' Splits the spare width into three equal gaps; with a 400-wide form and two 100-wide
        ' buttons, xbtn is 67, so the buttons start at 67 and 234.
        Dim xbtn As Integer = (Me.Width - btnContinuar.Width - btnCancelar.Width) / 3
        btnContinuar.Left = xbtn
        btnCancelar.Left = (xbtn * 2) + btnContinuar.Width
        btnContinuar.Top = Me.Height - (2 * btnContinuar.Height) - 5
        btnCancelar.Top = Me.Height - (2 * btnCancelar.Height) - 5

        Label4.Text = frm23Etiquetas(3)
        Label1.Text = frm23Etiquetas(4)
        Label2.Text = frm23Etiquetas(5) & " " & MAX_COLORES_GRAFICO
        Label3.Text = frm23Etiquetas(6) & " (MIN:" & MINIMO_NUMERO_COLORES & ",MAX: " & MAXIMO_NUMERO_COLORES & ")"
        Label5.Text = frm23Etiquetas(9)

        Me.ActiveControl = txtNumeroMaximo
        txtNumeroMaximo.Focus()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

  Private Sub btnContinuar_Click(sender As System.Object, e As System.EventArgs) Handles btnContinuar.Click
    Dim archivoNombre, Texto() As String

    ' An empty box, or one that failed validation, saves nothing and leaves the form open.
    If txtNumeroMaximo.Text <> "" And Not errorEntrada Then

      archivoNombre = AppDomain.CurrentDomain.BaseDirectory & "configuracion\hps.ini"

      ' The whole file is read and then written back, so every other line is kept as it was.
      Texto = File.ReadAllLines(archivoNombre)

      MAX_COLORES_GRAFICO = txtNumeroMaximo.Text
      If LIMITAR_NUMERO_COLORES Then frmPrincipal.txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")" 'el contador muestra ya el nuevo límite

      ' Only the third line is replaced, so the file must already hold at least three lines.
      Texto(2) = frmPrincipal.Encriptar(txtNumeroMaximo.Text)
      File.WriteAllLines(archivoNombre, Texto)

      Me.Close()
    End If

  End Sub

  Private Sub txtNumeroMaximo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroMaximo.KeyPress
    ' Enter is kept out of the box and turned into Tab, so leaving the box runs Validating just as
    ' clicking elsewhere would.
    If e.KeyChar = ChrW(13) Then
      e.Handled = True
      SendKeys.Send("{TAB}")
    End If
  End Sub

  Private Sub txtNumeroMaximo_TextChanged(sender As Object, e As System.EventArgs) Handles txtNumeroMaximo.TextChanged
    ' Without this reset a corrected entry would still be blocked, because both the checks and
    ' Continue skip while the flag is set.
    errorprovider1.Clear()
    errorEntrada = False
  End Sub

  Private Sub txtNumeroMaximo_Validating(sender As Object, e As CancelEventArgs) Handles txtNumeroMaximo.Validating
    Dim cont As Integer

    cont = 0
    If Not String.IsNullOrEmpty(txtNumeroMaximo.Text) Then


      ' Stops at the first character outside '0'..'9'; for "12a" that is index 2, so minus signs
      ' and decimal points are refused.
      Do While (cont <= txtNumeroMaximo.Text.Length - 1) And Not errorEntrada

        If Asc(txtNumeroMaximo.Text(cont)) < 48 Or Asc(txtNumeroMaximo.Text(cont)) > 57 Then

          errorEntrada = True
          errorprovider1.SetError(txtNumeroMaximo, frm3Etiquetas(9))
          cont = txtNumeroMaximo.Text.Length - 1
          ' Cancelling keeps focus in the box until the entry is fixed.
          e.Cancel = True

        Else
          cont = cont + 1
        End If
      Loop


      If Not errorEntrada Then

        ' Runs only after the digit scan has passed, so the text holds only digits here.
        If txtNumeroMaximo.Text < MINIMO_NUMERO_COLORES Then

          errorEntrada = True
          errorprovider1.SetError(txtNumeroMaximo, frm23Etiquetas(7) & " " & MINIMO_NUMERO_COLORES)
          e.Cancel = True
        End If
      End If

      If Not errorEntrada Then
        If txtNumeroMaximo.Text > MAXIMO_NUMERO_COLORES Then
          errorEntrada = True
          errorprovider1.SetError(txtNumeroMaximo, frm23Etiquetas(8) & " " & MAXIMO_NUMERO_COLORES)
          e.Cancel = True
        End If
      End If

    End If
  End Sub

End Class
