Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.barraH = New System.Windows.Forms.HScrollBar()
        Me.odlgTextFile = New System.Windows.Forms.OpenFileDialog()
        Me.grDibujarFiguras = New System.Windows.Forms.GroupBox()
        Me.btnLinea = New System.Windows.Forms.Button()
        Me.btncirculo = New System.Windows.Forms.Button()
        Me.btnDibujaInteriorCuadro = New System.Windows.Forms.Button()
        Me.btnDibujaCuadro = New System.Windows.Forms.Button()
        Me.btnRehacer = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.btnDeshacer = New System.Windows.Forms.Button()
        Me.btnDisminuir = New System.Windows.Forms.Button()
        Me.btnAumentar = New System.Windows.Forms.Button()
        Me.btnGotero = New System.Windows.Forms.Button()
        Me.lienzo = New System.Windows.Forms.PictureBox()
        Me.btnRelleno2 = New System.Windows.Forms.Button()
        Me.btnRelleno6 = New System.Windows.Forms.Button()
        Me.btnRelleno1 = New System.Windows.Forms.Button()
        Me.btnRelleno5 = New System.Windows.Forms.Button()
        Me.btnRelleno9 = New System.Windows.Forms.Button()
        Me.btnRelleno3 = New System.Windows.Forms.Button()
        Me.btnRelleno8 = New System.Windows.Forms.Button()
        Me.btnRelleno4 = New System.Windows.Forms.Button()
        Me.btnRelleno7 = New System.Windows.Forms.Button()
        Me.btnRelleno10 = New System.Windows.Forms.Button()
        Me.btnRelleno11 = New System.Windows.Forms.Button()
        Me.btnRelleno12 = New System.Windows.Forms.Button()
        Me.btnRelleno13 = New System.Windows.Forms.Button()
        Me.btnRelleno14 = New System.Windows.Forms.Button()
        Me.btnRelleno15 = New System.Windows.Forms.Button()
        Me.gpTipoPerfilado = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTotalAlto = New System.Windows.Forms.Label()
        Me.txtTotalAncho = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNumeroColores = New System.Windows.Forms.Label()
        Me.grpDimensiones = New System.Windows.Forms.GroupBox()
        Me.pbColorSeleccionado = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grpColorActivo = New System.Windows.Forms.GroupBox()
        Me.txtPosicionCursorX = New System.Windows.Forms.Label()
        Me.txtPosicionCursorY = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpPuntoActivo = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pbColorActual = New System.Windows.Forms.PictureBox()
        Me.pbColorActualFig = New System.Windows.Forms.PictureBox()
        Me.grpColoresCelda = New System.Windows.Forms.GroupBox()
        Me.barraV = New System.Windows.Forms.VScrollBar()
        Me.Menu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion2BIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu1Opcion3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu1Opcion5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu1Opcion6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu1Opcion8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion81 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion82 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion83 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion85 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion84 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion86 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion87ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion88 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu1Opcion89 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu1Opcion9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu1Opcion7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu2Opcion1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu2Opcion2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu2Opcion3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu4Opcion0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu4Opcion1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu4Opcion2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu4Opcion3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu4Opcion5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu4Opcion4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu3Opcion1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu3Opcion2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu3Opcion2BIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu3Opcion3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu3Opcion4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu5Opcion1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu5Opcion2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu5Opcion3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu5Opcion4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu5Opcion41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu5Opcion42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu5Opcion43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu5Opcion5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu5Opcion6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu6Opcion1BIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu6Opcion1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu6Opcion11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu6Opcion12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu6Opcion2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu6Opcion3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu6Opcion4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu7Opcion1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu7Opcion3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu7Opcion2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.grpZoom = New System.Windows.Forms.GroupBox()
        Me.grpHacerDeshacer = New System.Windows.Forms.GroupBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cbInspectorCeldas = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnTodosColores = New System.Windows.Forms.Button()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.grpMezclaColores = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.grDibujarFiguras.SuspendLayout()
        CType(Me.lienzo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpTipoPerfilado.SuspendLayout()
        Me.grpDimensiones.SuspendLayout()
        CType(Me.pbColorSeleccionado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpColorActivo.SuspendLayout()
        Me.grpPuntoActivo.SuspendLayout()
        CType(Me.pbColorActual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColorActualFig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpColoresCelda.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.grpZoom.SuspendLayout()
        Me.grpHacerDeshacer.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMezclaColores.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'barraH
        '
        resources.ApplyResources(Me.barraH, "barraH")
        Me.barraH.Maximum = 1050
        Me.barraH.Name = "barraH"
        Me.HelpProvider1.SetShowHelp(Me.barraH, CType(resources.GetObject("barraH.ShowHelp"), Boolean))
        Me.barraH.SmallChange = 10
        '
        'odlgTextFile
        '
        Me.odlgTextFile.FileName = "OpenFileDialog1"
        '
        'grDibujarFiguras
        '
        resources.ApplyResources(Me.grDibujarFiguras, "grDibujarFiguras")
        Me.grDibujarFiguras.BackColor = System.Drawing.Color.Transparent
        Me.grDibujarFiguras.Controls.Add(Me.btnLinea)
        Me.grDibujarFiguras.Controls.Add(Me.btncirculo)
        Me.grDibujarFiguras.Controls.Add(Me.btnDibujaInteriorCuadro)
        Me.grDibujarFiguras.Controls.Add(Me.btnDibujaCuadro)
        Me.grDibujarFiguras.Name = "grDibujarFiguras"
        Me.HelpProvider1.SetShowHelp(Me.grDibujarFiguras, CType(resources.GetObject("grDibujarFiguras.ShowHelp"), Boolean))
        Me.grDibujarFiguras.TabStop = False
        '
        'btnLinea
        '
        resources.ApplyResources(Me.btnLinea, "btnLinea")
        Me.btnLinea.Name = "btnLinea"
        Me.HelpProvider1.SetShowHelp(Me.btnLinea, CType(resources.GetObject("btnLinea.ShowHelp"), Boolean))
        Me.btnLinea.UseVisualStyleBackColor = True
        '
        'btncirculo
        '
        resources.ApplyResources(Me.btncirculo, "btncirculo")
        Me.btncirculo.Name = "btncirculo"
        Me.HelpProvider1.SetShowHelp(Me.btncirculo, CType(resources.GetObject("btncirculo.ShowHelp"), Boolean))
        Me.btncirculo.UseVisualStyleBackColor = True
        '
        'btnDibujaInteriorCuadro
        '
        resources.ApplyResources(Me.btnDibujaInteriorCuadro, "btnDibujaInteriorCuadro")
        Me.btnDibujaInteriorCuadro.Name = "btnDibujaInteriorCuadro"
        Me.HelpProvider1.SetShowHelp(Me.btnDibujaInteriorCuadro, CType(resources.GetObject("btnDibujaInteriorCuadro.ShowHelp"), Boolean))
        Me.btnDibujaInteriorCuadro.UseVisualStyleBackColor = True
        '
        'btnDibujaCuadro
        '
        resources.ApplyResources(Me.btnDibujaCuadro, "btnDibujaCuadro")
        Me.btnDibujaCuadro.Name = "btnDibujaCuadro"
        Me.HelpProvider1.SetShowHelp(Me.btnDibujaCuadro, CType(resources.GetObject("btnDibujaCuadro.ShowHelp"), Boolean))
        Me.btnDibujaCuadro.UseVisualStyleBackColor = True
        '
        'btnRehacer
        '
        resources.ApplyResources(Me.btnRehacer, "btnRehacer")
        Me.btnRehacer.Name = "btnRehacer"
        Me.HelpProvider1.SetShowHelp(Me.btnRehacer, CType(resources.GetObject("btnRehacer.ShowHelp"), Boolean))
        Me.btnRehacer.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.HelpProvider1.SetShowHelp(Me.PrintPreviewDialog1, CType(resources.GetObject("PrintPreviewDialog1.ShowHelp"), Boolean))
        '
        'btnDeshacer
        '
        resources.ApplyResources(Me.btnDeshacer, "btnDeshacer")
        Me.btnDeshacer.Name = "btnDeshacer"
        Me.HelpProvider1.SetShowHelp(Me.btnDeshacer, CType(resources.GetObject("btnDeshacer.ShowHelp"), Boolean))
        Me.btnDeshacer.UseVisualStyleBackColor = True
        '
        'btnDisminuir
        '
        resources.ApplyResources(Me.btnDisminuir, "btnDisminuir")
        Me.btnDisminuir.Name = "btnDisminuir"
        Me.HelpProvider1.SetShowHelp(Me.btnDisminuir, CType(resources.GetObject("btnDisminuir.ShowHelp"), Boolean))
        Me.btnDisminuir.UseVisualStyleBackColor = True
        '
        'btnAumentar
        '
        resources.ApplyResources(Me.btnAumentar, "btnAumentar")
        Me.btnAumentar.Name = "btnAumentar"
        Me.HelpProvider1.SetShowHelp(Me.btnAumentar, CType(resources.GetObject("btnAumentar.ShowHelp"), Boolean))
        Me.btnAumentar.UseVisualStyleBackColor = True
        '
        'btnGotero
        '
        resources.ApplyResources(Me.btnGotero, "btnGotero")
        Me.btnGotero.Name = "btnGotero"
        Me.HelpProvider1.SetShowHelp(Me.btnGotero, CType(resources.GetObject("btnGotero.ShowHelp"), Boolean))
        Me.btnGotero.UseVisualStyleBackColor = True
        '
        'lienzo
        '
        Me.lienzo.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lienzo, "lienzo")
        Me.lienzo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lienzo.Name = "lienzo"
        Me.HelpProvider1.SetShowHelp(Me.lienzo, CType(resources.GetObject("lienzo.ShowHelp"), Boolean))
        Me.lienzo.TabStop = False
        '
        'btnRelleno2
        '
        resources.ApplyResources(Me.btnRelleno2, "btnRelleno2")
        Me.btnRelleno2.Name = "btnRelleno2"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno2, CType(resources.GetObject("btnRelleno2.ShowHelp"), Boolean))
        Me.btnRelleno2.UseVisualStyleBackColor = True
        '
        'btnRelleno6
        '
        resources.ApplyResources(Me.btnRelleno6, "btnRelleno6")
        Me.btnRelleno6.Name = "btnRelleno6"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno6, CType(resources.GetObject("btnRelleno6.ShowHelp"), Boolean))
        Me.btnRelleno6.UseVisualStyleBackColor = True
        '
        'btnRelleno1
        '
        resources.ApplyResources(Me.btnRelleno1, "btnRelleno1")
        Me.btnRelleno1.Name = "btnRelleno1"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno1, CType(resources.GetObject("btnRelleno1.ShowHelp"), Boolean))
        Me.btnRelleno1.UseVisualStyleBackColor = True
        '
        'btnRelleno5
        '
        resources.ApplyResources(Me.btnRelleno5, "btnRelleno5")
        Me.btnRelleno5.Name = "btnRelleno5"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno5, CType(resources.GetObject("btnRelleno5.ShowHelp"), Boolean))
        Me.btnRelleno5.UseVisualStyleBackColor = True
        '
        'btnRelleno9
        '
        resources.ApplyResources(Me.btnRelleno9, "btnRelleno9")
        Me.btnRelleno9.Name = "btnRelleno9"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno9, CType(resources.GetObject("btnRelleno9.ShowHelp"), Boolean))
        Me.btnRelleno9.UseVisualStyleBackColor = True
        '
        'btnRelleno3
        '
        resources.ApplyResources(Me.btnRelleno3, "btnRelleno3")
        Me.btnRelleno3.Name = "btnRelleno3"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno3, CType(resources.GetObject("btnRelleno3.ShowHelp"), Boolean))
        Me.btnRelleno3.UseVisualStyleBackColor = True
        '
        'btnRelleno8
        '
        resources.ApplyResources(Me.btnRelleno8, "btnRelleno8")
        Me.btnRelleno8.Name = "btnRelleno8"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno8, CType(resources.GetObject("btnRelleno8.ShowHelp"), Boolean))
        Me.btnRelleno8.UseVisualStyleBackColor = True
        '
        'btnRelleno4
        '
        resources.ApplyResources(Me.btnRelleno4, "btnRelleno4")
        Me.btnRelleno4.Name = "btnRelleno4"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno4, CType(resources.GetObject("btnRelleno4.ShowHelp"), Boolean))
        Me.btnRelleno4.UseVisualStyleBackColor = True
        '
        'btnRelleno7
        '
        resources.ApplyResources(Me.btnRelleno7, "btnRelleno7")
        Me.btnRelleno7.Name = "btnRelleno7"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno7, CType(resources.GetObject("btnRelleno7.ShowHelp"), Boolean))
        Me.btnRelleno7.UseVisualStyleBackColor = True
        '
        'btnRelleno10
        '
        resources.ApplyResources(Me.btnRelleno10, "btnRelleno10")
        Me.btnRelleno10.Name = "btnRelleno10"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno10, CType(resources.GetObject("btnRelleno10.ShowHelp"), Boolean))
        Me.btnRelleno10.UseVisualStyleBackColor = True
        '
        'btnRelleno11
        '
        resources.ApplyResources(Me.btnRelleno11, "btnRelleno11")
        Me.btnRelleno11.Name = "btnRelleno11"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno11, CType(resources.GetObject("btnRelleno11.ShowHelp"), Boolean))
        Me.btnRelleno11.UseVisualStyleBackColor = True
        '
        'btnRelleno12
        '
        resources.ApplyResources(Me.btnRelleno12, "btnRelleno12")
        Me.btnRelleno12.Name = "btnRelleno12"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno12, CType(resources.GetObject("btnRelleno12.ShowHelp"), Boolean))
        Me.btnRelleno12.UseVisualStyleBackColor = True
        '
        'btnRelleno13
        '
        resources.ApplyResources(Me.btnRelleno13, "btnRelleno13")
        Me.btnRelleno13.Name = "btnRelleno13"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno13, CType(resources.GetObject("btnRelleno13.ShowHelp"), Boolean))
        Me.btnRelleno13.UseVisualStyleBackColor = True
        '
        'btnRelleno14
        '
        resources.ApplyResources(Me.btnRelleno14, "btnRelleno14")
        Me.btnRelleno14.Name = "btnRelleno14"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno14, CType(resources.GetObject("btnRelleno14.ShowHelp"), Boolean))
        Me.btnRelleno14.UseVisualStyleBackColor = True
        '
        'btnRelleno15
        '
        resources.ApplyResources(Me.btnRelleno15, "btnRelleno15")
        Me.btnRelleno15.Name = "btnRelleno15"
        Me.HelpProvider1.SetShowHelp(Me.btnRelleno15, CType(resources.GetObject("btnRelleno15.ShowHelp"), Boolean))
        Me.btnRelleno15.UseVisualStyleBackColor = True
        '
        'gpTipoPerfilado
        '
        resources.ApplyResources(Me.gpTipoPerfilado, "gpTipoPerfilado")
        Me.gpTipoPerfilado.BackColor = System.Drawing.Color.Transparent
        Me.gpTipoPerfilado.Controls.Add(Me.btnRelleno8)
        Me.gpTipoPerfilado.Controls.Add(Me.btnRelleno15)
        Me.gpTipoPerfilado.Controls.Add(Me.btnRelleno4)
        Me.gpTipoPerfilado.Controls.Add(Me.btnRelleno6)
        Me.gpTipoPerfilado.Controls.Add(Me.btnRelleno2)
        Me.gpTipoPerfilado.Name = "gpTipoPerfilado"
        Me.HelpProvider1.SetShowHelp(Me.gpTipoPerfilado, CType(resources.GetObject("gpTipoPerfilado.ShowHelp"), Boolean))
        Me.gpTipoPerfilado.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.HelpProvider1.SetShowHelp(Me.Label14, CType(resources.GetObject("Label14.ShowHelp"), Boolean))
        '
        'txtTotalAlto
        '
        resources.ApplyResources(Me.txtTotalAlto, "txtTotalAlto")
        Me.txtTotalAlto.Name = "txtTotalAlto"
        Me.HelpProvider1.SetShowHelp(Me.txtTotalAlto, CType(resources.GetObject("txtTotalAlto.ShowHelp"), Boolean))
        '
        'txtTotalAncho
        '
        resources.ApplyResources(Me.txtTotalAncho, "txtTotalAncho")
        Me.txtTotalAncho.Name = "txtTotalAncho"
        Me.HelpProvider1.SetShowHelp(Me.txtTotalAncho, CType(resources.GetObject("txtTotalAncho.ShowHelp"), Boolean))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.HelpProvider1.SetShowHelp(Me.Label4, CType(resources.GetObject("Label4.ShowHelp"), Boolean))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.HelpProvider1.SetShowHelp(Me.Label3, CType(resources.GetObject("Label3.ShowHelp"), Boolean))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.HelpProvider1.SetShowHelp(Me.Label8, CType(resources.GetObject("Label8.ShowHelp"), Boolean))
        '
        'txtNumeroColores
        '
        resources.ApplyResources(Me.txtNumeroColores, "txtNumeroColores")
        Me.txtNumeroColores.Name = "txtNumeroColores"
        Me.HelpProvider1.SetShowHelp(Me.txtNumeroColores, CType(resources.GetObject("txtNumeroColores.ShowHelp"), Boolean))
        '
        'grpDimensiones
        '
        resources.ApplyResources(Me.grpDimensiones, "grpDimensiones")
        Me.grpDimensiones.BackColor = System.Drawing.Color.Transparent
        Me.grpDimensiones.Controls.Add(Me.txtNumeroColores)
        Me.grpDimensiones.Controls.Add(Me.Label8)
        Me.grpDimensiones.Controls.Add(Me.Label3)
        Me.grpDimensiones.Controls.Add(Me.Label4)
        Me.grpDimensiones.Controls.Add(Me.txtTotalAncho)
        Me.grpDimensiones.Controls.Add(Me.txtTotalAlto)
        Me.grpDimensiones.Name = "grpDimensiones"
        Me.HelpProvider1.SetShowHelp(Me.grpDimensiones, CType(resources.GetObject("grpDimensiones.ShowHelp"), Boolean))
        Me.grpDimensiones.TabStop = False
        '
        'pbColorSeleccionado
        '
        resources.ApplyResources(Me.pbColorSeleccionado, "pbColorSeleccionado")
        Me.pbColorSeleccionado.Name = "pbColorSeleccionado"
        Me.HelpProvider1.SetShowHelp(Me.pbColorSeleccionado, CType(resources.GetObject("pbColorSeleccionado.ShowHelp"), Boolean))
        Me.pbColorSeleccionado.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.HelpProvider1.SetShowHelp(Me.Label10, CType(resources.GetObject("Label10.ShowHelp"), Boolean))
        '
        'grpColorActivo
        '
        resources.ApplyResources(Me.grpColorActivo, "grpColorActivo")
        Me.grpColorActivo.BackColor = System.Drawing.Color.Transparent
        Me.grpColorActivo.Controls.Add(Me.Label10)
        Me.grpColorActivo.Controls.Add(Me.pbColorSeleccionado)
        Me.grpColorActivo.Name = "grpColorActivo"
        Me.HelpProvider1.SetShowHelp(Me.grpColorActivo, CType(resources.GetObject("grpColorActivo.ShowHelp"), Boolean))
        Me.grpColorActivo.TabStop = False
        '
        'txtPosicionCursorX
        '
        resources.ApplyResources(Me.txtPosicionCursorX, "txtPosicionCursorX")
        Me.txtPosicionCursorX.Name = "txtPosicionCursorX"
        Me.HelpProvider1.SetShowHelp(Me.txtPosicionCursorX, CType(resources.GetObject("txtPosicionCursorX.ShowHelp"), Boolean))
        '
        'txtPosicionCursorY
        '
        resources.ApplyResources(Me.txtPosicionCursorY, "txtPosicionCursorY")
        Me.txtPosicionCursorY.Name = "txtPosicionCursorY"
        Me.HelpProvider1.SetShowHelp(Me.txtPosicionCursorY, CType(resources.GetObject("txtPosicionCursorY.ShowHelp"), Boolean))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.HelpProvider1.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.HelpProvider1.SetShowHelp(Me.Label2, CType(resources.GetObject("Label2.ShowHelp"), Boolean))
        '
        'grpPuntoActivo
        '
        resources.ApplyResources(Me.grpPuntoActivo, "grpPuntoActivo")
        Me.grpPuntoActivo.BackColor = System.Drawing.Color.Transparent
        Me.grpPuntoActivo.Controls.Add(Me.Label2)
        Me.grpPuntoActivo.Controls.Add(Me.Label1)
        Me.grpPuntoActivo.Controls.Add(Me.txtPosicionCursorY)
        Me.grpPuntoActivo.Controls.Add(Me.txtPosicionCursorX)
        Me.grpPuntoActivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpPuntoActivo.Name = "grpPuntoActivo"
        Me.HelpProvider1.SetShowHelp(Me.grpPuntoActivo, CType(resources.GetObject("grpPuntoActivo.ShowHelp"), Boolean))
        Me.grpPuntoActivo.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.HelpProvider1.SetShowHelp(Me.Label9, CType(resources.GetObject("Label9.ShowHelp"), Boolean))
        '
        'pbColorActual
        '
        resources.ApplyResources(Me.pbColorActual, "pbColorActual")
        Me.pbColorActual.Name = "pbColorActual"
        Me.HelpProvider1.SetShowHelp(Me.pbColorActual, CType(resources.GetObject("pbColorActual.ShowHelp"), Boolean))
        Me.pbColorActual.TabStop = False
        '
        'pbColorActualFig
        '
        resources.ApplyResources(Me.pbColorActualFig, "pbColorActualFig")
        Me.pbColorActualFig.Name = "pbColorActualFig"
        Me.HelpProvider1.SetShowHelp(Me.pbColorActualFig, CType(resources.GetObject("pbColorActualFig.ShowHelp"), Boolean))
        Me.pbColorActualFig.TabStop = False
        '
        'grpColoresCelda
        '
        resources.ApplyResources(Me.grpColoresCelda, "grpColoresCelda")
        Me.grpColoresCelda.BackColor = System.Drawing.Color.Transparent
        Me.grpColoresCelda.Controls.Add(Me.pbColorActualFig)
        Me.grpColoresCelda.Controls.Add(Me.pbColorActual)
        Me.grpColoresCelda.Controls.Add(Me.Label14)
        Me.grpColoresCelda.Controls.Add(Me.Label9)
        Me.grpColoresCelda.Name = "grpColoresCelda"
        Me.HelpProvider1.SetShowHelp(Me.grpColoresCelda, CType(resources.GetObject("grpColoresCelda.ShowHelp"), Boolean))
        Me.grpColoresCelda.TabStop = False
        '
        'barraV
        '
        resources.ApplyResources(Me.barraV, "barraV")
        Me.barraV.Maximum = 600
        Me.barraV.Name = "barraV"
        Me.HelpProvider1.SetShowHelp(Me.barraV, CType(resources.GetObject("barraV.ShowHelp"), Boolean))
        Me.barraV.SmallChange = 10
        '
        'Menu1
        '
        Me.Menu1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu1Opcion1, Me.Menu1Opcion2BIS, Me.Menu1Opcion2, Me.ToolStripSeparator3, Me.Menu1Opcion3, Me.Menu1Opcion4, Me.ToolStripSeparator1, Me.Menu1Opcion5, Me.ToolStripSeparator2, Me.Menu1Opcion6, Me.ToolStripSeparator4, Me.Menu1Opcion8, Me.ToolStripSeparator11, Me.Menu1Opcion9, Me.ToolStripSeparator12, Me.Menu1Opcion7})
        resources.ApplyResources(Me.Menu1, "Menu1")
        Me.Menu1.Name = "Menu1"
        '
        'Menu1Opcion1
        '
        resources.ApplyResources(Me.Menu1Opcion1, "Menu1Opcion1")
        Me.Menu1Opcion1.Name = "Menu1Opcion1"
        '
        'Menu1Opcion2BIS
        '
        Me.Menu1Opcion2BIS.Name = "Menu1Opcion2BIS"
        resources.ApplyResources(Me.Menu1Opcion2BIS, "Menu1Opcion2BIS")
        '
        'Menu1Opcion2
        '
        Me.Menu1Opcion2.Name = "Menu1Opcion2"
        resources.ApplyResources(Me.Menu1Opcion2, "Menu1Opcion2")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'Menu1Opcion3
        '
        resources.ApplyResources(Me.Menu1Opcion3, "Menu1Opcion3")
        Me.Menu1Opcion3.Name = "Menu1Opcion3"
        '
        'Menu1Opcion4
        '
        Me.Menu1Opcion4.Name = "Menu1Opcion4"
        resources.ApplyResources(Me.Menu1Opcion4, "Menu1Opcion4")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'Menu1Opcion5
        '
        Me.Menu1Opcion5.Name = "Menu1Opcion5"
        resources.ApplyResources(Me.Menu1Opcion5, "Menu1Opcion5")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'Menu1Opcion6
        '
        resources.ApplyResources(Me.Menu1Opcion6, "Menu1Opcion6")
        Me.Menu1Opcion6.Name = "Menu1Opcion6"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'Menu1Opcion8
        '
        Me.Menu1Opcion8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu1Opcion81, Me.Menu1Opcion82, Me.Menu1Opcion83, Me.Menu1Opcion85, Me.Menu1Opcion84, Me.Menu1Opcion86, Me.Menu1Opcion87ToolStripMenuItem, Me.Menu1Opcion88, Me.Menu1Opcion89})
        Me.Menu1Opcion8.Name = "Menu1Opcion8"
        resources.ApplyResources(Me.Menu1Opcion8, "Menu1Opcion8")
        '
        'Menu1Opcion81
        '
        Me.Menu1Opcion81.Name = "Menu1Opcion81"
        resources.ApplyResources(Me.Menu1Opcion81, "Menu1Opcion81")
        '
        'Menu1Opcion82
        '
        Me.Menu1Opcion82.Name = "Menu1Opcion82"
        resources.ApplyResources(Me.Menu1Opcion82, "Menu1Opcion82")
        '
        'Menu1Opcion83
        '
        Me.Menu1Opcion83.Name = "Menu1Opcion83"
        resources.ApplyResources(Me.Menu1Opcion83, "Menu1Opcion83")
        '
        'Menu1Opcion85
        '
        Me.Menu1Opcion85.Name = "Menu1Opcion85"
        resources.ApplyResources(Me.Menu1Opcion85, "Menu1Opcion85")
        '
        'Menu1Opcion84
        '
        Me.Menu1Opcion84.Name = "Menu1Opcion84"
        resources.ApplyResources(Me.Menu1Opcion84, "Menu1Opcion84")
        '
        'Menu1Opcion86
        '
        Me.Menu1Opcion86.Name = "Menu1Opcion86"
        resources.ApplyResources(Me.Menu1Opcion86, "Menu1Opcion86")
        '
        'Menu1Opcion87ToolStripMenuItem
        '
        Me.Menu1Opcion87ToolStripMenuItem.Checked = True
        Me.Menu1Opcion87ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Menu1Opcion87ToolStripMenuItem.Name = "Menu1Opcion87ToolStripMenuItem"
        resources.ApplyResources(Me.Menu1Opcion87ToolStripMenuItem, "Menu1Opcion87ToolStripMenuItem")
        '
        'Menu1Opcion88
        '
        Me.Menu1Opcion88.Name = "Menu1Opcion88"
        resources.ApplyResources(Me.Menu1Opcion88, "Menu1Opcion88")
        '
        'Menu1Opcion89
        '
        Me.Menu1Opcion89.Name = "Menu1Opcion89"
        resources.ApplyResources(Me.Menu1Opcion89, "Menu1Opcion89")
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'Menu1Opcion9
        '
        Me.Menu1Opcion9.Name = "Menu1Opcion9"
        resources.ApplyResources(Me.Menu1Opcion9, "Menu1Opcion9")
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'Menu1Opcion7
        '
        Me.Menu1Opcion7.Name = "Menu1Opcion7"
        resources.ApplyResources(Me.Menu1Opcion7, "Menu1Opcion7")
        '
        'Menu2
        '
        Me.Menu2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu2Opcion1, Me.Menu2Opcion2, Me.Menu2Opcion3})
        resources.ApplyResources(Me.Menu2, "Menu2")
        Me.Menu2.Name = "Menu2"
        '
        'Menu2Opcion1
        '
        Me.Menu2Opcion1.Name = "Menu2Opcion1"
        resources.ApplyResources(Me.Menu2Opcion1, "Menu2Opcion1")
        '
        'Menu2Opcion2
        '
        Me.Menu2Opcion2.Name = "Menu2Opcion2"
        resources.ApplyResources(Me.Menu2Opcion2, "Menu2Opcion2")
        '
        'Menu2Opcion3
        '
        Me.Menu2Opcion3.Name = "Menu2Opcion3"
        resources.ApplyResources(Me.Menu2Opcion3, "Menu2Opcion3")
        '
        'Menu4
        '
        Me.Menu4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu4Opcion0, Me.ToolStripSeparator9, Me.Menu4Opcion1, Me.Menu4Opcion2, Me.ToolStripSeparator7, Me.Menu4Opcion3, Me.Menu4Opcion5, Me.Menu4Opcion4})
        resources.ApplyResources(Me.Menu4, "Menu4")
        Me.Menu4.Name = "Menu4"
        '
        'Menu4Opcion0
        '
        Me.Menu4Opcion0.Name = "Menu4Opcion0"
        resources.ApplyResources(Me.Menu4Opcion0, "Menu4Opcion0")
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'Menu4Opcion1
        '
        Me.Menu4Opcion1.Name = "Menu4Opcion1"
        resources.ApplyResources(Me.Menu4Opcion1, "Menu4Opcion1")
        '
        'Menu4Opcion2
        '
        Me.Menu4Opcion2.Name = "Menu4Opcion2"
        resources.ApplyResources(Me.Menu4Opcion2, "Menu4Opcion2")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'Menu4Opcion3
        '
        Me.Menu4Opcion3.Name = "Menu4Opcion3"
        resources.ApplyResources(Me.Menu4Opcion3, "Menu4Opcion3")
        '
        'Menu4Opcion5
        '
        Me.Menu4Opcion5.Name = "Menu4Opcion5"
        resources.ApplyResources(Me.Menu4Opcion5, "Menu4Opcion5")
        '
        'Menu4Opcion4
        '
        Me.Menu4Opcion4.Name = "Menu4Opcion4"
        resources.ApplyResources(Me.Menu4Opcion4, "Menu4Opcion4")
        '
        'Menu3
        '
        Me.Menu3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu3Opcion1, Me.Menu3Opcion2, Me.ToolStripSeparator10, Me.Menu3Opcion2BIS, Me.Menu3Opcion3, Me.Menu3Opcion4})
        resources.ApplyResources(Me.Menu3, "Menu3")
        Me.Menu3.Name = "Menu3"
        '
        'Menu3Opcion1
        '
        Me.Menu3Opcion1.Name = "Menu3Opcion1"
        resources.ApplyResources(Me.Menu3Opcion1, "Menu3Opcion1")
        '
        'Menu3Opcion2
        '
        Me.Menu3Opcion2.Name = "Menu3Opcion2"
        resources.ApplyResources(Me.Menu3Opcion2, "Menu3Opcion2")
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'Menu3Opcion2BIS
        '
        Me.Menu3Opcion2BIS.Name = "Menu3Opcion2BIS"
        resources.ApplyResources(Me.Menu3Opcion2BIS, "Menu3Opcion2BIS")
        '
        'Menu3Opcion3
        '
        Me.Menu3Opcion3.Name = "Menu3Opcion3"
        resources.ApplyResources(Me.Menu3Opcion3, "Menu3Opcion3")
        '
        'Menu3Opcion4
        '
        Me.Menu3Opcion4.Name = "Menu3Opcion4"
        resources.ApplyResources(Me.Menu3Opcion4, "Menu3Opcion4")
        '
        'Menu5
        '
        Me.Menu5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu5Opcion1, Me.Menu5Opcion2, Me.Menu5Opcion3, Me.ToolStripSeparator5, Me.Menu5Opcion4, Me.ToolStripSeparator6, Me.Menu5Opcion5, Me.Menu5Opcion6})
        resources.ApplyResources(Me.Menu5, "Menu5")
        Me.Menu5.Name = "Menu5"
        '
        'Menu5Opcion1
        '
        Me.Menu5Opcion1.Checked = True
        Me.Menu5Opcion1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Menu5Opcion1.Name = "Menu5Opcion1"
        resources.ApplyResources(Me.Menu5Opcion1, "Menu5Opcion1")
        '
        'Menu5Opcion2
        '
        Me.Menu5Opcion2.Checked = True
        Me.Menu5Opcion2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Menu5Opcion2.Name = "Menu5Opcion2"
        resources.ApplyResources(Me.Menu5Opcion2, "Menu5Opcion2")
        '
        'Menu5Opcion3
        '
        Me.Menu5Opcion3.Name = "Menu5Opcion3"
        resources.ApplyResources(Me.Menu5Opcion3, "Menu5Opcion3")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'Menu5Opcion4
        '
        Me.Menu5Opcion4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu5Opcion41, Me.Menu5Opcion42, Me.Menu5Opcion43})
        Me.Menu5Opcion4.Name = "Menu5Opcion4"
        resources.ApplyResources(Me.Menu5Opcion4, "Menu5Opcion4")
        '
        'Menu5Opcion41
        '
        Me.Menu5Opcion41.Name = "Menu5Opcion41"
        resources.ApplyResources(Me.Menu5Opcion41, "Menu5Opcion41")
        '
        'Menu5Opcion42
        '
        Me.Menu5Opcion42.Name = "Menu5Opcion42"
        resources.ApplyResources(Me.Menu5Opcion42, "Menu5Opcion42")
        '
        'Menu5Opcion43
        '
        Me.Menu5Opcion43.Name = "Menu5Opcion43"
        resources.ApplyResources(Me.Menu5Opcion43, "Menu5Opcion43")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'Menu5Opcion5
        '
        Me.Menu5Opcion5.Name = "Menu5Opcion5"
        resources.ApplyResources(Me.Menu5Opcion5, "Menu5Opcion5")
        '
        'Menu5Opcion6
        '
        Me.Menu5Opcion6.Name = "Menu5Opcion6"
        resources.ApplyResources(Me.Menu5Opcion6, "Menu5Opcion6")
        '
        'Menu6
        '
        Me.Menu6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu6Opcion1BIS, Me.Menu6Opcion1, Me.Menu6Opcion2, Me.Menu6Opcion3, Me.ToolStripSeparator8, Me.Menu6Opcion4})
        resources.ApplyResources(Me.Menu6, "Menu6")
        Me.Menu6.Name = "Menu6"
        '
        'Menu6Opcion1BIS
        '
        Me.Menu6Opcion1BIS.Name = "Menu6Opcion1BIS"
        resources.ApplyResources(Me.Menu6Opcion1BIS, "Menu6Opcion1BIS")
        '
        'Menu6Opcion1
        '
        Me.Menu6Opcion1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu6Opcion11, Me.Menu6Opcion12})
        Me.Menu6Opcion1.Name = "Menu6Opcion1"
        resources.ApplyResources(Me.Menu6Opcion1, "Menu6Opcion1")
        '
        'Menu6Opcion11
        '
        Me.Menu6Opcion11.Name = "Menu6Opcion11"
        resources.ApplyResources(Me.Menu6Opcion11, "Menu6Opcion11")
        '
        'Menu6Opcion12
        '
        Me.Menu6Opcion12.Name = "Menu6Opcion12"
        resources.ApplyResources(Me.Menu6Opcion12, "Menu6Opcion12")
        '
        'Menu6Opcion2
        '
        Me.Menu6Opcion2.Name = "Menu6Opcion2"
        resources.ApplyResources(Me.Menu6Opcion2, "Menu6Opcion2")
        '
        'Menu6Opcion3
        '
        Me.Menu6Opcion3.Name = "Menu6Opcion3"
        resources.ApplyResources(Me.Menu6Opcion3, "Menu6Opcion3")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'Menu6Opcion4
        '
        Me.Menu6Opcion4.Name = "Menu6Opcion4"
        resources.ApplyResources(Me.Menu6Opcion4, "Menu6Opcion4")
        '
        'Menu7
        '
        Me.Menu7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu7Opcion1, Me.Menu7Opcion3, Me.ToolStripSeparator13, Me.Menu7Opcion2})
        resources.ApplyResources(Me.Menu7, "Menu7")
        Me.Menu7.Name = "Menu7"
        '
        'Menu7Opcion1
        '
        Me.Menu7Opcion1.Name = "Menu7Opcion1"
        resources.ApplyResources(Me.Menu7Opcion1, "Menu7Opcion1")
        '
        'Menu7Opcion3
        '
        Me.Menu7Opcion3.Name = "Menu7Opcion3"
        resources.ApplyResources(Me.Menu7Opcion3, "Menu7Opcion3")
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'Menu7Opcion2
        '
        Me.Menu7Opcion2.Name = "Menu7Opcion2"
        resources.ApplyResources(Me.Menu7Opcion2, "Menu7Opcion2")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu1, Me.Menu2, Me.Menu4, Me.Menu3, Me.Menu5, Me.Menu6, Me.Menu8, Me.Menu7})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.HelpProvider1.SetShowHelp(Me.MenuStrip1, CType(resources.GetObject("MenuStrip1.ShowHelp"), Boolean))
        '
        'Menu8
        '
        resources.ApplyResources(Me.Menu8, "Menu8")
        Me.Menu8.Name = "Menu8"
        '
        'grpZoom
        '
        resources.ApplyResources(Me.grpZoom, "grpZoom")
        Me.grpZoom.BackColor = System.Drawing.Color.Transparent
        Me.grpZoom.Controls.Add(Me.btnDisminuir)
        Me.grpZoom.Controls.Add(Me.btnAumentar)
        Me.grpZoom.Name = "grpZoom"
        Me.HelpProvider1.SetShowHelp(Me.grpZoom, CType(resources.GetObject("grpZoom.ShowHelp"), Boolean))
        Me.grpZoom.TabStop = False
        '
        'grpHacerDeshacer
        '
        resources.ApplyResources(Me.grpHacerDeshacer, "grpHacerDeshacer")
        Me.grpHacerDeshacer.BackColor = System.Drawing.Color.Transparent
        Me.grpHacerDeshacer.Controls.Add(Me.btnDeshacer)
        Me.grpHacerDeshacer.Controls.Add(Me.btnRehacer)
        Me.grpHacerDeshacer.Name = "grpHacerDeshacer"
        Me.HelpProvider1.SetShowHelp(Me.grpHacerDeshacer, CType(resources.GetObject("grpHacerDeshacer.ShowHelp"), Boolean))
        Me.grpHacerDeshacer.TabStop = False
        '
        'cbInspectorCeldas
        '
        resources.ApplyResources(Me.cbInspectorCeldas, "cbInspectorCeldas")
        Me.cbInspectorCeldas.BackColor = System.Drawing.Color.Transparent
        Me.cbInspectorCeldas.Name = "cbInspectorCeldas"
        Me.HelpProvider1.SetShowHelp(Me.cbInspectorCeldas, CType(resources.GetObject("cbInspectorCeldas.ShowHelp"), Boolean))
        Me.cbInspectorCeldas.UseVisualStyleBackColor = False
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.HelpProvider1.SetShowHelp(Me.Label11, CType(resources.GetObject("Label11.ShowHelp"), Boolean))
        '
        'btnTodosColores
        '
        resources.ApplyResources(Me.btnTodosColores, "btnTodosColores")
        Me.btnTodosColores.Name = "btnTodosColores"
        Me.HelpProvider1.SetShowHelp(Me.btnTodosColores, CType(resources.GetObject("btnTodosColores.ShowHelp"), Boolean))
        Me.btnTodosColores.UseVisualStyleBackColor = True
        '
        'pbLogo
        '
        resources.ApplyResources(Me.pbLogo, "pbLogo")
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.Name = "pbLogo"
        Me.HelpProvider1.SetShowHelp(Me.pbLogo, CType(resources.GetObject("pbLogo.ShowHelp"), Boolean))
        Me.pbLogo.TabStop = False
        '
        'grpMezclaColores
        '
        resources.ApplyResources(Me.grpMezclaColores, "grpMezclaColores")
        Me.grpMezclaColores.BackColor = System.Drawing.Color.Transparent
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno14)
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno11)
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno10)
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno13)
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno1)
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno7)
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno5)
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno12)
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno3)
        Me.grpMezclaColores.Controls.Add(Me.btnRelleno9)
        Me.grpMezclaColores.Name = "grpMezclaColores"
        Me.HelpProvider1.SetShowHelp(Me.grpMezclaColores, CType(resources.GetObject("grpMezclaColores.ShowHelp"), Boolean))
        Me.grpMezclaColores.TabStop = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.HelpProvider1.SetShowHelp(Me.PictureBox1, CType(resources.GetObject("PictureBox1.ShowHelp"), Boolean))
        Me.PictureBox1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 15000
        '
        'Timer2
        '
        Me.Timer2.Interval = 3000
        '
        'frmPrincipal
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GrayText
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.grpMezclaColores)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.btnTodosColores)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cbInspectorCeldas)
        Me.Controls.Add(Me.grpHacerDeshacer)
        Me.Controls.Add(Me.grpZoom)
        Me.Controls.Add(Me.grpColoresCelda)
        Me.Controls.Add(Me.grpColorActivo)
        Me.Controls.Add(Me.gpTipoPerfilado)
        Me.Controls.Add(Me.barraV)
        Me.Controls.Add(Me.btnGotero)
        Me.Controls.Add(Me.grpPuntoActivo)
        Me.Controls.Add(Me.grpDimensiones)
        Me.Controls.Add(Me.grDibujarFiguras)
        Me.Controls.Add(Me.barraH)
        Me.Controls.Add(Me.lienzo)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmPrincipal"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.grDibujarFiguras.ResumeLayout(False)
        CType(Me.lienzo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpTipoPerfilado.ResumeLayout(False)
        Me.grpDimensiones.ResumeLayout(False)
        Me.grpDimensiones.PerformLayout()
        CType(Me.pbColorSeleccionado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpColorActivo.ResumeLayout(False)
        Me.grpColorActivo.PerformLayout()
        Me.grpPuntoActivo.ResumeLayout(False)
        Me.grpPuntoActivo.PerformLayout()
        CType(Me.pbColorActual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColorActualFig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpColoresCelda.ResumeLayout(False)
        Me.grpColoresCelda.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.grpZoom.ResumeLayout(False)
        Me.grpHacerDeshacer.ResumeLayout(False)
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMezclaColores.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
