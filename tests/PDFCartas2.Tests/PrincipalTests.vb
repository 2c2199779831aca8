Imports PDFCartas2

''' <summary>
''' The main window's jobs, run through its menus, buttons and dialogs.
''' </summary>
Public Class PrincipalTests
    ''' <summary>
    ''' A new template folder for each test instance, set as the program's before any form is built.
    ''' </summary>
    Private ReadOnly dir As String = NuevaCarpeta()

    Private Function Abrir() As frmPrincipal
        Dim f As New frmPrincipal
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Adds the template at indice of the chooser's list, as Añadir does.
    ''' </summary>
    Private Sub Añadir(f As frmPrincipal, indice As Integer)
        ' The chooser's indices follow the order of the list it was filled from, so indice picks
        ' the template at that position.
        AlAbrirse(Sub(d)
                      Dim lista = CType(d, frmSeleccionPlantilla).lstPlantillas
                      lista.SelectedIndex = indice
                      Pulsar(d, "Aceptar")
                  End Sub)
        f.btnAñadirPlantilla.PerformClick()
    End Sub

    Private Sub AñadirImagenes(f As frmPrincipal, ParamArray nombres() As String)
        f.ofdImagenes.InitialDirectory = dir
        ' The file dialog's name box takes several names, each quoted and separated by spaces.
        AlAbrirse(Sub(d) Responder(d, String.Join(" ", nombres.Select(Function(n) """" & n & """")), "Open"))
        f.btnAñadirImagenes.PerformClick()
        ' Done only when both workers are idle and there is one card per file.
        Esperar(Function() Not f.bgwImagenes.IsBusy AndAlso Not f.bgwActualizarPagina.IsBusy AndAlso f.pnlCartas.Controls.Count = nombres.Length)
    End Sub

    ''' <summary>
    ''' Reads the preview pixel at a point given in millimetres, turned into pixels at 300 ppp,
    ''' after the page worker is idle and pending messages have run.
    ''' </summary>
    Private Function Color(f As frmPrincipal, x As Double, y As Double) As Color
        Esperar(Function() Not f.bgwActualizarPagina.IsBusy)
        Application.DoEvents()
        Return CType(f.picVistaPrevia.Image, Bitmap).GetPixel(mmToPixels(x), mmToPixels(y))
    End Function

    Private Sub Igual(esperado As Color, real As Color)
        Assert.Equal(esperado.ToArgb, real.ToArgb)
    End Sub

    <Fact>
    Sub ArrancaConLaCarpetaYSinCarpeta()
        Guardar(NuevaPlantilla("local", "A4", False))
        Dim f = Abrir()
        ' The title must end in a two-part version number.
        Assert.Matches("^Crear PDF con imágenes \d+\.\d+$", f.Text)
        Assert.True(f.EditorToolStripMenuItem.Enabled And f.CompartirToolStripMenuItem.Enabled)
        Assert.Single(CType(Campo(f, "lista_plantillas"), List(Of plantilla)))
        f.Close()
        ' With no template folder set, the editor and sharing menus are disabled.
        Global.PDFCartas2.My.Settings.dir_plantillas = ""
        f = Abrir()
        Assert.False(f.EditorToolStripMenuItem.Enabled Or f.CompartirToolStripMenuItem.Enabled)
        f.Close()
    End Sub

    <Fact>
    Sub CarpetaSeGuardaParaElProximoInicio()
        Global.PDFCartas2.My.Settings.dir_plantillas = ""
        Dim f = Abrir()
        f.fbdPlantillas.SelectedPath = dir
        ' The folder dialog's path is set beforehand, so pressing OK chooses dir.
        AlAbrirse(Sub(d) Pulsar(d, "OK"))
        f.CarpetaToolStripMenuItem.PerformClick()
        Assert.True(f.EditorToolStripMenuItem.Enabled)
        f.Close()
        Global.PDFCartas2.My.Settings.dir_plantillas = ""
        ' Reload brings back the stored settings, so dir can only come back if choosing the folder
        ' saved it.
        Global.PDFCartas2.My.Settings.Reload()
        Assert.Equal(dir, Global.PDFCartas2.My.Settings.dir_plantillas)
    End Sub

    <Fact>
    Sub AñadirOfreceLocalesYDescargadasYEliminarLasQuita()
        Guardar(NuevaPlantilla("local", "A4", False))
        Directory.CreateDirectory(Path.Combine(dir, "web"))
        Guardar(NuevaPlantilla("descargada", "A4", False), "web")
        Dim f = Abrir()
        Dim ofrecidas As New List(Of String)
        AlAbrirse(Sub(d)
                      Dim s = CType(d, frmSeleccionPlantilla)
                      ofrecidas.AddRange(s.lstPlantillas.Items.Cast(Of String))
                      Assert.False(s.btnAceptar.Enabled)
                      Pulsar(d, "Cancelar")
                  End Sub)
        f.btnAñadirPlantilla.PerformClick()
        ' Templates of the folder come before those in its web subfolder, and nothing is selected
        ' until one is clicked, so Aceptar stays disabled.
        Assert.Equal({"local", "descargada"}, ofrecidas)
        Assert.Empty(f.lstPlantillas.Items)
        ' Adding index 1 and then index 0 reverses the order in the main list.
        Añadir(f, 1)
        Añadir(f, 0)
        Assert.Equal({"descargada", "local"}, f.lstPlantillas.Items.Cast(Of String))
        f.lstPlantillas.SelectedIndex = 0
        f.btnEliminarPlantilla.PerformClick()
        Assert.Equal({"local"}, f.lstPlantillas.Items.Cast(Of String))
        ' Removing from the list must also remove the template from the project's own list.
        Assert.Equal("local", CType(Campo(f, "proyecto"), pdf).lista_plantillas.Single.plantilla.nombre)
        f.Close()
    End Sub

    <Fact>
    Sub CartasCopiasQuitarYArrastrar()
        ' Two 50x70 slots side by side from the corner of an A4 page: (25,35) is the centre of the
        ' first and (75,35) of the second.
        Guardar(NuevaPlantilla("p", "A4", False, New objeto With {.ancho = 50, .alto = 70, .columnas = 2}))
        ' A name ending in " x3" is loaded with three copies, so three files give 1+3+1 = 5 cards.
        NuevaImagen(dir, "roja x3.png", Drawing.Color.Red)
        NuevaImagen(dir, "azul.png", Drawing.Color.Blue)
        NuevaImagen(dir, "verde.png", Drawing.Color.Green)
        Dim f = Abrir()
        Añadir(f, 0)
        f.lstPlantillas.SelectedIndex = 0
        AñadirImagenes(f, "azul.png", "roja x3.png", "verde.png")
        Dim cartas = f.pnlCartas.Controls.Cast(Of Carta).ToList
        Assert.Equal({1, 3, 1}, cartas.Select(Function(c) CInt(c.nudNumeroCopias.Value)))
        Assert.NotNull(cartas(1).PicImagen.Image)
        Assert.Equal("3 archivos / 5 cartas", f.lblNumeroCartas.Text)
        Igual(Drawing.Color.Blue, Color(f, 25, 35))

        ' Two copies of the blue image fill both slots of the page.
        cartas(0).nudNumeroCopias.Value = 2
        Assert.Equal("3 archivos / 6 cartas", f.lblNumeroCartas.Text)
        Igual(Drawing.Color.Blue, Color(f, 75, 35))

        AlAbrirse(Sub(d) Pulsar(d, "Yes"))
        ' After removing the blue card, red takes the first slot and the count drops to 2 files
        ' and 4 cards.
        cartas(0).btnBorrar.PerformClick()
        Assert.Equal("2 archivos / 4 cartas", f.lblNumeroCartas.Text)
        Igual(Drawing.Color.Red, Color(f, 25, 35))

        ' The drag is simulated by setting the private drag type and calling the drop handler with
        ' a screen point over the red card, which must put the green card before it.
        f.GetType.GetField("dragtype", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, GetType(Carta))
        Dim destino = f.pnlCartas.PointToScreen(cartas(1).Location + New Size(5, 5))
        Llamar(f, "pnlCartas_DragDrop", f.pnlCartas, New DragEventArgs(New DataObject(cartas(2)), 0, destino.X, destino.Y, DragDropEffects.Move, DragDropEffects.Move))
        Assert.Equal({cartas(2), cartas(1)}, f.pnlCartas.Controls.Cast(Of Carta))
        Igual(Drawing.Color.Green, Color(f, 25, 35))
        Igual(Drawing.Color.Red, Color(f, 75, 35))
        f.Close()
    End Sub

    <Fact>
    Sub VistaPreviaPorPaginas()
        ' Two columns by two rows give 4 slots a page, so five copies need 2 pages.
        Guardar(NuevaPlantilla("p", "A4", False, New objeto With {.ancho = 50, .alto = 70, .columnas = 2, .filas = 2}))
        NuevaImagen(dir, "roja x5.png", Drawing.Color.Red)
        Dim f = Abrir()
        Añadir(f, 0)
        f.lstPlantillas.SelectedIndex = 0
        AñadirImagenes(f, "roja x5.png")
        f.TabControl1.SelectedIndex = 1
        Assert.Equal("1 de 2", f.lblPagina.Text)
        ' (75,105) is the centre of the second column, second row on page 1.
        Igual(Drawing.Color.Red, Color(f, 75, 105))
        f.btnSiguiente.PerformClick()
        Esperar(Function() f.lblPagina.Text = "2 de 2")
        ' Page 2 holds only the fifth copy, so the second slot stays white.
        Igual(Drawing.Color.Red, Color(f, 25, 35))
        Igual(Drawing.Color.White, Color(f, 75, 35))
        ' Next on the last page leaves the page number unchanged.
        f.btnSiguiente.PerformClick()
        Esperar(Function() Not f.bgwActualizarPagina.IsBusy)
        Assert.Equal("2 de 2", f.lblPagina.Text)
        f.btnAnterior.PerformClick()
        Esperar(Function() f.lblPagina.Text = "1 de 2")
        f.Close()
    End Sub

    Private Function CrearPdf(f As frmPrincipal, nombre As String, Optional cancelar As Boolean = False) As iTextSharp.text.pdf.PdfReader
        Dim ruta = Path.Combine(dir, nombre)
        ' The save dialog's name box takes the full path, so the PDF lands in dir.
        AlAbrirse(Sub(d) Responder(d, ruta, "Save"))
        f.btnCrearPDF.PerformClick()
        ' Cancelling is pressed only once progress has started; then the test waits until the
        ' create button is enabled again.
        If cancelar Then
            Esperar(Function() f.pgbPDF.Value > 0)
            f.btnCancelar.PerformClick()
        End If
        Esperar(Function() f.btnCrearPDF.Enabled)
        Return New iTextSharp.text.pdf.PdfReader(ruta)
    End Function

    ''' <summary>
    ''' The numbers of each image's placement, "a b c d e f cm", on a page.
    ''' </summary>
    Private Function Colocaciones(pdf As iTextSharp.text.pdf.PdfReader, pagina As Integer) As List(Of Double())
        ' Each image drawn on a page appears in its content stream as a six-number matrix followed
        ' by "cm" and "Do" with the image's name.
        Dim contenido = Text.Encoding.ASCII.GetString(pdf.GetPageContent(pagina))
        Return Text.RegularExpressions.Regex.Matches(contenido, "((?:-?[\d.]+ ){6})cm\s*/\w+ Do").Cast(Of Text.RegularExpressions.Match).
            Select(Function(m) m.Groups(1).Value.Trim.Split(" "c).Select(Function(n) Double.Parse(n, Globalization.CultureInfo.InvariantCulture)).ToArray).ToList
    End Function

    Private Sub Cerca(esperado As Double(), real As Double())
        ' Compared to whole points, as the millimetre conversions leave fractions.
        Assert.Equal(esperado.Select(Function(n) Math.Round(n)), real.Select(Function(n) Math.Round(n)))
    End Sub

    <Fact>
    Sub PdfConUnaPaginaPorHojaEnSuTamañoYLugar()
        ' Puts a recording xdg-open first on the PATH, so opening the PDF writes its path to
        ' registro.
        Dim registro = XdgOpenFalso()
        Guardar(NuevaPlantilla("a4", "A4", False, New objeto With {.x = 10, .y = 20, .ancho = 50, .alto = 70, .columnas = 2, .margen = 5}))
        ' The A3 template is landscape and its single object is rotated.
        Guardar(NuevaPlantilla("a3", "A3", True, New objeto With {.x = 10, .y = 10, .ancho = 50, .alto = 70, .rotar = True}))
        NuevaImagen(dir, "roja x3.png", Drawing.Color.Red)
        NuevaImagen(dir, "azul.jpg", Drawing.Color.Blue)
        Dim f = Abrir()
        Dim nombres = CType(Campo(f, "lista_plantillas"), List(Of plantilla)).Select(Function(p) p.nombre).ToList
        ' Indices are looked up by name, because the order in which the folder's files are listed
        ' is not fixed.
        Añadir(f, nombres.IndexOf("a4"))
        Añadir(f, nombres.IndexOf("a3"))
        f.lstPlantillas.SelectedIndex = 0
        AñadirImagenes(f, "roja x3.png")
        f.lstPlantillas.ClearSelected()
        f.lstPlantillas.SelectedIndex = 1
        AñadirImagenes(f, "azul.jpg")
        ' Another template chosen while the cards still load gets its own cards.
        f.lstPlantillas.ClearSelected()
        f.lstPlantillas.SelectedIndex = 0
        f.lstPlantillas.ClearSelected()
        f.lstPlantillas.SelectedIndex = 1
        Esperar(Function() Not f.bgwImagenes.IsBusy)
        Assert.Equal("azul.jpg", Path.GetFileName(CType(f.pnlCartas.Controls.Cast(Of Carta).Single.Tag, imagen).ruta))
        f.chkAbrir.Checked = True
        Dim pdf = CrearPdf(f, "cartas.pdf")
        ' Three red copies on two A4 slots take 2 pages, and one blue image on the A3 template
        ' takes a third.
        Assert.Equal(3, pdf.NumberOfPages)
        ' The A4 page is 595x842 points unrotated, while landscape A3 comes out as 842x1191 with a
        ' rotation of 90.
        Assert.Equal({595, 842, 0}, {pdf.GetPageSize(2).Width, pdf.GetPageSize(2).Height, pdf.GetPageRotation(2)})
        Assert.Equal({842, 1191, 90}, {pdf.GetPageSize(3).Width, pdf.GetPageSize(3).Height, pdf.GetPageRotation(3)})
        ' Millimetres to PDF points at 72 points per inch.
        Dim mm = Function(v As Double) v * 72 / 25.4
        Dim pagina1 = Colocaciones(pdf, 1)
        Assert.Equal(2, pagina1.Count)
        ' PDF y runs up from the bottom, so the top edge at 20 mm becomes 842 minus 70 mm minus 20
        ' mm; the second copy starts at 10+50+5 = 65 mm.
        Cerca({mm(50), 0, 0, mm(70), mm(10), 842 - mm(70) - mm(20)}, pagina1(0))
        Cerca({mm(50), 0, 0, mm(70), mm(65), 842 - mm(70) - mm(20)}, pagina1(1))
        Assert.Single(Colocaciones(pdf, 2))
        ' The rotated placement swaps the axes: the 50 mm side runs along y, the 70 mm side along
        ' x with a negative sign, so the origin moves 70 mm further along x.
        Cerca({0, mm(50), -mm(70), 0, mm(10) + mm(70), 842 - mm(50) - mm(10)}, Colocaciones(pdf, 3).Single)
        Assert.Equal(100, f.pgbPDF.Value)
        ' The PDF is opened once the progress bar has reached 100.
        Esperar(Function() File.ReadAllText(registro).Length > 0)
        Assert.Equal(Path.Combine(dir, "cartas.pdf"), File.ReadAllText(registro).Trim)
        f.Close()
    End Sub

    <Fact>
    Sub CancelarParaElPdf()
        Guardar(NuevaPlantilla("p", "A4", False, New objeto With {.ancho = 50, .alto = 70}))
        ' Ten thousand copies on a single slot per page keep the job running long enough to be
        ' cancelled.
        NuevaImagen(dir, "muchas x10000.png", Drawing.Color.Red)
        Dim f = Abrir()
        Añadir(f, 0)
        f.lstPlantillas.SelectedIndex = 0
        AñadirImagenes(f, "muchas x10000.png")
        ' A cancelled job still leaves a readable PDF, holding some pages but not all of them.
        Assert.InRange(CrearPdf(f, "cancelado.pdf", True).NumberOfPages, 1, 9999)
        f.Close()
    End Sub

    <Fact>
    Sub AyudaDonarYForoVanAlNavegador()
        Dim registro = XdgOpenFalso()
        Dim f = Abrir()
        f.AyudaDePDFCartas2ToolStripMenuItem.PerformClick()
        f.DonarToolStripMenuItem.PerformClick()
        f.ForoBSKToolStripMenuItem.PerformClick()
        ' Each of the three menu items hands one web address to xdg-open, one line per call in the
        ' record.
        Esperar(Function() File.ReadAllLines(registro).Length = 3)
        Dim abiertos = File.ReadAllLines(registro)
        Assert.Contains("http://labsk.net/index.php?topic=174007.0", abiertos)
        Assert.Contains(abiertos, Function(a) a.StartsWith("https://www.paypal.com/cgi-bin/webscr?cmd=_donations&"))
        Assert.Contains("http://labsk.net/index.php", abiertos)
        f.Close()
    End Sub
End Class
