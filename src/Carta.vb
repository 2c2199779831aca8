''' <summary>
''' Turns its own UI actions into events and leaves all handling to subscribers: changing the copy
''' count raises NumeroDeCartasActualizado with the value as an Integer, a mouse-down on the image
''' raises seleccionado with the mouse arguments, and the delete button raises quitarImagen only
''' after the user answers Yes.
''' </summary>
Public Class Carta
    Public Event NumeroDeCartasActualizado(ByVal sender As Object, ByVal numCartas As Integer)
    Public Event seleccionado(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event quitarImagen(ByVal c As Carta)
    Private Sub nudNumeroCopias_ValueChanged(sender As Object, e As EventArgs) Handles nudNumeroCopias.ValueChanged
        RaiseEvent NumeroDeCartasActualizado(Me, CInt(nudNumeroCopias.Value))
    End Sub

    Private Sub PicImagen_MouseDown(sender As Object, e As MouseEventArgs) Handles PicImagen.MouseDown
        RaiseEvent seleccionado(Me, e)
    End Sub

    Private Sub btnBorrar_Click(sender As Object, e As EventArgs) Handles btnBorrar.Click
        If (MessageBox.Show("¿Seguro que quieres quitar la imagen?", "Quitar imagen", MessageBoxButtons.YesNo) = DialogResult.Yes) Then
            RaiseEvent quitarImagen(Me)
        End If
    End Sub
End Class
