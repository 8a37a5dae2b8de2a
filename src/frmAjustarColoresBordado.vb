Imports System.Resources
Imports System.ComponentModel

''' <summary>
''' Pide el nuevo número de colores del bordado (Menu4Opcion2). Devuelve aplicarAjusteDeColores y
''' nuevoNumeroDeColores, que ha de cumplir MINIMO_NUMERO_COLORES &lt;= n &lt; totalColoresImagenCargada.
''' </summary>
Public Class frmAjustarColoresBordado

    Private errorprovider1 As New ErrorProvider

    Private Sub frmAjustarColoresBordado_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap

        ' Cerrar o cancelar no aplica nada.
        aplicarAjusteDeColores = False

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

        Me.Text = frm19Etiquetas(0)
        Label4.Text = frm19Etiquetas(1)
        Label2.Text = frm19Etiquetas(2) & " " & totalColoresImagenCargada
        Label3.Text = frm19Etiquetas(3) & " (MIN:" & MINIMO_NUMERO_COLORES & ",MAX: " & (totalColoresImagenCargada - 1) & ")"
        btnContinuar.Text = frm19Etiquetas(4)
        btnCancelar.Text = frm19Etiquetas(5)

        Dim xbtn As Integer = (Me.Width - btnContinuar.Width - btnCancelar.Width) / 3
        btnContinuar.Left = xbtn
        btnCancelar.Left = (xbtn * 2) + btnContinuar.Width
        btnContinuar.Top = Me.Height - (2 * btnContinuar.Height) - 5
        btnCancelar.Top = Me.Height - (2 * btnCancelar.Height) - 5

        Me.ActiveControl = txtNumeroColores
        txtNumeroColores.Focus()
    End Sub

    ''' <summary>
    ''' Devuelve "" si el texto es un número de colores válido, o el mensaje de error: sólo cifras,
    ''' al menos MINIMO_NUMERO_COLORES y menos que los colores que tiene ahora el bordado.
    ''' </summary>
    Friend Function ErrorNumeroColores(ByVal texto As String) As String
        Dim cont As Integer

        For cont = 0 To texto.Length - 1
            If Asc(texto(cont)) < 48 Or Asc(texto(cont)) > 57 Then
                Return frm19Etiquetas(6)
            End If
        Next

        If CDbl(texto) < MINIMO_NUMERO_COLORES Then
            Return frm19Etiquetas(7) & " " & MINIMO_NUMERO_COLORES
        End If

        If CDbl(texto) >= totalColoresImagenCargada Then
            Return frm19Etiquetas(8) & " " & totalColoresImagenCargada
        End If

        Return ""
    End Function

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub frmAjustarColoresBordado_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Una cifra mal escrita en la caja no impide cancelar ni cerrar con la X.
        e.Cancel = False
    End Sub

    Private Sub btnContinuar_Click(sender As System.Object, e As System.EventArgs) Handles btnContinuar.Click
        ' Una caja vacía o con error deja el formulario abierto.
        If txtNumeroColores.Text <> "" AndAlso ErrorNumeroColores(txtNumeroColores.Text) = "" Then
            nuevoNumeroDeColores = CInt(txtNumeroColores.Text)
            aplicarAjusteDeColores = True
            Me.Close()
        End If
    End Sub

    Private Sub txtNumeroColores_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroColores.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            ' Enter pasa al siguiente control, lo que lanza Validating.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtNumeroColores_TextChanged(sender As Object, e As System.EventArgs) Handles txtNumeroColores.TextChanged
        errorprovider1.Clear()
    End Sub

    Private Sub txtNumeroColores_Validating(sender As Object, e As CancelEventArgs) Handles txtNumeroColores.Validating
        Dim mensaje As String

        If Not String.IsNullOrEmpty(txtNumeroColores.Text) Then
            mensaje = ErrorNumeroColores(txtNumeroColores.Text)
            If mensaje <> "" Then
                errorprovider1.SetError(txtNumeroColores, mensaje)
                ' El foco se queda en la caja hasta que se corrija el valor.
                e.Cancel = True
            End If
        End If
    End Sub

End Class
