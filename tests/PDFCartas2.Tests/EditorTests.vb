Imports System.Xml.Serialization
Imports PDFCartas2

''' <summary>
''' The template editor, with the number format the program is started with (LANG=es_ES.UTF-8).
''' </summary>
Public Class EditorTests
    ''' <summary>
    ''' A fresh folder and, below, a fresh editor form per instance, since xunit builds a new class
    ''' instance for each test.
    ''' </summary>
    Private ReadOnly dir As String = NuevaCarpeta()
    Private ReadOnly f As New frmPlantillas

    Sub New()
        ' Under es-ES the decimal separator is a comma, so the test checks that "12,5" and "20.5"
        ' both end as the same decimal values.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
    End Sub

    Private Function Actual() As plantilla
        ' The template being edited is private, so it is read through reflection.
        Return CType(Campo(f, "plantilla_actual"), plantilla)
    End Function

    <Fact>
    Sub PlantillaNuevaConSusObjetosSeGuardaAlCerrar()
        Dim vieja = NuevaPlantilla("vieja", "A4", False)
        Guardar(vieja)
        f.Show()
        Assert.Equal({"vieja"}, f.lstPlantillas.Items.Cast(Of String))
        f.btnPlantillaNueva.PerformClick()
        ' Set up before the click because the name dialog is modal and blocks PerformClick.
        AlAbrirse(Sub(d) Responder(d, "Mazo", "OK"))
        f.btnPlantillaNombre.PerformClick()
        f.txtPlantillaAutor.Text = "Ana"
        f.rdbA3.Checked = True
        f.chkHorizontal.Checked = True
        Dim vista = f.picPlantilla.Image
        ' Changing the first margin must copy it to the other three and redraw the preview as a
        ' new Image object.
        f.nudMargen1.Value = 10
        Assert.NotSame(vista, f.picPlantilla.Image)
        Assert.Equal({10D, 10D, 10D}, {f.nudMargen2.Value, f.nudMargen3.Value, f.nudMargen4.Value})

        f.btnObjetoNuevo.PerformClick()
        AlAbrirse(Sub(d) Responder(d, "carta", "OK"))
        f.btnObjetoNombre.PerformClick()
        f.txtObjetoAncho.Text = "12,5"
        f.txtObjetoAlto.Text = "20.5"
        f.nudObjetoColumnas.Value = 3
        f.nudObjetoFilas.Value = 2
        f.txtObjetoMargen.Text = "1"
        Dim o = Actual.objetos.Single
        vista = f.picPlantilla.Image
        ' Centring on A3 landscape, 420x297: the block is 3*12.5+2*1 = 39.5 wide and 2*20.5+1 = 42
        ' high, so x = (420-39.5)/2 = 190.25 and y = (297-42)/2 = 127.5.
        f.btn5.PerformClick()
        Assert.Equal({12.5, 20.5, 190.25, 127.5}, {o.ancho, o.alto, o.x, o.y})
        Assert.NotSame(vista, f.picPlantilla.Image)
        ' The bottom-right button keeps the 10 mm margins: x = 420-10-39.5 = 370.5, y = 297-10-42
        ' = 245.
        f.btn9.PerformClick()
        Assert.Equal({370.5, 245}, {o.x, o.y})
        ' Rotation swaps each piece to 20.5x12.5, so the block becomes 3*20.5+2 = 63.5 by 2*12.5+1
        ' = 26, placed top-left at the 10 mm margins.
        f.chkObjetoRotar.Checked = True
        f.btn1.PerformClick()
        Assert.Equal({10, 10, 63.5, 26}, {o.x, o.y, o.ancho_total, o.alto_total})

        ' Yes on closing saves the new template; the existing one is copied to the backup
        ' subfolder and also stays in place.
        AlAbrirse(Sub(d) Pulsar(d, "Yes"))
        f.Close()
        Assert.True(File.Exists(Path.Combine(dir, "backup", vieja.id & ".xml")))
        Dim guardada As plantilla
        Using sr As New StreamReader(Path.Combine(dir, Actual.id & ".xml"))
            guardada = New XmlSerializer(GetType(plantilla)).Deserialize(sr)
        End Using
        Assert.Equal({"Mazo", "Ana", "A3", "True"}, {guardada.nombre, guardada.autor, guardada.tipo, guardada.horizontal.ToString})
        Dim g = guardada.objetos.Single
        ' Values are turned back into text under es-ES, hence "12,5" and "20,5".
        Assert.Equal({"carta", "12,5", "20,5", "10", "10", "True", "2", "3", "1"}, {g.nombre, g.ancho.ToString, g.alto.ToString, g.x.ToString, g.y.ToString, g.rotar.ToString, g.filas.ToString, g.columnas.ToString, g.margen.ToString})
        ' The saved thumbnail of a landscape A3 page is limited by its width, so it is 120 pixels
        ' wide.
        Assert.Equal(120, byteArrayToImage(guardada.imagen).Width)
        Assert.True(File.Exists(Path.Combine(dir, vieja.id & ".xml")))

        ' A main window opened afterwards loads the saved template from the same folder.
        Dim principal As New frmPrincipal
        principal.Show()
        Assert.Contains("Mazo", CType(Campo(principal, "lista_plantillas"), List(Of plantilla)).Select(Function(p) p.nombre))
        principal.Close()
    End Sub

    <Fact>
    Sub MedidasDeUnaImagenEliminarYCerrarSinGuardar()
        f.Show()
        f.btnPlantillaNueva.PerformClick()
        f.btnObjetoNuevo.PerformClick()
        ' The margin box stays disabled while the new object has no repeats.
        Assert.False(f.txtObjetoMargen.Enabled)
        ' Text that does not parse leaves the width at its default of 10.
        f.txtObjetoAncho.Text = "doce"
        Assert.Equal(10, Actual.objetos(0).ancho)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        ' Under en-US the period parses; centring on A4 portrait gives x = (210-12.5)/2 = 98.75
        ' and y = (297-10)/2 = 143.5.
        f.txtObjetoAncho.Text = "12.5"
        f.btn5.PerformClick()
        Assert.Equal({12.5, 98.75, 143.5}, {Actual.objetos(0).ancho, Actual.objetos(0).x, Actual.objetos(0).y})
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
        ' At 300 ppp, 600 px is 600*25.4/300 = 50.8 mm and 900 px is 76.2 mm, which the measure
        ' button must copy to the object.
        NuevaImagen(dir, "medida.png", Color.White, 600, 900)
        f.ofdImagen.InitialDirectory = dir
        AlAbrirse(Sub(d) Responder(d, "medida.png", "Open"))
        f.btnMedidasImagen.PerformClick()
        Assert.Equal({50.8, 76.2}, {Actual.objetos(0).ancho, Actual.objetos(0).alto})

        ' A second object is added and then deleted after confirming, leaving one object in both
        ' the template and the list.
        f.btnObjetoNuevo.PerformClick()
        AlAbrirse(Sub(d) Pulsar(d, "Yes"))
        f.btnObjetoEliminar.PerformClick()
        Assert.Single(Actual.objetos)
        Assert.Single(f.lstObjetos.Items)

        AlAbrirse(Sub(d) Pulsar(d, "Yes"))
        f.btnPlantillaEliminar.PerformClick()
        Assert.Empty(f.lstPlantillas.Items)
        ' Answering No on closing must leave no XML file in the folder.
        AlAbrirse(Sub(d) Pulsar(d, "No"))
        f.Close()
        Assert.Empty(Directory.GetFiles(dir, "*.xml"))
    End Sub
End Class
