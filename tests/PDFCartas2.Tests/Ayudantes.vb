Imports System.Reflection
Imports System.Xml.Serialization
Imports PDFCartas2

''' <summary>
''' Answers the program's modal dialogs from a timer inside their message loop, waits for its
''' background workers, reaches its private members and makes the template folders and images
''' that the tests use.
''' </summary>
Module Ayudantes
    ''' <summary>
    ''' Runs accion on the next form that opens, a moment after it shows, once a file dialog has
    ''' listed its folder.
    ''' </summary>
    Sub AlAbrirse(accion As Action(Of Form))
        Dim abiertas = Application.OpenForms.Cast(Of Form).ToList
        Dim vista As Form = Nothing
        Dim t As New Timer With {.Interval = 250}
        AddHandler t.Tick, Sub()
                               If vista IsNot Nothing Then
                                   t.Stop()
                                   accion(vista)
                               End If
                               vista = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso Not abiertas.Contains(x))
                           End Sub
        t.Start()
    End Sub

    Function Controles(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(h) {h}.Concat(Controles(h)))
    End Function

    Sub Pulsar(f As Form, texto As String)
        Controles(f).OfType(Of Button).First(Function(b) b.Text = texto).PerformClick()
    End Sub

    ''' <summary>
    ''' Types into the dialog's text box, or the file name box of a file dialog, and presses boton.
    ''' </summary>
    Sub Responder(f As Form, texto As String, boton As String)
        Controles(f).First(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList)).Text = texto
        Pulsar(f, boton)
    End Sub

    Sub Esperar(condicion As Func(Of Boolean))
        Dim limite = Date.Now.AddSeconds(30)
        Do Until condicion()
            If Date.Now > limite Then Throw New TimeoutException
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Function Campo(o As Object, nombre As String) As Object
        Return o.GetType.GetField(nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    Sub Llamar(o As Object, nombre As String, ParamArray args() As Object)
        o.GetType.GetMethod(nombre, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Sub

    ''' <summary>
    ''' A new empty template folder, set as the program's. The background workers report to this
    ''' thread's message loop, as they do in the program, and not to xunit's context.
    ''' </summary>
    Function NuevaCarpeta() As String
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Dim dir = Path.Combine(Path.GetTempPath, "pdfcartas2-" & Guid.NewGuid.ToString)
        Directory.CreateDirectory(dir)
        Global.PDFCartas2.My.Settings.dir_plantillas = dir
        Return dir
    End Function

    Function NuevaImagen(dir As String, nombre As String, color As Color, Optional ancho As Integer = 600, Optional alto As Integer = 900) As String
        Dim ruta = Path.Combine(dir, nombre)
        Using b As New Bitmap(ancho, alto)
            b.SetResolution(300, 300)
            Using g = Graphics.FromImage(b)
                g.Clear(color)
            End Using
            b.Save(ruta, Imaging.ImageFormat.Png)
        End Using
        Return ruta
    End Function

    Function NuevaPlantilla(nombre As String, tipo As String, horizontal As Boolean, ParamArray objetos() As objeto) As plantilla
        Dim p As New plantilla With {.nombre = nombre, .tipo = tipo, .horizontal = horizontal}
        p.objetos.AddRange(objetos)
        Return p
    End Function

    Sub Guardar(p As plantilla, Optional carpeta As String = "")
        Using sw As New StreamWriter(Path.Combine(Global.PDFCartas2.My.Settings.dir_plantillas, carpeta, p.id & ".xml"))
            Call New XmlSerializer(GetType(plantilla)).Serialize(sw, p)
        End Using
    End Sub

    ''' <summary>
    ''' An xdg-open that writes what it is handed to the returned file, first on the PATH.
    ''' </summary>
    Function XdgOpenFalso() As String
        Dim dir = Path.Combine(Path.GetTempPath, "xdg-" & Guid.NewGuid.ToString)
        Directory.CreateDirectory(dir)
        Dim registro = Path.Combine(dir, "abiertos.txt")
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & registro & "'" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(dir, "xdg-open") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        File.WriteAllText(registro, "")
        Return registro
    End Function
End Module
