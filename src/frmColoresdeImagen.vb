' Shows the colors found in the loaded image as a grid of clickable swatches and lets the user
' pick one of them. The Load handler walks the global table coloresImagenCargada and copies each
' entry marked present (esta = 1) into ArrayPicturesColoresImagenCargada, packed with no gaps. For
' each one it draws a swatch showing its code and stitch count and wires the swatch's click to
' RatonPulsado. RatonPulsado shows the color's details, moves the highlight to the clicked swatch
' and stores the choice in indiceColorSeleccionado and colorABuscar. Button3 stays disabled until
' a click selects something; pressing it sets destacarColores and enables the main form's button.
Partial Public Class frmColoresdeImagen
    Dim valorAuxiliar As Integer
    Private Ayudas As ToolTip
    Private Property desplazamientoFila As Integer
    Private Property indiceColorPrincipalSeleccionado As Integer

    Private Sub coloresdeimagen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Resources are read by base name from the running assembly and fetched by key with
        ' GetObject.
        Dim res As Resources.ResourceManager = New Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        ' Centers the form on the primary screen's working area; the Double from "/" is rounded
        ' into the Integer property, e.g. (1366 - 800) / 2 gives 283.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        ' Logotipo
        Dim rl As Bitmap = res.GetObject(imagenLogotipo)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = rl.Width
        pbLogoVentanas.Height = rl.Height
        pbLogoVentanas.Image = rl

        ' Establece el fondo
        Me.BackgroundImage = res.GetObject("fondocuadricula2")
        Me.Icon = res.GetObject(logotipoVentanas)

        'Carga las etqueutas
        Me.Text = frm10Etiquetas(0)
        Label1.Text = frm10Etiquetas(1)
        Dim l As Decimal
        l = Label1.Width / Label1.Text.Length
        Label2.Text = frm10Etiquetas(2)


        Label4.Text = frm10Etiquetas(3)
        grupo.Text = frm10Etiquetas(4)
        Button1.Text = frm10Etiquetas(5)
        Button2.Text = frm10Etiquetas(6)
        Button3.Text = frm10Etiquetas(8)
        ' All three buttons take Button3's width so the gap arithmetic below can space them
        ' evenly.
        Button2.Width = Button3.Width
        Button1.Width = Button3.Width
        Dim ww As Integer


        ww = Button1.Width + Button2.Width + Button3.Width
        Dim l2 As Integer
        ' There are four equal gaps across the form width. With width 600 and buttons of 100, ww
        ' is 300 and l2 is 75, so the order from left to right is Button3 at 75, Button1 at 250
        ' and Button2 at 425.
        l2 = (Width - ww) / 4
        Button3.Left = l2
        Button1.Left = l2 * 2 + Button3.Width
        Button2.Left = (3 * l2) + Button3.Width + Button1.Width
        ' Height is the outer form height, so the buttons sit two button heights plus 10 above the
        ' window's bottom edge.
        Button1.Top = Height - 2 * Button1.Height - 10
        Button2.Top = Height - 2 * Button2.Height - 10
        Button3.Top = Height - 2 * Button3.Height - 10
        GroupBox2.Text = frm10Etiquetas(7)
        Label3.Text = ""
        Label6.Text = ""
        Label8.Text = ""
        Label6.Text = ""
        Label6.Left = Label1.Left + Label1.Width + 5

        Label3.Text = ""
        Label3.Left = Label2.Left + Label2.Width + 5

        Label8.Left = Label4.Left + Label4.Width + 5

        Label7.Text = frm10Etiquetas(12)


        ' These are reset on every load, so closing through Button1 or Button2 leaves
        ' destacarColores False and no color selected.
        destacarColores = False
        indiceColorSeleccionado = -1

        grupo.Top = PictureBox2.Top + PictureBox2.Height + 5
        grupo.Left = 10
        grupo.Height = 460
        Dim contX As Integer = 0
        Dim contY As Integer = 0
        Dim contador As Integer = 0

        ' -1 means no swatch is highlighted yet; RatonPulsado tests for it before clearing an
        ' earlier highlight.
        indiceAnteriorColorPrincipalSeleccionado = -1
        ' Emptying the group keeps old swatches from piling up when the form loads again.
        grupo.Controls.Clear()

        Button3.Enabled = False


        Dim sumaPuntos As Integer = 0

        Ayudas = New ToolTip()
        Ayudas.Active() = True
        Ayudas.InitialDelay() = 100
        Ayudas.AutoPopDelay() = 5000
        Ayudas.AutomaticDelay() = 100
        Ayudas.AutoPopDelay() = 10000

        Dim indice As Integer = 0

        ' index runs over the whole color table, while indice counts only the present colors. Each
        ' packed entry remembers its table position in indiceColor.
        For index As Decimal = 0 To NUMERO_COLORES - 1
            If coloresImagenCargada(index).esta = 1 Then
                ArrayPicturesColoresImagenCargada(indice) = New datosColor
                ArrayPicturesColoresImagenCargada(indice).pbColor = New PictureBox

                ' The packed index is stored as the control's Name, and the handlers turn it back
                ' into an array index.
                ArrayPicturesColoresImagenCargada(indice).pbColor.Name = indice
                AddHandler ArrayPicturesColoresImagenCargada(indice).pbColor.MouseClick, AddressOf RatonPulsado

                ArrayPicturesColoresImagenCargada(indice).pbColor.Height = 18
                ArrayPicturesColoresImagenCargada(indice).pbColor.Width = 65
                ArrayPicturesColoresImagenCargada(indice).nombreColor = coloresImagenCargada(index).colorCargado.nombreColor
                ArrayPicturesColoresImagenCargada(indice).codigoPANDA = coloresImagenCargada(index).colorCargado.codigoPANDA
                ArrayPicturesColoresImagenCargada(indice).codigoDMC = coloresImagenCargada(index).colorCargado.codigoDMC
                ArrayPicturesColoresImagenCargada(indice).R = coloresImagenCargada(index).colorCargado.R
                ArrayPicturesColoresImagenCargada(indice).G = coloresImagenCargada(index).colorCargado.G
                ArrayPicturesColoresImagenCargada(indice).B = coloresImagenCargada(index).colorCargado.B

                Ayudas.SetToolTip(ArrayPicturesColoresImagenCargada(indice).pbColor, frm10Etiquetas(9) + ArrayPicturesColoresImagenCargada(indice).nombreColor + Chr(13) + Chr(10) + frm10Etiquetas(10) + ArrayPicturesColoresImagenCargada(indice).codigoPANDA + Chr(13) + Chr(10) + frm10Etiquetas(11) + ArrayPicturesColoresImagenCargada(indice).codigoDMC)

                ArrayPicturesColoresImagenCargada(indice).indiceColor = index
                ArrayPicturesColoresImagenCargada(indice).pbColor.BackColor = Color.Transparent

                ' Swatches fill columns of 22, 20 pixels apart, with columns 70 pixels apart.
                ' indice 0 lands at left 20, top 20; indice 21 at top 440; indice 22 starts column
                ' two at left 90, top 20. A group height of 460 fits the 22nd row, which ends at
                ' 458.
                If indice Mod 22 = 0 Then
                    contX = contX + 1
                    contY = 0
                    contador = 0

                Else
                    contador = contador + 1
                    contY = 20 * contador
                End If
                ArrayPicturesColoresImagenCargada(indice).pbColor.Top = contY + 20
                ArrayPicturesColoresImagenCargada(indice).pbColor.Left = 70 * (contX - 1) + 20
                ' The bitmap is wider than the 65-pixel PictureBox, so only its left part shows.
                Dim bm As Bitmap = New Bitmap(175, 20)
                Dim g As Graphics = Graphics.FromImage(bm)

                Dim b As Brush = New SolidBrush(Color.FromArgb(coloresImagenCargada(index).colorCargado.R, coloresImagenCargada(index).colorCargado.G, coloresImagenCargada(index).colorCargado.B))


                g.FillRectangle(b, 0, 0, 64, 13)
                g.DrawRectangle(Pens.Black, 0, 0, 64, 13)

                Dim t As Brush

                ' Text is black only when both red and green exceed 150, so yellow (255,255,0)
                ' gets black and pure blue gets white.
                If coloresImagenCargada(index).colorCargado.R > 150 And coloresImagenCargada(index).colorCargado.G > 150 Then
                    t = Brushes.Black
                Else
                    t = Brushes.White
                End If
                Using f9 As New Font("Lucida sans", 9, FontStyle.Regular, GraphicsUnit.Point, CType(1, Byte))
                    g.DrawString(coloresImagenCargada(index).colorCargado.codigoPANDA, f9, t, 0, 0)
                End Using

                Using f7 As New Font("Lucida sans", 7, FontStyle.Regular, GraphicsUnit.Point, CType(1, Byte))
                    ' The stitch count is drawn in parentheses in a smaller font at x 20, next to
                    ' the code drawn at x 0.
                    g.DrawString("(" & coloresImagenCargada(index).numerodepuntos & ")", f7, t, 20, 1)
                End Using
                sumaPuntos = sumaPuntos + coloresImagenCargada(index).numerodepuntos
                ' The PictureBox keeps a clone, which is why the bitmap, graphics and brush can be
                ' disposed right after.
                ArrayPicturesColoresImagenCargada(indice).pbColor.Image = bm.Clone
                g.Dispose()
                b.Dispose()
                bm.Dispose()
                grupo.Controls.Add(ArrayPicturesColoresImagenCargada(indice).pbColor)
                indice = indice + 1
            End If
        Next

        ' Shows the total stitch count of all present colors.
        Label5.Text = sumaPuntos

        GroupBox2.Top = grupo.Top + grupo.Height + 5

        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
    End Sub


    ''' <summary>
    ''' Fills the three detail labels for the swatch passed as sender, using its Name as the packed
    ''' index.
    ''' </summary>
    Private Sub RatonEncima(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pb As PictureBox
        pb = sender

        Label6.Text = ArrayPicturesColoresImagenCargada(pb.Name).nombreColor
        Label3.Text = ArrayPicturesColoresImagenCargada(pb.Name).codigoDMC
        Label8.Text = ArrayPicturesColoresImagenCargada(pb.Name).codigoPANDA
    End Sub
    Private indiceAnteriorColorPrincipalSeleccionado As Integer
    Dim anteriorColor As Integer
    Private Sub RatonPulsado(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim pb As PictureBox
        pb = sender

        ' Saves the previous selection before it is overwritten; Button3 later puts it back.
        anteriorColor = indiceAnteriorColorPrincipalSeleccionado
        Label6.Text = ArrayPicturesColoresImagenCargada(pb.Name).nombreColor
        Label3.Text = ArrayPicturesColoresImagenCargada(pb.Name).codigoDMC
        Label8.Text = ArrayPicturesColoresImagenCargada(pb.Name).codigoPANDA
        pbColorFinal.BackColor = Color.FromArgb(ArrayPicturesColoresImagenCargada(pb.Name).R, ArrayPicturesColoresImagenCargada(pb.Name).G, ArrayPicturesColoresImagenCargada(pb.Name).B)
        pb.BorderStyle = BorderStyle.Fixed3D
        pb.BackColor = Color.Bisque

        ' The old highlight is not cleared when there was none or when the same swatch is clicked
        ' again, so a repeated click keeps its highlight.
        If indiceAnteriorColorPrincipalSeleccionado = -1 Or indiceAnteriorColorPrincipalSeleccionado = CInt(pb.Name) Then
        Else

            ArrayPicturesColoresImagenCargada(indiceAnteriorColorPrincipalSeleccionado).pbColor.BorderStyle = BorderStyle.None
            ArrayPicturesColoresImagenCargada(indiceAnteriorColorPrincipalSeleccionado).pbColor.BackColor = Color.Transparent
        End If
        indiceAnteriorColorPrincipalSeleccionado = pb.Name
        ' The packed index is mapped back to the color's position in the full table, which is the
        ' value stored in indiceColorSeleccionado and colorABuscar.
        indiceColorSeleccionado = ArrayPicturesColoresImagenCargada(pb.Name).indiceColor
        colorABuscar = indiceColorSeleccionado
        Button3.Enabled = True
    End Sub
    ''' <summary>
    ''' Clears the same three labels that RatonEncima and RatonPulsado fill.
    ''' </summary>
    Private Sub RatonFuera()
        Label3.Text = ""
        Label6.Text = ""
        Label8.Text = ""
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Restores the selection index saved by the last click, then flags that colors should be
        ' highlighted.
        indiceAnteriorColorPrincipalSeleccionado = anteriorColor
        destacarColores = True

        ' The main form's button is reached through its default instance before this dialog
        ' closes.
        frmPrincipal.btnTodosColores.Enabled = True
        Me.Close()
    End Sub
End Class
