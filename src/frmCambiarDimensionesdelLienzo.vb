Imports System.ComponentModel
''' <summary>
''' Dialog that reads a new grid size in squares. Each axis must be whole digits only, at least 10
''' and at most MAXIMO_CUADROS_X or MAXIMO_CUADROS_Y.
''' </summary>
Public Class frmCambiarDimensionesdelLienzo
    Dim errorEntradaX, errorEntradaY As Boolean
    Dim errorprovider1 As New ErrorProvider
    Dim errorprovider2 As New ErrorProvider

    Private Sub cambiardimensionesdellienzo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim Imagen As Bitmap
        Dim foonResources As System.Resources.ResourceManager = New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Dim margenBotones As Integer


        'Centrado del formulario
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        ' The logo box takes the bitmap's own size, so the image is never scaled.
        Imagen = CType(foonResources.GetObject(imagenLogotipo), System.Drawing.Bitmap)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = Imagen.Width
        pbLogoVentanas.Height = Imagen.Height
        pbLogoVentanas.Image = Imagen

        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox2.Top = Me.PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = CType(foonResources.GetObject("fondocuadricula2"), System.Drawing.Image)

        'Fijamos el logotipo del programa como icono del formulario.
        Me.Icon = CType(foonResources.GetObject(logotipoVentanas), System.Drawing.Icon)

        Me.Text = frm3Etiquetas(0)

        txtMensaje1.Text = frm3Etiquetas(1)
        txtMensaje2.Text = frm3Etiquetas(2)
        txtMensaje3.Text = frm3Etiquetas(3)

        ' Centres each message label within the outer window width.
        txtMensaje1.Left = (Me.Width - txtMensaje1.Width) / 2
        txtMensaje2.Left = (Me.Width - txtMensaje2.Width) / 2
        txtMensaje3.Left = (Me.Width - txtMensaje3.Width) / 2

        txtNuevaDimensionX.Text = frm3Etiquetas(4)
        txtNuevaDimensionY.Text = frm3Etiquetas(5)
        btnContinuar.Text = frm3Etiquetas(6)
        btnCancelar.Text = frm3Etiquetas(7)

        ' Splits the leftover width into three equal gaps: left, between the buttons, right. With
        ' Width 400 and buttons of 115: (400 - 230) / 3 = 56, so Continuar sits at 56 and Cancelar
        ' at 56 * 2 + 115 = 227.
        margenBotones = (Me.Width - btnContinuar.Width - btnCancelar.Width) / 3

        btnContinuar.Left = margenBotones
        btnCancelar.Left = margenBotones * 2 + btnContinuar.Width

        ' Me.Height includes the title bar and border, so the buttons sit two button heights plus
        ' 5 above the outer bottom edge.
        btnContinuar.Top = Me.Height - (2 * btnContinuar.Height) - 5
        btnCancelar.Top = Me.Height - (2 * btnCancelar.Height) - 5


        GroupBox1.Text = frm3Etiquetas(8)

        Label4.Text = frm3Etiquetas(15)

        ' The form may be shown again, so each load clears flags, error icons and text left over
        ' from the last use.
        errorEntradaX = False
        errorEntradaY = False
        errorprovider1.SetError(tbNuevaX, "")
        errorprovider2.SetError(tbNuevaY, "")

        tbNuevaX.Text = ""
        tbNuevaY.Text = ""

        ' Setting ActiveControl makes the X box receive focus when the form is first shown, before
        ' any Focus call can take effect.
        Me.ActiveControl = Me.tbNuevaX    'Activamos el cuadro de texto correspondiente
        tbNuevaX.Focus()

    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the size only when both fields are filled and neither carries an error. Otherwise it
    ''' blanks each field that was in error and leaves the dialog open.
    ''' </summary>
    Private Sub btnContinuar_Click(sender As System.Object, e As System.EventArgs) Handles btnContinuar.Click

        If (errorEntradaX = True) Or (errorEntradaY = True) Or (tbNuevaX.Text = "") Or (tbNuevaY.Text = "") Then
            If (errorEntradaX = True) Then
                tbNuevaX.Text = ""
                errorprovider1.Clear()
                errorEntradaX = False
                tbNuevaX.Focus()
            End If
            If (errorEntradaY = True) Then
                tbNuevaY.Text = ""
                errorprovider2.Clear()
                errorEntradaY = False
                tbNuevaY.Focus()
            End If

            If (errorEntradaX = True) Then
                tbNuevaX.Focus()
            End If

            If (errorEntradaY = True) Then
                tbNuevaY.Focus()
            End If
        Else
            'ACTUALIZACION DEL LIENZO:
            '-------------------------
            frmPrincipal.MostrarTodaRejilla = 1
            frmPrincipal.Menu5Opcion2.Checked = True
            frmPrincipal.Menu5Opcion1.Checked = True
            ' The fit test and margins below use this value as the size of one square. With
            ' lienzo.Width 500 and X = 100: 100 * 2 = 200 fits, so margenX = (500 - 200) / 2 =
            ' 150.
            frmPrincipal.diferencia = 2

            'MODIFICACION DE LA DIMENSIONES DE LA REJILLA:
            '----------------------------------------------------------------------------------
            'Comprobacion de que caben todos los cuadros en su eje X en el lienzo:
            If (CInt(tbNuevaX.Text) * frmPrincipal.diferencia) <= frmPrincipal.lienzo.Width Then
                ' The grid is centred horizontally. If it is wider than the canvas, margenX is 0
                ' and the grid starts at the left edge.
                frmPrincipal.margenX = (frmPrincipal.lienzo.Width - CInt(tbNuevaX.Text) * frmPrincipal.diferencia) / 2
            Else
                frmPrincipal.margenX = 0
            End If

            'Comprobacion de que caben todos los cuadros en su eje Y en el lienzo:
            If (CInt(tbNuevaY.Text) * frmPrincipal.diferencia) <= frmPrincipal.lienzo.Height Then
                ' Same centring vertically. A grid taller than the canvas gets margenY 0.
                frmPrincipal.margenY = (frmPrincipal.lienzo.Height - CInt(tbNuevaY.Text) * frmPrincipal.diferencia) / 2
            Else
                frmPrincipal.margenY = 0
            End If

            'Paso el BITMAP de frmPrincipal.rejilla a la instancia correspondiente del ARRAY.
            frmPrincipal.guardar_estado_actual_PanelPrincipal()


            'Guarda las dimensiones anteriores en unas variables:
            frmPrincipal.numero_cuadrosX_anterior = numero_cuadrosX
            frmPrincipal.numero_cuadrosY_anterior = numero_cuadrosY

            'Obtenemos las dimensiones del lienzo modificadas por el usuario:
            numero_cuadrosX = CInt(tbNuevaX.Text)
            ' numero_cuadrosX and numero_cuadrosY are overwritten only after their old values are
            ' copied into the _anterior fields. Reversing the order would lose the previous size.
            numero_cuadrosY = CInt(tbNuevaY.Text)

            Me.Close()
        End If


    End Sub

    Private Sub tbNuevaX_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles tbNuevaX.KeyPress
        'Verificacón que se pulsado la tecla "ENTRAR o Enter"
        If e.KeyChar = ChrW(Keys.Return) Then
            'Si se pulsa la tecla "Enter", la manejamos como si fuese el "TAB"
            e.Handled = True
            ' Enter becomes TAB so that leaving the box raises Validating. Handled stops the Enter
            ' character from reaching the box.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Editing the text clears the error flag. The digit loop in Validating only runs while the
    ''' flag is False, so without this reset a corrected value would never be checked again.
    ''' </summary>
    Private Sub tbNuevaX_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbNuevaX.TextChanged
        errorprovider1.Clear()
        errorEntradaX = False
    End Sub

    ''' <summary>
    ''' Empty text is accepted here; btnContinuar_Click refuses to apply an empty field instead.
    ''' </summary>
    Private Sub tbNuevaX_Validating(sender As Object, e As CancelEventArgs) Handles tbNuevaX.Validating
        Dim cont As Integer
        Dim Ascci_value As Integer

        'VALIDACION DEL VALOR INTRODUCIDO POR EL USUARIO: Solo debe admitir valores numericos:
        '-------------------------------------------------------------------------------------
        cont = 0

        'Valida que este introducido algo en el cuadro de texto
        If Not String.IsNullOrEmpty(tbNuevaX.Text) Then
            'Valida que solo se introduzcan valores numericos en el cuadro de texto
            While (cont <= tbNuevaX.Text.Length() - 1) And (errorEntradaX = False)

                'Se obtiene el codigo Ascii de los valores introducidos, ya que estos estan dentro de un cuadro de texto que solo acepta caracteres
                Ascci_value = Asc(tbNuevaX.Text.Chars(cont))

                'Se comprueba que el caracter introducido visualmente sea numérico
                'Los caracteres numéricos validos son los siguientes:
                '--------------------------------
                '48 49 50 51 52 53 54 55 56 57
                '--------------------------------
                'Cualquier otro caracter que se intente introducir en el cuadro de texto será considerado ERRONEO.
                If Ascci_value < 48 Or Ascci_value > 57 Then
                    errorEntradaX = True
                    errorprovider1.SetError(tbNuevaX, frm3Etiquetas(9))
                    ' The loop stops because errorEntradaX is now True, not because of this index.
                    cont = tbNuevaX.Text.Length() - 1

                    ' Cancelling Validating keeps focus in this box until the value is valid or
                    ' the text changes.
                    e.Cancel = True

                Else
                    cont = cont + 1
                End If
            End While

            If (errorEntradaX = False) Then

                'Comprobacion que el valor introducido sea mayor o igual que 10:
                If tbNuevaX.Text < 10 Then
                    errorEntradaX = True
                    errorprovider1.SetError(tbNuevaX, frm3Etiquetas(10))

                    e.Cancel = True
                End If
            End If

            If (errorEntradaX = False) Then

                'Comprobacion que el valor introducido no sea mayor que MAXIMO_CUADROS_X:
                If tbNuevaX.Text > MAXIMO_CUADROS_X Then
                    errorEntradaX = True
                    errorprovider1.SetError(tbNuevaX, frm3Etiquetas(11) + CStr(MAXIMO_CUADROS_X))

                    e.Cancel = True
                End If
            End If

        End If
    End Sub

    Private Sub tbNuevaY_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles tbNuevaY.KeyPress
        'Verificacón que se pulsado la tecla "ENTRAR o Enter"
        If e.KeyChar = ChrW(Keys.Return) Then
            'Si se pulsa la tecla "Enter", la manejamos como si fuese el "TAB"
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub tbNuevaY_Validating(sender As Object, e As CancelEventArgs) Handles tbNuevaY.Validating
        Dim cont As Integer
        Dim Ascci_value As Integer

        'VALIDACION DEL VALOR INTRODUCIDO POR EL USUARIO: Solo debe admitir valores numericos:
        '-------------------------------------------------------------------------------------
        cont = 0

        'Valida que este introducido algo en el cuadro de texto
        If Not String.IsNullOrEmpty(tbNuevaY.Text) Then
            'Valida que solo se introduzcan valores numericos en el cuadro de texto
            While (cont <= tbNuevaY.Text.Length() - 1) And (errorEntradaY = False)

                'Se obtiene el codigo Ascii de los valores introducidos, ya que estos estan dentro de un cuadro de texto que solo acepta caracteres
                Ascci_value = Asc(tbNuevaY.Text.Chars(cont))

                'Se comprueba que el caracter introducido visualmente sea numérico
                'Los caracteres numéricos validos son los siguientes:
                '--------------------------------
                '48 49 50 51 52 53 54 55 56 57
                '--------------------------------
                'Cualquier otro caracter que se intente introducir en el cuadro de texto será considerado ERRONEO.
                If Ascci_value < 48 Or Ascci_value > 57 Then
                    errorEntradaY = True
                    errorprovider2.SetError(tbNuevaY, frm3Etiquetas(12))
                    cont = tbNuevaY.Text.Length() - 1

                    e.Cancel = True

                Else
                    cont = cont + 1
                End If
            End While

            If (errorEntradaY = False) Then
                'Comprobacion que el valor introducido sea mayor o igual que 10:
                If tbNuevaY.Text < 10 Then
                    errorEntradaY = True
                    errorprovider2.SetError(tbNuevaY, frm3Etiquetas(13))

                    e.Cancel = True
                End If
            End If

            If (errorEntradaY = False) Then
                'Comprobacion que el valor introducido no sea mayor que MAXIMO_CUADROS_Y:
                If tbNuevaY.Text > MAXIMO_CUADROS_Y Then
                    errorEntradaY = True
                    errorprovider2.SetError(tbNuevaY, frm3Etiquetas(14) + CStr(MAXIMO_CUADROS_Y))

                    e.Cancel = True
                End If
            End If

        End If
    End Sub

    Private Sub tbNuevaY_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbNuevaY.TextChanged
        errorprovider2.Clear()
        errorEntradaY = False
    End Sub
End Class
