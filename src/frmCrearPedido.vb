Imports System.Drawing.Drawing2D


''' <summary>
''' Turns the colours of the loaded picture into order lines of thread skeins, keeps the total price
''' up to date and saves the order with the shipping details.
''' </summary>
Public Class frmCrearPedido

    Dim numeroLineas As Integer
    Dim desplazamientoVertical As Integer
    Dim precioPedido As Integer
    ''' <summary>
    ''' Holds 201 lines (indices 0 to 200). numeroLineas indexes it and the grid together, so an
    ''' order can never have more than 201 lines.
    ''' </summary>
    Dim lineaPedido(200) As Pedido
    Dim cargando As Boolean
    Dim precioMadeja As Double
    Dim archivosalida As System.IO.StreamWriter
    Dim archivoentrada As System.IO.StreamReader

    ''' <summary>
    ''' Both images are read from the imagenes folder under the program directory. If either file is
    ''' missing, the Bitmap constructor throws and the form does not load.
    ''' </summary>
    Private Sub frmCrearPedido_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Imagen As Bitmap
        Dim ruta As String
        ruta = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "imagenes", "fondo.jpg")
        Imagen = New Bitmap(ruta)
        Me.BackgroundImage = Imagen
        ruta = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "imagenes", "logoventanas7.jpg")
        Imagen = New Bitmap(ruta)
        pbLogoVentanas.Top = 10
        pbLogoVentanas.Left = 5
        ' The picture box takes the size of the logo, so the image is shown at its own size.
        pbLogoVentanas.Width = Imagen.Width
        pbLogoVentanas.Height = Imagen.Height
        pbLogoVentanas.Image = Imagen

        Me.Text = frm11Etiquetas(0)
        Label4.Text = frm11Etiquetas(1)
        Label7.Text = frm11Etiquetas(2)
        Label3.Text = frm11Etiquetas(3)
        GroupBox1.Text = frm11Etiquetas(4)
        Label5.Text = frm11Etiquetas(5)
        Label1.Text = frm11Etiquetas(6)
        Button2.Text = frm11Etiquetas(7)
        Button3.Text = frm11Etiquetas(8)
        Button1.Text = frm11Etiquetas(9)
        Button4.Text = frm11Etiquetas(10)
        DataGridView1.Columns(0).HeaderText = frm11Etiquetas(11)
        DataGridView1.Columns(1).HeaderText = frm11Etiquetas(12)
        DataGridView1.Columns(2).HeaderText = frm11Etiquetas(13)
        DataGridView1.Columns(3).HeaderText = frm11Etiquetas(14)

        Label6.Text = "0"
        Label2.Text = "0"
        numeroLineas = 0
        precioPedido = 0
        ' Price of one skein. Every total and line price is this times the number of skeins.
        precioMadeja = 0.7

        If DataGridView1.RowCount = 1 Then
            DataGridView1.Columns(0).Width = 40
        End If

        DataGridView1.Columns(0).Width = 40
        DataGridView1.Columns(1).Width = 80
        DataGridView1.Columns(2).Width = 120 : DataGridView1.Columns(3).Width = 80

        DataGridView1.Width = DataGridView1.Columns(0).Width + DataGridView1.Columns(1).Width + DataGridView1.Columns(2).Width + _
            DataGridView1.Columns(3).Width + 4

        ' ----------------------------------------------------------------------------------------------------------
        ' Alineación visual de las tres columnas
        ' ----------------------------------------------------------------------------------------------------------

        DataGridView1.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' While this flag is set, CellValueChanged does not recompute anything, so filling the
        ' grid during load does not fire a recount for every cell.
        cargando = True

        inicializarLineasPedido()
        ' Pedido guardado (menú oculto), pedido a partir del gráfico, o pedido vacío que se llena con la paleta
        If cargandoPedido Then
            cargarPedido(pedidoCargar)
        ElseIf generarPedidoAPartirGrafico Then
            crearLineasPorColor()
        End If
        cargando = False

    End Sub
    Private Sub crearLineasPorColor()

        Dim i As Integer

        ' Only colours with esta = 1 get a row. numeroLineas counts those rows, so the grid row
        ' index and the lineaPedido index stay the same.
        For i = 0 To NUMERO_COLORES - 1

            If coloresImagenCargada(i).esta = 1 Then

                DataGridView1.Rows.Add(1)

                ' Only R, G and B are copied, so the cell colour is always opaque.
                DataGridView1.Rows(numeroLineas).Cells(0).Style.BackColor = System.Drawing.Color.FromArgb(coloresImagenCargada(i).colorCargado.R, _
                                                                   coloresImagenCargada(i).colorCargado.G, _
                                                                   coloresImagenCargada(i).colorCargado.B)

                DataGridView1.Item(1, numeroLineas).Value = coloresImagenCargada(i).colorCargado.codigoPANDA
                DataGridView1.Item(2, numeroLineas).Value = coloresImagenCargada(i).colorCargado.nombreColor
                ' Number of skeins by the rule of calcularMadejas (madejasColor).
                DataGridView1.Item(3, numeroLineas).Value = madejasColor(coloresImagenCargada(i).numerodepuntos)

                ' Almacenamos los datos del pedido cargados en memoria de la creación de la imagen
                lineaPedido(numeroLineas).numeroDeLinea = numeroLineas
                lineaPedido(numeroLineas).numeroMadejasPedidas = DataGridView1.Item(3, numeroLineas).Value
                ' Example: 3 skeins at 0.7 give a line price of 2.1.
                lineaPedido(numeroLineas).precioColor = precioMadeja * lineaPedido(numeroLineas).numeroMadejasPedidas
                lineaPedido(numeroLineas).indiceColor = coloresImagenCargada(i).colorCargado.indiceColor
                lineaPedido(numeroLineas).codigoPANDA = coloresImagenCargada(i).colorCargado.codigoPANDA

                numeroLineas = numeroLineas + 1

            End If

        Next

        ' Barrido para sumar el total del pedido
        Dim precio As Double
        Dim numeroMadejas As Integer
        Dim numeroFilasT As Integer

        precio = 0

        ' The total is added up from the skein column of the grid, not from lineaPedido, so the
        ' label follows what is shown.
        numeroFilasT = DataGridView1.Rows.Count

        For i = 0 To numeroFilasT - 1
            numeroMadejas = DataGridView1.Item(3, i).Value
            precio = precio + (numeroMadejas * precioMadeja)
        Next

        Label6.Text = precio

        Label2.Text = numeroLineas

    End Sub


    ''' <summary>
    ''' Sets every slot to -1 to mark it as unused. The loop bound 200 matches the upper bound of
    ''' lineaPedido.
    ''' </summary>
    Private Sub inicializarLineasPedido()
        Dim i As Integer
        For i = 0 To 200
            lineaPedido(i).indiceColor = -1
            lineaPedido(i).numeroDeLinea = -1
            lineaPedido(i).precioColor = -1
            lineaPedido(i).numeroMadejasPedidas = -1
        Next
    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

        Dim precio As Double
        precio = 0

    
        ' ---------------------------------
        ' Colocamos el número de madejas

        Dim numeroMadejas, i, numeroFilasT As Integer

        numeroFilasT = DataGridView1.Rows.Count

        ' Only edits to the skein column recalculate, and never while the grid is being filled in
        ' load.
        If e.ColumnIndex = 3 And Not cargando Then

            lineaPedido(e.RowIndex).numeroMadejasPedidas = DataGridView1.Item(3, e.RowIndex).Value
            ' A row with no colour code means no colour was picked, so the row is removed instead
            ' of being priced.
            If DataGridView1.Item(1, e.RowIndex).Value = "" Then

                MsgBox("ERROR 23: TIENES QUE ELEGIR UN COLOR PRIMERO")
                DataGridView1.Rows.Remove(DataGridView1.CurrentRow)

            Else

                ' Si se ha pinchado ya un color, proseguimos
                ' ------------------------------------------
                ' Mostramos y hacemos el barrido línea a línea de la columna número de madejas
                ' para calcular el precio parcial casa vez que variemos el número de madejas de alguna línea
                numeroMadejas = 0

                For i = 0 To numeroFilasT - 1
                    numeroMadejas = DataGridView1.Item(3, i).Value
                    precio = precio + (numeroMadejas * precioMadeja)
                Next
                Label2.Text = numeroFilasT - 1

            End If
        End If

        Label6.Text = precio

    End Sub

    ''' <summary>
    ''' Reads nine lines in fixed order: name, surnames, phone, email, address, postcode, town,
    ''' province and country. If the file is missing, the shipping variables keep their current
    ''' values. Also used by frmDatosPedido.
    ''' </summary>
    Friend Shared Sub cargarDatosEnvio(ByVal ruta As String)

        Dim archivoentrada As System.IO.StreamReader

        If System.IO.File.Exists(ruta) Then

            archivoentrada = New System.IO.StreamReader(ruta)

            datosEnvioNombre = archivoentrada.ReadLine
            datosEnvioApellidos = archivoentrada.ReadLine
            datosEnvioTelefono = archivoentrada.ReadLine
            datosEnvioEMail = archivoentrada.ReadLine
            datosEnvioDireccion = archivoentrada.ReadLine
            datosEnvioCodigoPostal = archivoentrada.ReadLine
            datosEnvioPoblacion = archivoentrada.ReadLine
            datosEnvioProvincia = archivoentrada.ReadLine
            datosEnvioPais = archivoentrada.ReadLine

            archivoentrada.Close()

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DataGridView1.Rows.Clear()
        DataGridView1.Refresh()
        inicializarLineasPedido()
        numeroLineas = 0
        Label6.Text = "0"
        Label2.Text = "0"

    End Sub

    ''' <summary>
    ''' Adds a line for a colour picked in the palette. It starts with 0 skeins, and the skein cell
    ''' is selected so the amount can be typed next.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' -----------------------------------------------------------------------------------------------------------------------------------------------
        ' Cargamos el formulario de la paleta de colores para elegir el color y al hacerlo se carga en el datagridview (PosicionColorSeleccionado)
        ' -----------------------------------------------------------------------------------------------------------------------------------------------

        lineaPedido(numeroLineas).numeroDeLinea = numeroLineas

        ' ShowDialog blocks until the palette closes, so PosicionColorSeleccionado is read after
        ' the choice is made.
        parametro1Formulario = 0
        frmPaleta.ShowDialog()
        frmPaleta.Dispose()
        If colorSustitutoINDICE = -1 Then Exit Sub

        DataGridView1.Rows.Add(1)

        DataGridView1.Rows(numeroLineas).Cells(0).Style.BackColor = System.Drawing.Color.FromArgb(ArrayPicturescolores(PosicionColorSeleccionado).R, _
                                                                   ArrayPicturescolores(PosicionColorSeleccionado).G, _
                                                                   ArrayPicturescolores(PosicionColorSeleccionado).B)

        DataGridView1.Item(1, numeroLineas).Value = ArrayPicturescolores(PosicionColorSeleccionado).codigoPANDA
        DataGridView1.Item(2, numeroLineas).Value = ArrayPicturescolores(PosicionColorSeleccionado).nombreColor
        DataGridView1.Item(3, numeroLineas).Value = 0

        ' Almacenamos los datos del pedido cargados en memoria de la creación de la imagen
        lineaPedido(numeroLineas).numeroDeLinea = numeroLineas
        lineaPedido(numeroLineas).codigoPANDA = ArrayPicturescolores(PosicionColorSeleccionado).codigoPANDA
        lineaPedido(numeroLineas).numeroMadejasPedidas = DataGridView1.Item(3, numeroLineas).Value

        DataGridView1.Rows(numeroLineas).Cells(3).Selected = True

        numeroLineas = numeroLineas + 1

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' ------------------------------------------------------------------
        ' Borramos una linea del pedido de la creación de la imagen
        ' ------------------------------------------------------------------

        ' Sumamos el precio total una vez borrada la línea
        ' Barrido para sumar el total del pedido
        Dim precio As Double
        Dim numeroMadejas As Integer
        Dim numeroFilasT As Integer

        precio = 0

        numeroFilasT = DataGridView1.Rows.Count

        ' Only removes a row when one of the order lines is selected (not the empty new row).
        If DataGridView1.CurrentRow IsNot Nothing AndAlso Not DataGridView1.CurrentRow.IsNewRow Then
            quitarLineaPedido(DataGridView1.CurrentRow.Index)
            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        End If

        numeroFilasT = DataGridView1.Rows.Count

        Dim i As Integer

        For i = 0 To numeroFilasT - 1
            numeroMadejas = DataGridView1.Item(3, i).Value
            precio = precio + (numeroMadejas * precioMadeja)
        Next

        Label6.Text = precio
        Label2.Text = numeroLineas
    End Sub

    ''' <summary>
    ''' Writes the shipping details and one line per colour to a text file and builds the same text
    ''' into the mail body, then closes the form.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click


        ' Vamos a guardar el pedido. Al abrir datos personales se habrán guardado en variables de la pantalla de pedidos
        ' pero si no los ha abierto, los cargamos en estas variables con la función "cargarDatosEnvio"
        ' ------------------------------------------------------------------------------------------------

        ' con "datosEnvioNombre] inicializado como nothing (nothing = vacio) "

        If datosEnvioNombre = Nothing Then
            ' Shipping data is loaded from disk only if it has not been filled in yet, from the
            ' datos.txt that frmDatosPedido saves (Menu6Opcion3's folder).
            cargarDatosEnvio(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\BradaVio\pedidos\datos.txt")
        End If

        ' Abrimos archivo de salida (si el pedido del día no existe, se crea; si existe, se añade al final
        ' ---------------------------------------------------------------------------------------------

        Dim cadenafichero As String

        ' This constructor replaces an existing file with the same name.
        System.IO.Directory.CreateDirectory(System.AppDomain.CurrentDomain.BaseDirectory & "\pedidos")
        cadenafichero = nombreArchivoPedido(System.AppDomain.CurrentDomain.BaseDirectory & "\pedidos", Now)

        archivosalida = New System.IO.StreamWriter(cadenafichero)

        ' El correo del pedido (lo envía Menu6Opcion4)
        correo = New System.Net.Mail.MailMessage
        correo.BodyEncoding = System.Text.Encoding.UTF8
        ' Cleared first so that saving again does not add to the text of an earlier order.
        correo.Body = ""

        ' Each string already ends in vbCrLf, and WriteLine adds another one. The file gets a
        ' blank line after every entry, while the mail body gets single line breaks.
        cadenafichero = "DATOS PERSONALES ------------------------" & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "Nombre: " & datosEnvioNombre & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "Apellidos: " & datosEnvioApellidos & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "Teléfono: " & datosEnvioTelefono & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "EMail: " & datosEnvioEMail & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "DIRECCIÓN DE ENVÍO-----------------------" & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "Direccion de envío: " & datosEnvioDireccion & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "Código Postal: " & datosEnvioCodigoPostal & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "Población: " & datosEnvioPoblacion & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "Provincia: " & datosEnvioProvincia & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "Pais: " & datosEnvioPais & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        cadenafichero = "-----------------------------------------" & vbCrLf
        archivosalida.WriteLine(cadenafichero)
        correo.Body = correo.Body + cadenafichero

        Dim i As Integer
        For i = 0 To numeroLineas - 1
            lineaPedido(i).numeroDeLinea = numeroLineas
            lineaPedido(i).numeroMadejasPedidas = DataGridView1.Item(3, i).Value
            lineaPedido(i).precioColor = precioMadeja * lineaPedido(i).numeroMadejasPedidas
            lineaPedido(i).indiceColor = coloresImagenCargada(i).colorCargado.indiceColor
            cadenafichero = "Linea Detalle " & i & "---> CODIGO PANDA: " & lineaPedido(i).codigoPANDA & " Numero madejas: " & lineaPedido(i).numeroMadejasPedidas & vbCrLf
            archivosalida.WriteLine(cadenafichero)
            correo.Body = correo.Body + cadenafichero
        Next
        ' Closing flushes the file to disk before the form goes away.
        archivosalida.Close()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Madejas de un color: la regla de frmPrincipal.calcularMadejas (puntosPC puntos por madeja en
    ''' tipoLabor 1, puntosPD en los demás, redondeando hacia arriba).
    ''' </summary>
    Friend Shared Function madejasColor(ByVal numeroPuntos As Integer) As Integer
        Dim puntos_por_madeja As Integer
        If tipoLabor = 1 Then
            puntos_por_madeja = puntosPC
        Else
            puntos_por_madeja = puntosPD
        End If
        madejasColor = numeroPuntos \ puntos_por_madeja
        If numeroPuntos Mod puntos_por_madeja <> 0 Then
            madejasColor = madejasColor + 1
        End If
    End Function

    ''' <summary>
    ''' Quita la línea indice de lineaPedido y corre las siguientes un puesto, como hace el grid al
    ''' borrar su fila.
    ''' </summary>
    Friend Sub quitarLineaPedido(ByVal indice As Integer)
        Dim i As Integer
        For i = indice To numeroLineas - 2
            lineaPedido(i) = lineaPedido(i + 1)
            lineaPedido(i).numeroDeLinea = i
        Next
        numeroLineas = numeroLineas - 1
        lineaPedido(numeroLineas).indiceColor = -1
        lineaPedido(numeroLineas).numeroDeLinea = -1
        lineaPedido(numeroLineas).precioColor = -1
        lineaPedido(numeroLineas).numeroMadejasPedidas = -1
        lineaPedido(numeroLineas).codigoPANDA = Nothing
    End Sub

    ''' <summary>
    ''' Archivo del pedido: carpeta\pedidoAAAAMMDDHHMM.ped (la extensión que abre Menu6Opcion2).
    ''' </summary>
    Friend Shared Function nombreArchivoPedido(ByVal carpeta As String, ByVal momento As Date) As String
        Return carpeta & "\pedido" & Format(momento, "yyyyMMddHHmm") & ".ped"
    End Function

    ''' <summary>
    ''' Lee una línea de detalle del archivo que escribe Button4_Click:
    ''' "Linea Detalle i---> CODIGO PANDA: código Numero madejas: n". Las demás líneas dan False.
    ''' </summary>
    Friend Shared Function leerLineaPedido(ByVal linea As String, ByRef codigo As String, ByRef madejas As Integer) As Boolean
        Dim p1, p2 As Integer
        p1 = linea.IndexOf("---> CODIGO PANDA: ")
        p2 = linea.IndexOf(" Numero madejas: ")
        If Not linea.StartsWith("Linea Detalle ") Or p1 < 0 Or p2 < p1 Then
            Return False
        End If
        codigo = linea.Substring(p1 + 19, p2 - p1 - 19)
        madejas = CInt(linea.Substring(p2 + 17))
        Return True
    End Function

    ''' <summary>
    ''' Vuelve a abrir un pedido guardado (menú oculto Menu6Opcion2): una fila por línea de detalle,
    ''' con el color del catálogo que tiene ese código PANDA.
    ''' </summary>
    Private Sub cargarPedido(ByVal ruta As String)
        Dim linea As String
        Dim codigo As String = ""
        Dim madejas, indice, i As Integer
        Dim precio As Double = 0

        For Each linea In System.IO.File.ReadAllLines(ruta)
            If leerLineaPedido(linea, codigo, madejas) Then
                DataGridView1.Rows.Add(1)
                indice = -1
                For i = NUMERO_COLORES - 1 To 0 Step -1
                    If ArrayPicturescolores(i).codigoPANDA = codigo Then indice = i
                Next
                If indice <> -1 Then
                    DataGridView1.Rows(numeroLineas).Cells(0).Style.BackColor = System.Drawing.Color.FromArgb(ArrayPicturescolores(indice).R, _
                                                                   ArrayPicturescolores(indice).G, _
                                                                   ArrayPicturescolores(indice).B)
                    DataGridView1.Item(2, numeroLineas).Value = ArrayPicturescolores(indice).nombreColor
                    lineaPedido(numeroLineas).indiceColor = indice
                End If
                DataGridView1.Item(1, numeroLineas).Value = codigo
                DataGridView1.Item(3, numeroLineas).Value = madejas

                lineaPedido(numeroLineas).numeroDeLinea = numeroLineas
                lineaPedido(numeroLineas).codigoPANDA = codigo
                lineaPedido(numeroLineas).numeroMadejasPedidas = madejas
                lineaPedido(numeroLineas).precioColor = precioMadeja * madejas
                precio = precio + lineaPedido(numeroLineas).precioColor

                numeroLineas = numeroLineas + 1
            End If
        Next

        Label6.Text = precio
        Label2.Text = numeroLineas
    End Sub

End Class
