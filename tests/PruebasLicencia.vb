' Pruebas de la licencia contra el sustituto del servidor (MariaDB de stubs/licencias): el registro
' FREE en segundo plano (Timer1), su validación al arrancar (Timer2 con el aviso 16), la licencia FREE
' desactivada por el servidor, la licencia PRO que comprueba frmComprobandoLicencia, el registro desde
' Ayuda (frmRegistro, frmRegistrando) y el camino "sin conexión" de cada comprobación. Los
' temporizadores se llaman directamente, sin esperar su intervalo. Las filas que el programa inserta se
' borran como root con el cliente mysql (app_user no tiene DELETE).
Imports System.Diagnostics
Imports System.Reflection

Public Class PruebasLicencia

    <Fact>
    Public Sub RegistroGratuitoEnSegundoPlanGuardaFilaYEstado()
        Dim ventana As frmPrincipal = Principal()
        ConfiguracionInicial()
        Dim clave As String = ClaveFree(ventana)
        Try
            Sql("delete from hps.licenciafree_esp where claveFREE='" & clave & "'")
            PonerCampo(ventana, "intentosREGISTRO", 0)

            Invocar(ventana, "Timer1_Tick", ventana, EventArgs.Empty)

            Assert.Equal("1" & vbTab & "1.005.003" & vbTab & "ESP", Sql("select freeactiva, version, idioma from hps.licenciafree_esp where claveFREE='" & clave & "'"))
            Assert.Equal("ESTADO=" & clave, File.ReadAllLines(Path.Combine(CarpetaConfiguracion(), "hps_licencia.ini"))(4))
        Finally
            Sql("delete from hps.licenciafree_esp where claveFREE='" & clave & "'")
            ConfiguracionInicial()
        End Try
    End Sub

    <Fact>
    Public Sub ValidacionGratuitaAlArrancarCierraElAviso16()
        Dim ventana As frmPrincipal = Principal()
        ConfiguracionInicial()
        Dim clave As String = ClaveFree(ventana)
        Try
            Registrar(ventana, clave)
            FREE_VALIDA = 0
            PonerCampo(ventana, "intentosVALIDACION", 0)

            ' como Form1_Load con ESTADO ya guardado: el aviso 16 abierto mientras valida Timer2
            CuandoSeAbra(Function(f) f.Text = frm27Etiquetas(76), Sub(f) Invocar(ventana, "Timer2_Tick", ventana, EventArgs.Empty))
            parametro1Formulario = 16
            BradaVio.My.MyProject.Forms.frmMensajesVersiones.ShowDialog()

            Assert.Equal(1, FREE_VALIDA)
        Finally
            Sql("delete from hps.licenciafree_esp where claveFREE='" & clave & "'")
            ConfiguracionInicial()
        End Try
    End Sub

    <Fact>
    Public Sub FilaGratuitaDesactivadaMuestraSuAvisoYCierraElPrograma()
        Dim ventana As frmPrincipal = Principal()
        ConfiguracionInicial()
        Dim clave As String = ClaveFree(ventana)
        ' El programa se cierra con Me.Close() (Timer2) o Application.Exit() (Timer1); en las pruebas
        ' las ventanas abiertas anulan el cierre (si no, Application.Exit desecharía la ventana principal
        ' compartida y dejaría un WM_QUIT que hace volver al instante el siguiente ShowDialog).
        Dim cierres As New List(Of CloseReason)
        Dim noCerrar As FormClosingEventHandler = Sub(s, e)
                                                      cierres.Add(e.CloseReason)
                                                      e.Cancel = True
                                                  End Sub
        Dim abiertas As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        ' Si Form1_Load siguiera tras cerrar, llegaría al aviso del .hps y a la ventana de inicio.
        Dim enLoad As Boolean = True
        Dim inicial As Boolean = False
        CuandoSeAbra(Function(f) enLoad AndAlso f.Text = frm0Etiquetas(80), Sub(f) f.Close())
        CuandoSeAbra(Function(f) enLoad AndAlso f.Name = "frmInicial", Sub(f)
                                                                          inicial = True
                                                                          CType(f, frmInicial).RadioButton1.Checked = True
                                                                          Clic(f, "Button1_Click")
                                                                      End Sub)
        Try
            ' con la ventana de inicio activada (quinta línea de hps.ini)
            ConfiguracionInicial("1")
            Registrar(ventana, clave)
            Sql("update hps.licenciafree_esp set freeactiva=0 where claveFREE='" & clave & "'")
            For Each f As Form In abiertas
                AddHandler f.FormClosing, noCerrar
            Next
            FREE_VALIDA = 0

            ' al arrancar con ESTADO guardado: Form1_Load abre el aviso 16 y Timer2 valida
            Dim avisos As Integer = 0
            CuandoSeAbra(Function(f) f.Text = frm27Etiquetas(6), Sub(f)
                                                                     avisos += 1
                                                                     Clic(f, "Button1_Click")
                                                                 End Sub)
            Invocar(ventana, "Form1_Load", ventana, EventArgs.Empty)
            enLoad = False
            Assert.Equal(1, avisos)
            ' Timer2 y Form1_Load cierran el programa, sin ofrecer la ventana de inicio
            Assert.Equal({CloseReason.UserClosing, CloseReason.UserClosing}, cierres.ToArray())
            Assert.False(inicial)

            ' en el registro de segundo plano (Timer1)
            cierres.Clear()
            CuandoSeAbra(Function(f) f.Text = frm27Etiquetas(6), Sub(f)
                                                                     avisos += 1
                                                                     Clic(f, "Button1_Click")
                                                                 End Sub)
            PonerCampo(ventana, "intentosREGISTRO", 0)
            Invocar(ventana, "Timer1_Tick", ventana, EventArgs.Empty)
            Assert.Equal(2, avisos)
            Assert.Equal(CloseReason.ApplicationExitCall, Assert.Single(cierres))
            Assert.Equal(0, FREE_VALIDA)
        Finally
            enLoad = False
            For Each f As Form In abiertas
                RemoveHandler f.FormClosing, noCerrar
            Next
            Sql("delete from hps.licenciafree_esp where claveFREE='" & clave & "'")
            ConfiguracionInicial()
            ' Form1_Load dejado a medias (carpeta de trabajo...): el programa arranca otra vez
            CuandoSeAbra(Function(f) f.Text = frm0Etiquetas(80), Sub(f) f.Close())
            Invocar(ventana, "Form1_Load", ventana, EventArgs.Empty)
            ventana.Timer1.Enabled = False
            ventana.Timer2.Enabled = False
        End Try
    End Sub

    <Fact>
    Public Sub LicenciaProDeOtroEquipoLaRechazaComprobandoLicencia()
        Principal()
        Dim ini As String = Path.Combine(CarpetaConfiguracion(), "hps_licencia.ini")
        ' el archivo como lo deja frmRegistrando, con una clave que no es la de este equipo
        Dim lineas() As String = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src", "configuracion", "hps_licencia.ini"))
        lineas(1) = "ID=HPS_PRO"
        lineas(2) = "KEY=0123456789abcdef0123456789abcdef01234567"
        lineas(3) = "DESCRIP=0123456789abcdef0123456789abcdef01234567"
        lineas(5) = "IDLICENCIA=HPS-0001"
        File.WriteAllLines(ini, lineas)
        ' Tras el aviso, el programa vuelve a dejar el archivo FREE y llama a Application.Restart, que
        ' en Mono arranca de nuevo el proceso actual (aquí, el ejecutor de pruebas) aunque se anule el
        ' cierre: la prueba mantiene el archivo abierto para lectura, así la reescritura falla, el
        ' propio Catch del temporizador la recoge y no se llega al reinicio.
        Dim aviso As Boolean = False
        Try
            Using bloqueo As New FileStream(ini, FileMode.Open, FileAccess.Read, FileShare.Read)
                CuandoSeAbra(Function(f) f.Text = frm27Etiquetas(71), Sub(f)
                                                                          aviso = True
                                                                          Clic(f, "Button1_Click")
                                                                      End Sub)
                CuandoSeAbra(Function(f) f.Name = "frmComprobandoLicencia" AndAlso aviso, Sub(f) f.Close())
                PRO_VALIDA = 0
                BradaVio.My.MyProject.Forms.frmComprobandoLicencia.ShowDialog()
                BradaVio.My.MyProject.Forms.frmComprobandoLicencia.Dispose()
            End Using

            Assert.True(aviso)
            Assert.Equal(0, PRO_VALIDA)
        Finally
            ConfiguracionInicial()
        End Try
    End Sub

    <Fact>
    Public Sub RegistroDesdeAyudaLoRechazaElServidor()
        Dim ventana As frmPrincipal = Principal()
        ConfiguracionInicial()
        Dim rechazo As Boolean = False
        CuandoSeAbra("frmRegistro", Sub(f)
                                        CType(f, frmRegistro).TextBox1.Text = "HPS-0001"
                                        CType(f, frmRegistro).TextBox2.Text = "0123456789abcdef0123456789abcdef01234567"
                                        Clic(f, "btnRegistrar_Click")
                                    End Sub)
        CuandoSeAbra(Function(f) f.Text = frm27Etiquetas(56), Sub(f)
                                                                  rechazo = True
                                                                  Clic(f, "Button1_Click")
                                                              End Sub)
        CuandoSeAbra(Function(f) f.Name = "frmRegistro" AndAlso rechazo, Sub(f) Clic(f, "btnCancelar_Click"))

        Clic(ventana, "Menu7Opcion3ToolStripMenuItem_Click")

        Assert.True(rechazo)
        Assert.Equal("0", Sql("select count(*) from hps.licenciaregistradas"))
        Assert.Equal("ID=HPS_FREE", File.ReadAllLines(Path.Combine(CarpetaConfiguracion(), "hps_licencia.ini"))(1))
    End Sub

    <Fact>
    Public Sub SinServidorCadaComprobacionSigueSuCaminoSinConexion()
        Dim ventana As frmPrincipal = Principal()
        ConfiguracionInicial()
        ' Form1_Load fija el puerto del servidor; la prueba lo cambia por uno cerrado en esta máquina.
        Dim puerto As String = txtPORT
        Try
            txtPORT = "1"

            ' validación FREE: al tercer intento se da por válida y el programa sigue
            FREE_VALIDA = 0
            PonerCampo(ventana, "intentosVALIDACION", 0)
            For intento As Integer = 1 To 3
                Invocar(ventana, "Timer2_Tick", ventana, EventArgs.Empty)
            Next
            Assert.Equal(1, FREE_VALIDA)

            ' registro PRO: tras 16 intentos, el aviso 10 y la ventana de registro se cierra
            Dim aviso10 As Boolean = False
            Dim registrandoCerrada As Boolean = False
            CuandoSeAbra("frmRegistro", Sub(f) Clic(f, "btnRegistrar_Click"))
            CuandoSeAbra("frmRegistrando", Sub(f)
                                               Dim intentos As Integer = 0
                                               Do While Not aviso10 AndAlso intentos < 30
                                                   Invocar(f, "Timer1_Tick", f, EventArgs.Empty)
                                                   intentos += 1
                                               Loop
                                               registrandoCerrada = Not f.Visible
                                               If Not registrandoCerrada Then f.Close()
                                           End Sub)
            CuandoSeAbra(Function(f) f.Text = frm27Etiquetas(46) AndAlso parametro1Formulario = 10, Sub(f)
                                                                                                        aviso10 = True
                                                                                                        Clic(f, "Button1_Click")
                                                                                                    End Sub)
            CuandoSeAbra(Function(f) f.Name = "frmRegistro" AndAlso aviso10, Sub(f) Clic(f, "btnCancelar_Click"))
            Clic(ventana, "Menu7Opcion3ToolStripMenuItem_Click")
            Assert.True(aviso10)
            Assert.True(registrandoCerrada)

            ' comprobación PRO: tras 21 intentos, el aviso 8 y PRO_VALIDA = 0
            Dim aviso8 As Boolean = False
            CuandoSeAbra("frmComprobandoLicencia", Sub(f)
                                                       Dim intentos As Integer = 0
                                                       Do While Not aviso8 AndAlso intentos < 30
                                                           Invocar(f, "Timer1_Tick", f, EventArgs.Empty)
                                                           intentos += 1
                                                       Loop
                                                       If Not aviso8 Then f.Close()
                                                   End Sub)
            CuandoSeAbra(Function(f) f.Text = frm27Etiquetas(36) AndAlso parametro1Formulario = 8, Sub(f)
                                                                                                       aviso8 = True
                                                                                                       Clic(f, "Button1_Click")
                                                                                                   End Sub)
            PRO_VALIDA = 0
            BradaVio.My.MyProject.Forms.frmComprobandoLicencia.ShowDialog()
            BradaVio.My.MyProject.Forms.frmComprobandoLicencia.Dispose()
            Assert.True(aviso8)
            Assert.Equal(0, PRO_VALIDA)
        Finally
            txtPORT = puerto
            ConfiguracionInicial()
        End Try
    End Sub

    ' La clave FREE de este equipo, como la calculan Timer1 y Timer2.
    Private Function ClaveFree(ByVal ventana As frmPrincipal) As String
        Return ventana.getSHA1Hash(ventana.GetHDSerial() & "FREE")
    End Function

    ' El registro FREE hecho por el propio programa (Timer1), para las pruebas que parten de una fila.
    Private Sub Registrar(ByVal ventana As frmPrincipal, ByVal clave As String)
        Sql("delete from hps.licenciafree_esp where claveFREE='" & clave & "'")
        PonerCampo(ventana, "intentosREGISTRO", 0)
        Invocar(ventana, "Timer1_Tick", ventana, EventArgs.Empty)
        Assert.Equal("1", Sql("select count(*) from hps.licenciafree_esp where claveFREE='" & clave & "'"))
    End Sub

    Private Sub PonerCampo(ByVal objeto As Object, ByVal campo As String, ByVal valor As Object)
        objeto.GetType().GetField(campo, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(objeto, valor)
    End Sub

    ' Consulta como root de esta máquina (el usuario de CI) con el cliente mysql; devuelve la salida
    ' sin cabecera, columnas separadas por tabuladores.
    Private Function Sql(ByVal consulta As String) As String
        Dim inicio As New ProcessStartInfo("mysql", "-N -B -e """ & consulta & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using proceso As Process = Process.Start(inicio)
            Dim salida As String = proceso.StandardOutput.ReadToEnd()
            proceso.WaitForExit()
            Return salida.Trim()
        End Using
    End Function

End Class
