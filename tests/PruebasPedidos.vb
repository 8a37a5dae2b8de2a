' Pruebas de los pedidos y del asistente: el pedido desde el gráfico y el manual (frmCrearPedido),
' los datos de envío (frmDatosPedido, datos.txt), los pasos del asistente y su envío por correo
' (frmResumenPedidoAsistente) al sustituto del servidor de correo, y el aviso de inicio
' (frmVisualizarAsistente).
Imports System.Reflection

Public Class PruebasPedidos

    ' Donde el sustituto de los servidores de correo (stubs/smtp) deja cada mensaje
    Private Const CARPETA_CORREO As String = "/var/lib/bradavio-smtp/correo"

    ' ---------------------------------------------------------------------------------------------
    ' Ayudas: un lienzo nuevo y puntos pintados como lo hace el usuario, la lectura del pedido
    ' ---------------------------------------------------------------------------------------------

    Private Sub NuevoLienzo(ByVal v As frmPrincipal, ByVal x As Integer, ByVal y As Integer)
        CuandoSeAbra("frmNuevoLienzo", Sub(f)
                                           Dim n As frmNuevoLienzo = CType(f, frmNuevoLienzo)
                                           n.tbNuevaX.Text = CStr(x)
                                           n.tbNuevaY.Text = CStr(y)
                                           Clic(n, "btnContinuar_Click")
                                       End Sub)
        Clic(v, "ToolStripMenuItem2_Click")
    End Sub

    ''' <summary>Puntos enteros (btnRelleno8) del color del catálogo indicado, con el clic izquierdo
    ''' del lienzo en cada celda (columna, fila).</summary>
    Private Sub Pintar(ByVal v As frmPrincipal, ByVal indice As Integer, ByVal ParamArray celdas() As Integer)
        ColorSeleccionado = colorDMC(indice)
        Clic(v, "btnRelleno8_Click")
        Campo(v, "dibujarFigura", 0)
        Campo(v, "goteroActivado", 0)
        For i As Integer = 0 To celdas.Length - 1 Step 2
            v.columna = celdas(i)
            v.fila = celdas(i + 1)
            Invocar(v, "lienzo_MouseClick", v.lienzo, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Next
    End Sub

    Private Sub Campo(ByVal objeto As Object, ByVal nombre As String, ByVal valor As Object)
        objeto.GetType().GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(objeto, valor)
    End Sub

    ''' <summary>Las líneas del pedido como "código nombre madejas" (sin la fila nueva del grid).</summary>
    Private Function Lineas(ByVal pedido As frmCrearPedido) As String()
        Dim r As New List(Of String)
        For Each fila As DataGridViewRow In pedido.DataGridView1.Rows
            If Not fila.IsNewRow Then r.Add(fila.Cells(1).Value & " " & fila.Cells(2).Value & " " & fila.Cells(3).Value)
        Next
        Return r.ToArray()
    End Function

    ''' <summary>El último pedido guardado en la carpeta pedidos del programa.</summary>
    Private Function UltimoPedido() As String()
        Dim carpeta As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pedidos")
        Return File.ReadAllLines(New DirectoryInfo(carpeta).GetFiles("pedido*.ped").OrderBy(Function(a) a.LastWriteTimeUtc).Last().FullName)
    End Function

    ' ---------------------------------------------------------------------------------------------
    ' Ayudas del asistente: el paso 6 rellenado, el envío del paso 7 y los correos del sustituto
    ' ---------------------------------------------------------------------------------------------

    ''' <summary>Un paso del asistente como lo muestra su bucle (frmPrincipal.Arranque.vb): ShowDialog y
    ''' Dispose. Los botones de los pasos los ocultan (Me.Hide), lo que bajo Mono deja deshabilitada
    ''' la ventana principal: se habilita como hace el bucle al volver al editor.</summary>
    Private Sub Paso(ByVal paso As Form)
        paso.ShowDialog()
        paso.Dispose()
        Principal().Enabled = True
    End Sub

    ''' <summary>frmDatosPedidoAsistente (paso 6) rellenado y Siguiente, como en el bucle del asistente.</summary>
    Private Sub DatosDelPedidoAsistente(ByVal correoCliente As String, ByVal zona As Integer)
        CuandoSeAbra("frmDatosPedidoAsistente", Sub(f)
                                                    Dim d As frmDatosPedidoAsistente = CType(f, frmDatosPedidoAsistente)
                                                    d.TextBox1.Text = "Luis" : d.TextBox2.Text = "Pérez Gil"
                                                    d.TextBox3.Text = "611222333" : d.TextBox4.Text = correoCliente
                                                    d.TextBox5.Text = "Gran Vía 2" : d.TextBox6.Text = "08001"
                                                    d.TextBox7.Text = "Barcelona" : d.TextBox8.Text = "Barcelona" : d.TextBox9.Text = "España"
                                                    d.ComboBox1.SelectedIndex = zona
                                                    d.ComboBox2.SelectedIndex = 3
                                                    Clic(d, "Button2_Click")
                                                End Sub)
        Paso(BradaVio.My.MyProject.Forms.frmDatosPedidoAsistente)
    End Sub

    ''' <summary>"Enviar pedido" del paso 7 (frmResumenPedidoAsistente.Button2_Click) con sus avisos
    ''' (frmMensajesGenericos) aceptados; devuelve los avisos mostrados en orden.</summary>
    Private Function EnviarPedido() As List(Of Integer)
        Dim avisos As New List(Of Integer)
        Dim aceptar As Action(Of Form) = Nothing
        aceptar = Sub(f)
                      avisos.Add(parametro1Formulario)
                      ' el aviso siguiente, si lo hay, se contesta igual
                      If parametro1Formulario = 2 Then CuandoSeAbra("frmMensajesGenericos", aceptar)
                      Clic(f, "Button1_Click")
                  End Sub
        CuandoSeAbra("frmMensajesGenericos", aceptar)
        Convertidor()
        Using resumen As New frmResumenPedidoAsistente
            Clic(resumen, "Button2_Click")
        End Using
        Return avisos
    End Function

    ''' <summary>El sustituto de pdfs\convert.exe junto a las pruebas (aquí la carpeta base del
    ''' programa), copiado del programa compilado. Devuelve la carpeta de éste, donde también está
    ''' con la \ en el nombre, como lo busca Shell con la ruta relativa desde la carpeta actual.</summary>
    Private Function Convertidor() As String
        Dim aqui As String = AppDomain.CurrentDomain.BaseDirectory
        Dim programa As String = Path.GetFullPath(Path.Combine(aqui, "..", "..", "..", "..", "src", "bin", New DirectoryInfo(aqui).Parent.Name, "net48"))
        Directory.CreateDirectory(Path.Combine(aqui, "pdfs"))
        File.Copy(Path.Combine(programa, "pdfs", "convert.exe"), Path.Combine(aqui, "pdfs", "convert.exe"), True)
        Return programa
    End Function

    Private Function Correos() As String()
        Return Directory.GetFiles(CARPETA_CORREO, "*.eml")
    End Function

    ''' <summary>Los correos que han llegado desde "antes" con la marca de la prueba en su dirección o
    ''' en su texto (otras pruebas pueden enviar a la vez), por orden de llegada.</summary>
    Private Function CorreosDe(ByVal antes() As String, ByVal marca As String) As String()
        Return Correos().Except(antes).Where(Function(c) File.ReadAllText(c).Contains(marca) OrElse Cuerpo(c).Contains(marca)).OrderBy(Function(c) c).ToArray()
    End Function

    ''' <summary>El texto del mensaje (la parte text/plain, en base64).</summary>
    Private Function Cuerpo(ByVal eml As String) As String
        Dim lineas() As String = File.ReadAllLines(eml)
        Dim i As Integer = Array.FindIndex(lineas, Function(l) l.ToLowerInvariant().StartsWith("content-type: text/plain"))
        If i < 0 Then Return ""
        Do While lineas(i) <> "" : i += 1 : Loop
        Dim b64 As New Text.StringBuilder
        i += 1
        Do While i < lineas.Length AndAlso lineas(i) <> "" : b64.Append(lineas(i)) : i += 1 : Loop
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(b64.ToString())).TrimStart(ChrW(&HFEFF))
    End Function

    ''' <summary>Un lienzo nuevo de 40 x 40 (el tamaño con que arranca el programa) con 3 puntos
    ''' de 351 (Coral, entrada 8) y 1 de la entrada 100.</summary>
    Private Function GraficoDePrueba() As frmPrincipal
        Dim v As frmPrincipal = Principal()
        tipoLabor = 1
        NuevoLienzo(v, 40, 40)
        Pintar(v, 8, 1, 1, 2, 1, 3, 1)
        Pintar(v, 100, 5, 5)
        Return v
    End Function

    ' ---------------------------------------------------------------------------------------------
    ' Los trabajos
    ' ---------------------------------------------------------------------------------------------

    <Fact>
    Public Sub PedidoDesdeElGraficoTraeUnaLineaPorColorConSusMadejas()
        Dim v As frmPrincipal = GraficoDePrueba()
        Dim leidas() As String = Nothing
        Dim total As String = Nothing, numero As String = Nothing
        CuandoSeAbra("frmCrearPedido", Sub(f)
                                           Dim p As frmCrearPedido = CType(f, frmCrearPedido)
                                           leidas = Lineas(p)
                                           total = p.Label6.Text : numero = p.Label2.Text
                                           f.Close()
                                       End Sub)

        Clic(v, "Menu6Opcion12_Click")

        ' por orden del catálogo; la tela (1596 puntos sin pintar) también se pide
        Assert.Equal({"351 Coral 1", colorDMC(100).codigoPANDA & " " & colorDMC(100).nombreColor & " 1", "5w Fabric White 1"}, leidas)
        Assert.Equal(CStr(3 * 0.7), total)
        Assert.Equal("3", numero)
        Assert.False(generarPedidoAPartirGrafico)
    End Sub

    <Fact>
    Public Sub PedidoManualSeLlenaConLaPaletaSeVaciaYSeGuarda()
        Dim v As frmPrincipal = Principal()
        datosEnvioNombre = "Ana" : datosEnvioApellidos = "García" : datosEnvioEMail = "ana@cliente.example"
        Dim pasos As New List(Of String)
        CuandoSeAbra("frmCrearPedido",
                     Sub(f)
                         Dim p As frmCrearPedido = CType(f, frmCrearPedido)
                         pasos.Add(Lineas(p).Length & " líneas")
                         ' Añadir color: se elige en la paleta (entrada 8, 351) y se escriben las madejas
                         Dim elegir = Sub(indice As Integer)
                                          CuandoSeAbra("frmPaleta", Sub(pal)
                                                                        Invocar(pal, "RatonPulsado", ArrayPicturescolores(indice).pbColor, EventArgs.Empty)
                                                                        Clic(pal, "btnAceptar_Click")
                                                                    End Sub)
                                          Clic(p, "Button2_Click")
                                      End Sub
                         elegir(8)
                         p.DataGridView1.Item(3, 0).Value = 3
                         pasos.Add(String.Join("|", Lineas(p)) & " " & p.Label6.Text)
                         ' Vaciar el pedido
                         Clic(p, "Button1_Click")
                         pasos.Add(Lineas(p).Length & " líneas " & p.Label6.Text)
                         elegir(100)
                         p.DataGridView1.Item(3, 0).Value = 2
                         ' Guardar: escribe el archivo del pedido y cierra
                         Clic(p, "Button4_Click")
                     End Sub)

        Clic(v, "Menu6Opcion11_Click")

        Assert.Equal({"0 líneas", "351 Coral 3 " & CStr(3 * 0.7), "0 líneas 0"}, pasos)
        Dim guardado() As String = UltimoPedido()
        Assert.Contains("Nombre: Ana", guardado)
        Assert.Contains("EMail: ana@cliente.example", guardado)
        Assert.Equal({"Linea Detalle 0---> CODIGO PANDA: " & colorDMC(100).codigoPANDA & " Numero madejas: 2"},
                     guardado.Where(Function(l) l.StartsWith("Linea Detalle")))

        ' el pedido guardado se envía por correo (Menu6Opcion4); el sustituto solo toma el usuario tras STARTTLS
        Dim antes() As String = Correos()
        Dim aviso As String = Nothing
        CuandoSeAbra(Function(f) f IsNot v, Sub(f)
                                                aviso = f.Text
                                                f.Close()
                                            End Sub)
        Clic(v, "Menu6Opcion4_Click_1")
        Assert.Equal(frm0Etiquetas(109), aviso)
        Assert.Single(CorreosDe(antes, "EMail: ana@cliente.example"))
    End Sub

    <Fact>
    Public Sub DatosDeEnvioSeGuardanEnDatosTxtYSeVuelvenALeer()
        Dim v As frmPrincipal = Principal()
        Dim carpetaAntes As String = carpetaTrabajo
        Dim datos As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\BradaVio\pedidos\datos.txt"
        Dim antes() As String = If(File.Exists(datos), File.ReadAllLines(datos), Nothing)
        Dim valores() As String = {"Ana", "García López", "600123456", "ana@cliente.example", "Calle Mayor 1", "28001", "Madrid", "Madrid", "España"}
        Dim leidos() As String = Nothing
        Try
            CuandoSeAbra("frmDatosPedido", Sub(f)
                                               Dim d As frmDatosPedido = CType(f, frmDatosPedido)
                                               Dim cajas() As TextBox = {d.txtNombre, d.txtApellidos, d.txtTelefono, d.txtEMail, d.txtDireccion, d.txtCodigoPostal, d.txtPoblacion, d.txtProvincia, d.txtPais}
                                               For i As Integer = 0 To 8
                                                   cajas(i).Text = valores(i)
                                               Next
                                               d.CheckBox1.Checked = True
                                               Clic(d, "btnAceptar_Click")
                                           End Sub)
            Clic(v, "Menu6Opcion3_Click")
            Assert.Equal(valores, File.ReadAllLines(datos))

            ' Otra sesión: nada en memoria, los datos salen de datos.txt
            datosEnvioNombre = Nothing : datosEnvioApellidos = Nothing : datosEnvioTelefono = Nothing
            datosEnvioEMail = Nothing : datosEnvioDireccion = Nothing : datosEnvioCodigoPostal = Nothing
            datosEnvioPoblacion = Nothing : datosEnvioProvincia = Nothing : datosEnvioPais = Nothing
            CuandoSeAbra("frmDatosPedido", Sub(f)
                                               Dim d As frmDatosPedido = CType(f, frmDatosPedido)
                                               leidos = {d.txtNombre.Text, d.txtApellidos.Text, d.txtTelefono.Text, d.txtEMail.Text, d.txtDireccion.Text, d.txtCodigoPostal.Text, d.txtPoblacion.Text, d.txtProvincia.Text, d.txtPais.Text}
                                               Clic(d, "btnCancelar_Click")
                                           End Sub)
            Clic(v, "Menu6Opcion3_Click")
        Finally
            carpetaTrabajo = carpetaAntes
            If antes IsNot Nothing Then File.WriteAllLines(datos, antes) Else File.Delete(datos)
        End Try

        Assert.Equal(valores, leidos)
    End Sub

    <Fact>
    Public Sub EnvioDelAsistenteLlegaAlSustitutoConElGraficoAdjuntoYLaCopiaAlCliente()
        GraficoDePrueba()
        Dim marca As String = "luis" & Date.Now.Ticks
        DatosDelPedidoAsistente(marca & "@cliente.example", 0)
        Dim antes() As String = Correos()

        Dim avisos As List(Of Integer) = EnviarPedido()

        ' confirmar (2) y enviados (5); el asistente sigue con el paso 8 (parametro3Formulario 4)
        Assert.Equal({2, 5}, avisos)
        Assert.Equal(4, parametro3Formulario)
        Dim nuevos() As String = CorreosDe(antes, marca)
        Assert.Equal(2, nuevos.Length)
        Dim tienda As String = File.ReadAllText(nuevos(0))
        Assert.Contains("To: responsable@correo.example", tienda)
        Assert.Contains("filename=graficodepedido.pdf", tienda)
        Assert.Contains(frm11Etiquetas(39) & frm11Etiquetas(96), Cuerpo(nuevos(0)))
        Dim cliente As String = File.ReadAllText(nuevos(1))
        Assert.Contains("To: " & marca & "@cliente.example", cliente)
        Assert.DoesNotContain("filename=", cliente)
        Assert.Contains("Luis", Cuerpo(nuevos(1)))
    End Sub

    <Fact>
    Public Sub VisualizarAsistenteMuestraYCambiaElAvisoDeInicioEnHpsIni()
        Dim v As frmPrincipal = Principal()
        Dim ini As String = Path.Combine(CarpetaConfiguracion(), "hps.ini")
        Dim marcado As New List(Of String)
        Dim cambiar = Sub(encender As Boolean)
                          CuandoSeAbra("frmVisualizarAsistente", Sub(f)
                                                                     Dim va As frmVisualizarAsistente = CType(f, frmVisualizarAsistente)
                                                                     marcado.Add(If(va.RadioButton1.Checked, "asistente", "editor"))
                                                                     If encender Then va.RadioButton1.Checked = True Else va.RadioButton2.Checked = True
                                                                     Clic(va, "Button1_Click")
                                                                 End Sub)
                          Clic(v, "Menu1Opcion88_Click")
                      End Sub
        Dim lineas As New List(Of String)
        Try
            ConfiguracionInicial("1")
            ASISTENTE_ACTIVO = 1
            cambiar(False)
            lineas.Add(File.ReadAllLines(ini)(4) & ASISTENTE_ACTIVO)
            cambiar(True)
            lineas.Add(File.ReadAllLines(ini)(4) & ASISTENTE_ACTIVO)
        Finally
            ConfiguracionInicial()
            ASISTENTE_ACTIVO = 0
        End Try

        ' la ventana muestra el valor que hay, y el nuevo queda en la quinta línea de hps.ini
        Assert.Equal({"asistente", "editor"}, marcado)
        Assert.Equal({"00", "11"}, lineas)
    End Sub

    <Fact>
    Public Sub PasosDelAsistenteDeLaFotoAlGrafico()
        Principal()
        ' la foto del paso 1: 100 x 50 píxeles, mitad roja y mitad azul
        Dim foto As String = Path.Combine(Path.GetTempPath(), "bradavio-foto-prueba.jpg")
        Using b As New Bitmap(100, 50)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.Red)
                g.FillRectangle(Brushes.Blue, 50, 0, 50, 50)
            End Using
            b.Save(foto, Imaging.ImageFormat.Jpeg)
        End Using
        seguirConAsistente = True
        Dim antes() As Object = {MAX_COLORES_GRAFICO, indicePPP, numeroPuntosPorCentimetro}
        Dim carpetaActual As String = Environment.CurrentDirectory
        Directory.SetCurrentDirectory(Convertidor())
        Dim medida As String = Nothing
        Try
            ' Paso 1: la foto (lo que deja Examinar); Paso 2: la tela (Aida 11); Paso 3: 10 cm el lado
            ' mayor; Paso 4: 20 colores y el gráfico
            CuandoSeAbra("frmAsistentePaso1", Sub(f)
                                                  rutaImagen_asistente = foto
                                                  CType(f, frmAsistentePaso1).TextBox1.Text = foto
                                                  Clic(f, "Button2_Click")
                                              End Sub)
            Paso(BradaVio.My.MyProject.Forms.frmAsistentePaso1)
            CuandoSeAbra("frmAsistentePaso20", Sub(f)
                                                   CType(f, frmAsistentePaso20).ComboBox1.SelectedIndex = 0
                                                   Clic(f, "Button2_Click")
                                               End Sub)
            Paso(BradaVio.My.MyProject.Forms.frmAsistentePaso20)
            CuandoSeAbra("frmAsistentePaso21", Sub(f)
                                                   CType(f, frmAsistentePaso21).ComboBox1.SelectedIndex = 0
                                                   medida = CType(f, frmAsistentePaso21).Label2.Text
                                                   Clic(f, "Button2_Click")
                                               End Sub)
            Paso(BradaVio.My.MyProject.Forms.frmAsistentePaso21)
            CuandoSeAbra("frmAsistentePaso22", Sub(f)
                                                   CType(f, frmAsistentePaso22).ComboBox2.SelectedIndex = 100
                                                   Clic(f, "Button4_Click")
                                               End Sub)
            Paso(BradaVio.My.MyProject.Forms.frmAsistentePaso22)
        Finally
            Directory.SetCurrentDirectory(carpetaActual)
        End Try
        Dim resultado() As Object = {MAX_COLORES_GRAFICO, indicePPP, numeroPuntosPorCentimetro, numero_cuadrosX, numero_cuadrosY}
        Dim colores As Integer = totalColoresImagenCargada
        ' otra vez el lienzo de 40 x 40 y los valores con que arranca el programa
        NuevoLienzo(Principal(), 40, 40)
        MAX_COLORES_GRAFICO = antes(0) : indicePPP = antes(1) : numeroPuntosPorCentimetro = antes(2)

        ' Los botones ocultan cada paso: el asistente sigue (bajo Mono Hide también avisa al cerrar)
        Assert.True(seguirConAsistente)
        ' tela Aida 11 (4,3 puntos/cm), 20 colores como máximo
        Assert.Equal({20, 11, 4.3D}, resultado.Take(3))
        Assert.Equal(frm32Etiquetas(3) & " 10 x 5 cm", medida)
        ' 10 cm a 4,3 puntos/cm son 43 puntos en los 100 píxeles: el 43 %, de manipulada.jpg
        Assert.Equal(43.0, proporcionAsistente)
        Using m As New Bitmap(carpetaTrabajo.Replace("\"c, "/") & "/manipulada.jpg")
            Assert.Equal({43, 22}, {m.Width, m.Height})
        End Using
        Assert.Equal({43, 22}, resultado.Skip(3))
        Assert.InRange(colores, 2, 20)
    End Sub

    <Fact>
    Public Sub AtrasEnElPaso1VuelveAlInicioYElEditorQuedaHabilitado()
        Dim ventana As frmPrincipal = Principal()
        ConfiguracionInicial("1")
        Dim inicio = Sub(asistente As Boolean, antes As Action)
                         CuandoSeAbra("frmInicial", Sub(f)
                                                        Dim ini As frmInicial = CType(f, frmInicial)
                                                        If asistente Then ini.RadioButton2.Checked = True Else ini.RadioButton1.Checked = True
                                                        If antes IsNot Nothing Then antes()
                                                        Clic(ini, "Button1_Click")
                                                    End Sub)
                     End Sub
        ' al arrancar: el asistente; en el paso 1, Atrás; otra vez el asistente, una foto y Siguiente;
        ' en el paso 2 (la tela), Atrás; en el paso 1, Atrás; otra vez en el inicio: el editor
        Dim tela As Boolean = False
        Dim alVolver As Action(Of Form) = Sub(p)
                                              CuandoSeAbra("frmAsistentePaso20", Sub(t)
                                                                                     tela = seguirConAsistente
                                                                                     CuandoSeAbra("frmAsistentePaso1", Sub(p1)
                                                                                                                           inicio(False, Nothing)
                                                                                                                           Clic(p1, "Button3_Click")
                                                                                                                       End Sub)
                                                                                     Clic(t, "Button3_Click")
                                                                                 End Sub)
                                              CType(p, frmAsistentePaso1).TextBox1.Text = Path.Combine(Path.GetTempPath(), "bradavio-foto-prueba.jpg")
                                              Clic(p, "Button2_Click")
                                          End Sub
        inicio(True, Sub() CuandoSeAbra("frmAsistentePaso1", Sub(p)
                                                                 inicio(True, Sub() CuandoSeAbra("frmAsistentePaso1", alVolver))
                                                                 Clic(p, "Button3_Click")
                                                             End Sub))
        ' la línea de órdenes del ejecutor de pruebas no nombra un .hps: el programa lo avisa
        CuandoSeAbra(Function(f) f.Text = frm0Etiquetas(80), Sub(f) f.Close())
        ' un cierre del programa (Application.Exit) se cuenta y se anula: la ventana sigue abierta
        Dim salidas As Integer = 0
        Dim noSalir As FormClosingEventHandler = Sub(s, e)
                                                     If e.CloseReason = CloseReason.ApplicationExitCall Then salidas += 1 : e.Cancel = True
                                                 End Sub
        Dim abiertas As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        For Each f As Form In abiertas
            AddHandler f.FormClosing, noSalir
        Next
        Dim habilitada As Boolean
        Try
            Invocar(ventana, "Form1_Load", ventana, EventArgs.Empty)
            habilitada = ventana.Enabled
        Finally
            For Each f As Form In abiertas
                RemoveHandler f.FormClosing, noSalir
            Next
            ventana.Timer1.Enabled = False
            ventana.Timer2.Enabled = False
            ConfiguracionInicial()
            ASISTENTE_ACTIVO = 0
            ' como Application.Run al acabar Form1_Load
            ventana.Visible = True
            ventana.Enabled = True
        End Try

        ' el paso 1 mostrado otra vez no cierra el programa al ocultarse: se llega a la tela
        Assert.True(tela)
        Assert.Equal(0, salidas)
        Assert.Equal(1, parametro1Formulario)
        Assert.True(habilitada)
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Reglas y errores
    ' ---------------------------------------------------------------------------------------------

    <Fact>
    Public Sub ErroresDelEnvio_GraficoSinPdfYCorreoDelClienteErroneo()
        Dim carpetaAntes As String = carpetaTrabajo
        GraficoDePrueba()
        Dim marca As String = "luis" & Date.Now.Ticks
        DatosDelPedidoAsistente(marca & "@@cliente", 1)
        Dim antes() As String = Correos()
        Dim sinPdf As List(Of Integer)

        ' sin gráfico en PDF (carpeta de trabajo inexistente): aviso 4 y no se envía nada
        carpetaTrabajo = "/tmp/bradavio-no-existe"
        Try
            sinPdf = EnviarPedido()
        Finally
            carpetaTrabajo = carpetaAntes
        End Try
        Assert.Equal({4}, sinPdf)
        Assert.Empty(CorreosDe(antes, marca))

        ' correo del cliente mal escrito: aviso 3; solo sale el de la tienda, sin ventana de espera
        Dim avisos As List(Of Integer) = EnviarPedido()
        Assert.Equal({2, 3}, avisos)
        Assert.Equal(2, parametro3Formulario)
        Dim nuevos() As String = CorreosDe(antes, marca)
        Assert.Equal(1, nuevos.Length)
        Assert.Contains("To: responsable@correo.example", File.ReadAllText(nuevos(0)))
        ' zona fuera de España: otro texto de envío que el de España
        Assert.Contains(frm11Etiquetas(39) & frm11Etiquetas(97) & vbCrLf, Cuerpo(nuevos(0)))
        Assert.False(Application.OpenForms.OfType(Of frmAsistenteEsperarEnvioCorreo)().Any(Function(f) f.Visible))
    End Sub

    <Fact>
    Public Sub MadejasPorColorEnLosLimitesDeLaRegla()
        Dim v As frmPrincipal = Principal()
        NuevoLienzo(v, 40, 40)
        Dim indices() As Integer = {8, 100, 200, 300}
        Dim puntos() As Integer = {750, 751, 2400, 2401}
        For i As Integer = 0 To NUMERO_COLORES - 1
            coloresImagenCargada(i).esta = 0
            coloresImagenCargada(i).numerodepuntos = 0
        Next
        For k As Integer = 0 To 3
            coloresImagenCargada(indices(k)).esta = 1
            coloresImagenCargada(indices(k)).numerodepuntos = puntos(k)
            coloresImagenCargada(indices(k)).colorCargado = colorDMC(indices(k))
        Next
        Dim madejas As New List(Of String)
        Try
            For Each labor As Integer In {1, 2}
                tipoLabor = labor
                CuandoSeAbra("frmCrearPedido", Sub(f)
                                                   madejas.Add(String.Join(",", Lineas(CType(f, frmCrearPedido)).Select(Function(l) l.Split(" "c).Last())))
                                                   f.Close()
                                               End Sub)
                Clic(v, "Menu6Opcion12_Click")
                madejas.Add(CStr(v.calcularMadejas()))
            Next
        Finally
            tipoLabor = 1
            NuevoLienzo(v, 40, 40)
        End Try

        ' un punto por cuadro: 2400 puntos por madeja; cada dos hilos: 750
        Assert.Equal({"1,1,1,2", "5", "1,2,4,4", "11"}, madejas)
    End Sub

    <Fact>
    Public Sub BorrarUnaLineaMantieneElPedidoGuardadoEnOrden()
        Dim v As frmPrincipal = GraficoDePrueba()
        datosEnvioNombre = "Ana"
        Dim numero As String = Nothing
        CuandoSeAbra("frmCrearPedido", Sub(f)
                                           Dim p As frmCrearPedido = CType(f, frmCrearPedido)
                                           ' la línea del medio (entrada 100)
                                           p.DataGridView1.CurrentCell = p.DataGridView1.Item(1, 1)
                                           Clic(p, "Button3_Click")
                                           p.DataGridView1.Item(3, 1).Value = 4
                                           numero = p.Label2.Text & " " & p.Label6.Text
                                           Clic(p, "Button4_Click")
                                       End Sub)

        Clic(v, "Menu6Opcion12_Click")

        Assert.Equal("2 " & CStr(5 * 0.7), numero)
        Assert.Equal({"Linea Detalle 0---> CODIGO PANDA: 351 Numero madejas: 1",
                      "Linea Detalle 1---> CODIGO PANDA: 5w Numero madejas: 4"},
                     UltimoPedido().Where(Function(l) l.StartsWith("Linea Detalle")))
    End Sub

    <Fact>
    Public Sub PrecioDelPedidoDelAsistentePorZonaFormaDePagoYTela()
        GraficoDePrueba()
        ' 3 + 1 + 1596 puntos: una madeja por color, 3 madejas
        precioTela = 6.5D
        seguirConAsistente = True
        Dim precios As New List(Of String)
        CuandoSeAbra("frmDatosPedidoAsistente",
                     Sub(f)
                         Dim d As frmDatosPedidoAsistente = CType(f, frmDatosPedidoAsistente)
                         For Each caso() As Integer In {({0, 0, 0}), ({0, 2, 0}), ({1, 0, 0}), ({2, 3, 0}), ({2, 3, 1})}
                             d.ComboBox1.SelectedIndex = caso(0)
                             d.ComboBox2.SelectedIndex = caso(1)
                             d.CheckBox1.Checked = (caso(2) = 1)
                             precios.Add(d.Label14.Text)
                         Next
                         Clic(d, "Button2_Click")
                     End Sub)
        Try
            Paso(BradaVio.My.MyProject.Forms.frmDatosPedidoAsistente)
        Finally
            precioTela = 0
        End Try

        ' coste inicial 8 + 0,70 por madeja + envío (España 5, también contra reembolso; UE 4,70;
        ' resto del mundo 9,50) + la tela si se incluye
        Dim esperado = Function(d As Decimal) CStr(d) & " €"
        Assert.Equal({esperado(15.1D), esperado(15.1D), esperado(14.8D), esperado(19.6D), esperado(26.1D)}, precios)
        Assert.Equal(26.1D, precioTotalPedido)
        ' Siguiente: el bucle del asistente pasa al resumen y el asistente sigue
        Assert.Equal(1, parametro2Formulario)
        Assert.True(seguirConAsistente)
        Assert.Equal({2, 3, 3}, {datosZona, CInt(datosFormaPago), numeroLineasPedidoAsistente})
        Assert.True(datosIncluirTela)
    End Sub

End Class
