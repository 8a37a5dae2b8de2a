Imports System.Resources

''' <summary>
''' Cambia las tolerancias por canal (ajusteRojo, ajusteVerde, ajusteAzul) con las que
''' esta_colorANT (frmPrincipal.BotonesZoomYBarras.vb) busca el color del catálogo, vuelve a buscar con ellas el
''' color de cada punto del bordado y lo redibuja (Menu3Opcion3).
''' </summary>
Public Class frmReajustarColoresDeImagen

    ''' <summary>
    ''' The form is laid out at load time. It is centred on the primary screen's working area, sized
    ''' around the logo image, given its texts from frm20Etiquetas(0) to (6) and its buttons, and
    ''' the spin boxes get the current tolerances. Cancel therefore leaves the global tolerances
    ''' exactly as they were.
    ''' </summary>
    Private Sub frmReajustarColoresDeImagen_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rm As New ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        Dim imagen As Bitmap

        ' With a working area 1920 wide and a form 400 wide, Left = (1920 − 400) / 2 = 760.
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

        ' PictureBox2 sits directly under PictureBox1, and both span the full form width.
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = rm.GetObject("fondocuadricula2")
        Me.Icon = rm.GetObject(logotipoVentanas)

        Me.Text = frm20Etiquetas(0)
        Label4.Text = frm20Etiquetas(1)
        Label1.Text = frm20Etiquetas(2)
        Label2.Text = frm20Etiquetas(3)
        Label3.Text = frm20Etiquetas(4)
        btnAplicar.Text = frm20Etiquetas(5)
        btnCancelar.Text = frm20Etiquetas(6)

        ' The two buttons split the width into three equal gaps. For a form 400 wide with buttons
        ' 100 wide, (400 − 200) / 3 ≈ 66.67, which rounds to 67 when stored as an Integer. That
        ' puts Aplicar at 67 and Cancelar at 67·2 + 100 = 234.
        Dim xbtn As Integer = (Me.Width - btnAplicar.Width - btnCancelar.Width) / 3
        btnAplicar.Left = xbtn
        btnCancelar.Left = (xbtn * 2) + btnAplicar.Width
        ' The button tops are two button heights plus 5 pixels above the form's bottom edge. That
        ' height includes the title bar and borders, which leaves room for them.
        btnAplicar.Top = Me.Height - (2 * btnAplicar.Height) - 5
        btnCancelar.Top = Me.Height - (2 * btnCancelar.Height) - 5

        nudRojo.Value = ajusteRojo
        nudVerde.Value = ajusteVerde
        nudAzul.Value = ajusteAzul
    End Sub

    ''' <summary>
    ''' Busca de nuevo, con las tolerancias actuales, el color del catálogo de cada punto (fondo y
    ''' figura) y rehace la paleta de la imagen.
    ''' </summary>
    Friend Sub ReajustarColores()
        ' The grid is walked 1-based, up to numero_cuadrosX by numero_cuadrosY. Each cell's
        ' current RGB is the input to the search, and the cell then takes on the found catalog
        ' entry's exact RGB, codes and name. Applying this again with the same tolerances can
        ' therefore settle on the catalog colour already stored.
        Dim x, y, k As Integer

        For x = 1 To numero_cuadrosX
            For y = 1 To numero_cuadrosY
                With PanelPrincipal(x, y).cuadroColor
                    k = frmPrincipal.esta_colorANT(.colorFondoR, .colorFondoG, .colorFondoB, x, y)
                    .indiceColorFondo = k
                    .colorFondoR = colorDMC(k).R
                    .colorFondoG = colorDMC(k).G
                    .colorFondoB = colorDMC(k).B
                    .codigoDMCFondo = colorDMC(k).codigoDMC
                    .codigoPANDAFondo = colorDMC(k).codigoPANDA
                    .nombreColorFondo = colorDMC(k).nombreColor

                    k = frmPrincipal.esta_colorANT(.colorFiguraR, .colorFiguraG, .colorFiguraB, x, y)
                    .indiceColorFigura = k
                    .colorFiguraR = colorDMC(k).R
                    .colorFiguraG = colorDMC(k).G
                    .colorFiguraB = colorDMC(k).B
                    .codigoDMCFigura = colorDMC(k).codigoDMC
                    .codigoPANDAFigura = colorDMC(k).codigoPANDA
                    .nombreColorFigura = colorDMC(k).nombreColor
                End With
            Next
        Next

        ' The palette is rebuilt only after every cell has been updated, so it reflects the new
        ' colours and not a mix.
        frmPrincipal.ActualizarPaletaColoresImagen()
    End Sub

    Private Sub btnAplicar_Click(sender As Object, e As EventArgs) Handles btnAplicar.Click
        ' The globals are stored before ReajustarColores, because the color search reads these
        ' tolerances rather than the spin boxes.
        ajusteRojo = nudRojo.Value
        ajusteVerde = nudVerde.Value
        ajusteAzul = nudAzul.Value

        ReajustarColores()

        ' The main canvas is repainted after the recolouring, so the new colours show before this
        ' window closes.
        frmPrincipal.pinta_PanelPrincipal()
        frmPrincipal.lienzo.Refresh()
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

End Class
