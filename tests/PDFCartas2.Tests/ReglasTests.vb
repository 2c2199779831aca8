Imports PDFCartas2

''' <summary>
''' The rules that the layout, the preview and the PDF rest on.
''' </summary>
Public Class ReglasTests
    <Fact>
    Sub MedidasDeUnObjetoConRepeticionesYRotacion()
        ' A single unrotated piece is as wide as the object; rotating swaps width and height.
        Dim o As New objeto With {.ancho = 10, .alto = 20}
        Assert.Equal(10, o.ancho_total)
        o.rotar = True
        Assert.Equal(20, o.ancho_total)
        Assert.Equal(10, o.alto_total)
        o.columnas = 3
        o.filas = 4
        o.margen = 2
        ' With 3 columns, 4 rows and margin 2 on the rotated 20x10 piece: 3*20+2*2 = 64 wide and
        ' 4*10+3*2 = 46 high.
        Assert.Equal(64, o.ancho_total)
        Assert.Equal(46, o.alto_total)
    End Sub

    <Fact>
    Sub TamañoDelPapel()
        Dim p As New plantilla
        ' A new template is A4 portrait; horizontal swaps the sides.
        Assert.Equal({210, 297}, {p.ancho, p.alto})
        p.horizontal = True
        Assert.Equal({297, 210}, {p.ancho, p.alto})
        p.tipo = "A3"
        Assert.Equal({420, 297}, {p.ancho, p.alto})
        ' Only "A3" in capitals picks A3; lower case falls back to A4, here in landscape.
        p.tipo = "a3"
        Assert.Equal({297, 210}, {p.ancho, p.alto})
    End Sub

    <Fact>
    Sub ImagenesPorPosicionContandoCopias()
        Dim a As New imagen With {.ruta = "a", .copias = 3}
        Dim c As New imagen With {.ruta = "c", .copias = 2}
        Dim pp As New plantilla_pdf With {.plantilla = NuevaPlantilla("p", "A4", False, New objeto With {.filas = 2, .columnas = 3}, New objeto),
                                          .lista_imagenes = New List(Of imagen) From {a, New imagen With {.copias = 0}, c}}
        ' A 2x3 object plus a single one give 6+1 = 7 slots a page.
        Assert.Equal(7, pp.plantilla.total_imagenes)
        ' Copies are summed, 3+0+2 = 5, and the image with no copies takes no position.
        Assert.Equal(5, pp.numero_imagenes)
        ' Positions count from 0: a covers 0 to 2 and c covers 3 and 4, so position 5 has no
        ' image.
        Assert.Same(a, pp.imagen(2))
        Assert.Same(c, pp.imagen(3))
        Assert.Null(pp.imagen(5))
        ' A project sums over its templates, here 5+5.
        Assert.Equal(10, New pdf With {.lista_plantillas = New List(Of plantilla_pdf) From {pp, pp}}.numero_imagenes)
    End Sub

    <Fact>
    Sub MilimetrosYPixelesA300ppp()
        ' 25.4 mm is one inch, so 300 pixels; 750 pixels is 750*25.4/300 = 63.5 mm.
        Assert.Equal(300, mmToPixels(25.4))
        Assert.Equal(63.5, pixelsToMm(750), 6)
        Assert.Equal(1234, mmToPixels(pixelsToMm(1234)))
    End Sub

    <Fact>
    Sub MiniaturaEnPngQueCabeEn120()
        Assert.Null(byteArrayToImage(Nothing))
        Using b As New Bitmap(2480, 3508)
            ' A 2480x3508 page is scaled by 120/3508, so the height is 120 and the width
            ' 2480*120/3508 ≈ 84.8, rounded to 85.
            Dim m = byteArrayToImage(imageToByteArray(GetThumbnail(b)))
            Assert.Equal(120, m.Height)
            Assert.Equal(85, m.Width)
        End Using
    End Sub
End Class
