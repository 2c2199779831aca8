' Stand-in for the two servers that the program calls and that can't be had here: the templates
' server and the file host of the update check. It is not either of them: an HttpListener on
' 127.0.0.1 that keeps what is uploaded in a folder and serves it back.
'   ServidorPlantillas.exe <puerto> <carpeta>
'   GET  /pdfcartas2lista.php      the uploaded templates as the XML of a List(Of plantilla_web)
'   POST /pdfcartas2upload.php     keeps the uploaded template as <carpeta>/pdfcartas2/<id>.xml
'   GET  /pdfcartas2/<id>.xml      a kept template
'   GET  /uc?export=download&id=X  the file <carpeta>/X
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Module Servidor
    Private carpeta As String

    Sub Main(args As String())
        carpeta = args(1)
        Directory.CreateDirectory(Path.Combine(carpeta, "pdfcartas2"))
        Dim oyente As New HttpListener
        oyente.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        oyente.Start()
        Console.WriteLine("Escuchando en http://127.0.0.1:" & args(0) & "/ sobre " & carpeta)
        Do
            Dim c = oyente.GetContext()
            Try
                Atender(c)
            Catch ex As Exception
                Responder(c.Response, 500, Encoding.UTF8.GetBytes(ex.Message))
            End Try
        Loop
    End Sub

    Private Sub Atender(c As HttpListenerContext)
        Dim ruta = c.Request.Url.AbsolutePath
        If ruta = "/pdfcartas2lista.php" Then
            Responder(c.Response, 200, Encoding.UTF8.GetBytes(Lista.ToString))
        ElseIf ruta = "/pdfcartas2upload.php" AndAlso c.Request.HttpMethod = "POST" Then
            Responder(c.Response, 200, Encoding.UTF8.GetBytes(Subir(c.Request)))
        ElseIf ruta.StartsWith("/pdfcartas2/") Then
            Servir(c.Response, Path.Combine(carpeta, "pdfcartas2", Path.GetFileName(ruta)))
        ElseIf ruta = "/uc" Then
            Servir(c.Response, Path.Combine(carpeta, Path.GetFileName(c.Request.QueryString("id"))))
        Else
            Responder(c.Response, 404, Encoding.UTF8.GetBytes("No encontrado"))
        End If
    End Sub

    ''' <summary>
    ''' id, autor, nombre and imagen of each kept template, in the form the program reads.
    ''' </summary>
    Private Function Lista() As XDocument
        Return New XDocument(New XElement("ArrayOfPlantilla_web",
            From archivo In Directory.GetFiles(Path.Combine(carpeta, "pdfcartas2"), "*.xml")
            Let p = XDocument.Load(archivo).Root
            Select New XElement("plantilla_web", From campo In {"id", "autor", "nombre", "imagen"} Select p.Element(campo))))
    End Function

    ''' <summary>
    ''' The template comes as the one part of a multipart/form-data body.
    ''' </summary>
    Private Function Subir(peticion As HttpListenerRequest) As String
        Dim cuerpo As String
        Using sr As New StreamReader(peticion.InputStream, Encoding.UTF8)
            cuerpo = sr.ReadToEnd
        End Using
        Dim limite = "--" & peticion.ContentType.Split({"boundary="}, StringSplitOptions.None)(1)
        Dim parte = cuerpo.Split({limite}, StringSplitOptions.None)(1)
        Dim xml = parte.Substring(parte.IndexOf(vbCrLf & vbCrLf) + 4).TrimEnd(ControlChars.Cr, ControlChars.Lf)
        Dim p = XDocument.Parse(xml).Root
        File.WriteAllText(Path.Combine(carpeta, "pdfcartas2", Path.GetFileName(p.Element("id").Value) & ".xml"), xml)
        Return "Plantilla """ & p.Element("nombre").Value & """ compartida."
    End Function

    Private Sub Servir(r As HttpListenerResponse, archivo As String)
        If File.Exists(archivo) Then
            Responder(r, 200, File.ReadAllBytes(archivo))
        Else
            Responder(r, 404, Encoding.UTF8.GetBytes("No encontrado"))
        End If
    End Sub

    Private Sub Responder(r As HttpListenerResponse, estado As Integer, datos As Byte())
        r.StatusCode = estado
        r.ContentLength64 = datos.Length
        r.OutputStream.Write(datos, 0, datos.Length)
        r.Close()
    End Sub
End Module
