''' <summary>
''' Chooses one template for the main window's list. The caller fills lista_plantillas and, after
''' OK, reads lstPlantillas.SelectedIndex, which matches lista_plantillas.
''' </summary>
Public Class frmSeleccionPlantilla
    Public lista_plantillas As New List(Of plantilla)

    Private Sub frmSeleccionPlantilla_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each p In lista_plantillas
            lstPlantillas.Items.Add(p.nombre)
        Next
    End Sub

    Private Sub lstPlantillas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPlantillas.SelectedIndexChanged
        btnAceptar.Enabled = lstPlantillas.SelectedIndex > -1
    End Sub
End Class
