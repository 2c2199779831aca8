<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Carta
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PicImagen = New System.Windows.Forms.PictureBox()
        Me.nudNumeroCopias = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBorrar = New System.Windows.Forms.Button()
        CType(Me.PicImagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumeroCopias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicImagen
        '
        Me.PicImagen.Location = New System.Drawing.Point(3, 3)
        Me.PicImagen.Name = "PicImagen"
        Me.PicImagen.Size = New System.Drawing.Size(150, 150)
        Me.PicImagen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicImagen.TabIndex = 0
        Me.PicImagen.TabStop = False
        '
        'nudNumeroCopias
        '
        Me.nudNumeroCopias.Location = New System.Drawing.Point(96, 159)
        Me.nudNumeroCopias.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudNumeroCopias.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumeroCopias.Name = "nudNumeroCopias"
        Me.nudNumeroCopias.Size = New System.Drawing.Size(57, 20)
        Me.nudNumeroCopias.TabIndex = 2
        Me.nudNumeroCopias.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNumeroCopias.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 161)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Número de copias"
        '
        'btnBorrar
        '
        Me.btnBorrar.Location = New System.Drawing.Point(3, 185)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(150, 23)
        Me.btnBorrar.TabIndex = 4
        Me.btnBorrar.Text = "Quitar imagen"
        Me.btnBorrar.UseVisualStyleBackColor = True
        '
        'Carta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudNumeroCopias)
        Me.Controls.Add(Me.PicImagen)
        Me.Name = "Carta"
        Me.Size = New System.Drawing.Size(156, 213)
        CType(Me.PicImagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumeroCopias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicImagen As PictureBox
    Friend WithEvents nudNumeroCopias As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents btnBorrar As Button
End Class
