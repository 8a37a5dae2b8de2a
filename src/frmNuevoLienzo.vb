' Asks for the number of grid cells across and down for a new canvas, checks each entry, and
' rebuilds the main form's grid when the user accepts. Load centers the window, loads the logo,
' icon and background from the embedded resources, fills the captions from frm9Etiquetas and lays
' out the controls. Each textbox's Validating handler rejects non-digits and values outside 10 to
' the maximum by setting errorEntradaX or errorEntradaY plus its error provider, and TextChanged
' clears them again. Continuar reads those flags, then writes margins, the grid array and display
' state into frmPrincipal, repaints, and closes with OK.
Imports System.Resources
Imports System.Reflection
Imports System.ComponentModel
Public Class frmNuevoLienzo
    ''' <summary>
    ''' set by the Validating handlers when an entry is rejected and cleared by TextChanged or by
    ''' Continuar; Continuar builds nothing while either is set.
    ''' </summary>
    Dim errorEntradaX, errorEntradaY As Boolean
    ''' <summary>
    ''' one provider per textbox, so each error icon can be cleared on its own.
    ''' </summary>
    Dim errorprovider1, errorprovider2 As New ErrorProvider
    Private Sub nuevolienzo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'carga de recursos
        Dim recursos As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Dim bmpLogotipo As Bitmap
        'centrado de la ventana
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        'carga del logotipo del panel superior
        bmpLogotipo = CType(recursos.GetObject(imagenLogotipo), Bitmap)
        'posicionado de logotipo superior
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        'dimensionado de logotipo superior
        pbLogoVentanas.Width = bmpLogotipo.Width
        pbLogoVentanas.Height = bmpLogotipo.Height
        pbLogoVentanas.Image = bmpLogotipo
        'dimensionado del picturebox superior con border3D
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        'dimensionado del picturebox superior sin border3D
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width
        '¿elimina la alineación superior del texto en la barra de titulo?
        Me.BackgroundImage = CType(recursos.GetObject("fondocuadricula2"), Image)
        Me.Icon = CType(recursos.GetObject(logotipoVentanas), System.Drawing.Icon)
        ' fixed width; all centering and button placement after this line uses 420.
        Me.Width = 420
        'carga de etiquetas
        Me.Text = frm9Etiquetas(0)
        txtMensaje1.Text = frm9Etiquetas(1)
        txtMensaje2.Text = frm9Etiquetas(2)
        'centrado de etiquetas
        txtMensaje1.Left = (Me.Width - txtMensaje1.Width) / 2
        txtMensaje2.Left = (Me.Width - txtMensaje2.Width) / 2
        'carga de etiquetas
        txtNuevaDimensionX.Text = frm9Etiquetas(3)
        txtNuevaDimensionY.Text = frm9Etiquetas(4)
        btnContinuar.Text = frm9Etiquetas(5)
        btnCancelar.Text = frm9Etiquetas(6)
        'dimensionado y colocacion de los botones 
        Dim posicionLeftBoton As Integer
        ' the leftover width is split into three equal gaps: left, between and right. With two
        ' 100-pixel buttons, (420-200)/3 = 73.3 rounds to 73, so Continuar sits at 73 and Cancelar
        ' at 246.
        posicionLeftBoton = (Me.Width - btnContinuar.Width - btnCancelar.Width) / 3
        btnContinuar.Left = posicionLeftBoton
        btnCancelar.Left = (posicionLeftBoton * 2) + btnContinuar.Width
        ' Height includes the title bar and border, so the buttons sit two button heights plus 5
        ' pixels above the outer bottom edge.
        btnContinuar.Top = Me.Height - 2 * btnContinuar.Height - 5
        btnCancelar.Top = Me.Height - 2 * btnCancelar.Height - 5
        'carga del groubox
        GroupBox1.Text = frm9Etiquetas(7)
        'carga de la etiqueta del logo
        Label4.Text = frm9Etiquetas(14)
        'inicialización de variables
        errorEntradaX = False
        errorEntradaY = False
        ' an empty message removes any error icon left from an earlier use of the form.
        errorprovider1.SetError(tbNuevaX, "")
        errorprovider2.SetError(tbNuevaY, "")
        tbNuevaX.Text = ""
        tbNuevaY.Text = ""
        Me.ActiveControl = tbNuevaX
        tbNuevaX.Focus()
        PictureBox1.Width = Me.Width
        PictureBox2.Width = Me.Width
    End Sub

    Private Sub btnContinuar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuar.Click
        ' empty boxes are also refused, because Validating skips empty text and sets no flag.
        ' Rejected boxes are wiped and focused; if both are bad, focus ends on Y. Empty boxes with
        ' no flag leave the dialog open and unchanged.
        If errorEntradaX Or errorEntradaY Or (tbNuevaX.Text = "") Or (tbNuevaY.Text = "") Then
            If errorEntradaX Then
                tbNuevaX.Text = ""
                errorprovider1.Clear()
                errorEntradaX = False
                tbNuevaX.Focus()
            End If
            If errorEntradaY Then
                tbNuevaY.Text = ""
                errorprovider2.Clear()
                errorEntradaY = False
                tbNuevaY.Focus()
            End If
        Else
            frmPrincipal.MostrarTodaRejilla = 1
            frmPrincipal.Menu5Opcion2.Checked = True
            frmPrincipal.Menu5Opcion1.Checked = True
            ' diferencia is used below as the pixels per cell when sizing the grid against the
            ' canvas.
            frmPrincipal.diferencia = 2
            numero_cuadrosX = CType(tbNuevaX.Text, Integer)
            numero_cuadrosY = CType(tbNuevaY.Text, Integer)
            ' centers the grid, e.g. 100 cells at 2 pixels on a 500-pixel canvas gives margenX =
            ' 150; a grid wider than the canvas gets 0.
            If numero_cuadrosX * frmPrincipal.diferencia <= frmPrincipal.lienzo.Width Then
                frmPrincipal.margenX = (frmPrincipal.lienzo.Width - (numero_cuadrosX * frmPrincipal.diferencia)) / 2
            Else
                frmPrincipal.margenX = 0
            End If
            If numero_cuadrosY * frmPrincipal.diferencia <= frmPrincipal.lienzo.Height Then
                frmPrincipal.margenY = (frmPrincipal.lienzo.Height - (numero_cuadrosY * frmPrincipal.diferencia)) / 2
            Else
                frmPrincipal.margenY = 0
            End If
            Glienzo.Clear(Color.Transparent)
            ' upper bounds X and Y give (X+1) by (Y+1) elements, and the old panel contents are
            ' discarded.
            ReDim PanelPrincipal(numero_cuadrosX, numero_cuadrosY)
            frmPrincipal.inicializaPanelPrincipal(numero_cuadrosX, numero_cuadrosY, 1, colorTelaBordado)
            ' recomputed after the panel is initialized, without the zero floor used above; 300
            ' cells at 2 pixels on a 500-pixel canvas gives -50 here.
            frmPrincipal.margenX = (frmPrincipal.lienzo.Width - (numero_cuadrosX * frmPrincipal.diferencia)) / 2
            frmPrincipal.margenY = (frmPrincipal.lienzo.Height - (numero_cuadrosY * frmPrincipal.diferencia)) / 2
            frmPrincipal.recalcula_cuadros(0)
            frmPrincipal.UCvisibleX = frmPrincipal.TCvisiblesX
            frmPrincipal.UCvisibleY = frmPrincipal.TCvisiblesY
            frmPrincipal.proporciones_barra()
            frmPrincipal.pinta_PanelPrincipal()
            ' shows a clone of the buffer, so later drawing on Blienzo does not alter the
            ' displayed image.
            frmPrincipal.lienzo.Image = CType(Blienzo.Clone, Image)
            ' a new canvas has no edit history, so undo and redo start disabled.
            frmPrincipal.btnRehacer.Enabled = False
            frmPrincipal.btnDeshacer.Enabled = False
            ' setting DialogResult on a modal form closes it and returns OK to the caller.
            Me.DialogResult = DialogResult.OK 'cierra el diálogo indicando que se ha creado el lienzo
        End If
    End Sub

    ''' <summary>
    ''' closing a modal form this way returns Cancel, and frmPrincipal is left untouched.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        'usuario cancela. cerrar este frm.
        Me.Close()
    End Sub

    Private Sub tbNuevaX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbNuevaX.KeyPress
        ' Enter is swallowed and replaced by Tab, which moves focus on and so triggers Validating
        ' on this box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub tbNuevaX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNuevaX.TextChanged
        'el usuario ha cambiado la entrada. borremos todos los errores,
        'para que no se muestren cuando el focus vuelva al textbox.
        errorprovider1.Clear()
        ' corrected text counts as valid for Continuar until the next Validating pass checks it.
        errorEntradaX = False
    End Sub

    Private Sub tbNuevaX_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbNuevaX.Validating
        '¿Qué error es lanzado y por qué
        Dim cacta As Integer = 0
        If Not String.IsNullOrEmpty(Me.tbNuevaX.Text) Then
            ' walks the characters until the first non-digit; empty text skips every check and
            ' raises no error.
            While (cacta <= tbNuevaX.Text.Length - 1) And (Not errorEntradaX = True)
                ' only ASCII 0 to 9 pass, so signs, spaces and decimal separators fail, e.g. "12a"
                ' fails at index 2.
                If (Asc(tbNuevaX.Text.Chars(cacta)) < Asc("0")) Or (Asc(tbNuevaX.Text.Chars(cacta)) > Asc("9")) Then
                    errorEntradaX = True
                    errorprovider1.SetError(Me.tbNuevaX, frm9Etiquetas(8))
                    cacta = tbNuevaX.Text.Length - 1
                    ' cancelling keeps focus in the textbox until it is corrected.
                    e.Cancel = True
                Else
                    cacta = cacta + 1
                End If
            End While
            If Not errorEntradaX Then
                ' the text is digits only by now, so CDbl cannot fail; "007" reads as 7 and is
                ' refused.
                If CDbl(tbNuevaX.Text) < 10 Then
                    errorEntradaX = True
                    errorprovider1.SetError(Me.tbNuevaX, frm9Etiquetas(9))
                    e.Cancel = True
                End If
            End If
            If Not errorEntradaX Then
                ' a long digit string still parses as a Double and is caught by this upper limit.
                If CDbl(tbNuevaX.Text) > MAXIMO_CUADROS_X Then
                    errorEntradaX = True
                    ' the message is followed by the limit itself.
                    errorprovider1.SetError(Me.tbNuevaX, frm9Etiquetas(10) & MAXIMO_CUADROS_X)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub tbNuevaY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbNuevaY.KeyPress
        ' same Enter-to-Tab behaviour as the X box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub tbNuevaY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNuevaY.TextChanged
        'el usuario ha cambiado la entrada. borremos todos los errores,
        'para que no se muestren cuando el focus vuelva al textbox.
        errorprovider2.Clear()
        ' as for X, so Continuar treats the new text as valid until it is validated again.
        errorEntradaY = False
    End Sub

    Private Sub tbNuevaY_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbNuevaY.Validating
        '¿Qué error es lanzado y por qué?
        Dim cacta As Integer = 0
        If Not String.IsNullOrEmpty(tbNuevaY.Text) Then
            While (cacta <= tbNuevaY.Text.Length - 1) And (Not errorEntradaY = True)
                ' the same ASCII digit scan as for X, with the Y messages.
                If (Asc(tbNuevaY.Text.Chars(cacta)) < Asc("0")) Or (Asc(tbNuevaY.Text.Chars(cacta)) > Asc("9")) Then
                    errorEntradaY = True
                    errorprovider2.SetError(Me.tbNuevaY, frm9Etiquetas(11))
                    cacta = tbNuevaY.Text.Length - 1
                    e.Cancel = True
                Else
                    cacta = cacta + 1
                End If
            End While
            If Not errorEntradaY Then
                ' minimum of 10 cells down, the same as across.
                If CDbl(tbNuevaY.Text) < 10 Then
                    errorEntradaY = True
                    errorprovider2.SetError(Me.tbNuevaY, frm9Etiquetas(12))
                    e.Cancel = True
                End If
            End If
            If Not errorEntradaY Then
                ' the upper limit is MAXIMO_CUADROS_Y, kept separate from the across limit.
                If CDbl(tbNuevaY.Text) > MAXIMO_CUADROS_Y Then
                    errorEntradaY = True
                    errorprovider2.SetError(Me.tbNuevaY, frm9Etiquetas(13) & MAXIMO_CUADROS_Y)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
End Class
