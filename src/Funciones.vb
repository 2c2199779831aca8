Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Functions shared by the forms: millimetres and pixels at the 300 dpi the program takes for its
''' images, template thumbnails kept as PNG bytes, and loading the template folder.
''' </summary>
Module Funciones
    Public Const PPP As Double = 300
    Private Const MM_POR_PULGADA As Double = 25.4

    Public Function mmToPixels(mm As Double) As Integer
        Return CInt(mm * PPP / MM_POR_PULGADA)
    End Function

    Public Function pixelsToMm(pixels As Double) As Double
        Return pixels * MM_POR_PULGADA / PPP
    End Function

    ''' <summary>
    ''' Lets the large preview bitmaps go.
    ''' </summary>
    Public Sub ClearMemory()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

    Public Function imageToByteArray(imagen As Image) As Byte()
        Using ms As New MemoryStream
            imagen.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray
        End Using
    End Function

    ''' <summary>
    ''' A template never saved has no image, so Nothing gives Nothing. The stream stays open, as
    ''' the image needs it.
    ''' </summary>
    Public Function byteArrayToImage(bytes As Byte()) As Image
        If bytes Is Nothing Then Return Nothing
        Return Image.FromStream(New MemoryStream(bytes))
    End Function

    ''' <summary>
    ''' A copy that fits the 120x120 previews, proportions kept.
    ''' </summary>
    Public Function GetThumbnail(imagen As Image) As Image
        Dim escala As Double = Math.Min(120 / imagen.Width, 120 / imagen.Height)
        Return New Bitmap(imagen, CInt(imagen.Width * escala), CInt(imagen.Height * escala))
    End Function

    ''' <summary>
    ''' Hands a file or an address to the system's viewer or browser. Mono's shell execute finds
    ''' none for them, so on Unix xdg-open gets it.
    ''' </summary>
    Public Sub abrirEnElSistema(ruta As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & ruta & """")
        Else
            Process.Start(ruta)
        End If
    End Sub

    ''' <summary>
    ''' Reads each *.xml of the template folder into lista. Where lst is given it gets each name,
    ''' in the order of lista; where pnl is given it gets a row for each template.
    ''' </summary>
    Public Sub cargarPlantillas(lista As List(Of plantilla), lst As ListBox, pnl As FlowLayoutPanel)
        Dim sx As New XmlSerializer(GetType(plantilla))
        For Each archivo As String In Directory.GetFiles(My.Settings.dir_plantillas, "*.xml")
            Dim p As plantilla
            Using sr As New StreamReader(archivo)
                p = sx.Deserialize(sr)
            End Using
            lista.Add(p)
            If lst IsNot Nothing Then lst.Items.Add(p.nombre)
            If pnl IsNot Nothing Then
                Dim c As New ctlPlantilla
                c.plantilla = p
                pnl.Controls.Add(c)
            End If
        Next
    End Sub
End Module
