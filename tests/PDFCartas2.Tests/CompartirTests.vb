Imports PDFCartas2

''' <summary>
''' Gestionar: the local templates as rows.
''' </summary>
Public Class CompartirTests
    ''' <summary>
    ''' NuevaCarpeta runs as a field initializer, before the constructor, so each test instance
    ''' starts with its own empty template folder and a Windows Forms synchronization context for
    ''' the form's background workers.
    ''' </summary>
    Private ReadOnly dir As String = NuevaCarpeta()

    Sub New()
        ' Points the templates server at a loopback port with nothing listening, so sharing fails
        ' with a connection-refused message and no network is reached.
        Global.PDFCartas2.My.Settings("url_plantillas") = "http://127.0.0.1:1/"
    End Sub

    <Fact>
    Sub FilasLocalesConMiniaturaYEliminar()
        Dim p = NuevaPlantilla("con imagen", "A4", False)
        p.imagen = imageToByteArray(New Bitmap(85, 120))
        Guardar(p)
        Guardar(NuevaPlantilla("otra", "A4", False))
        Dim f As New frmCompartir
        f.Show()
        Esperar(Function() f.btnActualizarPlantillasWeb.Enabled)
        Assert.Equal("2", f.lblCantidadPlantillas.Text)
        Dim fila = f.pnlPlantillas.Controls.Cast(Of ctlPlantilla).Single(Function(c) c.plantilla.id = p.id)
        Assert.Equal("con imagen", fila.lblPlantilla.Text)
        Assert.True(fila.btnCompartir.Visible And Not fila.btnDescargar.Visible)
        ' Focusing a row's label makes the form show that template's image; the stored 85x120
        ' bitmap already fits 120x120, so it comes back at that size.
        fila.lblPlantilla.Focus()
        Esperar(Function() f.picPlantilla.Image IsNot Nothing)
        Assert.Equal(New Size(85, 120), f.picPlantilla.Image.Size)
        Dim aviso As String = Nothing
        ' The handler is set before the click because PerformClick blocks inside the modal message
        ' box, and the timer answers it from that box's message loop.
        AlAbrirse(Sub(d)
                      aviso = CStr(Campo(d, "msgbox_text"))
                      Pulsar(d, "OK")
                  End Sub)
        fila.btnCompartir.PerformClick()
        Assert.Contains("refused", aviso)
        ' Answering Yes must delete the template's XML file and hide its row.
        AlAbrirse(Sub(d) Pulsar(d, "Yes"))
        fila.btnEliminar.PerformClick()
        Assert.False(File.Exists(Path.Combine(dir, p.id & ".xml")))
        Assert.False(fila.Visible)
        f.Close()
    End Sub
End Class
