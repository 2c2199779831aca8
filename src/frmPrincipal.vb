Imports System.Xml.Serialization
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net

''' <summary>
''' Main window. It builds a project from a list of templates, and each template has its own ordered
''' images. It shows the selected template's images as Carta cards in pnlCartas and a page preview
''' in picVistaPrevia, and it writes the whole project to a PDF on a background worker. Two index
''' pairs must stay aligned: item i of lstPlantillas is proyecto.lista_plantillas(i), and child i of
''' pnlCartas is plantilla_actual.lista_imagenes(i).
''' </summary>
Public Class frmPrincipal
    ''' <summary>
    ''' The project whose lista_plantillas is added to, reordered by nothing and removed from in
    ''' step with the lstPlantillas items. Load creates that list, whether or not a template folder
    ''' is set.
    ''' </summary>
    Dim proyecto As New pdf
    ''' <summary>
    ''' Templates read from the XML files in the settings folder. They are rebuilt on every call to
    ''' actualizarListaPlantillas.
    ''' </summary>
    Dim lista_plantillas As New List(Of plantilla)
    ''' <summary>
    ''' Templates read from the "web" subfolder of the settings folder. They are offered after the
    ''' local ones in the selection dialog.
    ''' </summary>
    Dim lista_plantillas_web As New List(Of plantilla)
    ''' <summary>
    ''' Set to True in bgwImagenes_DoWork when an image's rounded horizontal resolution differs from
    ''' PPP. Nothing in this class sets it back to False.
    ''' </summary>
    Dim algunaNo300 As Boolean = False
    ''' <summary>
    ''' The project entry selected in lstPlantillas, or Nothing. The handlers that use it are
    ''' reached through buttons that are enabled only while an entry is selected.
    ''' </summary>
    Dim plantilla_actual As plantilla_pdf = Nothing
    ' Set while a load of the cards is stopped, so that it starts again when it ends.
    Dim recargarImagenes As Boolean = False

    ''' <summary>
    ''' Adds major.minor to the title, so version 2.3 gives "&lt;title&gt; 2.3". The template menus
    ''' and the list load are enabled only when the folder setting is set and the folder exists.
    ''' </summary>
    Private Sub frmPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & " " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString
        If Not String.IsNullOrEmpty(My.Settings.dir_plantillas) And Directory.Exists(My.Settings.dir_plantillas) Then
            EditorToolStripMenuItem.Enabled = True
            CompartirToolStripMenuItem.Enabled = True
            actualizarListaPlantillas()
        End If
        proyecto.lista_plantillas = New List(Of plantilla_pdf)
    End Sub

    ''' <summary>
    ''' Rebuilds both template lists from the XML files. It needs dir_plantillas to exist, because
    ''' Directory.GetFiles throws otherwise. A file that fails to deserialize throws out of this
    ''' method and leaves lista_plantillas holding only the files read before it.
    ''' </summary>
    Private Sub actualizarListaPlantillas()
        lista_plantillas = New List(Of plantilla)
        For Each archivo As String In Directory.GetFiles(My.Settings.dir_plantillas, "*.xml")
            Dim p As New plantilla
            ' Using closes the file also when it doesn't parse.
            Using sr As New StreamReader(archivo)
                Dim sx As New XmlSerializer(p.GetType)
                p = sx.Deserialize(sr)
            End Using
            lista_plantillas.Add(p)
        Next
        ' The web list is reset before the existence check, so a missing web folder leaves it
        ' empty, not stale.
        lista_plantillas_web = New List(Of plantilla)
        ' The web folder exists only after a first download.
        If Not Directory.Exists(My.Settings.dir_plantillas & "/web") Then Exit Sub
        For Each archivo As String In Directory.GetFiles(My.Settings.dir_plantillas & "/web", "*.xml")
            Dim p As New plantilla
            Using sr As New StreamReader(archivo)
                Dim sx As New XmlSerializer(p.GetType)
                p = sx.Deserialize(sr)
            End Using
            lista_plantillas_web.Add(p)
        Next
    End Sub

    ''' <summary>
    ''' The editor is modal, so the reload runs only after it closes and picks up any templates
    ''' saved there.
    ''' </summary>
    Private Sub EditorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditorToolStripMenuItem.Click
        Dim ed As New frmPlantillas
        ed.ShowDialog()
        actualizarListaPlantillas()
    End Sub

    Private Sub DonarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DonarToolStripMenuItem.Click
        abrirEnElSistema("https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=donaciones%40correo%2eexample&lc=ES&item_name=Crear%20PDF%20con%20imagenes%202&item_number=PDFCartas2&no_note=0&currency_code=EUR&bn=PP%2dDonationsBF%3abtn_donateCC_LG%2egif%3aNonHostedGuest")
    End Sub

    ''' <summary>
    ''' Passes True so the user also gets an answer when there is nothing new.
    ''' </summary>
    Private Sub BuscarActualizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscarActualizacionesToolStripMenuItem.Click
        actualizar(True)
    End Sub

    ''' <summary>
    ''' When mostrarSino is False a missing update stays silent. An error inside buscarActualizacion
    ''' shows its own message first, and with True the "no new version" box follows it.
    ''' </summary>
    Private Sub actualizar(Optional ByVal mostrarSino As Boolean = False)
        Dim datos_ac As List(Of String) = buscarActualizacion()
        If datos_ac IsNot Nothing Then
            If MessageBox.Show("¿Instalar la nueva versión " & datos_ac(1) & "?", "Buscar actualizaciones", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                descargarActualizacion(datos_ac)
            End If
        Else
            If mostrarSino Then
                MessageBox.Show("No hay versión nueva para instalar", "Buscar actualizaciones")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Downloads the version file to the temp folder and reads its first line as
    ''' "name;major.minor;id". It offers an update only for a newer version. Running 2.3, a line
    ''' with 2.10 gives minor 10 &gt; 3 and an update; 3.0 gives a greater major and an update; 2.3
    ''' gives Nothing. Any exception, such as a network failure, a missing field or a non-numeric
    ''' part, is shown and turned into Nothing.
    ''' </summary>
    Private Function buscarActualizacion() As List(Of String)
        Try
            Dim url As String = My.Settings.url_descargas & "ID_ARCHIVO_VERSION"
            Dim nombreArchivo As String = "version.txt"
            Dim descargar As WebClient = New WebClient()
            descargar.DownloadFile(url, Path.GetTempPath + nombreArchivo)
            Dim sr As New StreamReader(Path.GetTempPath + nombreArchivo)
            ' Only the first line is read. Fewer than three fields make the index reads below
            ' throw, and that is caught.
            Dim datos() As String = sr.ReadLine.Split(";")
            sr.Close()
            sr.Dispose()
            ' The temp copy is deleted once its line has been read, so the next check downloads it
            ' again.
            File.Delete(Path.GetTempPath + nombreArchivo)
            ' A version with no dot makes Split(".")(1) throw, which ends in the Catch.
            Dim version_actualizacion_mayor As Integer = datos(1).Split(".")(0)
            Dim version_actualizacion_menor As Integer = datos(1).Split(".")(1)
            If version_actualizacion_mayor > My.Application.Info.Version.Major _
                Or (version_actualizacion_mayor = My.Application.Info.Version.Major And version_actualizacion_menor > My.Application.Info.Version.Minor) Then
                ' Field order is kept as [file name, version, id], and descargarActualizacion
                ' reads it by those positions.
                Dim datos_act As New List(Of String)
                datos_act.Add(datos(0))
                datos_act.Add(datos(1))
                datos_act.Add(datos(2))
                Return datos_act
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the URL from url_descargas plus the escaped id in field 2. It saves the download
    ''' under the last path segment of field 0 in the temp folder. It closes this form and then
    ''' starts the downloaded file. The code after Close still runs, so Process.Start happens.
    ''' </summary>
    Private Sub descargarActualizacion(ByVal datos As List(Of String))
        Dim url As String = My.Settings.url_descargas & Uri.EscapeDataString(datos(2))
        Dim nombreArchivo As String = Path.GetFileName(datos(0))
        ' A field 0 that ends in a separator or is empty gives no file name, and this is treated
        ' like "no update".
        If String.IsNullOrEmpty(nombreArchivo) Then
            MessageBox.Show("No hay versión nueva para instalar", "Buscar actualizaciones")
            Exit Sub
        End If
        Dim rutaDestino As String = Path.Combine(Path.GetTempPath, nombreArchivo)
        Dim descargar As WebClient = New WebClient()
        descargar.DownloadFile(url, rutaDestino)
        Me.Close()
        Process.Start(rutaDestino)
    End Sub

    ''' <summary>
    ''' The chooser opens at the current folder when it still exists. Choosing one saves the setting
    ''' at once. The template lists are rebuilt later, when the editor or sharing dialog closes.
    ''' </summary>
    Private Sub CarpetaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CarpetaToolStripMenuItem.Click
        If Directory.Exists(My.Settings.dir_plantillas) Then
            fbdPlantillas.SelectedPath = My.Settings.dir_plantillas
        End If
        If fbdPlantillas.ShowDialog = Windows.Forms.DialogResult.OK Then
            My.Settings.dir_plantillas = fbdPlantillas.SelectedPath
            My.Settings.Save()
            EditorToolStripMenuItem.Enabled = True
            CompartirToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the lists after the modal sharing dialog, the same as after the editor.
    ''' </summary>
    Private Sub CompartirToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompartirToolStripMenuItem.Click
        Dim compartir As New frmCompartir
        compartir.ShowDialog()
        actualizarListaPlantillas()
    End Sub

    ''' <summary>
    ''' Appends the chosen files to the selected template. A name ending in " xN" before the
    ''' extension sets N copies. For "dragon x3.png", " x" is at 6, the copies start at 8, and "."
    ''' is at 9, so "3" gives 3 copies. For "box xl.png" the text "l" is not numeric, so it keeps 1.
    ''' </summary>
    Private Sub btnAñadirImagenes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAñadirImagenes.Click
        If ofdImagenes.ShowDialog = Windows.Forms.DialogResult.OK Then
            For Each archivo As String In ofdImagenes.FileNames
                Dim nombre As String = Path.GetFileName(archivo)
                Dim im As New imagen
                im.ruta = archivo
                im.copias = 1
                Dim indice As Integer = nombre.LastIndexOf(" x")
                If indice > -1 Then
                    indice += 2
                    Dim copias As String = nombre.Substring(indice, nombre.LastIndexOf(".") - indice)
                    If IsNumeric(copias) Then
                        im.copias = CInt(copias)
                    End If
                End If
                ' New images go to the end of the list. actualizarImagenes then rebuilds every
                ' card from the list, so the panel order matches it.
                plantilla_actual.lista_imagenes.Add(im)
            Next
            actualizarImagenes()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread over the copied list. Each file that exists becomes a card with a
    ''' thumbnail 150 px high. The cancel flag is checked before each file, so a stop takes effect
    ''' between images. contador is the running total of copies, sent as the progress value, and
    ''' ProgressChanged does not read it.
    ''' </summary>
    Private Sub bgwImagenes_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwImagenes.DoWork
        Dim contador As Integer = 0
        For Each archivo As imagen In DirectCast(e.Argument, List(Of imagen))
            If bgwImagenes.CancellationPending Then Exit For
            If File.Exists(archivo.ruta) Then
                Dim c As New Carta()
                ToolTip1.SetToolTip(c.PicImagen, Path.GetFileName(archivo.ruta))
                Dim q As System.Drawing.Image = System.Drawing.Image.FromFile(archivo.ruta)
                If CInt(q.HorizontalResolution) <> PPP Then
                    algunaNo300 = True
                End If
                ' The width keeps the aspect ratio: a 600×900 image gives 600*150/900 = 100, so
                ' the thumbnail is 100×150.
                c.PicImagen.Image = q.GetThumbnailImage((q.Width * 150) / q.Height, 150, myCallback, IntPtr.Zero)
                ' Image.FromFile keeps the file locked until disposed. The thumbnail is a separate
                ' bitmap, so disposing here frees the file as soon as the card has it.
                q.Dispose()
                q = Nothing
                ' The card carries its own imagen record in Tag.
                c.Tag = archivo
                c.nudNumeroCopias.Value = archivo.copias
                contador += c.nudNumeroCopias.Value
                ' The card's copy-count, drag-start and remove events are routed to this form,
                ' which keeps the list and the preview in step.
                AddHandler c.NumeroDeCartasActualizado, AddressOf NumeroDeCartasActualizado
                AddHandler c.seleccionado, AddressOf childs_MouseDown
                AddHandler c.quitarImagen, AddressOf QuitarImagen
                ' The card travels as UserState, so it is added to pnlCartas on the UI thread in
                ' ProgressChanged.
                bgwImagenes.ReportProgress(contador, c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' GetThumbnailImage requires an abort callback. Returning False lets every thumbnail finish.
    ''' </summary>
    Dim myCallback As New Bitmap.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
    Private Function ThumbnailCallback() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Each card is counted as it arrives, so the label grows while loading.
    ''' </summary>
    Private Sub bgwImagenes_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwImagenes.ProgressChanged
        pnlCartas.Controls.Add(e.UserState)
        contarCartas()
    End Sub

    Private Sub bgwImagenes_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwImagenes.RunWorkerCompleted
        ' Stopped by actualizarImagenes: the cards are loaded again for the template now chosen.
        If recargarImagenes Then
            recargarImagenes = False
            actualizarImagenes()
            Exit Sub
        End If
        ' After a full load the counts are refreshed and page 1 is drawn, unless a preview is
        ' already being drawn.
        contarCartas()
        If Not bgwActualizarPagina.IsBusy Then bgwActualizarPagina.RunWorkerAsync(1)
    End Sub

    ''' <summary>
    ''' Shows "N archivos / M cartas", where M sums the copy counts. Cards with 3 and 1 copies give
    ''' "2 archivos / 4 cartas". Tag keeps M as a number. PDF creation is allowed only with at least
    ''' one card. Every child of pnlCartas is read as a Carta.
    ''' </summary>
    Private Sub contarCartas()
        If pnlCartas.Controls.Count > 0 Then
            lblNumeroCartas.Text = pnlCartas.Controls.Count & IIf(pnlCartas.Controls.Count = 1, " archivo", " archivos")
            Dim sumaImagenes As Integer = 0
            For Each cartaPanel As Carta In pnlCartas.Controls
                sumaImagenes += cartaPanel.nudNumeroCopias.Value
            Next
            lblNumeroCartas.Text &= " / " & sumaImagenes & IIf(sumaImagenes = 1, " carta", " cartas")
            lblNumeroCartas.Tag = sumaImagenes
            btnCrearPDF.Enabled = True
        Else
            btnCrearPDF.Enabled = False
            lblNumeroCartas.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The card's position in the panel is used as the list index, which relies on both keeping the
    ''' same order. The preview redraws the page shown now, taken from lblPagina.Tag.
    ''' </summary>
    Private Sub NumeroDeCartasActualizado(ByVal sender As Object, ByVal numCartas As Integer)
        contarCartas()
        Dim indice As Integer = pnlCartas.Controls.GetChildIndex(sender)
        plantilla_actual.lista_imagenes(indice).copias = numCartas
        If Not bgwActualizarPagina.IsBusy Then bgwActualizarPagina.RunWorkerAsync(lblPagina.Tag)
    End Sub

    ''' <summary>
    ''' The index is read before the card leaves the panel, because after Remove it no longer has
    ''' one. The preview then goes back to page 1.
    ''' </summary>
    Private Sub QuitarImagen(ByVal c As Carta)
        plantilla_actual.lista_imagenes.RemoveAt(pnlCartas.Controls.GetChildIndex(c))
        pnlCartas.Controls.Remove(c)
        contarCartas()
        If Not bgwActualizarPagina.IsBusy Then bgwActualizarPagina.RunWorkerAsync(1)
    End Sub

    ''' <summary>
    ''' Cursor made from a snapshot of the dragged card. It is rebuilt on each drag and disposed
    ''' when the drag ends.
    ''' </summary>
    Private dragcursor As Cursor
    Dim dragtype As Type
    ''' <summary>
    ''' Snapshots the card into a bitmap, turns it into a cursor and remembers the card's type for
    ''' DragEnter and DragDrop. DoDragDrop blocks until the drop or cancel, so the cursor is
    ''' disposed only after the drag is over.
    ''' </summary>
    Private Sub childs_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim c As Control = sender
        Using bm As New Bitmap(c.Width, c.Height)
            c.DrawToBitmap(bm, New System.Drawing.Rectangle(Point.Empty, c.Size))
            dragcursor = New Cursor(bm.GetHicon)
        End Using
        dragtype = c.GetType

        pnlCartas.DoDragDrop(c, DragDropEffects.Move)
        dragcursor.Dispose()
    End Sub

    Private Sub pnlCartas_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles pnlCartas.GiveFeedback
        'Use a custom cursor
        e.UseDefaultCursors = False
        ' dragcursor is always set before DoDragDrop starts, so it exists whenever this feedback
        ' runs.
        Cursor.Current = dragcursor
    End Sub

    ''' <summary>
    ''' Only a move carrying the dragged card's type gets an effect. Other drops, such as files from
    ''' the desktop, get none, and DragDrop is not raised for them.
    ''' </summary>
    Private Sub pnlCartas_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlCartas.DragEnter
        If (e.AllowedEffect = DragDropEffects.Move) AndAlso e.Data.GetDataPresent(dragtype) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''' <summary>
    ''' Moves the dragged card to the slot of the card under the pointer. The screen point is
    ''' converted to panel coordinates first. Dropping on empty panel space changes nothing. List
    ''' [A,B,C,D] with A dropped on C: RemoveAt(0) gives [B,C,D], Insert(2) gives [B,C,A,D], and
    ''' SetChildIndex(c, 2) gives the same order in the panel. Dropping a card on itself leaves both
    ''' unchanged.
    ''' </summary>
    Private Sub pnlCartas_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlCartas.DragDrop
        Dim c As Carta = e.Data.GetData(dragtype)
        Dim t As Carta = pnlCartas.GetChildAtPoint(pnlCartas.PointToClient(New Point(e.X, e.Y)))
        If t IsNot Nothing Then
            Dim indice_a_mover As Integer = pnlCartas.Controls.GetChildIndex(c)
            Dim indice_seleccionado As Integer = pnlCartas.Controls.GetChildIndex(t)
            Dim imagen_temp As imagen = plantilla_actual.lista_imagenes(indice_a_mover)
            plantilla_actual.lista_imagenes.RemoveAt(indice_a_mover)
            plantilla_actual.lista_imagenes.Insert(indice_seleccionado, imagen_temp)
            pnlCartas.Controls.SetChildIndex(c, indice_seleccionado)
            If Not bgwActualizarPagina.IsBusy Then bgwActualizarPagina.RunWorkerAsync(lblPagina.Tag)
        End If
    End Sub

    ''' <summary>
    ''' The dialog gets a new list holding the local templates then the web ones, so its selected
    ''' index maps into that combined list. lista_plantillas itself is not grown by AddRange. The
    ''' new entry starts with no images and is added to the project and to lstPlantillas at the same
    ''' index.
    ''' </summary>
    Private Sub btnAñadirPlantilla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAñadirPlantilla.Click
        Dim frmNP As New frmSeleccionPlantilla
        frmNP.lista_plantillas = New List(Of plantilla)(lista_plantillas)
        frmNP.lista_plantillas.AddRange(lista_plantillas_web)
        If frmNP.ShowDialog = DialogResult.OK Then
            Dim p As New plantilla_pdf
            p.plantilla = frmNP.lista_plantillas(frmNP.lstPlantillas.SelectedIndex)
            p.lista_imagenes = New List(Of imagen)
            proyecto.lista_plantillas.Add(p)
            lstPlantillas.Items.Add(p.plantilla.nombre)
        End If
    End Sub

    ''' <summary>
    ''' Every template button depends on a selection. plantilla_actual follows the selected index
    ''' and the cards are rebuilt for it, or cleared when nothing is selected.
    ''' </summary>
    Private Sub lstPlantillas_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPlantillas.SelectedIndexChanged
        btnEliminarPlantilla.Enabled = lstPlantillas.SelectedIndex > -1
        btnAñadirImagenes.Enabled = lstPlantillas.SelectedIndex > -1
        btnSiguiente.Enabled = lstPlantillas.SelectedIndex > -1
        btnAnterior.Enabled = lstPlantillas.SelectedIndex > -1
        If lstPlantillas.SelectedIndex > -1 Then
            plantilla_actual = proyecto.lista_plantillas(lstPlantillas.SelectedIndex)
        Else
            plantilla_actual = Nothing
        End If
        actualizarImagenes()
    End Sub

    Private Sub actualizarImagenes()
        ' The panel is cleared first, so the old template's cards vanish even while a running load
        ' is being stopped.
        pnlCartas.Controls.Clear()
        ' A load still running is stopped first; its RunWorkerCompleted calls this again.
        If bgwImagenes.IsBusy Then
            recargarImagenes = True
            bgwImagenes.CancelAsync()
            Exit Sub
        End If
        If lstPlantillas.SelectedIndex > -1 Then
            ' The worker reads its own copy, as the list changes while it runs.
            bgwImagenes.RunWorkerAsync(New List(Of imagen)(plantilla_actual.lista_imagenes))
            ' The preview starts on page 1 of the newly shown template.
            If Not bgwActualizarPagina.IsBusy Then
                bgwActualizarPagina.RunWorkerAsync(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks the selected indices from last to first, so removing a higher index doesn't shift the
    ''' lower ones still to remove. With 1 and 3 selected, 3 goes first, then 1. Each index is
    ''' removed from the project and from the list box alike.
    ''' </summary>
    Private Sub btnEliminarPlantilla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEliminarPlantilla.Click
        For indice = lstPlantillas.SelectedIndices.Count - 1 To 0 Step -1
            proyecto.lista_plantillas.RemoveAt(lstPlantillas.SelectedIndices(indice))
            lstPlantillas.Items.RemoveAt(lstPlantillas.SelectedIndices(indice))
        Next
    End Sub

    ''' <summary>
    ''' Turns a 1-based page into the index of its first image. Page 3 of a template with 9 slots
    ''' starts at 18.
    ''' </summary>
    Private Function dibujarPlantilla(ByVal p As plantilla_pdf, Optional ByVal pagina As Integer = 1) As System.Drawing.Image
        If p IsNot Nothing Then
            Return crearImagen(p, (pagina - 1) * p.plantilla.total_imagenes)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Draws one page at template size on a white bitmap. It walks each object's grid row by row,
    ''' column by column, and the image index advances one per slot across all objects. Slot x is
    ''' obj.x + col*(ancho_rotado + margen) mm, so x=10, width 63, margin 2 and column 2 give 140
    ''' mm.
    ''' </summary>
    Private Function crearImagen(ByVal p As plantilla_pdf, Optional ByVal inicio As Integer = 0) As System.Drawing.Image
        If p IsNot Nothing Then
            Dim t As plantilla = p.plantilla
            Dim img As New Bitmap(mmToPixels(t.ancho), mmToPixels(t.alto))
            Dim g As Graphics = Graphics.FromImage(img)
            g.Clear(Color.White)
            Dim inicio_imagen As Integer = inicio
            For Each obj As objeto In t.objetos
                For contItem As Integer = 0 To obj.filas - 1
                    For colItem As Integer = 0 To obj.columnas - 1
                        Dim c As Brush = Brushes.Black
                        ' With no images the slots alternate black and dark gray as a
                        ' checkerboard. Even column counts add the row so that rows shift: 2
                        ' columns give B,G then G,B. Odd counts already alternate through the
                        ' index: 3 columns give B,G,B then G,B,G.
                        If obj.columnas Mod 2 = 0 Then
                            c = IIf((inicio_imagen + contItem) Mod 2 = 0, Brushes.Black, Brushes.DarkGray)
                        Else
                            c = IIf(inicio_imagen Mod 2 = 0, Brushes.Black, Brushes.DarkGray)
                        End If
                        ' Once the template has images, every slot background is white.
                        If p.lista_imagenes.Count > 0 Then
                            c = Brushes.White
                        End If
                        g.FillRectangle(c, mmToPixels(obj.x + colItem * (obj.ancho_rotado + obj.margen)), mmToPixels(obj.y + contItem * (obj.alto_rotado + obj.margen)), _
                                        mmToPixels(obj.ancho_rotado), mmToPixels(obj.alto_rotado))
                        ' AndAlso keeps p.imagen from being read past the last index. Slots past
                        ' p.numero_imagenes, or whose file is missing, show only the background.
                        If inicio_imagen <= p.numero_imagenes - 1 AndAlso File.Exists(p.imagen(inicio_imagen).ruta) Then
                            Using im As System.Drawing.Image = System.Drawing.Image.FromFile(p.imagen(inicio_imagen).ruta)

                                ' A rotated object turns the picture 270° first, then draws it
                                ' into the same rotated slot box as the plain case.
                                If obj.rotar Then
                                    im.RotateFlip(RotateFlipType.Rotate270FlipNone)
                                    g.DrawImage(im, mmToPixels(obj.x + colItem * (obj.ancho_rotado + obj.margen)), mmToPixels(obj.y + contItem * (obj.alto_rotado + obj.margen)), _
                                                mmToPixels(obj.ancho_rotado), mmToPixels(obj.alto_rotado))
                                Else
                                    g.DrawImage(im, mmToPixels(obj.x + colItem * (obj.ancho_rotado + obj.margen)), mmToPixels(obj.y + contItem * (obj.alto_rotado + obj.margen)), _
                                                mmToPixels(obj.ancho_rotado), mmToPixels(obj.alto_rotado))
                                End If
                            End Using
                        End If
                        inicio_imagen += 1
                    Next
                Next
            Next
            ' The Graphics is released before the bitmap is returned, and the caller owns the
            ' image.
            g.Dispose()
            ClearMemory()
            Return img
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The page count is the ceiling of images over slots per page, so 20 images at 9 per page give
    ''' 3 pages. The next page is clamped to that. A click while the preview worker is busy is
    ''' dropped.
    ''' </summary>
    Private Sub btnSiguiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        Dim pag As Integer = CInt(lblPagina.Tag)
        Dim totalpag As Integer = Math.Ceiling(plantilla_actual.numero_imagenes / plantilla_actual.plantilla.total_imagenes)
        pag += 1
        If pag > totalpag Then
            pag = totalpag
        End If
        If Not bgwActualizarPagina.IsBusy Then bgwActualizarPagina.RunWorkerAsync(pag)
    End Sub

    ''' <summary>
    ''' Goes back one page, but not below 1.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        Dim pag As Integer = CInt(lblPagina.Tag)
        Dim totalpag As Integer = Math.Ceiling(plantilla_actual.numero_imagenes / plantilla_actual.plantilla.total_imagenes)
        pag -= 1
        If pag < 1 Then
            pag = 1
        End If
        If Not bgwActualizarPagina.IsBusy Then bgwActualizarPagina.RunWorkerAsync(pag)
    End Sub

    ''' <summary>
    ''' Writes every template's images in the same slot order as the preview. Each pass of the While
    ''' opens a new page sized for the template: A3 or A4, turned when horizontal. contadorPag
    ''' counts the images placed for the current template. Exit While leaves all the nested loops at
    ''' once, on cancel or when the template's last image is placed.
    ''' </summary>
    Private Sub bgwPDF_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwPDF.DoWork
        Dim filename As String = sfdPDF.FileName
        Dim doc As New Document(PageSize.A4, 0, 0, 0, 0)
        doc.AddCreator("yo1")
        doc.AddAuthor("yo2")
        doc.AddSubject("yo4")
        doc.AddTitle("yo5")
        doc.AddHeader("Author", "yooooo")
        Dim writer As PdfWriter
        Dim fs As FileStream
        Try
            ' If the file can't be created, for example because it is open elsewhere, the message
            ' is shown and no PDF is written.
            fs = New FileStream(filename, FileMode.Create, FileAccess.Write, FileShare.None)
            writer = PdfWriter.GetInstance(doc, fs)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        doc.Open()
        Dim cb As PdfContentByte = writer.DirectContent
        Dim contadorPag As Integer = 0
        Dim numeroImagenes As Integer = 0
        For Each tm As plantilla_pdf In proyecto.lista_plantillas
            contadorPag = 0
            While contadorPag < tm.numero_imagenes
                If tm.plantilla.tipo = "A3" Then
                    If tm.plantilla.horizontal Then
                        doc.SetPageSize(PageSize.A3.Rotate)
                    Else
                        doc.SetPageSize(PageSize.A3)
                    End If
                Else
                    If tm.plantilla.horizontal Then
                        doc.SetPageSize(PageSize.A4.Rotate)
                    Else
                        doc.SetPageSize(PageSize.A4)
                    End If
                End If
                doc.NewPage()
                For Each item As objeto In tm.plantilla.objetos
                    For contItem As Integer = 0 To item.filas - 1
                        For colItem As Integer = 0 To item.columnas - 1
                            If bgwPDF.CancellationPending Then
                                Exit While
                            End If
                            Dim imagen As iTextSharp.text.Image
                            ' An empty path still fills its slot with a 1×1 blank, so later images
                            ' keep their places.
                            If String.IsNullOrEmpty(tm.imagen(contadorPag).ruta) Then
                                imagen = iTextSharp.text.Image.GetInstance(imageToByteArray(New Bitmap(1, 1)))
                            Else
                                imagen = iTextSharp.text.Image.GetInstance(tm.imagen(contadorPag).ruta)
                            End If
                            Dim anchoRe As Single = 0
                            Dim altoRe As Single = 0
                            Dim posx As Single = 0
                            Dim posy As Single = 0

                            ' A negative width or height means "not set". Both set: the image is
                            ' stretched to exactly that size. One set: it is scaled in proportion,
                            ' so 63 mm = 178.6 pt over an image 744 pt wide gives 24%. Neither set
                            ' and 300 dpi: 24% = 72/300 prints the pixels at their real size.
                            If item.ancho > -1 And item.alto > -1 Then
                                imagen.SetDpi(PPP, PPP)
                                anchoRe = Utilities.MillimetersToPoints(item.ancho)
                                altoRe = Utilities.MillimetersToPoints(item.alto)
                                imagen.ScaleAbsoluteWidth(anchoRe)
                                imagen.ScaleAbsoluteHeight(altoRe)
                            ElseIf item.ancho > -1 Then
                                imagen.SetDpi(PPP, PPP)
                                anchoRe = Utilities.MillimetersToPoints(item.ancho)
                                imagen.ScalePercent(anchoRe * 100 / imagen.PlainWidth)
                            ElseIf item.alto > -1 Then
                                imagen.SetDpi(PPP, PPP)
                                altoRe = Utilities.MillimetersToPoints(item.alto)
                                imagen.ScalePercent(altoRe * 100 / imagen.PlainHeight)
                            Else
                                If imagen.DpiX = 300 Then
                                    imagen.ScalePercent(24)
                                End If
                            End If
                            ' Template positions are measured in mm from the top-left. PDF places
                            ' images from the bottom-left, so y becomes page height − image height
                            ' − posy.
                            posx = Utilities.MillimetersToPoints(item.x + colItem * (item.ancho_rotado + item.margen))
                            posy = Utilities.MillimetersToPoints(item.y + contItem * (item.alto_rotado + item.margen))
                            ' After the 90° turn the scaled width runs vertically, so it is
                            ' subtracted in place of the height.
                            If item.rotar Then
                                imagen.RotationDegrees = 90
                                imagen.SetAbsolutePosition(posx, doc.PageSize.Height - imagen.PlainWidth - posy)
                            Else
                                imagen.SetAbsolutePosition(posx, doc.PageSize.Height - imagen.PlainHeight - posy)
                            End If
                            cb.AddImage(imagen)
                            contadorPag += 1
                            numeroImagenes += 1
                            ' Progress is a share of every image in the project. 45 placed out of
                            ' 90 gives 50.
                            bgwPDF.ReportProgress(100 * numeroImagenes / proyecto.numero_imagenes)
                            If contadorPag >= tm.numero_imagenes Then
                                Exit While
                            End If
                        Next
                    Next
                Next
            End While
            If bgwPDF.CancellationPending Then
                Exit For
            End If
        Next
        ' A cancel also reaches here, so the pages already made are written and closed as a
        ' shorter PDF.
        writer.Flush()
        doc.AddCreator(Me.Text)
        doc.Close()
        ' The PDF library leaves the file open when the document closes.
        fs.Close()
        writer = Nothing
        doc = Nothing
        ' The file is opened, when asked for, even after a cancel.
        If chkAbrir.Checked Then
            abrirEnElSistema(filename)
        End If
    End Sub

    Private Sub bgwPDF_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwPDF.ProgressChanged
        ' The value comes from bgwPDF_DoWork's share of placed images.
        pgbPDF.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs after a finish, a cancel or an early exit, so the buttons always return to the idle
    ''' state.
    ''' </summary>
    Private Sub bgwPDF_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwPDF.RunWorkerCompleted
        btnCrearPDF.Enabled = True
        btnCancelar.Enabled = False
    End Sub

    ''' <summary>
    ''' This only raises the flag. DoWork sees it at the next slot.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        bgwPDF.CancelAsync()
    End Sub

    ''' <summary>
    ''' Draws on the worker thread and returns the image with its page number. The completed handler
    ''' reads them late-bound, through e.Result.img and e.Result.pag.
    ''' </summary>
    Private Sub bgwActualizarPagina_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwActualizarPagina.DoWork
        e.Result = New With {.img = dibujarPlantilla(plantilla_actual, e.Argument), .pag = e.Argument}
    End Sub

    Private Sub bgwActualizarPagina_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwActualizarPagina.RunWorkerCompleted
        ' The label shows "page of total", for example "2 de 3", and Tag keeps the page that later
        ' redraws reuse. With no images the label is cleared and Tag becomes 0.
        picVistaPrevia.Image = e.Result.img
        If plantilla_actual.lista_imagenes.Count > 0 Then
            lblPagina.Text = e.Result.pag & " de " & Math.Ceiling(plantilla_actual.numero_imagenes / plantilla_actual.plantilla.total_imagenes)
            lblPagina.Tag = e.Result.pag
        Else
            lblPagina.Text = ""
            lblPagina.Tag = 0
        End If
        ClearMemory()
    End Sub

    Private Sub AyudaDePDFCartas2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AyudaDePDFCartas2ToolStripMenuItem.Click
        abrirEnElSistema("http://labsk.net/index.php?topic=174007.0")
    End Sub

    Private Sub ForoBSKToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForoBSKToolStripMenuItem.Click
        abrirEnElSistema("http://labsk.net/index.php")
    End Sub

    ''' <summary>
    ''' The target file is chosen before the worker starts. Create is disabled first, so a second
    ''' run can't start while one is busy. The progress bar restarts from zero.
    ''' </summary>
    Private Sub btnCrearPDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCrearPDF.Click
        If sfdPDF.ShowDialog = Windows.Forms.DialogResult.OK Then
            btnCrearPDF.Enabled = False
            btnCancelar.Enabled = True
            pgbPDF.Value = 0
            bgwPDF.RunWorkerAsync()
        End If
    End Sub
End Class
