''' <summary>
''' Objeto de una plantilla: letra, número, blanco...
''' </summary>
Public Class objeto

    'Nombre del objeto, p.ej. carta, fondo, número...
    Public Property nombre As String

    'Eje X, eje Y
    Public Property x As Double
    Public Property y As Double

    'Ancho, alto
    Public Property ancho As Double
    Public Property alto As Double

    'Rotado 90
    Public Property rotar As Boolean

    'Repetición del objeto en filas y columnas
    Public Property filas As Int32
    Public Property columnas As Int32
    'Margen entre los objetos si se repiten
    Public Property margen As Double

    Public Sub New()
        nombre = "objeto"
        x = 0
        y = 0
        ancho = 10
        alto = 10
        rotar = False
        filas = 1
        columnas = 1
        margen = 0
    End Sub

    ''' <summary>
    ''' Devuelve el ancho del objeto, teniendo en cuenta si está rotado
    ''' </summary>
    Public Function ancho_rotado() As Double
        ' Rotating 90 degrees swaps width and height, so every layout size must go through
        ' these functions.
        Return If(rotar, alto, ancho)
    End Function

    ''' <summary>
    ''' Devuelve el alto del objeto, teniendo en cuenta si está rotado
    ''' </summary>
    Public Function alto_rotado() As Double
        Return If(rotar, ancho, alto)
    End Function

    ''' <summary>
    ''' Devuelve el ancho total del objeto, incluyendo posibles repeticiones
    ''' En caso de que el objeto se repita, volverá a repetirse a partir de su borde izquierdo 
    ''' </summary>
    Public Function ancho_total() As Double
        If (filas = 1 And columnas = 1) Then
            ancho_total = Me.ancho_rotado
        Else
            ' Every column but the last adds one margen. Example: ancho 10, alto 20, rotated,
            ' 3 columns, margen 2 gives 20*3 + 2*2 = 64.
            ancho_total = (Me.ancho_rotado() * columnas) + (margen * (columnas - 1))
        End If
    End Function

    ''' <summary>
    ''' Devuelve el alto total del objeto, incluyendo posibles repeticiones
    ''' En caso de que el objeto se repita, volverá a repetirse a partir de su borde superior
    ''' </summary>
    Public Function alto_total() As Double
        If (filas = 1 And columnas = 1) Then
            alto_total = Me.alto_rotado
        Else
            ' Same rule with filas. Example: alto 10, not rotated, 4 rows, margen 1 gives 10*4
            ' + 1*3 = 43.
            alto_total = (Me.alto_rotado() * filas) + (margen * (filas - 1))
        End If
    End Function

End Class

Public Class plantilla_web
    Public Property id As String
    Public Property autor As String
    Public Property nombre As String
    Public Property imagen() As Byte()
End Class

Public Class plantilla
    Public Property id As String
    Public Property autor As String
    Public Property nombre As String
    Public Property tipo As String
    Public Property horizontal As Boolean
    Public Property objetos As List(Of objeto)
    Public Property imagen() As Byte()

    Public Sub New()
        ' Each new template gets a fresh GUID, so two templates built this way never share an
        ' id.
        id = System.Guid.NewGuid.ToString
        autor = ""
        nombre = "plantilla"
        tipo = "A4"
        horizontal = False
        objetos = New List(Of objeto)
        imagen = Nothing
    End Sub

    ''' <summary>
    ''' Paper size in millimetres. Any tipo other than exactly "A3", including "a3" or an empty
    ''' value, is measured as A4.
    ''' </summary>
    Public Function ancho() As Integer
        If tipo = "A3" Then
            Return If(horizontal, 420, 297)
        Else
            Return If(horizontal, 297, 210)
        End If
    End Function

    Public Function alto() As Integer
        If tipo = "A3" Then
            Return If(horizontal, 297, 420)
        Else
            Return If(horizontal, 210, 297)
        End If
    End Function

    'Devuelve el total de imágenes, teniendo en cuenta que la repetición del objeto p.ej. número multiplica el total
    Public Function total_imagenes() As Integer
        total_imagenes = 0
        For Each obj In objetos
            ' Each repetition is a separate image slot, so 2 rows by 3 columns counts as 6.
            total_imagenes = total_imagenes + (obj.filas * obj.columnas)
        Next
    End Function
End Class

''' <summary>
''' Para pdf
''' </summary>
Public Class plantilla_pdf
    Public Property plantilla As plantilla
    Public Property lista_imagenes As List(Of imagen)
    Public Property lineas_corte As tipo_corte

    ''' <summary>
    ''' Devuelve el total de imágenes, teniendo en cuenta las copias de cada una (si una imagen quiere repetirse 3 veces, cuenta como 3)
    ''' </summary>
    Public Function numero_imagenes() As Integer
        numero_imagenes = 0
        For Each img In lista_imagenes
            ' An image with copias 3 takes three slots.
            numero_imagenes = numero_imagenes + img.copias
        Next
    End Function

    ''' <summary>
    ''' Va devolviendo cada imagen hasta llegar a la pos correspondiente. Tiene en cuenta las copias de cada imagen
    ''' </summary>
    Public Function imagen(pos As Integer) As imagen
        ' i ends each step at the last zero-based position the image covers. With copias 3 and
        ' 2, positions 0 to 2 return the first image, 3 and 4 the second, and 5 or more return
        ' Nothing. An image with 0 copias is never returned.
        Dim i As Integer = -1
        For Each im In lista_imagenes
            i = i + im.copias
            If i >= pos Then Return im
        Next
        Return Nothing
    End Function


End Class

Public Class pdf
    'Esta clase podría simplificarse, pero la mantengo para que sea más sencilla transformarla a JSON
    Public Property lista_plantillas As List(Of plantilla_pdf)

    'Devuelve el total de imágenes, teniendo en cuenta las copias de cada una
    Public Function numero_imagenes() As Integer
        numero_imagenes = 0
        For Each pla In lista_plantillas
            ' Total over all templates, with copies counted.
            numero_imagenes += pla.numero_imagenes
        Next
    End Function

End Class

Public Class imagen
    Public Property ruta As String
    Public Property copias As Integer

End Class

Public Enum tipo_corte
    Normal = 0
    Completo = 1
    Cruces = 2
End Enum
