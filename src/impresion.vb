''' <summary>
''' Preview window with one thumbnail per page from 1 to totalpaginas on the left and the enlarged
''' page on the right. The colour or code choice applies to both the display and the export.
''' </summary>
Public Class impresion

    Private g As Graphics 'superficie grafical entera

    Private b As Bitmap 'bitmap subsuporte de g

    ''' <summary>
    ''' Slots are used from index 1, so the index equals the page number. Index 0 stays empty and at
    ''' most 180 pages fit.
    ''' </summary>
    Private miniImagenes(180) As PictureBox 'Vector con objetos picturebox para almacenar las miniaturas


    ''' <summary>
    ''' Colour and code thumbnails are kept in separate stores, so switching view only copies from
    ''' one store or the other. Every copy is a separate clone, so no box shares its image with a
    ''' store.
    ''' </summary>
    Private AlmacenMiniImagenesColores(180) As Image 'Vector para almacenar los miniimagenes de los pictures box
    Private AlmacenMiniImagenesCodigos(180) As Image 'Vector para almacenar los miniimagenes de los pictures box

    Private bordeSuperior As Integer 'Margen superior
    Private bordeDerecho As Integer  'Margen Izquierdo

    Private Bauxiliar As Bitmap 'bitmap auxiliar
    Private Gauxiliar As Graphics 'superficie grafición sobre la que se dibuja para obtener el mapa de bits final

    Private mostrarsimbolo As Integer
    Private paginapulsada As Integer 'para guardar el número de cuadrante pulsado
    Private anteriorPaginaPulsada As Integer 'para guardar el cuadrante pulsado antes de pulsar el último

    Private baux2 As Bitmap 'bitmap auxiliar para cargar la imagen de la mini imagen
    Private gaux2 As Graphics 'superficie grafica sobre la que auxiliar

    Dim cuadranteMostrado As Integer

    Dim margenX As Integer  'desplazamiento de la marca del hilo de la llama
    Dim margenY As Integer

    Dim coordenadaX As Single = 10.5 'coordenadas de la posición de la llama que apunta al hilo
    Dim coordenadaY As Single = 10.5


    ''' <summary>
    ''' bandera 1 selects the colour thumbnails; any other value selects the code thumbnails.
    ''' </summary>
    Sub cargarMiniImagenes(ByVal bandera As Integer) 'cargar las miniimágenes en la lista de picturebox


        liberarMiniaturas()
        ListaMiniaturas.Controls.Clear() 'borrar todos los objetos que se encuentren cargados en la lista de miniaturas

        'creo un mapa de bits del tamaño de la miniimagen 
        Bauxiliar = New Bitmap(80, 125)

        'Creo una superficie gráfica sobre el mapa de bits creado con las características del panel miniImagenes
        Gauxiliar = Graphics.FromImage(Bauxiliar)

        barraV.SmallChange = 125
        barraV.LargeChange = 125
        For x As Integer = 1 To totalpaginas
            'cargamos los objetos pictureBox

            'Damos nombre al picturebox empezando en 1
            miniImagenes(x) = New PictureBox
            ' RatonPulsadoSobreUnaPagina turns this name back into the page number with CInt, so
            ' it must stay a plain number.
            miniImagenes(x).Name = CStr(x) 'Se pone nombre empezando en el 1 para que coincida con el número de página

            AddHandler miniImagenes(x).MouseEnter, AddressOf RatonEncimaSobreUnaPagina 'cuando pasemos el ratón sobre cada picturebox

            AddHandler miniImagenes(x).MouseClick, AddressOf RatonPulsadoSobreUnaPagina 'cuando pulsemos sobre cada punto

            ' Thumbnails sit 140 pixels apart under a 60-pixel top margin, shifted up by the
            ' scroll value. For example, with the bar at 0 page 3 sits at 60 + 2 × 140 = 340; with
            ' the bar at 280 it moves to 60.
            miniImagenes(x).Top = 2 * bordeSuperior + (x - 1) * 140 - barraV.Value 'Ajustamos la posición en el eje Y con el margen Superior
            miniImagenes(x).Left = bordeDerecho 'Ajustamos la posición en el eje X con el margen Izquierdo

            miniImagenes(x).BorderStyle = BorderStyle.FixedSingle

            miniImagenes(x).Width = 80
            miniImagenes(x).Height = 125

            If bandera = 1 Then
                miniImagenes(x).Image = AlmacenMiniImagenesColores(x).Clone
            Else


                miniImagenes(x).Image = AlmacenMiniImagenesCodigos(x).Clone() 'copiamos el fondo desde la variable hacia el picturebox


            End If

            Dim numero As Integer = x
            ListaMiniaturas.Controls.Add(miniImagenes(x)) 'Cargar Cada objeto miniimagen en el panel miniimágenes

        Next
        ListaMiniaturas.Refresh()

        ' The boxes were just recreated with a single border. This call puts the 3D border back on
        ' the selected page and redraws the preview for the current view.
        ratonpulsado(paginapulsada)
    End Sub

    ''' <summary>
    ''' Frees the thumbnail boxes with their cloned images, and the auxiliary bitmap and its
    ''' graphics, before the list is built again.
    ''' </summary>
    Private Sub liberarMiniaturas()
        For Each caja As PictureBox In ListaMiniaturas.Controls.OfType(Of PictureBox)().ToArray()
            If caja.Image IsNot Nothing Then caja.Image.Dispose()
            caja.Dispose()
        Next
        If Gauxiliar IsNot Nothing Then Gauxiliar.Dispose()
        If Bauxiliar IsNot Nothing Then Bauxiliar.Dispose()
    End Sub

    Private Sub impresion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim pluma As Pen

        pluma = New Pen(Color.Black, 1)

        'Dejamos la venta centrada respecto al ancho y alto de la pantalla principal 

        Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2


        Label1.Visible = False
        Label2.Visible = False

        Dim nombre As String

        Dim miMiniatura As Bitmap

        nombre = (AppDomain.CurrentDomain.BaseDirectory & "imagenes\logoventanas7.jpg").Replace("\"c, IO.Path.DirectorySeparatorChar)
        ' A missing file throws here and stops the load. The bitmap keeps its file open for as
        ' long as the bitmap exists.
        miMiniatura = New Bitmap(nombre)

        pbLogoVentanas.Top = 10
        pbLogoVentanas.Left = 5
        pbLogoVentanas.Width = miMiniatura.Width
        pbLogoVentanas.Height = miMiniatura.Height

        pbLogoVentanas.Image = miMiniatura

        'cargamos el fondo de pantalla
        nombre = (AppDomain.CurrentDomain.BaseDirectory & "imagenes\fondo.jpg").Replace("\"c, IO.Path.DirectorySeparatorChar)
        miMiniatura = New Bitmap(nombre)
        Me.BackgroundImage = miMiniatura

        'asignamos el icono a la ventana de Generar PDF
        nombre = (AppDomain.CurrentDomain.BaseDirectory & "imagenes\" & iconoVentanas).Replace("\"c, IO.Path.DirectorySeparatorChar)
        Dim fichIcono As Icon
        fichIcono = New Icon(nombre)
        Me.Icon = fichIcono


        Me.Text = frm7Etiquetas(0)
        'Activo los botones

        Button4.Enabled = True
        Button6.Enabled = True

        bordeDerecho = 10
        bordeSuperior = 30
        margenX = 100
        margenY = 30

        Dim longitudMayor As Integer


        paginapulsada = 1
        GroupBox1.Text = frm7Etiquetas(1)
        RadioButton2.Text = frm7Etiquetas(2)

        RadioButton1.Text = frm7Etiquetas(3)


        'Cargamos las etiquetas de los botones

        Button6.Text = frm7Etiquetas(5)
        ' Allows about 6.5 pixels per character, and the widest of the three labels sets one
        ' common width. A 20-character label gives 130 pixels.
        longitudMayor = Button6.Text.Length() * 6.5

        Button4.Text = frm7Etiquetas(6)
        If longitudMayor < Button4.Text.Length() * 6.5 Then
            longitudMayor = Button4.Text.Length() * 6.5
        End If


        Button1.Text = frm7Etiquetas(4)
        If longitudMayor < Button1.Text.Length() * 6.5 Then
            longitudMayor = Button1.Text.Length() * 6.5
        End If

        Button6.Width = longitudMayor
        Button4.Width = longitudMayor
        Button1.Width = longitudMayor

        ' Centres each button in the 210-pixel column to the left of the preview. A width of 130
        ' gives Left 40.
        Button6.Left = (210 - longitudMayor) / 2
        Button4.Left = (210 - longitudMayor) / 2
        Button1.Left = (210 - longitudMayor) / 2

        ListaMiniaturas.Controls.Clear()
        For x As Integer = 1 To totalpaginas 'crear 1 picturebox

            'creamos el objeto
            miniImagenes(x) = New PictureBox
            Dim bitmapimagen = New Bitmap(80, 120)
            'creamos una superficie grafica
            Dim graphicssuperficie = Graphics.FromImage(bitmapimagen)

            miniImagenes(x).Height = 120
            miniImagenes(x).Width = 80
            miniImagenes(x).Name = CStr(x) 'damos nombre a la miniimagen
            'creamos los dos manejadores
            AddHandler miniImagenes(x).MouseEnter, AddressOf RatonEncimaSobreUnaPagina 'asociamos el maejador del raton dentro del objeto pasarlarton
            AddHandler miniImagenes(x).MouseClick, AddressOf RatonPulsadoSobreUnaPagina 'asociamos el maejador del raton dentro del objeto pasarlarton


            graphicssuperficie.DrawImage(picturesPaginasImprimirCodigos(x).Image, 0, 0, 80, 120) 'miniatura de la página con códigos
            miniImagenes(x).Image = bitmapimagen.Clone()


            miniImagenes(x).BorderStyle = BorderStyle.FixedSingle

            ' Each store keeps its own copy: the codes thumbnail here, the colours one below.
            AlmacenMiniImagenesCodigos(x) = miniImagenes(x).Image.Clone()


            graphicssuperficie.DrawImage(picturesPaginasImprimir(x).Image, 0, 0, 80, 120) 'miniatura de la página con colores
            miniImagenes(x).Image = bitmapimagen.Clone()


            miniImagenes(x).BorderStyle = BorderStyle.FixedSingle

            AlmacenMiniImagenesColores(x) = miniImagenes(x).Image.Clone()

            ' This layout (155 pixels apart, 120 high) is replaced once RadioButton1 is checked at
            ' the end of Load, because cargarMiniImagenes recreates every box 140 pixels apart and
            ' 125 high.
            miniImagenes(x).Top = bordeSuperior + (x * 155)

            miniImagenes(x).Left = bordeDerecho

            bitmapimagen = Nothing
            graphicssuperficie = Nothing

            ListaMiniaturas.Controls.Add(miniImagenes(x)) 'Cargar Cada objeto miniimagen en el panel miniimágenes

        Next


        barraV.Minimum = 0
        ' One step of 140 for each page after the first, so scrolling to Maximum brings the last
        ' thumbnail up to the top margin. With 5 pages Maximum is 560 and page 5 sits at 60 + 560
        ' − 560 = 60. With a single page Maximum is 0 and the bar cannot move.
        barraV.Maximum = 140 * (totalpaginas - 1)
        barraV.SmallChange = 155 + bordeSuperior
        barraV.Value = 0
        anteriorPaginaPulsada = 1
        ' Needs totalpaginas to be at least 1. With no pages, miniImagenes(1) is never created and
        ' this line fails.
        miniImagenes(anteriorPaginaPulsada).BorderStyle = BorderStyle.Fixed3D

        ' At this point RadioButton1 is still unchecked, so this first preview is taken from
        ' picturesPaginasImprimirCodigos. Checking RadioButton1 on the next line raises
        ' CheckedChanged, which rebuilds the thumbnails through cargarMiniImagenes(1) and shows
        ' page 1 again from the colour pages.
        ratonpulsado(1)

        RadioButton1.Checked = True
        RadioButton2.Checked = False


    End Sub

    Private Sub RatonEncimaSobreUnaPagina(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Draws label 7 followed by the number in small tan text at (10, 10) on the given surface.
    ''' </summary>
    Private Sub ponerDatos(ByVal bandera As Integer, ByVal graficopasado As Graphics)
        graficopasado.DrawString(frm7Etiquetas(7) & CStr(bandera), New Font("Lucida Sans", 7, FontStyle.Regular, GraphicsUnit.Point, 1), Brushes.Tan, 10, 10)

    End Sub
    ''' <summary>
    ''' Shows page bandera in the large box and moves the 3D highlight to its thumbnail. bandera
    ''' must be between 1 and totalpaginas.
    ''' </summary>
    Private Sub ratonpulsado(ByVal bandera As Integer)
        'viene con el número del pictureBox, que lleva el numero de la página

        Dim numero As Integer
        Dim bImagen As Bitmap

        Dim gImagen As Graphics

        Dim imagenPequena As Image

        numero = 535
        imagenGrande.Width = numero
        imagenGrande.Height = 700

        imagenGrande.BorderStyle = BorderStyle.FixedSingle


        Panel2.Top = 2
        Panel2.Left = 205

        imagenGrande.Top = 5
        imagenGrande.Left = 5


        bImagen = Nothing
        gImagen = Nothing

        bImagen = New Bitmap(536, 700)
        gImagen = Graphics.FromImage(bImagen)

        'rellenamos el bitmap con el gráfico de la miniimagen
        If RadioButton1.Checked = True Then
            ' The preview follows RadioButton1, not the flag passed to cargarMiniImagenes.
            imagenPequena = picturesPaginasImprimir(bandera).Image.Clone()
        Else
            imagenPequena = picturesPaginasImprimirCodigos(bandera).Image.Clone()
        End If
        ' The page is stretched to 536 × 700 whatever its own size, so a page with another aspect
        ' ratio is distorted.
        gImagen.DrawImage(imagenPequena, New Rectangle(0, 0, 536, 700))


        imagenGrande.Image = bImagen.Clone
        ' The previous box loses its 3D border before anteriorPaginaPulsada is overwritten.
        ' Swapping these two steps would leave the old page highlighted.
        miniImagenes(anteriorPaginaPulsada).BorderStyle = BorderStyle.FixedSingle
        anteriorPaginaPulsada = bandera
        miniImagenes(bandera).BorderStyle = BorderStyle.Fixed3D

        bImagen = Nothing
        gImagen = Nothing
        cuadranteMostrado = bandera
        ListaMiniaturas.Refresh()


    End Sub

    Private Sub RatonPulsadoSobreUnaPagina(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim numero As Integer
        'para coger el número de objeto picturebox pulsado
        Dim picturebox As PictureBox
        picturebox = sender
        numero = CInt(picturebox.Name)
        paginapulsada = numero
        ratonpulsado(paginapulsada)


        'ratonpulsado(Bandera) carga el cuadrante y las coordenadas de un cuadrante con el número de pictureBox Pulsado


    End Sub

    ''' <summary>
    ''' Rebuilds every thumbnail at positions shifted by the new bar value instead of moving the
    ''' existing boxes.
    ''' </summary>
    Private Sub barraV_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles barraV.Scroll





        liberarMiniaturas()
        ListaMiniaturas.Controls.Clear() 'borrar todos los objetos que se encuentren cargados en la lista de miniaturas


        'creo un mapa de bits del tamaño de la miniimagen 
        Bauxiliar = New Bitmap(80, 125)

        'Creo una superficie gráfica sobre el mapa de bits creado con las características del panel miniImagenes
        Gauxiliar = Graphics.FromImage(Bauxiliar)

        barraV.SmallChange = 125
        barraV.LargeChange = 125
        For x As Integer = 1 To totalpaginas
            'cargamos los objetos pictureBox

            'Damos nombre al picturebox empezando en 1
            miniImagenes(x) = New PictureBox
            miniImagenes(x).Name = CStr(x) 'Se pone nombre empezando en el 1 para que coincida con el número de página

            AddHandler miniImagenes(x).MouseEnter, AddressOf RatonEncimaSobreUnaPagina 'cuando pasemos el ratón sobre cada picturebox

            AddHandler miniImagenes(x).MouseClick, AddressOf RatonPulsadoSobreUnaPagina 'cuando pulsemos sobre cada punto

            miniImagenes(x).Top = 2 * bordeSuperior + (x - 1) * 140 - barraV.Value 'Ajustamos la posición en el eje Y con el margen Superior
            miniImagenes(x).Left = bordeDerecho 'Ajustamos la posición en el eje X con el margen Izquierdo

            miniImagenes(x).BorderStyle = BorderStyle.FixedSingle

            miniImagenes(x).Width = 80
            miniImagenes(x).Height = 125

            If RadioButton1.Checked = True Then
                miniImagenes(x).Image = AlmacenMiniImagenesColores(x).Clone
            Else

                miniImagenes(x).Image = AlmacenMiniImagenesCodigos(x).Clone() 'copiamos el fondo desde la variable hacia el picturebox
            End If

            Dim numero As Integer = x
            ListaMiniaturas.Controls.Add(miniImagenes(x)) 'Cargar Cada objeto miniimagen en el panel miniimágenes

        Next
        ListaMiniaturas.Refresh()

    End Sub

    Private Sub cbmostrarSimbolo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        imagenGrande.Top = 20
        imagenGrande.Left = 193
        imagenGrande.Width = 650
        imagenGrande.Height = 731


        Dim bitmapTemporal As Bitmap = Nothing
        Dim graphicsTemporal As Graphics = Nothing

        bitmapTemporal = New Bitmap(imagenGrande.Width, imagenGrande.Height)
        graphicsTemporal = Graphics.FromImage(bitmapTemporal)
        Dim imagenpasada As Image = picturesPaginasImprimir(cuadranteMostrado).Image.Clone()

        ' The page is drawn 30 pixels down into a bitmap the size of the box. The top 30 pixels
        ' stay blank and the bottom 30 pixels of the stretched page fall outside and are cut off.
        graphicsTemporal.DrawImage(imagenpasada, New Rectangle(0, 30, imagenGrande.Width, imagenGrande.Height))

        imagenGrande.Image = bitmapTemporal.Clone
        bitmapTemporal = Nothing
        graphicsTemporal = Nothing


    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        imagenGrande.Top = 20
        imagenGrande.Left = 357
        imagenGrande.Width = 290
        imagenGrande.Height = 361

        Dim bitmapTemporal As Bitmap = Nothing
        Dim graphicsTemporal As Graphics = Nothing

        bitmapTemporal = New Bitmap(imagenGrande.Width, imagenGrande.Height)
        graphicsTemporal = Graphics.FromImage(bitmapTemporal)

        Dim imagenPasada As Image = picturesPaginasImprimir(cuadranteMostrado).Image.Clone()

        graphicsTemporal.DrawImage(imagenPasada, New Rectangle(0, 30, imagenGrande.Width, imagenGrande.Height))
        imagenGrande.Image = bitmapTemporal.Clone
        bitmapTemporal = Nothing
        graphicsTemporal = Nothing
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim direccion As String
        Dim guardarCarpetaBordado As SaveFileDialog
        Dim direccionDestino As String
        guardarCarpetaBordado = New SaveFileDialog
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        For i As Integer = 1 To totalpaginas

            ' Two-digit names keep the pages in order when the file names are sorted as text:
            ' archivo09 comes before archivo10. From page 100 on, archivo100 would sort between
            ' archivo10 and archivo11.
            If i < 10 Then
                direccion = "0" & CStr(i)
            Else
                direccion = CStr(i)
            End If


            direccionDestino = (carpetaTrabajo & "\archivo" & direccion & ".jpg").Replace("\"c, IO.Path.DirectorySeparatorChar)

            If RadioButton2.Checked = True Then
                picturesPaginasImprimirCodigos(i).Image.Save(direccionDestino, System.Drawing.Imaging.ImageFormat.Jpeg)
            Else
                picturesPaginasImprimir(i).Image.Save(direccionDestino, System.Drawing.Imaging.ImageFormat.Jpeg)

            End If

        Next



        'Ventana para indicar el lugar donde queremos guardar el pdf con todos los gráficos


        Dim rutaGrafica2 As String

        Try


            With guardarCarpetaBordado
                .CheckPathExists = True
                .DefaultExt = "pdf"
                .DereferenceLinks = True

                .Filter = "Archivos de Documento Portable (*.pdf)|*.pdf"
                .RestoreDirectory = True
                .ShowHelp = True
                .Title = "Guardar bordado como PDF"
                .ValidateNames = True
                .FileName = ""

                If .ShowDialog() = DialogResult.OK Then
                    Try
                        'Obtenemos el nombre del PDF
                        rutaGrafica2 = .FileName

                    Catch ex As Exception
                        Throw ex


                    End Try

                End If
            End With
        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)

        End Try


        'Creamos el comando de la ruta de D:
        Dim comand2 As String
        Dim vectorcadena2 As Char()
        Dim vectorcadena3 As Char()
        Dim longitud2 As Integer

        vectorcadena2 = New Char(100) {}

        vectorcadena3 = New Char(100) {}

        longitud2 = 0
        ' Turns the working folder into a quoted command-line argument. Every backslash is doubled
        ' and a doubled backslash is added before the closing quote, so C:\t becomes "C:\\t\\".
        ' The buffer holds 101 characters, and a longer result throws IndexOutOfRangeException.
        vectorcadena2(longitud2) = Convert.ToChar(34)
        longitud2 = longitud2 + 1 'aumentamos la posición

        'Procesamos la cadena extrayendo caracter a caracter

        For x As Integer = 0 To Len(carpetaTrabajo) - 1



            vectorcadena2(longitud2) = carpetaTrabajo.Chars(x) 'vamos cargando la cadena en el primer vector de caracteres

            'si el caracter vale \

            If carpetaTrabajo.Chars(x) = "\" Then
                longitud2 = longitud2 + 1 'desplazamos la posición actual de la cadena que estamos tratando
                'grabamos el caracter
                vectorcadena2(longitud2) = Convert.ToChar(CInt(92))

            End If
            longitud2 = longitud2 + 1 'aumentamos la posición

        Next

        vectorcadena2(longitud2) = Convert.ToChar(92)
        vectorcadena2(longitud2 + 1) = Convert.ToChar(92)
        vectorcadena2(longitud2 + 2) = Convert.ToChar(34)




        Label1.Text = New String(vectorcadena2, 0, longitud2 + 3)


        longitud2 = 0
        Dim carpetaDestino As String
        carpetaDestino = rutaGrafica2
        ' Same quoting for the chosen PDF path, without the trailing backslashes: C:\a.pdf becomes
        ' "C:\\a.pdf".
        vectorcadena3(longitud2) = Convert.ToChar(34) 'empezamos la comilla
        longitud2 = longitud2 + 1 'aumentamos la posición
        'Procesamos la cadena extrayendo caracter a caracter

        For x As Integer = 0 To Len(carpetaDestino) - 1


            vectorcadena3(longitud2) = carpetaDestino.Chars(x) 'vamos cargando la cadena en el primer vector de caracteres

            'si el caracter vale \

            If carpetaDestino.Chars(x) = "\" Then
                longitud2 = longitud2 + 1 'desplazamos la posición actual de la cadena que estamos tratando
                'grabamos el caracter
                vectorcadena3(longitud2) = Convert.ToChar(CInt(92))

            End If
            longitud2 = longitud2 + 1 'aumentamos la posición

        Next

        vectorcadena3(longitud2) = Convert.ToChar(34)

        Label2.Text = New String(vectorcadena3, 0, longitud2 + 1)


        comand2 = "cmd.exe /c pdfs\convert.exe -density 600 " & Label1.Text & "archivo*.jpg " & Label2.Text
        ' Window style 0 hides the console, and True makes this call wait until the conversion
        ' ends, so the deletion below only starts after it.
        If rutaGrafica2 <> "" Then Shell(comand2, 0, True)

        Label1.Text = """" & carpetaTrabajo & """"
        'borramos las imágenes jpg de la carpeta de trabajo
        If System.IO.Directory.Exists(carpetaTrabajo) Then
            ' Removes the page images written here, which are the ones converted above. A file
            ' that cannot be deleted is skipped, so the rest are still removed.
            For Each archivoJpg As String In System.IO.Directory.GetFiles(carpetaTrabajo, "archivo*.jpg")
                Try
                    System.IO.File.Delete(archivoJpg)
                Catch
                End Try
            Next
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    'sacar copia de seguridad de un cuadrante
    Private Sub copiaseguridad()

        Dim numero As Integer
        Dim direccion As String
        Dim guardarCopiaSeguridadCuadrante2 As SaveFileDialog
        guardarCopiaSeguridadCuadrante2 = New SaveFileDialog

        Dim rutaGrafica2 As String

        ' The page image is written into carpetaTrabajo so the *.jpg pattern of the conversion
        ' below picks it up. Any other .jpg already there is converted too and then deleted.
        direccion = carpetaTrabajo & frm7Etiquetas(8) & CStr(paginapulsada) & ".jpg "


        If RadioButton2.Checked = True Then

            picturesPaginasImprimirCodigos(paginapulsada).Image.Save(direccion, System.Drawing.Imaging.ImageFormat.Jpeg)
        Else
            picturesPaginasImprimir(paginapulsada).Image.Save(direccion, System.Drawing.Imaging.ImageFormat.Jpeg)

        End If





        'Obtener Nombre del bordado

        Dim nombrePdf(4) As String

        nombrePdf(0) = frm7Etiquetas(9)
        nombrePdf(1) = NombreBordado
        nombrePdf(2) = "_"
        nombrePdf(3) = CStr(paginapulsada)
        nombrePdf(4) = ".pdf"
        Dim rutaDestinoNombreEnPDF As String
        rutaDestinoNombreEnPDF = String.Concat(nombrePdf) 'obtenemos el nombre del pdf

        'Ventana para indicar el lugar donde queremos guardar el pdf con todos los gráficos

        Dim vectorcadena2 As Char()
        Dim vectorcadena3 As Char()
        Dim longitud2 As Integer

        vectorcadena2 = New Char(100) {}

        vectorcadena3 = New Char(100) {}

        Try


            With guardarCopiaSeguridadCuadrante2
                .CheckPathExists = True
                .DefaultExt = "pdf"
                .DereferenceLinks = True

                .Filter = "Archivos de Documento Portable (*.pdf)|*.pdf"
                .RestoreDirectory = True
                .ShowHelp = True
                .Title = "Guardar bordado como PDF"
                .ValidateNames = True
                .FileName = ""

                If .ShowDialog() = DialogResult.OK Then
                    Try
                        'Obtenemos el nombre del PDF
                        rutaGrafica2 = .FileName

                    Catch ex As Exception
                        Throw ex


                    End Try

                End If
            End With
        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)

        End Try


        'Creamos el comando de la ruta de D:

        longitud2 = 0
        vectorcadena2(longitud2) = Convert.ToChar(34)
        longitud2 = longitud2 + 1 'aumentamos la posición

        'Procesamos la cadena extrayendo caracter a caracter

        For x As Integer = 0 To Len(carpetaTrabajo) - 1



            vectorcadena2(longitud2) = carpetaTrabajo.Chars(x) 'vamos cargando la cadena en el primer vector de caracteres

            'si el caracter vale \

            If carpetaTrabajo.Chars(x) = "\" Then
                longitud2 = longitud2 + 1 'desplazamos la posición actual de la cadena que estamos tratando
                'grabamos el caracter
                vectorcadena2(longitud2) = Convert.ToChar(CInt(92))

            End If
            longitud2 = longitud2 + 1 'aumentamos la posición

        Next

        vectorcadena2(longitud2) = Convert.ToChar(92)
        vectorcadena2(longitud2 + 1) = Convert.ToChar(92)
        vectorcadena2(longitud2 + 2) = Convert.ToChar(34)


        Label1.Text = New String(vectorcadena2, 0, longitud2 + 3)


        longitud2 = 0
        Dim carpetaDestino As String
        ' If the dialog was cancelled or failed, rutaGrafica2 is still Nothing. Len(Nothing) is 0,
        ' so the loop below adds no characters and Label2 holds only the two quotes.
        carpetaDestino = rutaGrafica2
        vectorcadena3(longitud2) = Convert.ToChar(34) 'empezamos la comilla
        longitud2 = longitud2 + 1 'aumentamos la posición
        'Procesamos la cadena extrayendo caracter a caracter

        For x As Integer = 0 To Len(carpetaDestino) - 1


            vectorcadena3(longitud2) = carpetaDestino.Chars(x) 'vamos cargando la cadena en el primer vector de caracteres

            'si el caracter vale \

            If carpetaDestino.Chars(x) = "\" Then
                longitud2 = longitud2 + 1 'desplazamos la posición actual de la cadena que estamos tratando
                'grabamos el caracter
                vectorcadena3(longitud2) = Convert.ToChar(CInt(92))

            End If
            longitud2 = longitud2 + 1 'aumentamos la posición

        Next

        vectorcadena3(longitud2) = Convert.ToChar(34)

        Label2.Text = New String(vectorcadena3, 0, longitud2 + 1)


        Dim comand2 As String


        ' Label1 and Label2 are hidden and only carry the two quoted paths. The folder argument is
        ' joined directly to *.jpg, so it relies on the doubled backslash added before its closing
        ' quote.
        comand2 = "cmd.exe /c pdfs\convert.exe -density 600  " & Label1.Text & "*.jpg " & Label2.Text
        Shell(comand2, 0, True)

        Label1.Text = """" & carpetaTrabajo & """"
        'borramos las imágenes jpg de la carpeta de trabajo
        If System.IO.Directory.Exists(carpetaTrabajo) Then
            For Each archivoJpg As String In System.IO.Directory.GetFiles(carpetaTrabajo, "*.jpg")
                Try
                    System.IO.File.Delete(archivoJpg)
                Catch
                End Try
            Next
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Builds a three-page sample PDF from fixed text and images: a numbered grid page, a thread
    ''' list page and a picture page with its data.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim nuevoArchivoPDF As PdfComLib.PdfDoc
        Dim nombreColor As String
        Dim num1 As Integer
        nuevoArchivoPDF = New PdfComLib.PdfDoc
        nuevoArchivoPDF.AddPage(1) 'poner portada

        'escribimos la cabecera de la página
        nuevoArchivoPDF.SetXY(10, 5)

        nuevoArchivoPDF.Image(AppDomain.CurrentDomain.BaseDirectory & "imagenes\logoventanas7.jpg", 10, 10, 15, 15, "", 0)

        nuevoArchivoPDF.SetFillColor(255, 255, 255)

        nuevoArchivoPDF.SetXY(25, 10)
        nuevoArchivoPDF.SetFont("arial", "", 8)

        nuevoArchivoPDF.Cell(170, 5, "BORDADO: MUJER EN LA VENTANA", 8, 0, 0, 1, "")
        nuevoArchivoPDF.Cell(5, 5, "3/4", 8, 0, 0, 1, "")

        nombreColor = "M8"

        nuevoArchivoPDF.SetFont("arial", "B", 7)
        nuevoArchivoPDF.SetFillColor(255, 255, 255)

        nuevoArchivoPDF.SetTextColor(0, 0, 0)

        ' A 41 × 61 grid of 4.1-unit cells starting at (25, 17.5). Row 0 and column 0 hold the red
        ' numbers, so the grid ends at x = 25 + 41 × 4.1 = 193.1 and y = 17.5 + 61 × 4.1 = 267.6,
        ' the limits the red lines use below.
        For j As Integer = 0 To 60
            ' Each row is placed absolutely here, so the Ln(4) after the row does not set the row
            ' spacing.
            nuevoArchivoPDF.SetXY(25, 17.5 + j * 4.1)
            For i As Integer = 0 To 40
                If j = 0 Then
                    If i = 0 Then
                        nuevoArchivoPDF.Cell(4.1, 4.1, " ", 0, 0, 1, 1, "")

                    Else
                        nuevoArchivoPDF.SetTextColor(255, 0, 0)
                        nuevoArchivoPDF.Cell(4.1, 4.1, CStr(i), 0, 0, 1, 1, "")
                        ' The text colour goes back to black after every red header number, so the
                        ' cells that follow are written in black.
                        nuevoArchivoPDF.SetTextColor(0, 0, 0)
                    End If
                Else
                    If i = 0 Then
                        nuevoArchivoPDF.SetTextColor(255, 0, 0)
                        nuevoArchivoPDF.Cell(4.1, 4.1, CStr(j), 0, 0, 1, 1, "")
                        nuevoArchivoPDF.SetTextColor(0, 0, 0)

                    Else
                        nuevoArchivoPDF.Cell(4.1, 4.1, nombreColor, 15, 0, 1, 1, "")

                    End If
                End If
            Next

            nuevoArchivoPDF.Ln(4)
        Next


        nuevoArchivoPDF.SetDrawColor(255, 0, 0)
        For j As Integer = 0 To 60
            ' A red line after every tenth numbered row, drawn three times 0.1 apart to make it
            ' thicker. For j = 10 it lies at 17.5 + 11 × 4.1 = 62.6. That is the bottom edge of
            ' row 10, because row 0 is the header.
            If ((j) Mod 10 = 0) And ((j) <> 0) Then
                nuevoArchivoPDF.Lin(25, 17.4 + (j + 1) * 4.1, 193.1, 17.4 + (j + 1) * 4.1)

                nuevoArchivoPDF.Lin(25, 17.5 + (j + 1) * 4.1, 193.1, 17.5 + (j + 1) * 4.1)

                nuevoArchivoPDF.Lin(25, 17.6 + (j + 1) * 4.1, 193.1, 17.6 + (j + 1) * 4.1)
            End If

        Next

        For j As Integer = 0 To 40
            ' Same for columns: j = 10 gives x = 25 + 11 × 4.1 = 70.1, the right edge of column
            ' 10.
            If ((j) Mod 10 = 0) And ((j) <> 0) Then
                nuevoArchivoPDF.Lin(24.9 + 4.1 * (j + 1), 17.5, 24.9 + 4.1 * (j + 1), 17.5 + 61 * 4.1)

                nuevoArchivoPDF.Lin(25 + 4.1 * (j + 1), 17.5, 25 + 4.1 * (j + 1), 17.5 + 61 * 4.1)

                nuevoArchivoPDF.Lin(25.1 + 4.1 * (j + 1), 17.5, 25.1 + 4.1 * (j + 1), 17.5 + 61 * 4.1)
            End If

        Next

        ' Later pages inherit the draw colour, so it is set back to black here.
        nuevoArchivoPDF.SetDrawColor(0, 0, 0)

        nuevoArchivoPDF.SetXY(10, 30)
        nuevoArchivoPDF.SetFillColor(125, 125, 125)
        ' A grey band 10 wide and 230 high, from y = 30 to 260, down the left margin. The rotated
        ' text starts at x = 17.5 inside it and reads bottom to top from y = 200.
        nuevoArchivoPDF.Cell(10, 230, "", 15, 0, 1, 1, "")

        nuevoArchivoPDF.SetTextColor(255, 255, 255)
        nuevoArchivoPDF.SetFont("arial", "", 20)
        nuevoArchivoPDF.RotatedText(17.5, 200, "Prohibida su venta. Libre Distribución", 90)

        nuevoArchivoPDF.SetXY(10, 270)
        nuevoArchivoPDF.SetFillColor(206, 145, 35)
        nuevoArchivoPDF.SetTextColor(0, 0, 0)
        nuevoArchivoPDF.SetFont("arial", "", 9)
        ' The footer is two 95-wide cells starting at x = 10 and x = 105, ending at 200. The
        ' second page uses 100 + 90 and ends at the same edge.
        nuevoArchivoPDF.Cell(95, 5, "Puede solicitar el material para este bordado en", 13, 0, 2, 1, "")
        nuevoArchivoPDF.SetXY(105, 270)
        nuevoArchivoPDF.SetFont("arial", "B", 9)
        nuevoArchivoPDF.Cell(95, 5, " www.velora.example o en el teléfono 900 000 000", 14, 0, 0, 1, "")


        nuevoArchivoPDF.AddPage(1)
        nuevoArchivoPDF.SetTextColor(0, 0, 0)

        nuevoArchivoPDF.SetXY(10, 5)

        nuevoArchivoPDF.Image(AppDomain.CurrentDomain.BaseDirectory & "imagenes\logoventanas7.jpg", 10, 10, 15, 15, "", 0)

        nuevoArchivoPDF.SetFillColor(255, 255, 255)

        nuevoArchivoPDF.SetXY(25, 10)
        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.Cell(170, 5, "BORDADO: MUJER EN LA VENTANA", 8, 0, 0, 1, "")
        nuevoArchivoPDF.Cell(5, 5, "3/4", 8, 0, 0, 1, "")

        'dibujamos los hilos

        nuevoArchivoPDF.SetFillColor(255, 255, 255)

        nuevoArchivoPDF.SetXY(22, 25)
        nuevoArchivoPDF.SetFont("arial", "B", 8)
        nuevoArchivoPDF.Cell(15, 4, "COLOR", 8, 0, 1, 1, "")

        nuevoArchivoPDF.Cell(40, 4, "NOMBRE DEL COLOR", 8, 0, 1, 1, "")

        nuevoArchivoPDF.Cell(25, 4, "CÓDIGO ARLENA", 8, 0, 1, 1, "")

        nuevoArchivoPDF.Cell(33, 4, "CÓDIGO VELORA/DMC", 8, 0, 1, 1, "")

        nuevoArchivoPDF.Cell(32, 4, "NÚMERO DE PUNTOS", 8, 0, 0, 1, "")

        nuevoArchivoPDF.Cell(35, 4, "MADEJAS NECESARIAS", 8, 0, 1, 1, "")

        nuevoArchivoPDF.SetFont("arial", "", 8)

        For i As Integer = 0 To 45
            ' 46 rows 5 apart from y = 30, the last at 255, above the footer at 270.
            nuevoArchivoPDF.SetXY(27.5, 30 + i * 5)
            ' The sample swatch colour changes with the row. Every channel stays within 0–255 as
            ' long as i does not exceed 125; for example, i = 45 gives (160, 90, 210).
            nuevoArchivoPDF.SetFillColor(250 - i * 2, 0 + i * 2, 255 - i)
            nuevoArchivoPDF.Cell(4, 4, "", 15, 0, 1, 1, "")

            nuevoArchivoPDF.SetXY(37, 30 + i * 5)

            nuevoArchivoPDF.SetFillColor(255, 255, 255)
            nuevoArchivoPDF.Cell(40, 5, "Rosa Dark", 0, 0, 1, 1, "")
            nuevoArchivoPDF.Cell(25, 5, "M7", 0, 0, 1, 1, "")

            nuevoArchivoPDF.Cell(33, 5, "3306", 0, 0, 1, 1, "")

            nuevoArchivoPDF.Cell(32, 5, "3123", 0, 0, 1, 1, "")

            nuevoArchivoPDF.Cell(35, 5, "5", 0, 0, 1, 1, "")

            nuevoArchivoPDF.ln(5)
        Next

        nuevoArchivoPDF.SetXY(10, 30)
        nuevoArchivoPDF.SetFillColor(125, 125, 125)
        nuevoArchivoPDF.Cell(10, 230, "", 15, 0, 1, 1, "")

        nuevoArchivoPDF.SetTextColor(255, 255, 255)
        nuevoArchivoPDF.SetFont("arial", "", 20)
        nuevoArchivoPDF.RotatedText(17.5, 200, "Prohibida su venta. Libre Distribución", 90)

        nuevoArchivoPDF.SetXY(10, 270)
        nuevoArchivoPDF.SetFillColor(206, 145, 35)
        nuevoArchivoPDF.SetTextColor(0, 0, 0)
        nuevoArchivoPDF.SetFont("arial", "", 9)
        nuevoArchivoPDF.Cell(100, 5, "Puede encontrar gráficos gratuitos como este en ", 13, 0, 2, 1, "")
        nuevoArchivoPDF.SetXY(110, 270)
        nuevoArchivoPDF.SetFont("arial", "B", 9)
        nuevoArchivoPDF.Cell(90, 5, " www.velora.example", 14, 0, 0, 1, "")


        nuevoArchivoPDF.AddPage(1)
        nuevoArchivoPDF.SetTextColor(0, 0, 0)
        'escribimos la cabecera de la página
        nuevoArchivoPDF.SetXY(10, 5)

        nuevoArchivoPDF.Image(AppDomain.CurrentDomain.BaseDirectory & "imagenes\logoventanas7.jpg", 10, 10, 15, 15, "", 0)

        nuevoArchivoPDF.SetFillColor(255, 255, 255)

        nuevoArchivoPDF.SetXY(25, 10)
        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.Cell(170, 5, "BORDADO: MUJER EN LA VENTANA", 8, 0, 0, 1, "")
        nuevoArchivoPDF.Cell(5, 5, "3/4", 8, 0, 0, 1, "")

        'situamos el dibujo grande

        nuevoArchivoPDF.SetXY(30, 25)
        ' The picture takes 160 × 210 from (30, 25) and ends at y = 235, so the information lines
        ' start at 239.
        nuevoArchivoPDF.Image(AppDomain.CurrentDomain.BaseDirectory & "imagenes\torre.jpg", 30, 25, 160, 210, "", 0)
        nuevoArchivoPDF.SetFillColor(255, 255, 255)


        nuevoArchivoPDF.SetXY(21, 239)
        nuevoArchivoPDF.SetFont("arial", "B", 8)
        nuevoArchivoPDF.Cell(35, 4, "Nombre del Bordado :", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.Cell(70, 4, "La mujer en la ventana", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetXY(21, 243)
        nuevoArchivoPDF.SetFont("arial", "B", 8)
        nuevoArchivoPDF.Cell(35, 4, "Autor del Bordado :", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.Cell(70, 4, "Lucía Ferrer Vidal", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetXY(21, 247)
        nuevoArchivoPDF.SetFont("arial", "B", 8)
        nuevoArchivoPDF.Cell(35, 4, "Fecha del Bordado :", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.Cell(70, 4, "Miércoles, 22 de Marzo de 2013", 0, 0, 0, 1, "")

        nuevoArchivoPDF.SetXY(140, 239)
        nuevoArchivoPDF.SetFont("arial", "B", 8)
        nuevoArchivoPDF.Cell(32, 4, "Puntos del Bordado : ", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.Cell(20, 4, "200x300", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetXY(140, 243)
        nuevoArchivoPDF.SetFont("arial", "B", 8)
        nuevoArchivoPDF.Cell(35, 4, "Número de puntos :  ", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.Cell(20, 4, "33568 ", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetXY(140, 247)
        nuevoArchivoPDF.SetFont("arial", "B", 8)
        nuevoArchivoPDF.Cell(35, 4, "Total colores usados :   ", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.Cell(10, 4, "18", 0, 0, 0, 1, "")

        nuevoArchivoPDF.SetXY(60, 253)
        nuevoArchivoPDF.SetFont("arial", "B", 8)
        nuevoArchivoPDF.Cell(50, 4, "COSTE MATERIAL NECESARIO : ", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.Cell(12, 4, "39.80* €", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetXY(40, 259)
        nuevoArchivoPDF.Cell(40, 4, "*Coste calculado con el uso de madejas ARLENA. Coste aproximado con otras marcas de hilo: 110 €", 0, 0, 0, 1, "")
        nuevoArchivoPDF.SetXY(36, 263)
        nuevoArchivoPDF.Cell(80, 4, "La longitud del hilo de cada madeja ARLENA es de 10 metros, un 20 % más que otras marcas del mercado.", 0, 0, 0, 1, "")

        nuevoArchivoPDF.SetFont("arial", "", 8)
        nuevoArchivoPDF.SetXY(10, 30)
        nuevoArchivoPDF.SetFillColor(125, 125, 125)
        nuevoArchivoPDF.Cell(10, 230, "", 15, 0, 1, 1, "")

        nuevoArchivoPDF.SetTextColor(255, 255, 255)
        nuevoArchivoPDF.SetFont("arial", "", 20)
        nuevoArchivoPDF.RotatedText(17.5, 200, "Prohibida su venta. Libre Distribución", 90)

        nuevoArchivoPDF.SetXY(10, 270)
        nuevoArchivoPDF.SetFillColor(206, 145, 35)
        nuevoArchivoPDF.SetTextColor(0, 0, 0)
        nuevoArchivoPDF.SetFont("arial", "", 9)
        nuevoArchivoPDF.Cell(95, 5, "Puede solicitar el material para este bordado en", 13, 0, 2, 1, "")
        nuevoArchivoPDF.SetXY(105, 270)

        nuevoArchivoPDF.SetFont("arial", "B", 9)

        nuevoArchivoPDF.Cell(95, 5, " www.velora.example o en el teléfono 900 000 000", 14, 0, 0, 1, "")


        nuevoArchivoPDF.SaveAsFile(carpetaTrabajo & "\ZZZZZZZZZZZ.pdf")
    End Sub

    Private Sub activar_primera_opcion()
        RadioButton1.Checked = True
        cargarMiniImagenes(1)
        RadioButton2.Checked = False
    End Sub

    Private Sub activar_segunda_opcion()
        RadioButton1.Checked = False
        RadioButton2.Checked = True
        cargarMiniImagenes(0)
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' Each handler falls back to the other option when its button is unchecked, so one switch
        ' raises both events and may rebuild the thumbnails more than once. The Checked setters
        ' inside only raise events when the value actually changes, and that ends the chain.
        If RadioButton1.Checked Then activar_primera_opcion() Else activar_segunda_opcion()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then activar_segunda_opcion() Else activar_primera_opcion()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Close()

    End Sub

    Private Sub impresion_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

        If e.Delta > 0 Then
            ' The clamp keeps Value inside the bar's range, because assigning a value outside
            ' Minimum to Maximum throws. Each wheel step moves the list 40 pixels. Setting Value
            ' in code does not raise Scroll, so the rebuild below repeats what barraV_Scroll does.
            barraV.Value = Math.Max(barraV.Minimum, barraV.Value - 40)
        Else
            barraV.Value = Math.Min(barraV.Maximum, barraV.Value + 40)
        End If


        liberarMiniaturas()
        ListaMiniaturas.Controls.Clear() 'borrar todos los objetos que se encuentren cargados en la lista de miniaturas


        'creo un mapa de bits del tamaño de la miniimagen 
        Bauxiliar = New Bitmap(80, 125)

        'Creo una superficie gráfica sobre el mapa de bits creado con las características del panel miniImagenes
        Gauxiliar = Graphics.FromImage(Bauxiliar)

        barraV.SmallChange = 125
        barraV.LargeChange = 125
        For x As Integer = 1 To totalpaginas
            'cargamos los objetos pictureBox

            'Damos nombre al picturebox empezando en 1
            miniImagenes(x) = New PictureBox
            miniImagenes(x).Name = CStr(x) 'Se pone nombre empezando en el 1 para que coincida con el número de página

            AddHandler miniImagenes(x).MouseEnter, AddressOf RatonEncimaSobreUnaPagina 'cuando pasemos el ratón sobre cada picturebox

            AddHandler miniImagenes(x).MouseClick, AddressOf RatonPulsadoSobreUnaPagina 'cuando pulsemos sobre cada punto

            miniImagenes(x).Top = 2 * bordeSuperior + (x - 1) * 140 - barraV.Value 'Ajustamos la posición en el eje Y con el margen Superior
            miniImagenes(x).Left = bordeDerecho 'Ajustamos la posición en el eje X con el margen Izquierdo

            miniImagenes(x).BorderStyle = BorderStyle.FixedSingle

            miniImagenes(x).Width = 80
            miniImagenes(x).Height = 125

            If RadioButton1.Checked = True Then
                miniImagenes(x).Image = AlmacenMiniImagenesColores(x).Clone
            Else

                miniImagenes(x).Image = AlmacenMiniImagenesCodigos(x).Clone() 'copiamos el fondo desde la variable hacia el picturebox
            End If

            Dim numero As Integer = x
            ListaMiniaturas.Controls.Add(miniImagenes(x)) 'Cargar Cada objeto miniimagen en el panel miniimágenes

        Next
        ListaMiniaturas.Refresh()

    End Sub
End Class
