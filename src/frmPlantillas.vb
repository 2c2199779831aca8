' Edits a list of page templates, each holding objects that repeat in rows and columns, and saves
' them as XML when the form closes. Selecting a template or an object copies its values into the
' controls. The change handlers of those controls write edits back into the selected object and
' call dibujarPlantilla, which shows crearImagen's bitmap in picPlantilla. The names in
' lstPlantillas and lstObjetos are kept in step, index for index, with listaPlantillas and
' plantilla_actual.objetos, so every add, remove and lookup uses the list box index. The
' seleccionado flag stops write-back while controls are being filled, and cambios records edits so
' that closing offers to save.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Public Class frmPlantillas
    ''' <summary>
    ''' Holds the templates in the same order as the names in lstPlantillas; the list box
    ''' SelectedIndex is used directly as an index into this list.
    ''' </summary>
    Dim listaPlantillas As New List(Of plantilla)
    Dim plantilla_actual As plantilla = Nothing
    ''' <summary>
    ''' objeto_actual is drawn highlighted in the preview and is Nothing whenever no row of
    ''' lstObjetos is selected.
    ''' </summary>
    Dim objeto_actual As objeto = Nothing
    ''' <summary>
    ''' True only while lstObjetos_SelectedIndexChanged fills the object controls, so their change
    ''' handlers neither write the just-loaded values back nor set cambios.
    ''' </summary>
    Dim seleccionado As Boolean = False
    ''' <summary>
    ''' Set by edits, additions, renames and deletions; FormClosing offers to save only when it is
    ''' True.
    ''' </summary>
    Dim cambios As Boolean = False

    Private Sub frmPlantillas_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Cargar las palntillas si existe la ruta
        If Not String.IsNullOrEmpty(My.Settings.dir_plantillas) And IO.Directory.Exists(My.Settings.dir_plantillas) Then
            ' Loading is skipped when the setting is empty or names a missing directory, so
            ' listaPlantillas then starts empty.
            cargarPlantillas(listaPlantillas, lstPlantillas, Nothing)
        End If
    End Sub

    Private Sub dibujarPlantilla()
        ' Dibujar la plantilla actual
        If plantilla_actual IsNot Nothing Then
            ' The new bitmap goes into the picture box before the old one is disposed, so the
            ' control never shows a disposed image.
            Dim imagen As Bitmap = crearImagen(plantilla_actual, objeto_actual)
            Dim anterior As Image = picPlantilla.Image
            picPlantilla.Image = imagen
            If anterior IsNot Nothing Then anterior.Dispose()
            ClearMemory()
        End If
    End Sub

    ''' <summary>
    ''' Draws template p at its millimetre size, converted by mmToPixels, as a light gray page. A
    ''' white area inside the form's four margins is drawn on top (nudMargen1 top, 2 right, 3
    ''' bottom, 4 left), then one rectangle for each repeated cell of each object. The form's
    ''' margins are used for every template. Object oa is shown in red shades unless vistaPrevia is
    ''' set, as it is for the saved thumbnail. A Nothing template returns Nothing, and the caller
    ''' owns the returned bitmap.
    ''' </summary>
    Private Function crearImagen(p As plantilla, oa As objeto, Optional vistaPrevia As Boolean = False) As Image
        If p IsNot Nothing Then
            ' Dibujar la plantilla actual
            Dim imagen As New Bitmap(mmToPixels(p.ancho), mmToPixels(p.alto))

            Dim g As Graphics = Graphics.FromImage(imagen)
            ' Dibujar el fondo
            g.Clear(Color.LightGray)
            ' Dibujar los margenes
            g.FillRectangle(Brushes.White, mmToPixels(nudMargen4.Value), mmToPixels(nudMargen1.Value), mmToPixels(p.ancho - nudMargen2.Value - nudMargen4.Value), mmToPixels(p.alto - nudMargen1.Value - nudMargen3.Value))

            ' Dibujar los objetos
            ' Not reset per object, so one object's shading sequence continues from the previous
            ' object.
            Dim n_objeto As Integer = 0

            For Each o In p.objetos

                ' For each repeticiones
                For r As Integer = 0 To o.filas - 1
                    For c As Integer = 0 To o.columnas - 1

                        Dim fondo_actual As Brush = Brushes.Black
                        ' Cells form a checkerboard. With an odd column count, the running counter
                        ' alone changes parity at the start of each row. With an even count every
                        ' row would repeat the one above, so r is added. Example with 2 columns:
                        ' row 0 counts 0,1 give black, gray; row 1 counts 2,3 plus r=1 give 3,4,
                        ' so gray, black.
                        If o.columnas Mod 2 = 0 Then
                            ' Columnas pares
                            fondo_actual = If((n_objeto + r) Mod 2 = 0, Brushes.Black, Brushes.DarkGray)
                            If o.Equals(oa) And Not vistaPrevia Then
                                fondo_actual = If((n_objeto + r) Mod 2 = 0, Brushes.DarkRed, Brushes.Red)
                            End If
                        Else
                            ' Columnas impares
                            fondo_actual = If(n_objeto Mod 2 = 0, Brushes.Black, Brushes.DarkGray)
                            If o.Equals(oa) And Not vistaPrevia Then
                                fondo_actual = If(n_objeto Mod 2 = 0, Brushes.DarkRed, Brushes.Red)
                            End If
                        End If

                        ' Cell (r, c) starts at the object's x and y plus c or r steps of the
                        ' rotated cell size plus margen, so margen is the gap between cells and
                        ' never moves the first cell. Example: x=10, ancho_rotado=40, margen=5
                        ' puts column 2 at 10 + 2*45 = 100 mm.
                        g.FillRectangle(fondo_actual, mmToPixels(o.x + (c * (o.ancho_rotado + o.margen))), mmToPixels(o.y + (r * (o.alto_rotado + o.margen))), mmToPixels(o.ancho_rotado), mmToPixels(o.alto_rotado))

                        n_objeto += 1
                    Next
                Next
            Next


            ' Liberar memoria
            g.Dispose()
            ClearMemory()

            Return imagen

        Else
            Return Nothing
        End If
    End Function

    Private Sub lstPlantillas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPlantillas.SelectedIndexChanged
        ' An index of -1 means no selection; the editor is disabled and both current selections
        ' are cleared.
        If lstPlantillas.SelectedIndex = -1 Then
            grpPlantillaDatos.Enabled = False
            plantilla_actual = Nothing
            objeto_actual = Nothing
            btnPlantillaEliminar.Enabled = False
        Else
            ' Seleccionar la plantilla
            If listaPlantillas(lstPlantillas.SelectedIndex) IsNot plantilla_actual Then
                objeto_actual = Nothing
                grpPlantillaDatos.Enabled = True
                grpObjetoDatos.Enabled = False

                plantilla_actual = listaPlantillas(lstPlantillas.SelectedIndex)
                dibujarPlantilla()

                btnPlantillaNombre.Text = plantilla_actual.nombre
                txtPlantillaAutor.Text = plantilla_actual.autor

                ' Any tipo other than "A3" shows as A4. Setting these radio buttons and the check
                ' box fires their handlers, which write the same values back into plantilla_actual
                ' and redraw.
                If plantilla_actual.tipo = "A3" Then
                    rdbA3.Checked = True
                Else
                    rdbA4.Checked = True
                End If

                chkHorizontal.Checked = plantilla_actual.horizontal

                ' reset margenes
                nudMargen1.Value = 0
                ' Margin 1 is zeroed before the link box is checked. If the box was already
                ' checked, nudMargen1_ValueChanged copies the zero to the others. Otherwise
                ' checking it makes chkMargenes_CheckedChanged copy it. Either way all four
                ' margins end at zero.
                chkMargenes.Checked = True

                ' Cargar lista de los objetos
                lstObjetos.Items.Clear()
                ' Names are added in list order so lstObjetos indexes match
                ' plantilla_actual.objetos.
                For Each o In plantilla_actual.objetos
                    lstObjetos.Items.Add(o.nombre)
                Next

                ' Boton de eliminar
                btnPlantillaEliminar.Enabled = True
            End If
        End If
    End Sub

    Private Sub lstObjetos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstObjetos.SelectedIndexChanged
        ' Seleccionar el objeto
        If lstObjetos.SelectedIndex = -1 Then
            grpObjetoDatos.Enabled = False
            objeto_actual = Nothing
            btnObjetoEliminar.Enabled = False
        Else
            grpObjetoDatos.Enabled = True
            ' The highlight for the new object is drawn before the fields are filled.
            objeto_actual = plantilla_actual.objetos(lstObjetos.SelectedIndex)

            ' Dibujar para actualizar seleccione actual
            dibujarPlantilla()

            ' Dibujar los datos
            seleccionado = True

            ' Numbers are converted to text in the current culture, which is the same form the
            ' change handlers parse back.
            With objeto_actual
                btnObjetoNombre.Text = .nombre
                txtObjetoAncho.Text = .ancho
                txtObjetoAlto.Text = .alto
                txtObjetoX.Text = .x
                txtObjetoY.Text = .y
                chkObjetoRotar.Checked = .rotar
                nudObjetoFilas.Value = .filas
                nudObjetoColumnas.Value = .columnas
                txtObjetoMargen.Text = .margen

                ' Control de margen
                If .filas = 1 And .columnas = 1 Then
                    ' Margen only spaces repeated cells (see crearImagen), so it is disabled for a
                    ' single 1x1 cell.
                    txtObjetoMargen.Enabled = False
                Else
                    txtObjetoMargen.Enabled = True
                End If
            End With


            ' Cleared only after every field is set; edits from here on write through to
            ' objeto_actual.
            seleccionado = False
            btnObjetoEliminar.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' With chkMargenes checked the margins are linked: margin 1 drives the other three, and only
    ''' this handler redraws, once, after copying.
    ''' </summary>
    Private Sub nudMargen1_ValueChanged(sender As Object, e As EventArgs) Handles nudMargen1.ValueChanged
        If chkMargenes.Checked Then
            nudMargen2.Value = nudMargen1.Value
            nudMargen3.Value = nudMargen1.Value
            nudMargen4.Value = nudMargen1.Value
        End If

        dibujarPlantilla()
    End Sub

    Private Sub nudMargen2_ValueChanged(sender As Object, e As EventArgs) Handles nudMargen2.ValueChanged
        ' When the margins are linked, the copy from margin 1 also fires this handler; skipping
        ' the redraw here avoids drawing three extra times.
        If Not chkMargenes.Checked Then
            dibujarPlantilla()
        End If
    End Sub

    Private Sub nudMargen3_ValueChanged(sender As Object, e As EventArgs) Handles nudMargen3.ValueChanged
        If Not chkMargenes.Checked Then
            dibujarPlantilla()
        End If
    End Sub

    Private Sub nudMargen4_ValueChanged(sender As Object, e As EventArgs) Handles nudMargen4.ValueChanged
        If Not chkMargenes.Checked Then
            dibujarPlantilla()
        End If
    End Sub

    ''' <summary>
    ''' Linking disables margins 2 to 4 and copies margin 1 into them; unlinking keeps their current
    ''' values.
    ''' </summary>
    Private Sub chkMargenes_CheckedChanged(sender As Object, e As EventArgs) Handles chkMargenes.CheckedChanged
        If chkMargenes.Checked Then
            nudMargen2.Enabled = False
            nudMargen3.Enabled = False
            nudMargen4.Enabled = False

            nudMargen2.Value = nudMargen1.Value
            nudMargen3.Value = nudMargen1.Value
            nudMargen4.Value = nudMargen1.Value
        Else
            nudMargen2.Enabled = True
            nudMargen3.Enabled = True
            nudMargen4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' When rdbA3 is checked in the same group, rdbA4 becomes unchecked and this handler stores
    ''' "A3".
    ''' </summary>
    Private Sub rdbA4_CheckedChanged(sender As Object, e As EventArgs) Handles rdbA4.CheckedChanged
        If rdbA4.Checked Then
            plantilla_actual.tipo = "A4"
        Else
            plantilla_actual.tipo = "A3"
        End If
        cambios = True
        dibujarPlantilla()
    End Sub

    Private Sub chkHorizontal_CheckedChanged(sender As Object, e As EventArgs) Handles chkHorizontal.CheckedChanged
        plantilla_actual.horizontal = chkHorizontal.Checked
        cambios = True
        dibujarPlantilla()
    End Sub

    Private Sub txtObjetoAncho_TextChanged(sender As Object, e As EventArgs) Handles txtObjetoAncho.TextChanged
        ' Every keystroke that leaves parseable text updates the object and redraws at once.
        If Not seleccionado Then
            If IsNumeric(txtObjetoAncho.Text) Then
                ' Dots become the current culture's decimal separator before CDbl, which parses
                ' with that culture. With a comma decimal separator, "12.5" and "12,5" both give
                ' 12.5. Text that IsNumeric rejects is ignored and the previous value stays.
                objeto_actual.ancho = CDbl(txtObjetoAncho.Text.Replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator))
                cambios = True
                dibujarPlantilla()
            End If
        End If
    End Sub

    Private Sub txtObjetoAlto_TextChanged(sender As Object, e As EventArgs) Handles txtObjetoAlto.TextChanged
        If Not seleccionado Then
            If IsNumeric(txtObjetoAlto.Text) Then
                objeto_actual.alto = CDbl(txtObjetoAlto.Text.Replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator))
                cambios = True
                dibujarPlantilla()
            End If
        End If
    End Sub

    Private Sub txtObjetoX_TextChanged(sender As Object, e As EventArgs) Handles txtObjetoX.TextChanged
        If Not seleccionado Then
            If IsNumeric(txtObjetoX.Text) Then
                ' x and y are millimetres from the page's top-left corner, margins included, since
                ' crearImagen draws from the image origin.
                objeto_actual.x = CDbl(txtObjetoX.Text.Replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator))
                cambios = True
                dibujarPlantilla()
            End If
        End If
    End Sub

    Private Sub txtObjetoY_TextChanged(sender As Object, e As EventArgs) Handles txtObjetoY.TextChanged
        If Not seleccionado Then
            If IsNumeric(txtObjetoY.Text) Then
                objeto_actual.y = CDbl(txtObjetoY.Text.Replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator))
                cambios = True
                dibujarPlantilla()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nine buttons form a 3x3 placement grid inside the margins; the button is identified by its
    ''' control name, read late-bound. Positions go into the X and Y text boxes, not the object, so
    ''' their TextChanged handlers parse, store and redraw them, using the object's ancho_total and
    ''' alto_total.
    ''' </summary>
    Private Sub btn1_9_Click(sender As Object, e As EventArgs) Handles btn1.Click, btn9.Click, btn8.Click, btn7.Click, btn6.Click, btn5.Click, btn4.Click, btn3.Click, btn2.Click
        ' Nothing is placed until the object has a positive width and height.
        If objeto_actual.ancho > 0 And objeto_actual.alto > 0 Then
            Dim ancho As Double = plantilla_actual.ancho - nudMargen2.Value - nudMargen4.Value
            Dim alto As Double = plantilla_actual.alto - nudMargen1.Value - nudMargen3.Value

            ' COlumnas
            Select Case sender.name
                Case "btn1"
                    ' Alinear arriba izquierda
                    txtObjetoX.Text = nudMargen4.Value
                    txtObjetoY.Text = nudMargen1.Value
                Case "btn2"
                    ' Alinear arriba centro
                    txtObjetoX.Text = nudMargen4.Value + ((ancho - objeto_actual.ancho_total) / 2)
                    txtObjetoY.Text = nudMargen1.Value
                Case "btn3"
                    ' Alinear arriba derecha
                    txtObjetoX.Text = nudMargen4.Value + ancho - objeto_actual.ancho_total
                    txtObjetoY.Text = nudMargen1.Value
                Case "btn4"
                    ' Alinear centro izquierda
                    txtObjetoX.Text = nudMargen4.Value
                    txtObjetoY.Text = nudMargen1.Value + ((alto - objeto_actual.alto_total) / 2)
                Case "btn5"
                    ' Alinear centro 
                    txtObjetoX.Text = nudMargen4.Value + ((ancho - objeto_actual.ancho_total) / 2)
                    txtObjetoY.Text = nudMargen1.Value + ((alto - objeto_actual.alto_total) / 2)
                Case "btn6"
                    ' Alinear centro derecha
                    txtObjetoX.Text = nudMargen4.Value + ancho - objeto_actual.ancho_total
                    txtObjetoY.Text = nudMargen1.Value + ((alto - objeto_actual.alto_total) / 2)
                Case "btn7"
                    ' Alinear abajo izquierda
                    txtObjetoX.Text = nudMargen4.Value
                    txtObjetoY.Text = nudMargen1.Value + alto - objeto_actual.alto_total

                Case "btn8"
                    ' Alinear abajo centro
                    txtObjetoX.Text = nudMargen4.Value + ((ancho - objeto_actual.ancho_total) / 2)
                    txtObjetoY.Text = nudMargen1.Value + alto - objeto_actual.alto_total

                Case "btn9"
                    ' Alinear abajo derecha
                    txtObjetoX.Text = nudMargen4.Value + ancho - objeto_actual.ancho_total
                    txtObjetoY.Text = nudMargen1.Value + alto - objeto_actual.alto_total

            End Select

        End If
    End Sub

    ''' <summary>
    ''' The new template is added to both lists before it is selected, so SelectedIndexChanged finds
    ''' it at the last index and loads it into the editor.
    ''' </summary>
    Private Sub btnPlantillaNueva_Click(sender As Object, e As EventArgs) Handles btnPlantillaNueva.Click
        ' Añadir una tipo nueva plantilla a la lista
        Dim cp As New plantilla
        lstPlantillas.Items.Add(cp.nombre)
        listaPlantillas.Add(cp)

        lstPlantillas.SelectedIndex = lstPlantillas.Items.Count - 1

        cambios = True
    End Sub

    Private Sub btnObjetoNuevo_Click(sender As Object, e As EventArgs) Handles btnObjetoNuevo.Click
        ' Aladir un objeto nuevo
        Dim co As New objeto
        ' Added to both lists at the same position, then selected so its fields load.
        lstObjetos.Items.Add(co.nombre)
        plantilla_actual.objetos.Add(co)

        lstObjetos.SelectedIndex = lstObjetos.Items.Count - 1

        cambios = True
    End Sub

    Private Sub btnObjetoNombre_Click(sender As Object, e As EventArgs) Handles btnObjetoNombre.Click
        ' Cambiar el nombre del objeto
        Dim nombre As String = InputBox("Nombre para el objeto", "Cambiar", objeto_actual.nombre)
        If Not String.IsNullOrEmpty(nombre) Then
            lstObjetos.Items(lstObjetos.SelectedIndex) = nombre
            objeto_actual.nombre = nombre
            btnObjetoNombre.Text = nombre

            cambios = True
        End If
    End Sub

    Private Sub btnPlantillaNombre_Click(sender As Object, e As EventArgs) Handles btnPlantillaNombre.Click
        ' Cambiar el nombre de la plantilla
        Dim nombre As String = InputBox("Nombre para la plantilla", "Cambiar", plantilla_actual.nombre)
        If Not String.IsNullOrEmpty(nombre) Then
            lstPlantillas.Items(lstPlantillas.SelectedIndex) = nombre
            plantilla_actual.nombre = nombre
            btnPlantillaNombre.Text = nombre

            cambios = True
        End If
    End Sub

    Private Sub txtObjetoMargen_TextChanged(sender As Object, e As EventArgs) Handles txtObjetoMargen.TextChanged
        If Not seleccionado Then
            If IsNumeric(txtObjetoMargen.Text) Then
                objeto_actual.margen = CDbl(txtObjetoMargen.Text.Replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator))
                cambios = True
                dibujarPlantilla()
            End If
        End If
    End Sub

    Private Sub chkObjetoRotar_CheckedChanged(sender As Object, e As EventArgs) Handles chkObjetoRotar.CheckedChanged
        If Not seleccionado Then
            objeto_actual.rotar = chkObjetoRotar.Checked
            cambios = True
            dibujarPlantilla()
        End If
    End Sub

    Private Sub nudObjetoFilas_ValueChanged(sender As Object, e As EventArgs) Handles nudObjetoFilas.ValueChanged
        If Not seleccionado And objeto_actual IsNot Nothing Then
            ' The margin field is enabled as soon as the grid has more than one cell, by the same
            ' rule used on selection.
            objeto_actual.filas = nudObjetoFilas.Value

            ' Control de margen
            If objeto_actual.filas = 1 And objeto_actual.columnas = 1 Then
                txtObjetoMargen.Enabled = False
            Else
                txtObjetoMargen.Enabled = True
            End If

            cambios = True
            dibujarPlantilla()
        End If
    End Sub

    Private Sub nudObjetoColumnas_ValueChanged(sender As Object, e As EventArgs) Handles nudObjetoColumnas.ValueChanged
        If Not seleccionado And objeto_actual IsNot Nothing Then
            objeto_actual.columnas = nudObjetoColumnas.Value

            ' Control de margen
            If objeto_actual.filas = 1 And objeto_actual.columnas = 1 Then
                txtObjetoMargen.Enabled = False
            Else
                txtObjetoMargen.Enabled = True
            End If

            cambios = True
            dibujarPlantilla()
        End If
    End Sub

    Private Sub btnPlantillaEliminar_Click(sender As Object, e As EventArgs) Handles btnPlantillaEliminar.Click
        ' Eliminar plantilla
        If MessageBox.Show("¿Desea eliminar la plantilla seleccionada?", "Aviso", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            ' The template is removed from listaPlantillas first, while SelectedIndex still points
            ' at it, because removing the list item may change the selection.
            listaPlantillas.RemoveAt(lstPlantillas.SelectedIndex)
            lstPlantillas.Items.RemoveAt(lstPlantillas.SelectedIndex)

            If lstPlantillas.Items.Count > 0 Then
                ' Selecting the first remaining template reloads the editor through
                ' SelectedIndexChanged; when none are left, the object side is cleared here.
                lstPlantillas.SelectedIndex = 0
            Else
                plantilla_actual = Nothing
                lstObjetos.Items.Clear()

                grpObjetoDatos.Enabled = False
                objeto_actual = Nothing
                btnObjetoEliminar.Enabled = False
            End If

            cambios = True
        End If
    End Sub

    Private Sub btnObjetoEliminar_Click(sender As Object, e As EventArgs) Handles btnObjetoEliminar.Click
        If MessageBox.Show("¿Desea eliminar el objeto seleccionado?", "Aviso", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            plantilla_actual.objetos.RemoveAt(lstObjetos.SelectedIndex)
            lstObjetos.Items.RemoveAt(lstObjetos.SelectedIndex)

            If lstObjetos.Items.Count > 0 Then
                lstObjetos.SelectedIndex = 0
            Else
                ' With no objects left, no selection event redraws, so the preview is refreshed
                ' here to drop the deleted object.
                dibujarPlantilla()
            End If

            cambios = True
        End If
    End Sub

    Private Sub txtPlantillaAutor_TextChanged(sender As Object, e As EventArgs) Handles txtPlantillaAutor.TextChanged
        If plantilla_actual IsNot Nothing Then
            ' Text changes made while no template is selected are ignored.
            cambios = True
            plantilla_actual.autor = txtPlantillaAutor.Text
        End If
    End Sub

    Private Sub picPlantilla_Click(sender As Object, e As EventArgs) Handles picPlantilla.Click

    End Sub

    ''' <summary>
    ''' Saving replaces the folder contents. Every file in dir_plantillas is moved into a backup
    ''' subfolder, replacing any backup of the same name. Then each template in listaPlantillas is
    ''' written as its id plus ".xml". A template deleted in the form therefore remains only in the
    ''' backup, and answering No discards every edit.
    ''' </summary>
    Private Sub frmPlantillas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Guardar cambios
        If cambios Then
            If MessageBox.Show("¿Desea guardar los cambios realizados?", "Guardar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Realizar backup de las plantillas actuales
                If Not Directory.Exists(My.Settings.dir_plantillas & "\backup") Then
                    Directory.CreateDirectory(My.Settings.dir_plantillas & "\backup")
                End If

                ' Mover las actuales
                For Each f In Directory.GetFiles(My.Settings.dir_plantillas)
                    Dim f_dest As String = My.Settings.dir_plantillas & "\backup\" & Path.GetFileName(f)
                    If File.Exists(f_dest) Then
                        File.Delete(f_dest)
                    End If

                    ' File.Move fails when the destination exists, which is why a same-named
                    ' backup is deleted first.
                    File.Move(f, f_dest)
                Next

                ' Guardar las que hay en uso actualmente
                For Each p In listaPlantillas
                    ' Crear imagen
                    p.imagen = imageToByteArray(GetThumbnail(crearImagen(p, Nothing, True)))

                    ' Guardar
                    Dim sw As New StreamWriter(My.Settings.dir_plantillas & "\" & p.id & ".xml")
                    ' Before writing, each template gets a thumbnail in p.imagen, drawn without
                    ' the selection highlight and with the form's current margins. It is then
                    ' serialized with its own runtime type.
                    Dim serializer As XmlSerializer = New XmlSerializer(p.GetType)
                    serializer.Serialize(sw, p)
                    sw.Close()
                Next



            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the chosen image's pixel size is read. It is converted with pixelsToMm and written to
    ''' the height and width boxes, whose handlers store the values in the object and redraw. The
    ''' bitmap is then disposed.
    ''' </summary>
    Private Sub btnMedidasImagen_Click(sender As Object, e As EventArgs) Handles btnMedidasImagen.Click
        If ofdImagen.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim imagen As New Bitmap(ofdImagen.FileName)
            txtObjetoAlto.Text = pixelsToMm(imagen.Height)
            txtObjetoAncho.Text = pixelsToMm(imagen.Width)

            imagen.Dispose()

        End If
    End Sub
End Class
