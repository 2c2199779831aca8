Imports System.Net
Imports PDFCartas2

''' <summary>
''' Starts the stand-in of the templates server and of the update check's file host on a free
''' port of this machine, over a new folder.
''' </summary>
Public Class Servidor
    Implements IDisposable
    ''' <summary>
    ''' A fresh folder under the temp path, unique per fixture through the GUID, passed to the
    ''' server process as its second argument. Tests write files into it directly, such as the
    ''' version file and the new program, and the server then serves them.
    ''' </summary>
    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath, "servidor-" & Guid.NewGuid.ToString)
    Public ReadOnly Url As String
    Private ReadOnly proceso As Process

    Sub New()
        ' Port 0 makes the OS choose a free loopback port. The listener is stopped once the number
        ' is read so the server process can bind that port itself.
        Dim oyente As New Sockets.TcpListener(IPAddress.Loopback, 0)
        oyente.Start()
        Dim puerto = CType(oyente.LocalEndpoint, IPEndPoint).Port
        oyente.Stop()
        Url = "http://127.0.0.1:" & puerto & "/"
        ' Runs ServidorPlantillas.exe from the test assembly's folder with the port and the quoted
        ' folder as arguments. The quotes keep a folder path with spaces as one argument.
        proceso = Process.Start(New ProcessStartInfo(Path.Combine(Path.GetDirectoryName(GetType(Servidor).Assembly.Location), "ServidorPlantillas.exe"), puerto & " """ & Carpeta & """") With {.UseShellExecute = False})
        ' The function returns True once a GET of the list page succeeds, and False while it
        ' throws a WebException, for example before the server listens. Other exceptions are not
        ' caught.
        Esperar(Function()
                    Try
                        Call New WebClient().DownloadString(Url & "pdfcartas2lista.php")
                        Return True
                    Catch ex As WebException
                        Return False
                    End Try
                End Function)
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        ' As a class fixture, xUnit creates one Servidor for all tests of ServidoresTests and
        ' disposes it after them, which kills the server process.
        proceso.Kill()
    End Sub
End Class

''' <summary>
''' Gestionar's web half and Buscar actualizaciones, against the stand-in.
''' </summary>
Public Class ServidoresTests
    Implements IClassFixture(Of Servidor)
    Private ReadOnly servidor As Servidor
    ''' <summary>
    ''' The tests expect Guardar to save templates under this folder: they upload dir\&lt;id&gt;.xml
    ''' after Guardar and look for dir\web\&lt;id&gt;.xml after a download.
    ''' </summary>
    Private ReadOnly dir As String = NuevaCarpeta()

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this re-points the settings at the live server
    ''' even if an earlier test pointed them at port 1.
    ''' </summary>
    Sub New(s As Servidor)
        servidor = s
        Apuntar(s.Url)
    End Sub

    Private Sub Apuntar(url As String)
        Global.PDFCartas2.My.Settings("url_plantillas") = url
        ' Downloads then ask this server for uc?export=download&id= followed by a file id.
        Global.PDFCartas2.My.Settings("url_descargas") = url & "uc?export=download&id="
    End Sub

    ''' <summary>
    ''' The texts of the messages that accion shows, each answered with boton.
    ''' </summary>
    Private Function Mensajes(accion As Action, ParamArray botones() As String) As List(Of String)
        ' Handlers record each dialog's text and press its button. With botones "OK","OK": the
        ' first dialog adds text 1, re-arms since 1<2, and presses botones(0); the second adds
        ' text 2, does not re-arm, and presses botones(1).
        Dim textos As New List(Of String)
        ' Declared as Nothing first so the lambda can call itself.
        Dim responder As Action = Nothing
        responder = Sub()
                        If textos.Count < botones.Length Then
                            AlAbrirse(Sub(d)
                                          textos.Add(CStr(Campo(d, "msgbox_text")))
                                          ' Re-armed before pressing, so a dialog opened as a
                                          ' result of that press is caught too.
                                          responder()
                                          Pulsar(d, botones(textos.Count - 1))
                                      End Sub)
                        End If
                    End Sub
        ' Armed before accion, because the click may open a modal dialog and not return until it
        ' closes.
        responder()
        accion()
        Return textos
    End Function

    Private Function Gestionar() As frmCompartir
        Dim f As New frmCompartir
        f.Show()
        ' The tests treat the refresh button becoming enabled as the web list having finished
        ' loading.
        Esperar(Function() f.btnActualizarPlantillasWeb.Enabled)
        Return f
    End Function

    Private Function FilasWeb(f As frmCompartir) As List(Of ctlPlantilla)
        Return f.pnlPlantillasWeb.Controls.Cast(Of ctlPlantilla).ToList
    End Function

    <Fact>
    Sub CompartirListarYDescargar()
        Dim otro = NuevaPlantilla("Tarot", "A4", False)
        otro.autor = "Luis"
        otro.imagen = imageToByteArray(New Bitmap(85, 120))
        Directory.CreateDirectory(Path.Combine(dir, "otro"))
        Guardar(otro, "otro")
        ' Uploaded directly from its own subfolder, so the server lists it but the form does not
        ' count it as shared from this machine.
        Call New WebClient().UploadFile(servidor.Url & "pdfcartas2upload.php", Path.Combine(dir, "otro", otro.id & ".xml"))
        Dim mia = NuevaPlantilla("Mazo", "A4", False)
        Guardar(mia)
        Dim principal As New frmPrincipal
        principal.Show()

        Dim f = Gestionar()
        Assert.Equal("Tarot (Luis)", FilasWeb(f).Single.lblPlantilla.Text)
        Dim local = f.pnlPlantillas.Controls.Cast(Of ctlPlantilla).Single
        Assert.Equal({"Plantilla ""Mazo"" compartida."}, Mensajes(Sub() local.btnCompartir.PerformClick(), "OK"))
        f.btnActualizarPlantillasWeb.PerformClick()
        Esperar(Function() f.btnActualizarPlantillasWeb.Enabled)
        Assert.Equal("2", f.lblCantidadPlantillasWeb.Text)
        Dim web = FilasWeb(f).Single(Function(c) c.plantilla_web.id = otro.id)
        ' The row for the template this machine shared is disabled; another's row can be
        ' downloaded, and its delete button stays disabled until the file exists locally.
        Assert.False(FilasWeb(f).Single(Function(c) c.plantilla_web.id = mia.id).Enabled)
        Assert.True(web.Enabled And web.btnDescargar.Visible And Not web.btnEliminar.Enabled)
        web.lblPlantilla.Focus()
        Esperar(Function() f.picPlantillaWeb.Image IsNot Nothing)
        ' Focusing a row loads its preview, which has the size of the 85x120 bitmap saved with the
        ' template.
        Assert.Equal(New Size(85, 120), f.picPlantillaWeb.Image.Size)

        Assert.Equal({"Archivo descargado."}, Mensajes(Sub() web.btnDescargar.PerformClick(), "OK"))
        Dim copia = Path.Combine(dir, "web", otro.id & ".xml")
        Assert.True(File.Exists(copia) And web.btnEliminar.Enabled)
        f.Close()
        ' Closes whatever dialog the menu item opens; the main form's list field is filled by
        ' then.
        AlAbrirse(Sub(d) d.Close())
        principal.CompartirToolStripMenuItem.PerformClick()
        Assert.Contains("Tarot", CType(Campo(principal, "lista_plantillas_web"), List(Of plantilla)).Select(Function(p) p.nombre))
        principal.Close()

        f = Gestionar()
        web = FilasWeb(f).Single(Function(c) c.plantilla_web.id = otro.id)
        ' Confirming with Yes deletes the local copy, but the row stays visible, now with delete
        ' disabled.
        Mensajes(Sub() web.btnEliminar.PerformClick(), "Yes")
        Assert.False(File.Exists(copia))
        Assert.True(web.Visible And Not web.btnEliminar.Enabled)
        f.Close()
    End Sub

    <Fact>
    Sub ConElServidorCaidoLaListaWebQuedaVaciaHastaQueVuelve()
        Dim p = NuevaPlantilla("Mazo", "A4", False)
        Guardar(p)
        Call New WebClient().UploadFile(servidor.Url & "pdfcartas2upload.php", Path.Combine(dir, p.id & ".xml"))
        ' Nothing listens on port 1, so loading the list fails and the panel stays empty until the
        ' next refresh against the live server.
        Apuntar("http://127.0.0.1:1/")
        Dim f = Gestionar()
        Assert.Empty(FilasWeb(f))
        Assert.Equal("Actualizar lista", f.btnActualizarPlantillasWeb.Text)
        Apuntar(servidor.Url)
        f.btnActualizarPlantillasWeb.PerformClick()
        Esperar(Function() f.btnActualizarPlantillasWeb.Enabled)
        Assert.Contains(FilasWeb(f), Function(c) c.plantilla_web.id = p.id)
        f.Close()
    End Sub

    <Fact>
    Sub BuscarActualizaciones()
        Dim version = Global.PDFCartas2.My.Application.Info.Version
        Dim principal As New frmPrincipal
        principal.Show()
        ' Fields are file;version;id. With version 2.3 this gives "x.exe;2.3;x", the same
        ' major.minor, so no update is offered.
        File.WriteAllText(Path.Combine(servidor.Carpeta, "ID_ARCHIVO_VERSION"), "x.exe;" & version.Major & "." & version.Minor & ";x")
        Assert.Equal({"No hay versión nueva para instalar"}, Mensajes(Sub() principal.BuscarActualizacionesToolStripMenuItem.PerformClick(), "OK"))

        Apuntar("http://127.0.0.1:1/")
        ' With the server unreachable, two messages appear: first one that is not the
        ' no-new-version text, then the no-new-version text.
        Dim textos = Mensajes(Sub() principal.BuscarActualizacionesToolStripMenuItem.PerformClick(), "OK", "OK")
        Assert.NotEqual("No hay versión nueva para instalar", textos(0))
        Assert.Equal("No hay versión nueva para instalar", textos(1))

        Apuntar(servidor.Url)
        Dim nueva = "PDFCartas2-" & Guid.NewGuid.ToString & ".exe"
        ' Major+1 ".0" is newer. The id ID_NUEVA names the file the server returns for the
        ' download, and the GUID keeps the temp file name unused.
        File.WriteAllText(Path.Combine(servidor.Carpeta, "ID_ARCHIVO_VERSION"), nueva & ";" & version.Major + 1 & ".0;ID_NUEVA")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(Servidor).Assembly.Location), "ProgramaNuevo.exe"), Path.Combine(servidor.Carpeta, "ID_NUEVA"))
        Dim marca = Path.Combine(dir, "marca")
        Environment.SetEnvironmentVariable("PROGRAMA_NUEVO_MARCA", marca)
        Assert.Equal({"¿Instalar la nueva versión " & version.Major + 1 & ".0?"}, Mensajes(Sub() principal.BuscarActualizacionesToolStripMenuItem.PerformClick(), "Yes"))
        ' Answering Yes closes the main form, and the downloaded program saved under the temp path
        ' matches the served file byte for byte.
        Assert.True(principal.IsDisposed)
        Assert.Equal(File.ReadAllBytes(Path.Combine(servidor.Carpeta, "ID_NUEVA")), File.ReadAllBytes(Path.Combine(Path.GetTempPath, nueva)))
        Esperar(Function() File.Exists(marca))
    End Sub
End Class
