Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports System.Net

''' <summary>
''' Window that shows the local templates and the server's template list side by side. Both lists
''' send selections to the same handler, which shows the selected template's image in its own
''' picture box.
''' </summary>
Public Class frmCompartir
    ''' <summary>
    ''' Filled on load with the local templates. The web pass checks ids against it to mark
    ''' templates that are already installed.
    ''' </summary>
    Private listaPlantillas As New List(Of plantilla)
    Private listaPlantillasWeb As New List(Of plantilla_web)
    Private Sub frmCompartir_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim control As ctlPlantilla

        ' The server list is fetched only when a templates directory is configured and exists.
        If Not String.IsNullOrEmpty(My.Settings.dir_plantillas) And IO.Directory.Exists(My.Settings.dir_plantillas) Then

            cargarPlantillas(listaPlantillas, Nothing, pnlPlantillas)
            lblCantidadPlantillas.Text = pnlPlantillas.Controls.Count

            ' Each local template control reports its selection through plantilla_seleccionada.
            For Each control In pnlPlantillas.Controls
                AddHandler control.Seleccionado, AddressOf plantilla_seleccionada
            Next
            'tiene directorio, así que buscamos actualizaciones en el servidor
            actualizarPlantillasWeb()
        End If
    End Sub

    ''' <summary>
    ''' Starts an asynchronous download of the server list to a temporary XML file. On completion
    ''' the parsing goes to bgwPlantillasWeb, and the button stays disabled until that worker's
    ''' RunWorkerCompleted restores it.
    ''' </summary>
    Private Sub actualizarPlantillasWeb()
        Try
            btnActualizarPlantillasWeb.Text = "Actualizando ..."
            btnActualizarPlantillasWeb.Enabled = False
            pnlPlantillasWeb.Controls.Clear()

            Using wc As New WebClient()
                AddHandler wc.DownloadProgressChanged, AddressOf downloader_DownloadProgressChanged
                AddHandler wc.DownloadFileCompleted, AddressOf downloader_DownloadFileCompleted
                wc.DownloadFileAsync(New Uri(My.Settings.url_plantillas & "pdfcartas2lista.php"),
                                     Path.GetTempPath & "pdfcartas2_web.xml")
            End Using
        Catch ex As Exception
            ' If starting the download throws, the worker never runs, so the button is restored
            ' here instead.
            btnActualizarPlantillasWeb.Enabled = True
            btnActualizarPlantillasWeb.Text = "Actualizar lista"
        End Try
    End Sub
    Private Sub downloader_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs)
        pgbPlantillasWeb.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Parsing runs on the background worker so the form keeps responding.
    ''' </summary>
    Private Sub downloader_DownloadFileCompleted(sender As Object, e As AsyncCompletedEventArgs)
        bgwPlantillasWeb.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Either argument may be Nothing, and only the one that is set updates its picture box.
    ''' </summary>
    Private Sub plantilla_seleccionada(ByVal p As plantilla, ByVal pw As plantilla_web)
        If p IsNot Nothing Then
            picPlantilla.Image = byteArrayToImage(p.imagen)
        End If
        If pw IsNot Nothing Then
            picPlantillaWeb.Image = byteArrayToImage(pw.imagen)
        End If

    End Sub

    ''' <summary>
    ''' Deserializes the downloaded list, sorts it and builds one control per entry. Each control
    ''' reaches the UI thread through ReportProgress.
    ''' </summary>
    Private Sub bgwPlantillasWeb_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwPlantillasWeb.DoWork
        Try

            ' This must be the same temp path the download writes to.
            ' Using closes the file also when it doesn't parse, so the next download can write it.
            Using sr As New StreamReader(Path.GetTempPath & "pdfcartas2_web.xml")
            Dim mySerializer As New XmlSerializer(listaPlantillasWeb.GetType())
            'Se realiza la deserialización.                    
            listaPlantillasWeb = mySerializer.Deserialize(sr)

            End Using

            ' Sorted by nombre so the web panel lists the templates alphabetically.
            listaPlantillasWeb = (From p In listaPlantillasWeb Order By p.nombre Select p).ToList

            Dim primera As Boolean = True
            Dim i As Integer = 0
            For Each p_w As plantilla_web In listaPlantillasWeb
                ' FindIndex gives -1 when no local template has this id.
                Dim indice As Integer = listaPlantillas.FindIndex(Function(o) o.id = p_w.id)

                Dim c As New ctlPlantilla
                AddHandler c.Seleccionado, AddressOf plantilla_seleccionada
                c.plantilla_web = p_w
                If primera Then
                    primera = False
                    ' Only the first control gets this margin.
                    c.Margin = New Padding(0, 0, 1, 0)
                End If
                If indice <> -1 Then
                    'ya esta instalado
                    c.Enabled = False
                End If
                i = i + 1
                ' Progress is a whole percentage: with 3 entries, i=1 gives 33.33, stored as 33,
                ' and i=3 gives 100.
                bgwPlantillasWeb.ReportProgress(i * 100 / listaPlantillasWeb.Count, c)
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread, which adds each control built by DoWork to the panel.
    ''' </summary>
    Private Sub bgwPlantillasWeb_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgwPlantillasWeb.ProgressChanged
        pnlPlantillasWeb.Controls.Add(e.UserState)
        pgbPlantillasWeb.Value = e.ProgressPercentage
    End Sub

    Private Sub btnActualizarPlantillasWeb_Click(sender As Object, e As EventArgs) Handles btnActualizarPlantillasWeb.Click
        actualizarPlantillasWeb()
    End Sub

    ''' <summary>
    ''' Shows how many web controls were added and restores the button.
    ''' </summary>
    Private Sub bgwPlantillasWeb_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwPlantillasWeb.RunWorkerCompleted
        lblCantidadPlantillasWeb.Text = pnlPlantillasWeb.Controls.Count
        btnActualizarPlantillasWeb.Enabled = True
        btnActualizarPlantillasWeb.Text = "Actualizar lista"
    End Sub
End Class
