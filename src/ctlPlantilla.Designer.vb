<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlPlantilla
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
        Me.components = New System.ComponentModel.Container()
        Me.btnCompartir = New System.Windows.Forms.Button()
        Me.btnEliminar = New System.Windows.Forms.Button()
        Me.btnDescargar = New System.Windows.Forms.Button()
        Me.lblPlantilla = New System.Windows.Forms.Label()
        Me.tltBotones = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'btnCompartir
        '
        Me.btnCompartir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCompartir.BackColor = System.Drawing.SystemColors.Control
        Me.btnCompartir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCompartir.Image = My.Resources.Resources.up
        Me.btnCompartir.Location = New System.Drawing.Point(219, 3)
        Me.btnCompartir.Name = "btnCompartir"
        Me.btnCompartir.Size = New System.Drawing.Size(23, 23)
        Me.btnCompartir.TabIndex = 0
        Me.btnCompartir.TabStop = False
        Me.tltBotones.SetToolTip(Me.btnCompartir, "Compartir")
        Me.btnCompartir.UseVisualStyleBackColor = False
        '
        'btnEliminar
        '
        Me.btnEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEliminar.BackColor = System.Drawing.SystemColors.Control
        Me.btnEliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEliminar.Image = My.Resources.Resources._false
        Me.btnEliminar.Location = New System.Drawing.Point(248, 3)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(23, 23)
        Me.btnEliminar.TabIndex = 1
        Me.btnEliminar.TabStop = False
        Me.tltBotones.SetToolTip(Me.btnEliminar, "Eliminar")
        Me.btnEliminar.UseVisualStyleBackColor = False
        '
        'btnDescargar
        '
        Me.btnDescargar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDescargar.BackColor = System.Drawing.SystemColors.Control
        Me.btnDescargar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDescargar.Image = My.Resources.Resources.down
        Me.btnDescargar.Location = New System.Drawing.Point(219, 3)
        Me.btnDescargar.Name = "btnDescargar"
        Me.btnDescargar.Size = New System.Drawing.Size(23, 23)
        Me.btnDescargar.TabIndex = 2
        Me.btnDescargar.TabStop = False
        Me.tltBotones.SetToolTip(Me.btnDescargar, "Descargar")
        Me.btnDescargar.UseVisualStyleBackColor = False
        '
        'lblPlantilla
        '
        Me.lblPlantilla.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlantilla.AutoEllipsis = True
        Me.lblPlantilla.Location = New System.Drawing.Point(3, 8)
        Me.lblPlantilla.Name = "lblPlantilla"
        Me.lblPlantilla.Size = New System.Drawing.Size(210, 23)
        Me.lblPlantilla.TabIndex = 3
        Me.lblPlantilla.Text = "Label1"
        '
        'ctlPlantilla
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.lblPlantilla)
        Me.Controls.Add(Me.btnDescargar)
        Me.Controls.Add(Me.btnEliminar)
        Me.Controls.Add(Me.btnCompartir)
        Me.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
        Me.Name = "ctlPlantilla"
        Me.Size = New System.Drawing.Size(274, 29)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCompartir As System.Windows.Forms.Button
    Friend WithEvents btnEliminar As System.Windows.Forms.Button
    Friend WithEvents btnDescargar As Button
    Friend WithEvents lblPlantilla As Label
    Friend WithEvents tltBotones As ToolTip
End Class
