' Checks the product license at startup on a splash form: the Load handler lays out the logo and
' localized labels and starts Timer1, and each tick tries to open a MySQL connection to the hps
' database until one succeeds or the attempts run out. Once connected, the tick reads
' configuracion\hps_licencia.ini, rebuilds the expected key from a per-license value and the disk
' serial, and compares it with the stored key. A matching key is then checked against the
' licenciaregistradas table unless PRO_LOCAL is 1. Results go out through shared variables such as
' PRO_VALIDA and tipoLICENCIA, and an empty or wrong key resets the file to a free license and
' restarts the application.
Imports System.IO
Imports MySql.Data.MySqlClient
Public Class frmComprobandoLicencia

    Dim conexion As MySqlConnection

    ''' <summary>
    ''' Set to 1 only after a successful Open, and back to 0 when the attempts run out.
    ''' </summary>
    Dim conexionMYSQLOK As Integer
    ''' <summary>
    ''' Counts connection attempts across timer ticks.
    ''' </summary>
    Dim intentosREGISTRO As Integer

    Private Sub frmEsperaConexion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bmpLogoVentanas As System.Drawing.Bitmap
        Dim resources As New System.Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly())

        ' Centres the form by halving the free space, e.g. a 1920-pixel work area and a 400-pixel
        ' form give Left = 760.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        ' The picture box is pinned to the top-left corner and sized to the bitmap, so the logo
        ' shows at its natural size.
        bmpLogoVentanas = resources.GetObject(imagenLogotipo)

        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = bmpLogoVentanas.Width
        pbLogoVentanas.Height = bmpLogoVentanas.Height
        pbLogoVentanas.Image = bmpLogoVentanas

        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width

        ' Stacks PictureBox2 directly under PictureBox1, both spanning the full form width.
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width

        Me.BackgroundImage = resources.GetObject("fondocuadricula2")
        Me.Icon = resources.GetObject(logotipoVentanas)

        'TEXTO DE LOS LABELS
        Me.Text = frm26Etiquetas(0)
        ' frm26Etiquetas must hold at least four entries, indexes 0 to 3.
        Me.Label9.Text = frm26Etiquetas(1)
        Me.Label1.Text = frm26Etiquetas(2)
        ' Each label is centred after its text is set, using the form width minus the label width,
        ' halved.
        Me.Label1.Left = (Me.Width - Me.Label1.Width) / 2
        Me.Label2.Text = frm26Etiquetas(3)
        Me.Label2.Left = (Me.Width - Me.Label2.Width) / 2


        conexionMYSQLOK = 0
        Me.Timer1.Enabled = True
        ' Resetting after enabling the timer is harmless because Tick runs on the UI thread only
        ' after Load returns.
        intentosREGISTRO = 0
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim conexion As MySqlConnection

        ' The counter goes from 0 to 21 over 21 attempting ticks, so the 22nd tick is the first to
        ' see a value above 20 and give up.
        If intentosREGISTRO > 20 Then
            Me.Timer1.Enabled = False
            conexionMYSQLOK = 0

            parametro1Formulario = 8
            PRO_VALIDA = 0
            frmMensajesVersiones.ShowDialog()
            ' Disposing the default instance makes the next use of frmMensajesVersiones get a
            ' fresh form.
            frmMensajesVersiones.Dispose()
            Me.Close()
        Else
            intentosREGISTRO = intentosREGISTRO + 1

            Try
                ' A MySqlException from Open is swallowed below and the timer stays on, so the
                ' next tick retries with a new connection.
                conexion = New MySqlConnection
                conexion.ConnectionString = "server=" + txtServidor + ";" + "user id=" + txtUSER + ";" + "password=" + txtPASS + ";" + "port=" + txtPORT + ";database=hps" + ";"

                Try
                    If conexion.State = True Then
                        conexion.Close()
                    End If

                    conexion.Open()

                    ' A modal dialog runs its own message loop, so the timer is stopped here to
                    ' keep further ticks from firing while the dialogs below are open.
                    Me.Timer1.Enabled = False
                    conexionMYSQLOK = 1

                    Dim rutaFichero As String
                    Dim lineas As String()
                    Dim ClaveLicencia As String
                    Dim claveHija As String
                    Dim ClaveEncriptada As String
                    Dim SerieDisco As String
                    Dim SerieDiscoEncriptada As String
                    Dim ClaveEncriptadaOk As String

                    rutaFichero = AppDomain.CurrentDomain.BaseDirectory() + "configuracion\hps_licencia.ini"
                    lineas = File.ReadAllLines(rutaFichero)
                    ' Mid is 1-based: position 5 skips "KEY=" and position 12 skips "IDLICENCIA=",
                    ' so "KEY=ABC" yields "ABC". A length past the end returns the rest of the
                    ' line.
                    ClaveLicencia = Mid(lineas(2), 5, lineas(2).Length)
                    claveHija = Mid(lineas(5), 12, lineas(5).Length)

                    If ClaveLicencia.Length <> 0 Then
                        ' Position 9 skips the eight characters of "DESCRIP=".
                        ClaveEncriptada = Mid(lineas(3), 9, lineas(3).Length)

                        SerieDisco = frmPrincipal.GetHDSerial()
                        ' The expected key is the SHA-1 of claveHija, the encrypted disk serial
                        ' and a fixed suffix, which ties the key to this machine's disk and this
                        ' license value.
                        SerieDiscoEncriptada = claveHija + frmPrincipal.Encriptar(SerieDisco) + "PRO REMOTA"
                        ClaveEncriptadaOk = frmPrincipal.getSHA1Hash(SerieDiscoEncriptada)
                        If ClaveEncriptadaOk <> ClaveLicencia Then

                            parametro1Formulario = 15
                            frmMensajesVersiones.ShowDialog()
                            frmMensajesVersiones.Dispose()

                            PRO_VALIDA = 0

                            rutaFichero = AppDomain.CurrentDomain.BaseDirectory() + "configuracion\hps_licencia.ini"
                            lineas = File.ReadAllLines(rutaFichero)
                            ' Overwrites the first eight lines with a free-license template. The
                            ' file needs at least eight lines, and any lines after them are
                            ' written back unchanged.
                            lineas(0) = "[LICENCIA]"
                            lineas(1) = "ID=HPS_FREE"
                            lineas(2) = "KEY="
                            lineas(3) = "DESCRIP="
                            lineas(4) = "ESTADO="
                            lineas(5) = "IDLICENCIA="
                            lineas(6) = "[SERVIDOR]"
                            lineas(7) = "IDSERVIDOR=5eBc+swCOiY+mc4onQLvhg=="
                            Try
                                File.WriteAllLines(rutaFichero, lineas)
                            Catch ex As Exception
                                Throw ex
                            End Try

                            conexion.Close()
                            ' Restarting makes the application start over and read the reset file.
                            Application.Restart()
                        Else

                            ' When PRO_LOCAL is 1 the server check is skipped and PRO_VALIDA keeps
                            ' its earlier value.
                            If PRO_LOCAL <> 1 Then

                                Dim cmd1 As New MySqlCommand

                                Dim stringSQl As String = "select activa,numeroVersion from hps.licenciaregistradas where numeroClave=@numeroClave"
                                Dim comandoSQL As New MySqlCommand(stringSQl, conexion)
                                comandoSQL.Parameters.AddWithValue("@numeroClave", ClaveLicencia)
                                Dim myData As DataSet
                                Dim dataAdapt As MySqlDataAdapter


                                myData = New DataSet
                                dataAdapt = New MySqlDataAdapter

                                Try

                                    dataAdapt.SelectCommand = comandoSQL
                                    ' A MySqlException during Fill is swallowed, which leaves
                                    ' PRO_VALIDA unchanged, and the form still closes below.
                                    dataAdapt.Fill(myData, "Tabla")

                                    ' No row, or a first column of 0, marks the license invalid. A
                                    ' stored version above versionHPS only shows a message, and
                                    ' the license is still accepted.
                                    If myData.Tables(0).Rows.Count > 0 Then

                                        If myData.Tables(0).Rows(0)(0) = 0 Then
                                            parametro1Formulario = 13
                                            frmMensajesVersiones.ShowDialog()
                                            frmMensajesVersiones.Dispose()
                                            PRO_VALIDA = 0
                                        Else
                                            If myData.Tables(0).Rows(0)(1) > versionHPS Then
                                                parametro1Formulario = 4
                                                frmMensajesVersiones.ShowDialog()
                                                frmMensajesVersiones.Dispose()
                                            End If
                                            tipoLICENCIA = 1
                                            PRO_VALIDA = 1
                                        End If
                                    Else
                                        parametro1Formulario = 13
                                        frmMensajesVersiones.ShowDialog()
                                        frmMensajesVersiones.Dispose()
                                        PRO_VALIDA = 0

                                    End If


                                Catch myerror As MySqlException

                                End Try

                            End If
                        End If
                    Else
                        ' Reached when the KEY line is empty, and it takes the same
                        ' reset-and-restart path as a mismatch.
                        parametro1Formulario = 14
                        frmMensajesVersiones.ShowDialog()
                        frmMensajesVersiones.Dispose()
                        PRO_VALIDA = 0

                        rutaFichero = AppDomain.CurrentDomain.BaseDirectory() + "configuracion\hps_licencia.ini"
                        lineas = File.ReadAllLines(rutaFichero)
                        lineas(0) = "[LICENCIA]"
                        lineas(1) = "ID=HPS_FREE"
                        lineas(2) = "KEY="
                        lineas(3) = "DESCRIP="
                        lineas(4) = "ESTADO="
                        lineas(5) = "IDLICENCIA="
                        lineas(6) = "[SERVIDOR]"
                        lineas(7) = "IDSERVIDOR=5eBc+swCOiY+mc4onQLvhg=="
                        Try
                            File.WriteAllLines(rutaFichero, lineas)
                        Catch ex As Exception
                            Throw ex
                        End Try

                        ' tipoLICENCIA is 0 for the free license, and it is 1 once the server
                        ' accepts a key.
                        tipoLICENCIA = 0
                        conexion.Close()
                        Application.Restart()

                    End If

                    ' Reached after a matching key, and closing the form hands control back to the
                    ' code that opened it.
                    conexion.Close()
                    Me.Close()

                Catch myerror As MySqlException

                Finally
                End Try
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
