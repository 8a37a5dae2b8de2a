' Handlers for the main form's menus and buttons: they open modal dialogs, load pictures and order
' files, clear highlighting, show help, send an order by mail and resize the stitch grid. They
' share form-level state: the PanelPrincipal grid (indexed from 1), the lienzo control with its
' backing bitmap Blienzo and the Graphics object Glienzo, the file name in NombreArchivoACargar,
' and the working folder in carpetaTrabajo. Each redraw follows the same order: clear Glienzo,
' call proporciones_barra, call pinta_PanelPrincipal, then refresh or assign lienzo. Dialogs are
' shown through their default instances and then disposed, and any flag they need is set before
' ShowDialog and reset after it.
Imports System.IO
Imports System.Timers
Imports System.Net.Mail

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Zeroes the presence flag and point count of every palette slot from 0 to NUMERO_COLORES - 1,
    ''' so the next colour count starts from nothing.
    ''' </summary>
    Private Sub limpiarColoresImagencargada()
        Dim Y As Integer
        For Y = 0 To NUMERO_COLORES - 1
            coloresImagenCargada(Y).esta = 0
            coloresImagenCargada(Y).numerodepuntos = 0
        Next Y
    End Sub

    ''' <summary>
    ''' Disposing the default form instance after ShowDialog means the next access creates a new
    ''' form, so each opening starts with fresh state.
    ''' </summary>
    Private Sub AcercaDeBradaVioToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frmAcercaDe.ShowDialog()
        frmAcercaDe.Dispose()
    End Sub

    Private Sub AcercaDeBradaVioToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles Menu7Opcion2.Click
        frmAcercaDe.ShowDialog()
        frmAcercaDe.Dispose()
    End Sub

    Private Sub Menu4_Click(sender As Object, e As EventArgs) Handles Menu4.Click
    End Sub

    ''' <summary>
    ''' Both shared parameters are set before ShowDialog, so they are already in place while
    ''' frmPaleta is open.
    ''' </summary>
    Private Sub Menu3_Click(sender As Object, e As EventArgs) Handles Menu3.Click
        parametro1Formulario = 1
        parametro2Formulario = 1
        frmPaleta.ShowDialog()
        frmPaleta.Dispose()
    End Sub

    ''' <summary>
    ''' Loads a picture chosen by the user, then saves the resulting grid into the working folder
    ''' and turns on three Menu4 options, but only when the load succeeds.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles Menu1Opcion2BIS.Click
        Try
            With odlgTextFile
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "txt"
                .DereferenceLinks = True
                .Filter = frm0Etiquetas(87)
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = True
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = frm0Etiquetas(88)
                .ValidateNames = True
                .FileName = ""

                If .ShowDialog() = DialogResult.OK Then
                    Try
                        ' The chosen path is kept in NombreArchivoACargarOriginal because
                        ' NombreArchivoACargar is overwritten below, before the save.
                        NombreArchivoACargarOriginal = .FileName

                        NombreArchivoACargar = .FileName
                        imagen_cargada = True
                        ' Margins are zeroed before the load, so the new picture is not offset by
                        ' the previous one's placement.
                        margenX = 0
                        margenY = 0
                        cargar_imagen(0, errorCargaImagen, 0, 1)


                        ' errorCargaImagen is tested right after the call, so cargar_imagen is
                        ' where it gets set; on failure nothing is saved and the menus stay as
                        ' they were.
                        If Not errorCargaImagen Then
                            ' The shared name is switched to original.hps in the working folder
                            ' before guardar_PanelPrincipal runs.
                            NombreArchivoACargar = carpetaTrabajo + "\original.hps"

                            guardar_PanelPrincipal(1)

                            Menu4Opcion5.Enabled = True
                            Menu4Opcion1.Enabled = True
                            Menu4Opcion2.Enabled = True

                        Else
                        End If

                    Catch ex As Exception
                        Throw ex    'Structured Exception Handling (propagate the exception)
                    End Try
                End If
            End With
        Catch ex As Exception
            ' Every failure, including one rethrown from the inner block, ends here as a message
            ' box titled with the form caption.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the canvas 190 px narrower and 100 px shorter than the form, and docks the horizontal
    ''' scroll bar under it and the vertical one to its right.
    ''' </summary>
    Private Sub frmPrincipal_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        lienzo.Width = Me.Width - 190
        lienzo.Height = Me.Height - 100

        barraH.Top = lienzo.Height + lienzo.Top
        barraH.Width = lienzo.Width
        barraH.Left = lienzo.Left

        barraV.Top = lienzo.Top
        barraV.Left = lienzo.Width + lienzo.Left
        barraV.Height = lienzo.Height

        ' A form shrunk below those margins gives a zero or negative size, and a Bitmap cannot be
        ' built at that size, so the drawing surface is rebuilt only when both sides are positive.
        If lienzo.Width > 0 And lienzo.Height > 0 Then
            ' The old Graphics and bitmap are disposed before replacement, so each resize does not
            ' hold on to the previous canvas.
            If Glienzo IsNot Nothing Then Glienzo.Dispose()
            If Blienzo IsNot Nothing Then Blienzo.Dispose()
            Blienzo = New Bitmap(lienzo.Width, lienzo.Height)
            Glienzo = Graphics.FromImage(Blienzo)
            Glienzo.Clear(Color.Transparent)

            recalcula_cuadros(1)
            ' The clear is repeated after recalcula_cuadros, so pinta_PanelPrincipal always draws
            ' onto a transparent bitmap.
            Glienzo.Clear(Color.Transparent)

            proporciones_barra()
            pinta_PanelPrincipal()
            lienzo.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Switches off colour highlighting by marking every cell from (1,1) to (numero_cuadrosX,
    ''' numero_cuadrosY) as destacar and redrawing; the menu option disables itself until something
    ''' enables it again.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click_1(sender As Object, e As EventArgs) Handles Menu3Opcion2BIS.Click
        Dim X As Integer
        Dim Y As Integer
        Menu3Opcion2BIS.Enabled = False
        destacarColores = False
        For X = 1 To numero_cuadrosX
            For Y = 1 To numero_cuadrosY
                PanelPrincipal(X, Y).destacar = True
            Next Y
        Next X

        Glienzo.Clear(Color.Transparent)
        proporciones_barra()
        pinta_PanelPrincipal()
        lienzo.Refresh()
    End Sub

    ''' <summary>
    ''' After the simulation dialog closes, the canvas bitmap is rebuilt at the current lienzo size
    ''' and the grid is recomputed and redrawn, the same sequence the resize handler uses.
    ''' </summary>
    Private Sub SimulacionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Menu8.Click
        Cursor.Current = Cursors.WaitCursor
        frmSimulacion.ShowDialog()
        frmSimulacion.Dispose()

        If Glienzo IsNot Nothing Then Glienzo.Dispose()
        If Blienzo IsNot Nothing Then Blienzo.Dispose()
        Blienzo = Nothing
        Glienzo = Nothing

        Blienzo = New Bitmap(lienzo.Width, lienzo.Height)
        Glienzo = Graphics.FromImage(Blienzo)
        Glienzo.Clear(Color.Transparent)

        recalcula_cuadros(1)
        Glienzo.Clear(Color.Transparent)

        proporciones_barra()
        pinta_PanelPrincipal()
        lienzo.Refresh()
    End Sub

    ''' <summary>
    ''' Picks the help file from idiomaSeleccionado: values 1 to 4 each have their own file, and any
    ''' other value falls back to the first one. The relative path is resolved against the
    ''' application's base directory, not the current directory.
    ''' </summary>
    Private Sub Menu7Opcion1_Click(sender As Object, e As EventArgs) Handles Menu7Opcion1.Click
        Me.Cursor = Cursors.WaitCursor
        Dim fichero As String = ""
        Select Case idiomaSeleccionado
            Case 1
                fichero = "ayuda\Ayuda1.chm"
            Case 2
                fichero = "ayuda\Ayuda2.chm"
            Case 3
                fichero = "ayuda\Ayuda3.chm"
            Case 4
                fichero = "ayuda\Ayuda4.chm"
            Case Else
                fichero = "ayuda\Ayuda1.chm"
        End Select

        Help.ShowHelp(Me, AppDomain.CurrentDomain.BaseDirectory + fichero)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Makes informacionCelda's Active state follow the check box.
    ''' </summary>
    Private Sub cbInspectorCeldas_CheckedChanged(sender As Object, e As EventArgs) Handles cbInspectorCeldas.CheckedChanged
        If cbInspectorCeldas.Checked = True Then
            informacionCelda.Active = True
        Else
            informacionCelda.Active = False
        End If
    End Sub

    ''' <summary>
    ''' Does the same reset as the Menu3Opcion2BIS handler, and also disables this button.
    ''' </summary>
    Private Sub btnTodosColores_Click(sender As Object, e As EventArgs) Handles btnTodosColores.Click
        Dim X As Integer
        Dim Y As Integer
        btnTodosColores.Enabled = False
        Menu3Opcion2BIS.Enabled = False
        destacarColores = False
        For X = 1 To numero_cuadrosX
            For Y = 1 To numero_cuadrosY
                PanelPrincipal(X, Y).destacar = True
            Next Y
        Next X

        Glienzo.Clear(Color.Transparent)
        proporciones_barra()
        pinta_PanelPrincipal()
        lienzo.Refresh()
    End Sub

    ''' <summary>
    ''' Opens an order file: the name must end in ped, otherwise a warning is shown and nothing is
    ''' loaded.
    ''' </summary>
    Private Sub Menu6Opcion2_Click(sender As Object, e As EventArgs) Handles Menu6Opcion2.Click

        Try
            With odlgTextFile
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "ped"
                .DereferenceLinks = True
                .Filter = frm0Etiquetas(106)
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = True
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = frm0Etiquetas(107)
                .ValidateNames = True
                .FileName = ""

                If .ShowDialog() = DialogResult.OK Then
                    Try
                        NombreArchivoACargar = .FileName
                        Dim extension As String
                        ' The check uses the last three characters, compared ignoring case. A
                        ' name ending in ".PED" is accepted.
                        extension = .FileName.Substring(.FileName.Length - 3, 3)

                        If Not String.Equals(extension, "ped", StringComparison.OrdinalIgnoreCase) Then
                            MsgBox(frm0Etiquetas(79), MsgBoxStyle.Exclamation, frm0Etiquetas(80))
                        Else
                            imagen_cargada = True
                            ' pedidoCargar and cargandoPedido are set only while frmCrearPedido is
                            ' open and are reset once it closes, so later openings of that form do
                            ' not see load mode.
                            pedidoCargar = NombreArchivoACargar
                            cargandoPedido = True
                            Me.Cursor = Cursors.WaitCursor
                            frmCrearPedido.ShowDialog()
                            frmCrearPedido.Dispose()
                            Me.Cursor = Cursors.Default
                            pedidoCargar = ""
                            cargandoPedido = False

                        End If

                    Catch ex As Exception
                        Throw ex    'Structured Exception Handling (propagate the exception)
                    End Try
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    Private Sub lienzo_ControlAdded(sender As Object, e As ControlEventArgs) Handles lienzo.ControlAdded

    End Sub

    Private Sub Menu1Opcion81_Click(sender As Object, e As EventArgs) Handles Menu1Opcion81.Click
        frmIdioma.ShowDialog()
        frmIdioma.Dispose()
    End Sub

    Private Sub Menu6Opcion12_Click(sender As Object, e As EventArgs) Handles Menu6Opcion12.Click

        ' The flag stays true only while frmCrearPedido is shown; it is reset afterwards and the
        ' main form is shown again.
        generarPedidoAPartirGrafico = True
        Me.Cursor = Cursors.WaitCursor
        frmCrearPedido.ShowDialog()
        frmCrearPedido.Dispose()
        Me.Cursor = Cursors.Default
        generarPedidoAPartirGrafico = False
        Me.Show()

    End Sub

    Private Sub Menu6Opcion11_Click(sender As Object, e As EventArgs) Handles Menu6Opcion11.Click
        ' The flag is cleared explicitly, so this opening never runs in the graph-based mode even
        ' if an earlier path left it set.
        generarPedidoAPartirGrafico = False
        frmCrearPedido.ShowDialog()
        frmCrearPedido.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the shared correo message with a fixed sender and recipients, and a subject made of
    ''' label 10 plus the shipping first name and surname, then sends it over SMTP with fixed
    ''' credentials. Send errors are shown in a message box and not rethrown.
    ''' </summary>
    Private Sub Menu6Opcion4_Click_1(sender As Object, e As EventArgs) Handles Menu6Opcion4.Click
        correo.From = New MailAddress("remitente@correo.example")
        correo.Subject = frm0Etiquetas(10) + " " + datosEnvioNombre + " " + datosEnvioApellidos
        correo.To.Add("pedidos@correo.example")
        correo.CC.Add("info@tienda.example")

        Dim smtp As New SmtpClient
        smtp.Host = "smtp.ono.com"
        smtp.Port = 25
        smtp.EnableSsl = True
        smtp.Credentials = New System.Net.NetworkCredential("usuario_smtp", "SMTP_PASSWORD_PLACEHOLDER")
        Try
            smtp.Send(correo)
            MessageBox.Show(frm0Etiquetas(108), frm0Etiquetas(109), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    Private Sub Menu6Opcion3_Click(sender As Object, e As EventArgs) Handles Menu6Opcion3.Click
        ' tengoDatosPedido records, before frmDatosPedido opens, whether datos.txt already exists
        ' in the orders folder.
        guardarCambiosDatosFacturacion = True
        ' This overwrites the shared working folder. Every path later built from carpetaTrabajo,
        ' such as those in cargaImagenManipulada, resolves under BradaVio\pedidos.
        carpetaTrabajo = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        carpetaTrabajo += "\BradaVio\pedidos"
        Dim FICHERODATOS As String = carpetaTrabajo + "\datos.txt"
        If IO.File.Exists(FICHERODATOS) Then
            tengoDatosPedido = True
        Else
            tengoDatosPedido = False
        End If

        frmDatosPedido.ShowDialog()
        frmDatosPedido.Dispose()
    End Sub

    ''' <summary>
    ''' Reloads the edited picture manipulada.jpg from the working folder. On success it saves the
    ''' grid under original.pan and enables Menu4Opcion5. On failure it clears the error flag, so
    ''' later loads do not see a stale error, and rebuilds an empty grid of the current size in
    ''' colorTelaBordado. Both outcomes leave imagen_cargada true and refresh the adjustment menus.
    ''' </summary>
    Public Sub cargaImagenManipulada()

        NombreArchivoACargar = carpetaTrabajo + "\manipulada.jpg"
        imagen_cargada = True
        margenX = 0
        margenY = 0

        cargar_imagen(0, errorCargaImagen, 1, 2)

        If Not errorCargaImagen Then

            NombreArchivoACargar = carpetaTrabajo + "\original.pan"


            guardar_PanelPrincipal(1)

            Menu4Opcion5.Enabled = True

        Else
            errorCargaImagen = False
            recalcula_cuadros(1)
            Glienzo.Clear(Color.Transparent)
            ' The fresh grid is built after recalcula_cuadros and the clear, and before the scroll
            ' bars and painting, so the redraw shows the empty grid.
            inicializaPanelPrincipal(numero_cuadrosX, numero_cuadrosY, 1, colorTelaBordado)

            proporciones_barra()
            pinta_PanelPrincipal()
            lienzo.Refresh()
        End If

        imagen_cargada = True
        activacionMenuAjustes()
    End Sub

    ''' <summary>
    ''' Lets the user pick a picture and edit it in one of two editors, chosen by
    ''' ACTIVAR_OPCIONES_PROFESIONAL. Only when the editor leaves accionDespuesManipular at 2 is the
    ''' result loaded into the grid; any other value leaves the grid untouched.
    ''' </summary>
    Private Sub ManipularImagenesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Menu1Opcion9.Click
        Try
            With odlgTextFile
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "txt"
                .DereferenceLinks = True
                .Filter = frm0Etiquetas(87)
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = True
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = frm0Etiquetas(125)
                .ValidateNames = True
                .FileName = ""

                If .ShowDialog() = DialogResult.OK Then
                    Try

                        NombreArchivoACargar = .FileName
                        If ACTIVAR_OPCIONES_PROFESIONAL Then
                            frmManipuladorImagenes2.ShowDialog()
                            frmManipuladorImagenes2.Dispose()
                        Else
                            frmManipuladorImagenes.ShowDialog()
                            frmManipuladorImagenes.Dispose()
                        End If


                        If accionDespuesManipular = 2 Then
                            cargaImagenManipulada()
                        End If

                    Catch ex As Exception
                        Throw ex    'Structured Exception Handling (propagate the exception)
                    End Try
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub Menu1Opcion83_Click(sender As Object, e As EventArgs) Handles Menu1Opcion83.Click
        frmConfPDFS.ShowDialog()
        frmConfPDFS.Dispose()
    End Sub

    Private Sub Menu1Opcion82_Click(sender As Object, e As EventArgs) Handles Menu1Opcion82.Click
        frmTipoTela.ShowDialog()
        frmTipoTela.Dispose()
    End Sub

    ''' <summary>
    ''' Changes the grid size while keeping what fits. Colours and figure types of the old cells are
    ''' copied to a temporary array, the dialog may change numero_cuadrosX and numero_cuadrosY, the
    ''' grid is reallocated with defaults, the overlap is copied back, and the palette statistics
    ''' and size labels are recomputed.
    ''' </summary>
    Private Sub Menu1Opcion4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Menu1Opcion84.Click
        Dim datoXperm As Integer
        Dim datoYperm As Integer
        Dim I As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim W As Integer
        Dim Z As Integer
        Dim numero_cuadrosXantiguo As Integer
        Dim numero_cuadrosYantiguo As Integer
        Dim nuevoParCount As Integer
        Dim tempPANELPRINCIPAL(1, 1) As cuadro

        datoXperm = numero_cuadrosX
        datoYperm = numero_cuadrosY


        ReDim tempPANELPRINCIPAL(numero_cuadrosX, numero_cuadrosY)
        For X = 1 To numero_cuadrosX
            For Y = 1 To numero_cuadrosY
                ' Only colour data and tipo_figura are copied; destacar is not, and every cell is
                ' set to true below.
                tempPANELPRINCIPAL(X, Y).cuadroColor.codigoPANDAFondo = PanelPrincipal(X, Y).cuadroColor.codigoPANDAFondo
                tempPANELPRINCIPAL(X, Y).cuadroColor.codigoDMCFondo = PanelPrincipal(X, Y).cuadroColor.codigoDMCFondo
                tempPANELPRINCIPAL(X, Y).cuadroColor.codigoPANDAFigura = PanelPrincipal(X, Y).cuadroColor.codigoPANDAFigura
                tempPANELPRINCIPAL(X, Y).cuadroColor.codigoDMCFigura = PanelPrincipal(X, Y).cuadroColor.codigoDMCFigura
                tempPANELPRINCIPAL(X, Y).cuadroColor.indiceColorFigura = PanelPrincipal(X, Y).cuadroColor.indiceColorFigura
                tempPANELPRINCIPAL(X, Y).cuadroColor.indiceColorFondo = PanelPrincipal(X, Y).cuadroColor.indiceColorFondo

                tempPANELPRINCIPAL(X, Y).cuadroColor.colorFondoR = PanelPrincipal(X, Y).cuadroColor.colorFondoR
                tempPANELPRINCIPAL(X, Y).cuadroColor.colorFondoG = PanelPrincipal(X, Y).cuadroColor.colorFondoG
                tempPANELPRINCIPAL(X, Y).cuadroColor.colorFondoB = PanelPrincipal(X, Y).cuadroColor.colorFondoB
                tempPANELPRINCIPAL(X, Y).cuadroColor.colorFiguraR = PanelPrincipal(X, Y).cuadroColor.colorFiguraR
                tempPANELPRINCIPAL(X, Y).cuadroColor.colorFiguraG = PanelPrincipal(X, Y).cuadroColor.colorFiguraG
                tempPANELPRINCIPAL(X, Y).cuadroColor.colorFiguraB = PanelPrincipal(X, Y).cuadroColor.colorFiguraB
                tempPANELPRINCIPAL(X, Y).cuadroColor.nombreColorFondo = PanelPrincipal(X, Y).cuadroColor.nombreColorFondo
                tempPANELPRINCIPAL(X, Y).cuadroColor.nombreColorFigura = PanelPrincipal(X, Y).cuadroColor.nombreColorFigura

                tempPANELPRINCIPAL(X, Y).tipo_figura = PanelPrincipal(X, Y).tipo_figura
            Next Y
        Next X

        ' The new dimensions come from the shared numero_cuadrosX and numero_cuadrosY after this
        ' dialog; if they are unchanged, the copy-back restores every cell.
        frmCambiarDimensionesdelLienzo.ShowDialog()
        frmCambiarDimensionesdelLienzo.Dispose()

        ' ReDim without Preserve clears all cells, and Preserve could not change the first
        ' dimension anyway, which is why the temporary copy is needed.
        ReDim PanelPrincipal(numero_cuadrosX, numero_cuadrosY)


        For X = 1 To numero_cuadrosX
            For Y = 1 To numero_cuadrosY

                ' Every cell, including cells that will be overwritten, first gets the same fixed
                ' default colour data, with tipo_figura 8, so new rows and columns start filled.
                PanelPrincipal(X, Y).cuadroColor.codigoPANDAFondo = "5w"
                PanelPrincipal(X, Y).cuadroColor.codigoDMCFondo = "9001"
                PanelPrincipal(X, Y).cuadroColor.codigoPANDAFigura = "5w"
                PanelPrincipal(X, Y).cuadroColor.codigoDMCFigura = "9001"
                PanelPrincipal(X, Y).cuadroColor.indiceColorFigura = 445
                PanelPrincipal(X, Y).cuadroColor.indiceColorFondo = 445
                PanelPrincipal(X, Y).cuadroColor.colorFondoR = 255
                PanelPrincipal(X, Y).cuadroColor.colorFondoG = 255
                PanelPrincipal(X, Y).cuadroColor.colorFondoB = 255
                PanelPrincipal(X, Y).cuadroColor.colorFiguraR = 255
                PanelPrincipal(X, Y).cuadroColor.colorFiguraG = 255
                PanelPrincipal(X, Y).cuadroColor.colorFiguraB = 255
                PanelPrincipal(X, Y).cuadroColor.nombreColorFondo = "White"
                PanelPrincipal(X, Y).cuadroColor.nombreColorFigura = "White"
                PanelPrincipal(X, Y).tipo_figura = 8
                PanelPrincipal(X, Y).destacar = True
            Next Y
        Next X

        For I = 0 To NUMERO_COLORES - 1
            coloresImagenCargada(I).esta = 0
            coloresImagenCargada(I).numerodepuntos = 0
            ' colorCargado slots are set to -1 so that entries past the new count do not keep old
            ' indices.
            colorCargado(I) = -1
        Next I


        ' The overlap is the smaller size on each axis. For example, going from 30x20 to 25x40
        ' copies back the 25x20 block in the top-left corner.
        If datoXperm <= numero_cuadrosX Then
            numero_cuadrosXantiguo = datoXperm
        Else
            numero_cuadrosXantiguo = numero_cuadrosX
        End If

        If datoYperm <= numero_cuadrosY Then
            numero_cuadrosYantiguo = datoYperm
        Else
            numero_cuadrosYantiguo = numero_cuadrosY
        End If

        'Recupero los valores del cuadro anterior


        For X = 1 To numero_cuadrosXantiguo
            For Y = 1 To numero_cuadrosYantiguo
                PanelPrincipal(X, Y).cuadroColor.codigoPANDAFondo = tempPANELPRINCIPAL(X, Y).cuadroColor.codigoPANDAFondo
                PanelPrincipal(X, Y).cuadroColor.codigoDMCFondo = tempPANELPRINCIPAL(X, Y).cuadroColor.codigoDMCFondo
                PanelPrincipal(X, Y).cuadroColor.codigoPANDAFigura = tempPANELPRINCIPAL(X, Y).cuadroColor.codigoPANDAFigura
                PanelPrincipal(X, Y).cuadroColor.codigoDMCFigura = tempPANELPRINCIPAL(X, Y).cuadroColor.codigoDMCFigura
                PanelPrincipal(X, Y).cuadroColor.indiceColorFigura = tempPANELPRINCIPAL(X, Y).cuadroColor.indiceColorFigura
                PanelPrincipal(X, Y).cuadroColor.indiceColorFondo = tempPANELPRINCIPAL(X, Y).cuadroColor.indiceColorFondo

                PanelPrincipal(X, Y).cuadroColor.colorFondoR = tempPANELPRINCIPAL(X, Y).cuadroColor.colorFondoR
                PanelPrincipal(X, Y).cuadroColor.colorFondoG = tempPANELPRINCIPAL(X, Y).cuadroColor.colorFondoG
                PanelPrincipal(X, Y).cuadroColor.colorFondoB = tempPANELPRINCIPAL(X, Y).cuadroColor.colorFondoB
                PanelPrincipal(X, Y).cuadroColor.colorFiguraR = tempPANELPRINCIPAL(X, Y).cuadroColor.colorFiguraR
                PanelPrincipal(X, Y).cuadroColor.colorFiguraG = tempPANELPRINCIPAL(X, Y).cuadroColor.colorFiguraG
                PanelPrincipal(X, Y).cuadroColor.colorFiguraB = tempPANELPRINCIPAL(X, Y).cuadroColor.colorFiguraB
                PanelPrincipal(X, Y).cuadroColor.nombreColorFondo = tempPANELPRINCIPAL(X, Y).cuadroColor.nombreColorFondo
                PanelPrincipal(X, Y).cuadroColor.nombreColorFigura = tempPANELPRINCIPAL(X, Y).cuadroColor.nombreColorFigura

                PanelPrincipal(X, Y).tipo_figura = tempPANELPRINCIPAL(X, Y).tipo_figura
            Next Y
        Next X

        nuevoParCount = 0

        ' Counts colours in one pass. The background index of each cell is counted, and the figure
        ' index is counted only when tipo_figura is not 8. An index seen for the first time is
        ' appended to colorCargado, and its palette data is copied from colorDMC. For example, two
        ' cells with background 5, one of them with figure 7, give colorCargado 5, 7, counts 2 and
        ' 1, and nuevoParCount 2.
        For X = 1 To numero_cuadrosX
            For Y = 1 To numero_cuadrosY
                I = PanelPrincipal(X, Y).cuadroColor.indiceColorFondo
                If coloresImagenCargada(I).esta = 0 Then
                    colorCargado(nuevoParCount) = I
                    coloresImagenCargada(I).esta = 1
                    nuevoParCount += 1

                    coloresImagenCargada(I).colorCargado.R = colorDMC(I).R
                    coloresImagenCargada(I).colorCargado.G = colorDMC(I).G
                    coloresImagenCargada(I).colorCargado.B = colorDMC(I).B

                    coloresImagenCargada(I).colorCargado.indiceColor = I
                    coloresImagenCargada(I).colorCargado.codigoDMC = colorDMC(I).codigoDMC
                    coloresImagenCargada(I).colorCargado.codigoPANDA = colorDMC(I).codigoPANDA
                    coloresImagenCargada(I).colorCargado.nombreColor = colorDMC(I).nombreColor

                End If
                coloresImagenCargada(I).numerodepuntos += 1

                If PanelPrincipal(X, Y).tipo_figura <> 8 Then
                    I = PanelPrincipal(X, Y).cuadroColor.indiceColorFigura
                    If coloresImagenCargada(I).esta = 0 Then
                        colorCargado(nuevoParCount) = I
                        coloresImagenCargada(I).esta = 1
                        nuevoParCount += 1

                        coloresImagenCargada(I).colorCargado.R = colorDMC(I).R
                        coloresImagenCargada(I).colorCargado.G = colorDMC(I).G
                        coloresImagenCargada(I).colorCargado.B = colorDMC(I).B

                        coloresImagenCargada(I).colorCargado.indiceColor = I
                        coloresImagenCargada(I).colorCargado.codigoDMC = colorDMC(I).codigoDMC
                        coloresImagenCargada(I).colorCargado.codigoPANDA = colorDMC(I).codigoPANDA
                        coloresImagenCargada(I).colorCargado.nombreColor = colorDMC(I).nombreColor
                    End If
                    coloresImagenCargada(I).numerodepuntos += 1
                End If

            Next Y
        Next X


        ' The state is snapshotted after the colour recount, so the stored state includes the
        ' resized grid.
        guardar_estado_actual_PanelPrincipal()

        ' Width in centimetres rounds up. For example, 95 cells at 10 points per centimetre give
        ' Int(9.5) = 9, plus 1 for the remainder 5, so 10, which is then multiplied by tipoLabor.
        W = Int(numero_cuadrosX / numeroPuntosPorCentimetro)
        If numero_cuadrosX Mod numeroPuntosPorCentimetro > 0 Then
            W += 1
        End If
        txtTotalAncho.Text = numero_cuadrosX & " (" & W * tipoLabor & ")" & " cm"

        Z = Int(numero_cuadrosY / numeroPuntosPorCentimetro)
        If numero_cuadrosY Mod numeroPuntosPorCentimetro > 0 Then
            Z += 1
        End If

        txtTotalAlto.Text = numero_cuadrosY & " (" & Z * tipoLabor & ")" & " cm"

        totalColoresImagenCargada = nuevoParCount

        ' When LIMITAR_NUMERO_COLORES is set, the colour count is shown with the allowed maximum
        ' next to it.
        If LIMITAR_NUMERO_COLORES Then
            txtNumeroColores.Text = totalColoresImagenCargada & " (Max." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = totalColoresImagenCargada
        End If

        Glienzo.Clear(Color.Transparent)

        ' Centres the grid on the canvas. For example, a 800 px wide canvas with 50 cells of 10 px
        ' gives margenX = (800 - 500) / 2 = 150.
        margenX = (lienzo.Width - numero_cuadrosX * diferencia) / 2
        margenY = (lienzo.Height - numero_cuadrosY * diferencia) / 2

        recalcula_cuadros(0)

        ' The visible counts are copied after recalcula_cuadros(0), so they take the values that
        ' call just computed for the new size.
        UCvisibleX = TCvisiblesX
        UCvisibleY = TCvisiblesY

        proporciones_barra()
        pinta_PanelPrincipal()
        ' The canvas gets a clone of the bitmap, not Blienzo itself, so later drawing into Blienzo
        ' does not alter the displayed image until it is reassigned.
        lienzo.Image = Blienzo.Clone
        ' Undo and redo are disabled after the resize.
        btnRehacer.Enabled = False
        btnDeshacer.Enabled = False
        activacionMenuAjustes()
    End Sub

End Class
