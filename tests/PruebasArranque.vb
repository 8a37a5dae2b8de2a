' Pruebas del arranque: la ventana principal pasa otra vez por su Form1_Load, como al arrancar el
' programa, con los archivos de configuración que cada prueba deja en la carpeta de pruebas.
Imports System.Reflection

Public Class PruebasArranque

    ''' <summary>Form1_Load de la ventana principal, como al arrancar. Devuelve cómo quedaron los
    ''' temporizadores de la licencia (registro FREE, validación FREE) y los para después.</summary>
    Private Function Arrancar(ByVal ventana As frmPrincipal) As Boolean()
        ' La línea de órdenes del ejecutor de pruebas no nombra un .hps: el programa lo avisa.
        CuandoSeAbra(Function(f) f.Text = frm0Etiquetas(80), Sub(f) f.Close())
        Try
            Invocar(ventana, "Form1_Load", ventana, EventArgs.Empty)
            Return {ventana.Timer1.Enabled, ventana.Timer2.Enabled}
        Finally
            ventana.Timer1.Enabled = False
            ventana.Timer2.Enabled = False
        End Try
    End Function

    <Fact>
    Public Sub ArranqueGratuitoLlegaALaVentanaPrincipalConLaLicenciaEnVigor()
        Dim ventana As frmPrincipal = Principal()
        ConfiguracionInicial()

        Dim temporizadores() As Boolean = Arrancar(ventana)

        Assert.Equal("BradaVio v1.005.003 (Versión GRATUITA)", ventana.Text)
        ' ESTADO vacío: la versión FREE se registra en segundo plano; ni la validación ni la licencia PRO
        Assert.Equal({True, False}, temporizadores)
        Assert.Equal(0, PRO_VALIDA)
        ' lienzo nuevo de 40 x 40 con el color de partida, la entrada 8 de la tabla (DMC 351)
        Assert.Equal(40, numero_cuadrosX)
        Assert.Equal(40, numero_cuadrosY)
        Assert.Equal(Color.FromArgb(233, 106, 103).ToArgb(), ventana.pbColorSeleccionado.BackColor.ToArgb())
        Assert.Equal("351", ventana.Label10.Text)
    End Sub

    <Fact>
    Public Sub EtiquetasCargadasEnSusBloques()
        Dim ventana As frmPrincipal = Principal()

        Assert.Equal("Archivo", ventana.Menu1.Text)
        Assert.Equal("Ayuda", ventana.Menu7.Text)
        Assert.Equal("Acerca de BradaVio...", ventana.Menu7Opcion2.Text)
        Assert.Equal("Círculo: pulse y arrastre sobre el lienzo.", Ayuda(3))
        ' los dos últimos bloques: una línea de más o de menos antes de ellos los desplazaría
        Assert.Equal("Asistente - Paso 7", frm37Etiquetas(0))
        Assert.Equal({"Enviando el pedido", "Espere, por favor...", "Se está enviando su pedido por correo electrónico."}, frm38Etiquetas.Take(3))
    End Sub

    <Fact>
    Public Sub TablaDeColoresCargadaAlArrancar()
        Principal()

        Assert.Equal(447, NUMERO_COLORES)
        ' primera y última entradas: los seis bloques empiezan y acaban donde deben
        Assert.Equal({"3713", "3713", "255,226,226", "Salmon Very Light"}, Entrada(0))
        Assert.Equal({"351", "351", "233,106,103", "Coral"}, Entrada(8))
        Assert.Equal({"9001", "5w", "255,255,255", "Fabric White"}, Entrada(445))
        Assert.Equal({"310", "310", "0,0,0", "Black"}, Entrada(446))
    End Sub

    Private Function Entrada(ByVal i As Integer) As String()
        Return {colorDMC(i).codigoDMC, colorDMC(i).codigoPANDA, colorDMC(i).R & "," & colorDMC(i).G & "," & colorDMC(i).B, colorDMC(i).nombreColor}
    End Function

    <Fact>
    Public Sub InicialEligeElEditorYGuardaLaCasillaEnHpsIni()
        Dim ventana As frmPrincipal = Principal()
        ConfiguracionInicial("1")
        Dim pregunta As String = Nothing
        CuandoSeAbra("frmInicial", Sub(f)
                                       Dim inicial As frmInicial = CType(f, frmInicial)
                                       pregunta = inicial.Label10.Text
                                       inicial.RadioButton1.Checked = True
                                       inicial.CheckBox1.Checked = False
                                       Clic(inicial, "Button1_Click")
                                   End Sub)
        Dim ini() As String
        Try
            Arrancar(ventana)
            ini = File.ReadAllLines(Path.Combine(CarpetaConfiguracion(), "hps.ini"))
        Finally
            ConfiguracionInicial()
        End Try

        Assert.Equal("¿Qué desea hacer?", pregunta)
        ' hps.ini queda igual salvo la quinta línea, el aviso de inicio
        Assert.Equal({"1", "1", "tkSeSIduzSY=", "ySm6RDNeA8s=", "0"}, ini)
        Assert.Equal(0, ASISTENTE_ACTIVO)
        ' el editor sigue en la ventana principal, sin el asistente
        Assert.Equal(1, parametro1Formulario)
        Assert.True(ventana.Visible)
    End Sub

    <Fact>
    Public Sub AcercaDeMuestraLaVersionYLaLicenciaGratuita()
        Dim ventana As frmPrincipal = Principal()
        Dim textos() As String = Nothing
        CuandoSeAbra("frmAcercaDe", Sub(f)
                                        Dim acerca As frmAcercaDe = CType(f, frmAcercaDe)
                                        textos = {acerca.Label2.Text, acerca.Label3.Text}
                                        Clic(acerca, "btnCerrar_Click")
                                    End Sub)

        Clic(ventana, "AcercaDeBradaVioToolStripMenuItem_Click_1")

        Assert.Equal({"Versión 1.005.003", "Licencia: versión gratuita (FREE)"}, textos)
    End Sub

    <Fact>
    Public Sub SinHpsIniElProgramaPideReinstalarlo()
        Dim ventana As frmPrincipal = Principal()
        ConfiguracionInicial()
        File.Delete(Path.Combine(CarpetaConfiguracion(), "hps.ini"))
        Dim aviso As String = Nothing
        CuandoSeAbra(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Text <> frm0Etiquetas(80),
                     Sub(f)
                         aviso = CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
                         f.Close()
                     End Sub)
        ' Tras el aviso el programa se cierra (Application.Exit): aquí se cancela ese cierre para
        ' que la ventana siga abierta para las demás pruebas.
        Dim noCerrar As FormClosingEventHandler = Sub(s, e) e.Cancel = (e.CloseReason = CloseReason.ApplicationExitCall)
        Dim abiertas As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        For Each f As Form In abiertas
            AddHandler f.FormClosing, noCerrar
        Next
        Try
            Arrancar(ventana)
        Finally
            For Each f As Form In abiertas
                RemoveHandler f.FormClosing, noCerrar
            Next
            ConfiguracionInicial()
        End Try

        Assert.Equal("Por favor, reinstale la aplicación", aviso)
    End Sub

End Class
