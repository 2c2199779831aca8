' Shows one template in a list, either a local plantilla or a downloadable plantilla_web, whose
' files live under My.Settings.dir_plantillas as "id.xml" (web copies in its "\web" subfolder).
' Setting a property fills the label, shows either the share or the download button, and enables
' delete only when that file is on disk. Clicking the control focuses the label, which highlights
' it and raises Seleccionado. Sharing uploads the local file to the server and shows its reply;
' downloading replaces the web copy.
Imports System.Net
Imports System.Text
Imports System.IO

Public Class ctlPlantilla
    Public Event Seleccionado(plantilla As PDFCartas2.plantilla, plantilla_web As plantilla_web)
    Private _plantilla As plantilla = Nothing
    Private _plantilla_web As plantilla_web = Nothing
    ''' <summary>
    ''' The setter changes only its own field, so the other field stays Nothing unless set
    ''' separately, and btnEliminar_Click acts on whichever fields are set.
    ''' </summary>
    Public Property plantilla() As plantilla
        Get
            Return _plantilla
        End Get
        Set(value As plantilla)
            _plantilla = value
            lblPlantilla.Text = value.nombre
            btnCompartir.Visible = True
            btnDescargar.Visible = False
            If File.Exists(My.Settings.dir_plantillas & "\" & value.id & ".xml") Then
                btnEliminar.Enabled = True
            Else
                btnEliminar.Enabled = False
            End If
        End Set
    End Property
    Public Property plantilla_web() As plantilla_web
        Get
            Return _plantilla_web
        End Get
        Set(value As plantilla_web)
            _plantilla_web = value
            ' An empty or null autor gives just the name; otherwise the label reads "nombre
            ' (autor)".
            lblPlantilla.Text = value.nombre & If(String.IsNullOrEmpty(value.autor), "", " (" & value.autor & ")")
            btnCompartir.Visible = False
            btnDescargar.Visible = True
            If File.Exists(My.Settings.dir_plantillas & "\web\" & value.id & ".xml") Then
                btnEliminar.Enabled = True
            Else
                btnEliminar.Enabled = False
            End If
        End Set
    End Property
    Private Sub btnCompartir_Click(sender As Object, e As EventArgs) Handles btnCompartir.Click
        ' Focusing the label first highlights the entry and raises Seleccionado before the
        ' blocking upload starts.
        lblPlantilla.Focus()
        ' With no local file, nothing is uploaded and no message is shown.
        If File.Exists(My.Settings.dir_plantillas & "\" & _plantilla.id & ".xml") Then
            Using Client As New WebClient
                ' A server that can't be reached or answers an error is reported, as Descargar does.
                Try
                    Dim Datosrecibidos As Byte()
                    Datosrecibidos = Client.UploadFile(My.Settings.url_plantillas & "pdfcartas2upload.php", My.Settings.dir_plantillas & "\" & _plantilla.id & ".xml")
                    ' The server's reply is decoded as UTF-8 and shown unchanged.
                    Dim Resultado As String = System.Text.Encoding.UTF8.GetString(Datosrecibidos)
                    MsgBox(Resultado)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End Using
        End If
    End Sub
    Private Sub btnDescargar_Click(sender As Object, e As EventArgs) Handles btnDescargar.Click
        lblPlantilla.Focus()
        ' Repainting here lets the highlight show before the blocking download.
        Me.Refresh()
        Dim plantilla_web_local As String = My.Settings.dir_plantillas & "\web\" & _plantilla_web.id & ".xml"
        If Not Directory.Exists(My.Settings.dir_plantillas & "\web") Then
            Directory.CreateDirectory(My.Settings.dir_plantillas & "\web")
        End If
        ' Any earlier copy is removed first, so after a failed download the previous copy is gone.
        If File.Exists(plantilla_web_local) Then
            File.Delete(plantilla_web_local)
        End If
        Using Client As New WebClient
            Try
                Client.DownloadFile(My.Settings.url_plantillas & "pdfcartas2/" & _plantilla_web.id & ".xml", plantilla_web_local)
                MsgBox("Archivo descargado.")
                ' The file now exists, so it can be deleted.
                btnEliminar.Enabled = True
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

    Private Sub lblPlantilla_LostFocus(sender As Object, e As EventArgs) Handles lblPlantilla.LostFocus
        ' Focus moving to one of this control's own buttons keeps the highlight.
        If Not btnDescargar.Focused And Not btnCompartir.Focused And Not btnEliminar.Focused Then
            Me.BackColor = Color.WhiteSmoke
        End If
    End Sub

    Private Sub lblPlantilla_GotFocus(sender As Object, e As EventArgs) Handles lblPlantilla.GotFocus
        Me.BackColor = Color.LightBlue
        ' The field that was never set is passed as Nothing.
        RaiseEvent Seleccionado(_plantilla, _plantilla_web)
    End Sub

    ''' <summary>
    ''' Clicks on the control's background also go through the label, so both highlight and select.
    ''' </summary>
    Private Sub lblPlantilla_Click(sender As Object, e As EventArgs) Handles lblPlantilla.Click, Me.Click
        lblPlantilla.Focus()
    End Sub

    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        ' Each set field gets its own confirmation.
        If _plantilla IsNot Nothing Then
            If (MessageBox.Show("¿Deseas eliminar la plantilla?", "Aviso", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes) Then
                If File.Exists(My.Settings.dir_plantillas & "\" & _plantilla.id & ".xml") Then
                    File.Delete(My.Settings.dir_plantillas & "\" & _plantilla.id & ".xml")
                End If
                ' A deleted local template hides the whole entry; a deleted web copy only disables
                ' the button, so the entry stays and can be downloaded again.
                btnEliminar.Parent.Visible = False
            End If
        End If
        If _plantilla_web IsNot Nothing Then
            If (MessageBox.Show("¿Deseas eliminar la plantilla?", "Aviso", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes) Then
                If File.Exists(My.Settings.dir_plantillas & "\web\" & _plantilla_web.id & ".xml") Then
                    File.Delete(My.Settings.dir_plantillas & "\web\" & _plantilla_web.id & ".xml")
                End If
                btnEliminar.Enabled = False
            End If
        End If
    End Sub
End Class
