Imports System.Windows.Forms
Imports System.Drawing.Image
Imports System.Drawing
Imports System.Net.Mail
Imports System.Math
Imports System.Globalization

Imports System.Linq.Enumerable
Imports Microsoft.Win32
Imports System.Management
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads and prepares the whole editor in a fixed order. It registers
    ''' the file association, then checks the licence files, and each failing licence path closes
    ''' the form and returns before any layout is done. After that it lays out the right-hand
    ''' control column from Me.Width, loads the colour table, builds the drawing buffers and paints
    ''' the first empty grid. Last, it opens a .hps file passed on the command line and, when
    ''' ASISTENTE_ACTIVO is 1, runs the modal wizard chain.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strpath() As String = Split(My.User.Name, "\")
        Dim OSVersion As String = My.Computer.Info.OSFullName
        Dim value As String = My.Computer.Info.OSVersion

        ' Highlight and PDF colour flags are reset before any later call in this handler can read
        ' them.
        destacarColores = False
        existeManipulada = 0
        pintarColoresPDF = False

        LIMITAR_NUMERO_COLORES = True

        Dim cultureList As CultureInfo() = CultureInfo.GetCultures(CultureTypes.SpecificCultures)

        Dim key As RegistryKey = Nothing
        Dim key2 As RegistryKey = Nothing
        Dim ClasesRoot As RegistryKey
        Dim ClasesRoot2 As RegistryKey

        ' carpetaTrabajo holds the executable path only for a moment, as the DefaultIcon value
        ' written below; it is overwritten with the documents folder further down.
        carpetaTrabajo = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\BradaVio\BradaVio.exe"

        ' Writing under HKEY_CLASSES_ROOT needs elevated rights. The two Catch blocks swallow the
        ' resulting access and security exceptions, so a normal user still gets a working editor,
        ' just without the association being refreshed.
        Try
            ClasesRoot = Registry.ClassesRoot
            ' CreateSubKey opens the key if it already exists and creates it otherwise, so running
            ' this on every start is harmless. If this call throws, key2 stays Nothing, and the
            ' Finally block closes only what was actually opened.
            key = ClasesRoot.CreateSubKey("hps_autofile\Shell\open\command", RegistryKeyPermissionCheck.ReadWriteSubTree)
            ' The shell passes the opened file's path in place of "%1". That path comes back
            ' through Command() near the end of this handler, where it is loaded.
            key.SetValue("", """C:\Program Files (x86)\BradaVio\BradaVio.exe"" ""%1""")

            ClasesRoot2 = Registry.ClassesRoot
            key2 = ClasesRoot2.CreateSubKey("hps_autofile\DefaultIcon", RegistryKeyPermissionCheck.ReadWriteSubTree)
            key2.SetValue("", carpetaTrabajo)
        Catch ex As UnauthorizedAccessException
        Catch ex As System.Security.SecurityException
        Finally
            If key IsNot Nothing Then key.Close()
            If key2 IsNot Nothing Then key2.Close()
        End Try

        ' The language is fixed here. With "spanish", every "frances_teltelio" test below takes
        ' its other branch, and the Select Case blocks use their "spanish" arm.
        IDIOMA_APLICACION = "spanish"

        If IDIOMA_APLICACION = "frances_teltelio" Then
            iconoVentanas = "iconoalejo.ico"
        Else
            iconoVentanas = "iconopanda.ico"
        End If

        ' The ResourceManager reads the assembly's embedded resources. GetObject returns Nothing
        ' for a name it does not find, so a missing icon leaves iconoPanda as Nothing rather than
        ' throwing here.
        Dim rm As System.Resources.ResourceManager = New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())

        iconoPanda = CType(rm.GetObject("iconopanda"), System.Drawing.Icon)

        ' logotipoVentanas keeps only the resource name; it is looked up again when the window
        ' icon is set further down.
        If IDIOMA_APLICACION = "frances_teltelio" Then
            logotipoVentanas = "iconoalejo"
            iconoPanda = CType(rm.GetObject("iconoalejo"), System.Drawing.Icon)
        Else
            logotipoVentanas = "iconopanda"
            iconoPanda = CType(rm.GetObject("iconopanda"), System.Drawing.Icon)
        End If

        txtServidor = "registro.example"
        txtPORT = "3306"
        txtUSER = "app_user"
        txtPASS = "YOUR_DB_PASSWORD"

        ' The version string is concatenated into every title bar text chosen below.
        versionHPS = "1.005.003"

        If IDIOMA_APLICACION = "frances_teltelio" Then
            imagenLogotipo = "teltelio2"
        Else
            imagenLogotipo = "imagenLogotipo"
        End If


        ' Las etiquetas se leen de hps.ini: si falta, se salta para que el aviso de abajo se muestre.
        If System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "configuracion\hps.ini") Then CargarEtiquetas()

        ' linea is reused for both ini files. From the licence-file read onward it holds
        ' hps_licencia.ini, not hps.ini, and the licence-ID test and the FREE branch depend on
        ' that.
        Dim existeArchivo As String
        Dim linea() As String
        Dim existeIni As Boolean = True
        '************************************************************************************************************
        'Comprobamos si existe el archivo INI para la versión FREE
        '************************************************************************************************************

        existeArchivo = System.AppDomain.CurrentDomain.BaseDirectory & "configuracion\hps.ini"

        ' Without hps.ini the Else branch shows a reinstall message and calls Application.Exit.
        ' There is no Exit Sub there, so the rest of this handler still runs.
        If System.IO.File.Exists(existeArchivo) = True Then

            ' ReadAllLines returns one string per line. Reading linea(3) therefore needs at least
            ' four lines, or an IndexOutOfRangeException escapes from Load.
            linea = System.IO.File.ReadAllLines(existeArchivo)

            ' Only an exact match of the fourth line against this fixed text enters the licence
            ' checks. Any other content goes to the final Else, which sets a free-edition title.
            If "ySm6RDNeA8s=" = linea(3) Then

                '************************************************************************************************************
                'Comprobamos si existe el archivo INI para la versión PROFESIONAL
                '************************************************************************************************************

                existeArchivo = System.AppDomain.CurrentDomain.BaseDirectory & "configuracion\hps_licencia.ini"

                ' When hps_licencia.ini is missing, message 6 is shown through the shared
                ' parametro1Formulario global, and then the form closes and the handler returns.
                If System.IO.File.Exists(existeArchivo) = True Then

                    linea = System.IO.File.ReadAllLines(existeArchivo)

                    ' Mid is 1-based, so a start of 12 skips the first 11 characters, which is
                    ' exactly "IDSERVIDOR=" (the prefix written in the FREE template below). A
                    ' length larger than what remains simply returns the rest of the line.
                    cadenaSERVIDOR = Desencriptar(Mid(linea(7), 12, linea(7).Length))

                Else
                    parametro1Formulario = 6
                    frmMensajesVersiones.ShowDialog()
                    frmMensajesVersiones.Dispose()
                    Me.Close()
                    Exit Sub
                End If

                ' The validity flags are cleared before any check. PRO_VALIDA is read right after
                ' frmComprobandoLicencia closes, so that dialog is where it can become non-zero.
                FREE_LOCAL = 0
                PRO_VALIDA = 0
                FREE_VALIDA = 0

                ACTIVAR_OPCIONES_PROFESIONAL = True

                intentosREGISTRO = 0
                intentosVALIDACION = 0

                ' Both timers start off. Only the FREE branch turns one of them back on, depending
                ' on the stored ESTADO line.
                Timer1.Enabled = False
                Timer2.Enabled = False

                ' linea(1) is the ID line of the licence file. Any value other than "ID=HPS_FREE"
                ' is treated as a professional licence.
                If linea(1) <> "ID=HPS_FREE" Then

                    ' Each language sets the title, a three-letter code in lengua and the name
                    ' printed on PDFs. A value with no Case, and "sueco" maps to the Spanish
                    ' texts.
                    Select Case IDIOMA_APLICACION

                        Case "spanish"
                            Me.Text = "BradaVio v" & versionHPS & " (Versión PROFESIONAL)"
                            lengua = "ESP"
                            textoPDF = "BradaVio"
                        Case "ruso"
                            Me.Text = "Panda Threads Software v" & versionHPS & " (PRO Version)"
                            lengua = "RUS"
                            textoPDF = "Panda Threads Software"
                        Case "mixta"
                            Me.Text = "Panda Threads Software v" & versionHPS & " (PRO Version)"
                            lengua = "ENG"
                            textoPDF = "BradaVio"
                        Case "ingles"
                            Me.Text = "Panda Threads Software v" & versionHPS & " (PRO Version)"
                            lengua = "ENG"
                            textoPDF = "Panda Threads Software"
                        Case "italiano"
                            Me.Text = "Panda Threads Software v" & versionHPS & " (PRO Version)"
                            lengua = "ITA"
                            textoPDF = "Filo Panda Software"
                        Case "frances"
                            Me.Text = "Software Fils Panda v" & versionHPS & " (PRO Version)"
                            lengua = "FRA"
                            textoPDF = "Fils Panda Software"
                        Case "chino"
                            Me.Text = "Software Fils Panda v" & versionHPS & " (PRO Version)"
                            lengua = "CHI"
                            textoPDF = "BradaVio"

                        Case "frances_teltelio"
                            Me.Text = "Software Fils Panda v" & versionHPS & " (PRO Version)"
                            lengua = "FRA"
                            textoPDF = "Fils Panda Software"
                        Case "sueco"
                            Me.Text = "BradaVio v" & versionHPS & " (Versión PROFESIONAL)"
                            lengua = "ESP"
                            textoPDF = "BradaVio"
                    End Select

                    ' PRO_LOCAL is not set in this handler. When it is 0, validation runs through
                    ' the frmComprobandoLicencia dialog; otherwise the key stored in the licence
                    ' file is checked locally against this machine.
                    If PRO_LOCAL = 0 Then
                        frmComprobandoLicencia.ShowDialog()
                        frmComprobandoLicencia.Dispose()
                        ' If the dialog left PRO_VALIDA at 0, the application closes without any
                        ' further message from this handler.
                        If PRO_VALIDA = 0 Then
                            Me.Close()
                            Exit Sub
                        End If
                        ACTIVAR_OPCIONES_PROFESIONAL = True
                    Else
                        Dim serialHD As String
                        Dim serialHDencrip As String
                        Dim estado As String
                        Dim idlicencia As String
                        Dim clave As String

                        serialHD = GetHDSerial()

                        existeArchivo = System.AppDomain.CurrentDomain.BaseDirectory & "configuracion\hps_licencia.ini"
                        linea = System.IO.File.ReadAllLines(existeArchivo)
                        ' A start of 5 skips "KEY=" (4 characters), and a start of 12 on the next
                        ' line skips "IDLICENCIA=" (11 characters). This leaves the stored key and
                        ' the licence id.
                        estado = Mid(linea(2), 5, linea(2).Length)
                        idlicencia = Mid(linea(5), 12, linea(5).Length)
                        ' The expected key is the SHA-1 helper's result over licence id, encrypted
                        ' GetHDSerial value and the fixed suffix. A key file copied to a machine
                        ' where GetHDSerial returns another value therefore fails the comparison
                        ' below.
                        clave = getSHA1Hash(idlicencia & Encriptar(serialHD) & "PRO LOCAL")

                        If estado = clave Then
                            PRO_VALIDA = 1
                            ACTIVAR_OPCIONES_PROFESIONAL = True
                        Else
                            ' A local key that does not match shows message 5, and then the form
                            ' closes and the handler returns.
                            parametro1Formulario = 5
                            frmMensajesVersiones.ShowDialog()
                            frmMensajesVersiones.Dispose()
                            Me.Close()
                            Exit Sub
                        End If

                        ' Menu7Opcion3 is disabled only on the locally validated professional
                        ' path.
                        Menu7Opcion3.Enabled = False

                    End If

                Else

                    ' This branch is the licence file marked ID=HPS_FREE. The titles mirror the
                    ' professional ones, with the free-edition wording.
                    Select Case IDIOMA_APLICACION

                        Case "spanish"
                            Me.Text = "BradaVio v" & versionHPS & " (Versión GRATUITA)"
                            lengua = "ESP"
                            textoPDF = "BradaVio"
                        Case "ruso"
                            Me.Text = "Panda Threads Software v" & versionHPS & " (FREE Version)"
                            lengua = "RUS"
                            textoPDF = "Panda Threads Software"
                        Case "mixta"
                            Me.Text = "Panda Threads Software v" & versionHPS & " (FREE Version)"
                            lengua = "ENG"
                            textoPDF = "BradaVio"
                        Case "ingles"
                            Me.Text = "Panda Threads Software v" & versionHPS & " (FREE Version)"
                            lengua = "ENG"
                            textoPDF = "Panda Threads Software"
                        Case "italiano"
                            Me.Text = "Panda Threads Software v" & versionHPS & " (FREE Version)"
                            lengua = "ITA"
                            textoPDF = "Panda Threads Software"
                        Case "frances"
                            Me.Text = "Software Fils Panda v" & versionHPS & " (GRATUITE Version)"
                            lengua = "FRA"
                            textoPDF = "Fils Panda Software"
                        Case "frances_teltelio"
                            Me.Text = "Software Fils Panda v" & versionHPS & " (GRATUITE Version)"
                            lengua = "FRA"
                            textoPDF = "Fils Panda Software"
                        Case "chino"
                            Me.Text = "BradaVio" & versionHPS & " (PRO Version)"
                            lengua = "CHI"
                            textoPDF = "BradaVio"
                    End Select

                    Dim serialHD As String
                    Dim serialHDencrip As String
                    Dim estado As String
                    Dim clave As String

                    serialHD = GetHDSerial()

                    ' The FREE check value is the SHA-1 helper's result over GetHDSerial's value
                    ' followed by "FREE". The result is compared with the ESTADO line of the
                    ' licence file.
                    clave = serialHD & "FREE"

                    estado = getSHA1Hash(clave)

                    ' There are three cases. An empty ESTADO only enables Timer1. A value
                    ' differing from the computed digest resets the file and enables Timer1. A
                    ' matching value shows message 16 and keeps running only if FREE_VALIDA ends
                    ' as 1.
                    If linea(4) <> "ESTADO=" Then


                        If linea(4) <> "ESTADO=" & estado Then


                            existeArchivo = System.AppDomain.CurrentDomain.BaseDirectory & "configuracion\hps_licencia.ini"
                            linea = System.IO.File.ReadAllLines(existeArchivo)

                            linea(0) = "[LICENCIA]"
                            linea(1) = "ID=HPS_FREE"
                            linea(2) = "KEY="
                            linea(3) = "DESCRIP="
                            linea(4) = "ESTADO="
                            linea(5) = "IDLICENCIA="
                            linea(6) = "[SERVIDOR]"
                            linea(7) = "IDSERVIDOR=5eBc+swCOiY+mc4onQLvhg=="

                            Try
                                ' A write failure, for example a read-only install folder, is
                                ' rethrown and leaves Load with the exception.
                                System.IO.File.WriteAllLines(existeArchivo, linea)
                            Catch ex As Exception
                                Throw ex
                            End Try

                            Timer1.Enabled = True

                            FREE_LOCAL = 0

                        Else
                            Timer1.Enabled = False
                            ' Timer2 is enabled before the modal message so that it runs while the
                            ' dialog is open. The dialog's result arrives through FREE_VALIDA.
                            Timer2.Enabled = True
                            parametro1Formulario = 16
                            Try
                                frmMensajesVersiones.ShowDialog()

                            Catch ex As Exception
                                MsgBox(ex.Message)

                            End Try
                            ' FREE_LOCAL is 1 only after this confirmed local match. The reset
                            ' path above sets it to 0.
                            If FREE_VALIDA = 1 Then
                                FREE_LOCAL = 1
                            Else
                                Me.Close()
                                Exit Sub
                            End If
                        End If
                    Else
                        ' A licence file with an empty ESTADO line takes this path: Timer1 runs
                        ' and Timer2 stays off.
                        Timer1.Enabled = True
                        Timer2.Enabled = False
                    End If
                End If

            Else

                ' This path is reached when hps.ini exists but its fourth line is not the expected
                ' text. Only the title and language code are set, and ACTIVAR_OPCIONES_PROFESIONAL
                ' is still True.
                Select Case IDIOMA_APLICACION

                    Case "spanish"
                        Me.Text = "BradaVio v" & versionHPS & " (Versión GRATUITA)"
                        lengua = "ESP"
                        textoPDF = "BradaVio"
                    Case "ruso"
                        Me.Text = "Panda Threads Software v" & versionHPS & " (FREE Version)"
                        lengua = "RUS"
                        textoPDF = "Panda Threads Software"
                    Case "mixta"
                        Me.Text = "Panda Threads Software v" & versionHPS & " (FREE Version)"
                        lengua = "ENG"
                        textoPDF = "Panda Threads Software"
                    Case "ingles"
                        Me.Text = "Panda Threads Software v" & versionHPS & " (FREE Version)"
                        lengua = "ENG"
                        textoPDF = "Panda Threads Software"
                    Case "italiano"
                        Me.Text = "Panda Threads Software v" & versionHPS & " (FREE Version)"
                        lengua = "ITA"
                        textoPDF = "Panda Threads Software"
                    Case "frances"
                        Me.Text = "Software Fils Panda v" & versionHPS & " (GRATUITE Version)"
                        lengua = "FRA"
                        textoPDF = "Fils Panda Software"
                    Case "frances_teltelio"
                        Me.Text = "Software Fils Panda v" & versionHPS & " (GRATUITE Version)"
                        lengua = "FRA"
                        textoPDF = "Fils Panda Software"
                    Case "chino"
                        Me.Text = " BradaVio v" & versionHPS & " (PRO Version)"
                        lengua = "CHI"
                        textoPDF = "BradaVio"

                End Select
                ACTIVAR_OPCIONES_PROFESIONAL = True
            End If

        Else
            MsgBox("Por favor, reinstale la aplicación")

            Application.Exit()

        End If


        ' This is reached only by licence paths that did not close the form and return, so every
        ' edition flag set above is final by now.
        manipularMenus()


        puntosPC = 2400
        puntosPD = 750

        ' These bounds fix the allowed range of colour counts at 2 to 250.
        MINIMO_NUMERO_COLORES = 2
        MAXIMO_NUMERO_COLORES = 250

        ' The bank account, IBAN and SWIFT values are chosen by language. Under the fixed
        ' "spanish" setting the Else values are used.
        If IDIOMA_APLICACION = "frances_teltelio" Then
            numeroCuenta = "12345-67890-1234567A890-12"
            iban = "FR00 " & numeroCuenta
            swiftCode = "PSSTFRPPSCE"
        Else
            numeroCuenta = "1234-5678-901234567890"
            iban = "ES00 " & numeroCuenta
            swiftCode = "BSCHESMM"
        End If

        colorAResaltar = -1
        tipoCodigoMostrado = 1


        cargandoPedido = False
        pedidoCargar = ""


        ' The order of these settings matters. The WinForms AutomaticDelay setter also resets
        ' InitialDelay to 100 and AutoPopDelay to 1000, so only the final AutoPopDelay = 100
        ' decides how long a tip stays up. The tooltip stays inactive until cbInspectorCeldas is
        ' used.
        informacionCelda = New ToolTip()
        informacionCelda.Active = False
        informacionCelda.InitialDelay = 100
        informacionCelda.AutoPopDelay = 500
        informacionCelda.AutomaticDelay = 100
        informacionCelda.AutoPopDelay = 100

        cbInspectorCeldas.Checked = False

        ' The window is fixed at 800x600 here, because every position in the right column below is
        ' computed from Me.Width.
        Me.Height = 600
        Me.Width = 800

        ' The empty grid starts at 40x40 cells of 10 pixels each, so it takes 400x400 pixels on
        ' the canvas.
        numero_cuadrosX = 40
        numero_cuadrosY = 40

        diferencia = 10

        numeroPuntosPorCentimetro = New Decimal(5.5)

        Dim izquierda_X As Integer

        ' The grid is centred on the canvas. For example, a canvas 500 pixels wide gives (500 -
        ' 40*10)/2 = 50. izquierda_X is reused below as scratch space for button spacing.
        izquierda_X = CInt((lienzo.Width - numero_cuadrosX * diferencia) / 2)
        margenY = CInt((lienzo.Height - numero_cuadrosY * diferencia) / 2)

        ' The scroll bars sit flush against the canvas's bottom and right edges and match its
        ' size.
        barraH.Top = lienzo.Height + lienzo.Top
        barraH.Width = lienzo.Width

        barraH.Left = lienzo.Left
        barraV.Top = lienzo.Top
        barraV.Left = lienzo.Width + lienzo.Left
        barraV.Height = lienzo.Height

        ' The right column starts 160 pixels from the window's right edge. With Width 800 that is
        ' Left 640, and Width = 800 - 640 - 20 = 140, which every later group copies.
        grpDimensiones.Left = Me.Width - 160
        grpDimensiones.Top = 80
        grpDimensiones.Width = Me.Width - grpDimensiones.Left - 20


        grpPuntoActivo.Left = Me.Width - 160
        ' Each group's Top depends on the previous group's Top plus Height, with a 3-pixel gap.
        ' Reordering these blocks or changing a Height above shifts everything below it.
        grpPuntoActivo.Top = (grpDimensiones.Top + grpDimensiones.Height + 3)
        grpPuntoActivo.Width = grpDimensiones.Width

        grpColoresCelda.Left = Me.Width - 160
        grpColoresCelda.Top = (grpPuntoActivo.Top + grpPuntoActivo.Height + 3)
        grpColoresCelda.Width = grpDimensiones.Width

        grpColorActivo.Left = Me.Width - 160
        grpColorActivo.Top = (grpColoresCelda.Top + grpColoresCelda.Height + 3)
        grpColorActivo.Width = grpDimensiones.Width

        gpTipoPerfilado.Left = Me.Width - 160
        gpTipoPerfilado.Top = (grpColorActivo.Top + grpColorActivo.Height + 3)
        gpTipoPerfilado.Width = grpDimensiones.Width
        gpTipoPerfilado.Height = 40


        grpMezclaColores.Left = Me.Width - 160
        grpMezclaColores.Top = (gpTipoPerfilado.Top + gpTipoPerfilado.Height + 3)
        grpMezclaColores.Width = grpDimensiones.Width
        grpMezclaColores.Height = 70

        ' These values override the ones assigned just above, so the colour-mix group ends 67
        ' pixels high.
        grpMezclaColores.Width = gpTipoPerfilado.Width
        grpMezclaColores.Height = 67

        ' Five 21-pixel buttons take 105 pixels, and the rest is split into six gaps. With width
        ' 140, (140-105)/6 = 5.83 rounds to 6, placing buttons at Left 6, 33, 60, 87 and 114. The
        ' formula is n gaps plus the widths of the buttons already placed.
        izquierda_X = CInt((grpMezclaColores.Width - 105) / 6)

        Dim Top_Button As Int32 = 17

        btnRelleno9.Top = Top_Button
        btnRelleno9.Left = 0 * izquierda_X + izquierda_X

        btnRelleno7.Top = Top_Button
        btnRelleno7.Left = 2 * izquierda_X + 21

        btnRelleno12.Top = Top_Button
        btnRelleno12.Left = 3 * izquierda_X + 42

        btnRelleno13.Top = Top_Button
        btnRelleno13.Left = 4 * izquierda_X + 63

        btnRelleno10.Top = Top_Button
        btnRelleno10.Left = 5 * izquierda_X + 84

        ' The second row of the colour-mix buttons uses the same five horizontal slots, 23 pixels
        ' lower.
        Top_Button = 40

        btnRelleno3.Top = Top_Button
        btnRelleno3.Left = 0 * izquierda_X + izquierda_X

        btnRelleno11.Top = Top_Button
        btnRelleno11.Left = 2 * izquierda_X + 21

        btnRelleno5.Top = Top_Button
        btnRelleno5.Left = 3 * izquierda_X + 42

        btnRelleno14.Top = Top_Button
        btnRelleno14.Left = 4 * izquierda_X + 63

        btnRelleno1.Top = Top_Button
        btnRelleno1.Left = 5 * izquierda_X + 84



        grDibujarFiguras.Left = Me.Width - 160
        ' The figures group sits 5 pixels below the colour-mix group. Its own Height is set to 55
        ' only further down, so the zoom group placed next uses the height it has at this point.
        grDibujarFiguras.Top = (grpMezclaColores.Top + grpMezclaColores.Height + 5)
        grDibujarFiguras.Width = grpDimensiones.Width

        grpZoom.Left = Me.Width - 160
        ' The zoom group is exactly one button wide plus 10 pixels. The "decrease" button goes
        ' below the "increase" button, offset by its width plus 5.
        grpZoom.Width = btnAumentar.Width + 10
        grpZoom.Top = (grDibujarFiguras.Top + grDibujarFiguras.Height + 5)

        cbInspectorCeldas.Left = Me.Width - 160 + 5
        cbInspectorCeldas.Top = (grpZoom.Top + grpZoom.Height + 5)


        btnAumentar.Top = 15
        btnAumentar.Left = 5


        btnDisminuir.Top = 15 + btnAumentar.Width + 5
        btnDisminuir.Left = 5

        ' The undo/redo group sits to the right of the zoom group and is wide enough for both
        ' buttons with margins. The eyedropper and the all-colours button line up under it.
        grpHacerDeshacer.Left = Me.Width - 160 + grpZoom.Width + 5
        grpHacerDeshacer.Width = btnDeshacer.Width + btnRehacer.Width + 10
        grpHacerDeshacer.Top = (grDibujarFiguras.Top + grDibujarFiguras.Height + 5)

        btnDeshacer.Top = 15
        btnDeshacer.Left = 5

        btnRehacer.Top = 15
        btnRehacer.Left = 5 + btnDeshacer.Width + 3

        btnGotero.Left = Me.Width - 160 + grpZoom.Width + 5
        btnGotero.Top = (grpHacerDeshacer.Top + grpHacerDeshacer.Height + 5)


        btnTodosColores.Top = btnGotero.Top
        btnTodosColores.Left = btnGotero.Left + btnGotero.Width + 5


        Top_Button = 25
        Dim Top_Button2 As Integer = 3
        ' These use the same slot formula as the colour-mix row, on the 140-pixel profile group,
        ' giving left1 = 6. topMaximo = 5 + (40-21)/2 = 14.5, which CInt rounds to 14 (to even),
        ' roughly centring the 21-pixel buttons in the 40-pixel group.
        Dim left1 As Integer = CInt((gpTipoPerfilado.Width - 105) / 6)
        Dim topMaximo As Integer = CInt(5 + (gpTipoPerfilado.Height - 21) / 2)

        btnRelleno6.Top = topMaximo
        btnRelleno6.Left = 0 * left1 + left1

        btnRelleno2.Top = topMaximo
        btnRelleno2.Left = 2 * left1 + 21

        btnRelleno4.Top = topMaximo
        btnRelleno4.Left = 3 * left1 + 42

        btnRelleno15.Top = topMaximo
        btnRelleno15.Left = 4 * left1 + 63

        btnRelleno8.Top = topMaximo
        btnRelleno8.Left = 5 * left1 + 84

        Label9.Text = ""
        Label14.Text = ""

        Top_Button = 17

        grDibujarFiguras.Width = gpTipoPerfilado.Width
        grDibujarFiguras.Height = 55
        ' Four 30-pixel buttons take 120 pixels, leaving (140-120)/5 = 4 per gap. The buttons land
        ' at Left 4, 38, 72 and 106.
        izquierda_X = CInt((grDibujarFiguras.Width - 120) / 5)


        btnDibujaInteriorCuadro.Top = Top_Button
        btnDibujaInteriorCuadro.Left = 0 * izquierda_X + izquierda_X

        btnDibujaCuadro.Top = Top_Button
        btnDibujaCuadro.Left = 2 * izquierda_X + 30

        btncirculo.Top = Top_Button
        btncirculo.Left = 3 * izquierda_X + 60

        btnLinea.Top = Top_Button
        btnLinea.Left = 4 * izquierda_X + 90


        '-Inicializamos nombre de archivo

        NombreArchivoACargar = "Ninguno"
        NombreArchivoACargarOriginal = "Ninguno"

        'Establecemos la ruta general de cada archivo del programa
        carpetaTrabajo = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' The working folder is the user's documents folder plus a subfolder whose name comes from
        ' label 102, so it follows the loaded label set.
        carpetaTrabajo = carpetaTrabajo & "\BradaVio\" & frm0Etiquetas(102)


        ' The buffer is sized for the worst case, where every character is a backslash and is
        ' doubled, plus two quotes. For "C:\A" (length 4) the array has 10 slots; the result is
        ' "C:\\A" wrapped in quotes, 7 characters, and tamano ends at 6.
        Dim cad1(2 * Len(carpetaTrabajo) + 1) As Char

        Dim aux As String
        Dim tamano As Integer
        Dim a As Integer
        Dim b As Integer
        Dim c As Integer
        Dim d As Integer



        Label11.Visible = False
        tamano = 0
        aux = carpetaTrabajo

        ' The path is built as a quoted string with each backslash escaped. The loop writes the
        ' character, writes one more backslash after each backslash, and then advances.
        cad1(tamano) = """"
        tamano = tamano + 1

        For a = 0 To Len(aux) - 1
            cad1(tamano) = aux(a)
            If aux(a) = "\" Then
                tamano = tamano + 1
                cad1(tamano) = "\"
            End If
            tamano = tamano + 1
        Next

        cad1(tamano) = """"

        ' tamano points at the closing quote, so tamano + 1 characters are taken. Label11 is
        ' hidden but keeps the escaped path, and carpetaTrabajoCustom stores the same text.
        Label11.Text = New String(cad1, 0, tamano + 1)
        carpetaTrabajoCustom = New String(cad1, 0, tamano + 1)


        ' CreateDirectory also creates every missing parent folder and does nothing if the folder
        ' already exists.
        System.IO.Directory.CreateDirectory(carpetaTrabajo)


        ' After the subfolder has been created, carpetaTrabajo is set back to the base folder
        ' inside the documents folder, and that value remains for the rest of the program.
        carpetaTrabajo = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        carpetaTrabajo = carpetaTrabajo & "\BradaVio"

        '-Direccionamos posicion del cursor y reposicionamos labels
        txtPosicionCursorX.Left = (Label1.Left + Label1.Width + 2)
        ' The cursor-position boxes and labels are chained left to right, each placed from the
        ' right edge of the one before.
        Label2.Left = (txtPosicionCursorX.Left + 25)
        txtPosicionCursorY.Left = (Label2.Left + Label2.Width + 2)


        'Activamos algunas opciones

        Menu1Opcion1.Visible = True
        Menu1Opcion2.Visible = True
        Menu1Opcion3.Visible = True
        Menu1Opcion4.Visible = True

        ' This is the startup visibility and enabled state of the menus, applied after
        ' manipularMenus and before any file is loaded.
        Menu1Opcion5.Visible = False
        Menu1Opcion5.Enabled = True

        ToolStripSeparator4.Visible = False
        Menu1Opcion6.Visible = False


        Menu1Opcion7.Visible = True
        Menu1Opcion8.Visible = True
        ToolStripSeparator1.Visible = False


        Menu2.Visible = True
        Menu2Opcion1.Visible = False
        Menu2Opcion2.Visible = True
        ToolStripSeparator3.Visible = True

        Menu3Opcion2BIS.Enabled = False
        Menu3Opcion3.Visible = False

        Menu4Opcion3.Visible = False

        ToolStripSeparator7.Visible = True

        Menu6.Visible = True
        Menu6Opcion1BIS.Visible = False
        Menu6Opcion1.Visible = True
        Menu6Opcion1.Enabled = True

        Menu6Opcion2.Visible = False
        Menu6Opcion4.Visible = False
        ToolStripSeparator8.Visible = False

        Menu7.Visible = True
        Menu7Opcion1.Visible = True
        Menu7Opcion2.Visible = True

        Menu1Opcion8.Visible = True
        Menu1Opcion81.Visible = False
        Menu1Opcion82.Visible = True
        Menu1Opcion83.Visible = True
        Menu1Opcion84.Visible = False
        Menu1Opcion85.Visible = True
        Menu1Opcion88.Visible = True
        Menu1Opcion89.Visible = False
        ToolStripSeparator11.Visible = True

        'AÑADIMOS LABOR PARA CUMPLIR CON LA CONTINUA TRANSFORMACION Y ACTUALIZACION DEL SOFTWARE.
        NombreBordado = ""
        ' NombreBordado is set again below from label 126, so only the author, the date (today)
        ' and the comments keep these values.
        AutorBordado = ""
        FechaBordado = Date.Today
        ComentariosBordado = ""
        tipoLabor = 1

        imagen_cargada = False
        ' imagen_cargada is cleared before activacionMenuAjustes so that the adjustment menus
        ' start in their no-image state.
        activacionMenuAjustes()

        '-NO HAY ERROR EN CARGA DE IMAGEN
        errorCargaImagen = False
        activaFigura2 = False

        fuenteDefecto = "Lucida Sans"
        tamanoDefecto = 8
        estiloTexto = New Font(fuenteDefecto, tamanoDefecto)

        'constante de configuración global de la aplicación
        NUMERO_COLORES = 447

        ' Grid dimensions are limited to 10 to 1000 cells on each axis.
        MAXIMO_CUADROS_X = 1000
        MAXIMO_CUADROS_Y = 1000

        MINIMO_CUADROS_Y = 10
        MINIMO_CUADROS_X = 10


        tamanoRejillaRoja = 1


        ' No point or colour adjustment is pending at startup, and confirmarAjustes starts at 0.
        aplicarAjusteDePuntos = False
        aplicarAjusteDeColores = False
        confirmarAjustes = 0

        '******************
        'NOMBRE DE LABOR
        '******************
        NombreBordado = frm0Etiquetas(126)

        '******************************************************
        'NO HAY NINGUN BORDADO ACTIVO
        '******************************************************
        HayUnBordadoActivo = 0

        'Esta variable sirve para definir el borde derecho de todas las páginas de impresión.
        bordeDerechoImpresion = 50

        'Esta variable sirve para definir el borde superior de todas las páginas de impresión.
        bordeSuperiorImpresion = 30

        ' The window is placed at the screen's top-left corner. Both grid overlays are switched
        ' on.
        Me.Top = 0
        Me.Left = 0

        MostrarTodaRejilla = 1
        MostrarRejillaRoja = 1

        diferencia = 10
        cabelienzo = 1
        goteroActivado = 0
        ' A new design defaults to 180x180 cells, while the empty grid shown at startup keeps the
        ' 40x40 set above.
        numero_cuadrosXpordefecto = 180
        numero_cuadros_Ypordefecto = 180

        txtPosicionCursorX.Text = 0
        txtPosicionCursorY.Text = 0

        txtTotalAlto.Text = numero_cuadrosY
        txtTotalAncho.Text = numero_cuadrosX

        ' These give the scroll units per grid cell. For example, a Maximum of 100 over 40 cells
        ' is 2.5 units per cell.
        diferencialX_en_barra = barraH.Maximum / numero_cuadrosX

        diferencialY_en_barra = barraV.Maximum / numero_cuadrosY


        'inicializamos datos
        inicializaLineasPedido()

        ' Order pricing starts from a base cost of 8, which is also the starting skein total. Each
        ' precioMadeja assignment sets 0.7, so that is the value used.
        costeInicial = 8
        pesoMadeja = New Decimal(3.2)

        If IDIOMA_APLICACION = "frances_teltelio" Then
            precioMadeja = New Decimal(0.7)

        Else
            precioMadeja = New Decimal(0.7)
        End If


        precioMadeja = New Decimal(0.7)


        gastosEnvioGeneralSpain = 5.0
        gastosEnvioCRSpain = 5.0

        formaPagoElegida = 1

        precioGastosEnvio = New Decimal(0.0)

        precioTotalPedido = New Decimal(0.0)

        precioTotalMadejas = New Decimal(costeInicial)

        gastosEnvioRESTOMUNDO = 9.5


        ' There are four shipping price levels for EU destinations, and rest-of-world shipping is
        ' 9.5.
        precioGastosEnvioUE1 = New Decimal(4.7)
        precioGastosEnvioUE2 = New Decimal(8.65)
        precioGastosEnvioUE3 = New Decimal(14.8)
        precioGastosEnvioUE4 = New Decimal(22.35)

        incluirTela = 0

        Dim resources As System.Resources.ResourceManager
        Dim resources2 As System.Resources.ResourceManager

        resources2 = New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        ' The background image comes from the embedded resources. The window icon uses the
        ' ResourceManager created earlier (rm), looked up by logotipoVentanas.
        Me.BackgroundImage = resources2.GetObject("fondocuadricula2")

        resources = New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())
        Me.Icon = CType(rm.GetObject(logotipoVentanas), System.Drawing.Icon)

        resources2 = New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())


        Dim imagen_Logotipo As Bitmap
        If IDIOMA_APLICACION = "frances_teltelio" Then
            imagen_Logotipo = CType(resources2.GetObject("logo_principal_teltelio"), System.Drawing.Bitmap)
        Else
            imagen_Logotipo = CType(resources2.GetObject("logvent6"), System.Drawing.Bitmap)
        End If


        pbLogo.Top = 30
        ' The logo box takes the bitmap's size. If the resource is missing, imagen_Logotipo is
        ' Nothing and reading .Width throws.
        pbLogo.Width = imagen_Logotipo.Width
        pbLogo.Height = imagen_Logotipo.Height
        pbLogo.Image = imagen_Logotipo


        'Funcion que carga los 447 colores
        colorTelaBordado = 445
        ' colorTelaBordado is set to 445 before cargar_colores2 is called. The -1 test right after
        ' allows that call to clear it, in which case the panel is created empty with no colours
        ' counted.
        cargar_colores2()


        If colorTelaBordado <> -1 Then
            ' With a fabric colour, every cell starts with that colour, so the design counts 1
            ' colour.
            inicializaPanelPrincipal(numero_cuadrosX, numero_cuadrosY, 1, colorTelaBordado)
            totalColoresImagenCargada = 1
            cargarColoresIniciales()
        Else
            inicializaPanelPrincipalVACIO(numero_cuadrosX, numero_cuadrosY, 1)
            totalColoresImagenCargada = 0
        End If

        If LIMITAR_NUMERO_COLORES = True Then
            ' With the limit on, the box shows the count and the maximum, for example "1
            ' (Máx.250)" if MAX_COLORES_GRAFICO were 250.
            txtNumeroColores.Text = totalColoresImagenCargada & " (Máx." & MAX_COLORES_GRAFICO & ")"
        Else
            txtNumeroColores.Text = totalColoresImagenCargada
        End If


        ' Three off-screen bitmaps the size of the canvas: a buffer, the canvas image and a
        ' drawing layer. Each has its own Graphics object for painting.
        Bbuffer = New Bitmap(lienzo.Width, lienzo.Height)
        Gbuffer = Graphics.FromImage(Bbuffer)

        Blienzo = New Bitmap(lienzo.Width, lienzo.Height)
        Glienzo = Graphics.FromImage(Blienzo)

        Bdibujo = New Bitmap(lienzo.Width, lienzo.Height)
        Gdibujo = Graphics.FromImage(Bdibujo)

        totalIndicesColoresPrincipales = 122

        btnTodosColores.Enabled = False

        cargarIconos()

        ' Colour index 8 starts as the selected colour, and
        ' indiceAnteriorColorPrincipalSeleccionado is set to the same index so both agree.
        Label10.Text = colorDMC(8).codigoPANDA

        pbColorSeleccionado.BackColor = Color.FromArgb(colorDMC(8).R, colorDMC(8).G, colorDMC(8).B)

        ajusteRojo = 0
        ajusteVerde = 0
        ajusteAzul = 0


        MostrarTodaRejilla = 1

        indiceAnteriorColorPrincipalSeleccionado = 8
        pbColorSeleccionado.BorderStyle = BorderStyle.FixedSingle

        mostrarSimbolo = False
        mostrarColores = True

        tamanoSimbolo = 3

        colorSustituir = -1

        seleccionadaFigura = False
        habiaFigura = False

        diferencia = 10
        bordehorizontal = 0 'aumentar(márgen desde borde de ventana hasta comienzo de rejilla)
        bordevertical = 0 'aumentar(márgen desde borde de ventana hasta comienzo de rejilla)

        izquierda = bordehorizontal

        derecha = izquierda

        arriba = bordevertical
        abajo = arriba

        PCvisibleX = 1
        PCvisibleY = 1

        ' imagen_cargada was set to False above, so unless a call in between changes it, the Else
        ' branch centres the 40x40 grid and marks 40 cells visible on each axis.
        If imagen_cargada = True Then

            izquierda_X = 0
            margenY = 0

            TCvisiblesX = lienzo.Width / diferencia
            TCvisiblesY = lienzo.Height / diferencia

        Else
            margenX = CInt((lienzo.Width - numero_cuadrosX * diferencia) / 2)
            margenY = CInt((lienzo.Height - numero_cuadrosY * diferencia) / 2)

            TCvisiblesX = 40
            TCvisiblesY = 40

            UCvisibleX = TCvisiblesX
            UCvisibleY = TCvisiblesY

        End If


        ' The scroll bar proportions and the first paint run only after the margins and
        ' visible-cell counts exist, because both read them.
        proporciones_barra()


        pinta_PanelPrincipal()


        ' The canvas shows a copy of Blienzo, so later drawing into Blienzo is not seen until a
        ' new copy is assigned.
        lienzo.Image = Blienzo.Clone


        If colorTelaBordado <> -1 Then

            ' The fabric colour is recorded as the first loaded colour. It covers every cell,
            ' 40*40 = 1600 points, and its codes, name and RGB are copied from colorDMC.
            colorCargado(0) = colorTelaBordado
            coloresImagenCargada(colorTelaBordado).esta = 1
            coloresImagenCargada(colorTelaBordado).numerodepuntos = numero_cuadrosX * numero_cuadrosY

            coloresImagenCargada(colorTelaBordado).colorCargado.codigoPANDA = colorDMC(colorTelaBordado).codigoPANDA
            coloresImagenCargada(colorTelaBordado).colorCargado.codigoDMC = colorDMC(colorTelaBordado).codigoDMC
            coloresImagenCargada(colorTelaBordado).colorCargado.indiceColor = colorTelaBordado
            coloresImagenCargada(colorTelaBordado).colorCargado.nombreColor = colorDMC(colorTelaBordado).nombreColor
            coloresImagenCargada(colorTelaBordado).colorCargado.R = colorDMC(colorTelaBordado).R
            coloresImagenCargada(colorTelaBordado).colorCargado.G = colorDMC(colorTelaBordado).G
            coloresImagenCargada(colorTelaBordado).colorCargado.B = colorDMC(colorTelaBordado).B

        End If


        Menu5Opcion2.Checked = True

        Menu5Opcion1.Checked = True

        ' The undo and redo buttons start disabled because no edit exists yet.
        btnRehacer.Enabled = False
        btnDeshacer.Enabled = False

        Menu5Opcion41.Checked = True
        Menu5Opcion42.Checked = False
        Menu5Opcion43.Checked = False

        cargar_ayudas()

        ' Group captions come from the loaded label table, and the zoom and undo groups show no
        ' caption.
        gpTipoPerfilado.Text = frm0Etiquetas(48)
        grDibujarFiguras.Text = frm0Etiquetas(49)
        grpColorActivo.Text = frm0Etiquetas(50)
        grpPuntoActivo.Text = frm0Etiquetas(51)
        grpDimensiones.Text = frm0Etiquetas(52)
        grpZoom.Text = ""

        grpHacerDeshacer.Text = ""

        pbColorSeleccionado.BorderStyle = BorderStyle.FixedSingle
        pbColorActual.BorderStyle = BorderStyle.FixedSingle

        Dim ii As Integer
        Dim rojo As Int32
        Dim verde As Int32
        Dim azul As Int32

        ' One 20x20 swatch is built for each of the 447 colours. Its Name is the colour index as
        ' text, and its codes and RGB are copied from colorDMC, which therefore needs at least
        ' NUMERO_COLORES entries.
        For ii = 0 To NUMERO_COLORES - 1


            Dim nuevocolor As Color

            nuevocolor = Color.FromArgb(colorDMC(ii).R, colorDMC(ii).G, colorDMC(ii).B)
            ArrayPicturescolores(ii) = New datosColor
            ArrayPicturescolores(ii).pbColor = New PictureBox
            ArrayPicturescolores(ii).pbColor.Name = ii
            ArrayPicturescolores(ii).indiceColor = ii
            ArrayPicturescolores(ii).pbColor.Height = 20
            ArrayPicturescolores(ii).pbColor.Width = 20

            ArrayPicturescolores(ii).nombreColor = colorDMC(ii).nombreColor
            ArrayPicturescolores(ii).codigoPANDA = colorDMC(ii).codigoPANDA
            ArrayPicturescolores(ii).codigoDMC = colorDMC(ii).codigoDMC

            ArrayPicturescolores(ii).R = colorDMC(ii).R
            ArrayPicturescolores(ii).G = colorDMC(ii).G
            ArrayPicturescolores(ii).B = colorDMC(ii).B


            ArrayPicturescolores(ii).pbColor.BorderStyle = BorderStyle.FixedSingle
            ArrayPicturescolores(ii).pbColor.BackColor = nuevocolor

        Next


        ' formulariocargado is set only after all setup above, before a file from the command line
        ' is opened.
        formulariocargado = True

        tipo_figura_seleccionada = 8
        btnRelleno8.Focus()


        ' Command() returns the arguments the shell passed, here the "%1" from the registered
        ' command. Spaces and quotes are trimmed, and the extension is compared
        ' case-insensitively, so "dibujo.HPS" gives "hps".
        Dim comando As String = Command()
        If comando <> "" Then
            Try

                Dim archivo As String = comando.Trim().Trim(""""c)
                Dim label As String = System.IO.Path.GetExtension(archivo).TrimStart("."c).ToLowerInvariant()

                If label <> "hps" Then

                    MsgBox(frm0Etiquetas(79), MsgBoxStyle.Exclamation, frm0Etiquetas(80))

                Else

                    ' Only .hps files are loaded, through cargar_PanelPrincipal, with
                    ' imagen_cargada set first. Any other extension only shows a warning.
                    NombreArchivoACargar = archivo
                    imagen_cargada = True
                    cargar_PanelPrincipal(0)
                End If

            Catch ex As Exception
                Throw ex
            End Try

        End If

        ' The wizard forms report the user's choice through the shared parametro1Formulario,
        ' parametro2Formulario and parametro3Formulario globals. A step that sets -3 goes back one
        ' step.
        parametro1Formulario = 1
        seguirConAsistente = True

        If ASISTENTE_ACTIVO = 1 Then

            ' Because of Exit Do at its end, this loop makes one pass. Only Continue Do from step
            ' 1 repeats it, which shows frmInicial again.
            Do
                frmInicial.ShowDialog()
                If parametro1Formulario = 2 Then
                    ' frmInicial returning 2 starts the wizard. The editor window is hidden while
                    ' the steps are shown.
                    Me.Visible = False
                    If seguirConAsistente = True Then
mostrarPaso1:
                        frmAsistentePaso1.ShowDialog()
                        If parametro1Formulario = -3 Then
                            parametro1Formulario = 0
                            Continue Do
                        End If
                        ' Each step is disposed after use. With VB default form instances, the
                        ' next access then creates a fresh form, so returning to a step shows it
                        ' with new state.
                        frmAsistentePaso1.Dispose()
                    End If
                    If seguirConAsistente = True Then
mostrarPaso20:
                        frmAsistentePaso20.ShowDialog()
                        If parametro1Formulario = -3 Then
                            parametro1Formulario = 0
                            ' GoTo jumps back to the previous step's label, with -3 cleared to 0
                            ' first.
                            GoTo mostrarPaso1
                        End If
                        frmAsistentePaso20.Dispose()
                    End If
                    If seguirConAsistente = True Then
mostrarPaso21:
                        frmAsistentePaso21.ShowDialog()
                        If parametro1Formulario = -3 Then
                            parametro1Formulario = 0
                            GoTo mostrarPaso20
                        End If
                        frmAsistentePaso21.Dispose()
                    End If
                    If seguirConAsistente = True Then
                        frmAsistentePaso22.ShowDialog()
                        If parametro1Formulario = -3 Then
                            parametro1Formulario = 0
                            GoTo mostrarPaso21
                        End If
                        frmAsistentePaso22.Dispose()
                    End If

                    ' Every assignment of salir = 1 below is paired with terminado = True, and
                    ' skipping the order steps also sets terminado. So once the wizard reaches
                    ' this point, the application always exits.
                    Dim terminado As Boolean = False

                    If seguirConAsistente = True Then
                        Dim salir As Integer
                        Do

                            ' The three result globals are reset to -1 before each simulation
                            ' pass, so a value left by an earlier dialog cannot be taken as a new
                            ' choice.
                            parametro1Formulario = -1
                            parametro2Formulario = -1
                            parametro3Formulario = -1

                            salir = 0
                            Dim salirSegundoBucle As Integer = 0
                            Dim salirTercerBucle As Integer

                            frmSimulacionAsistente.ShowDialog()

                            If parametro1Formulario = 1 Then
                                Do
                                    frmSimulacionAsistente.Hide()
                                    Select Case parametro1Formulario
                                        Case 1
                                            salirTercerBucle = 0
                                            Do
                                                frmDatosPedidoAsistente.ShowDialog()
                                                ' If the data dialog closes without setting one of
                                                ' the listed codes, parametro2Formulario is still
                                                ' -1, salirTercerBucle stays 0, and the dialog is
                                                ' shown again.
                                                Select Case parametro2Formulario
                                                    Case 4 ' El usuario pulsa VOLVER al FORMULARIO 1
                                                        terminado = True
                                                        salir = 1
                                                        salirSegundoBucle = 1
                                                        salirTercerBucle = 1
                                                    Case 3 ' El usuario pulsa el botón de HOJA PEDIDO ACTUAL para aceptar UN DESCUENTO ESPECIFICO
                                                        salirTercerBucle = 0
                                                    Case 2 ' El usuario pulsa OCULTAR DATOS de pedido. Debemos continuar en el BUCLE
                                                        frmDatosPedidoAsistente.Dispose()
                                                        salirSegundoBucle = 1
                                                        salir = 0
                                                        salirTercerBucle = 1
                                                    Case 1 ' El usuario pulsa SIGUIENTE a REALIZAR PEDIDO. Debemos continuar los pasos.
                                                        salirSegundoBucle = 1
                                                        salirTercerBucle = 1
                                                        frmDatosPedidoAsistente.Dispose()
                                                        frmResumenPedidoAsistente.ShowDialog()
                                                        ' In the summary, 1 and 3 dispose it and set salir
                                                        ' to 0, so the simulation dialog is shown again. 2
                                                        ' ends the wizard. 4 shows the last step and then
                                                        ' ends.
                                                        Select Case parametro3Formulario
                                                            Case 1
                                                                'Cerramos el formulario de resumen de pedido
                                                                frmResumenPedidoAsistente.Dispose()
                                                                salir = 0
                                                            Case 2
                                                                terminado = True
                                                                salir = 1
                                                            Case 3
                                                                frmResumenPedidoAsistente.Dispose()
                                                                salir = 0
                                                            Case 4
                                                                'Se pasa al siguiente formulario
                                                                frmAsistentePaso3.ShowDialog()
                                                                ' Pedido terminado: se sale del asistente.
                                                                terminado = True
                                                                salir = 1

                                                        End Select
                                                End Select
                                            Loop Until salirTercerBucle = 1

                                        ' The order loop ends the wizard when its choice is 2.
                                        Case 2
                                            terminado = True
                                            salir = 1
                                            salirSegundoBucle = 1

                                    End Select
                                Loop Until salirSegundoBucle = 1
                            Else
                                ' If the simulation is closed without choosing 1, the wizard ends.
                                terminado = True
                                salir = 1
                                salirSegundoBucle = 1
                            End If


                        Loop Until salir = 1
                    Else
                        terminado = True
                    End If

                    ' Application.Exit closes the application's windows once control returns to
                    ' the message loop, and this handler then finishes.
                    If terminado = True Then
                        Application.Exit()
                    End If


                End If
                ' Bajo Mono, un paso modal que se oculta (Me.Hide) deja esta ventana deshabilitada:
                ' al volver al editor se habilita de nuevo (en Windows ya lo está).
                Me.Enabled = True
                ' Only paths that did not start the wizard, or that returned from it without
                ' exiting, reach this point. They leave the loop and end with the editor enabled.
                Exit Do
            Loop

        End If

    End Sub


End Class
