<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompartir
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompartir))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.picPlantilla = New System.Windows.Forms.PictureBox()
        Me.pnlPlantillas = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblCantidadPlantillasWeb = New System.Windows.Forms.Label()
        Me.btnActualizarPlantillasWeb = New System.Windows.Forms.Button()
        Me.pgbPlantillasWeb = New System.Windows.Forms.ProgressBar()
        Me.picPlantillaWeb = New System.Windows.Forms.PictureBox()
        Me.pnlPlantillasWeb = New System.Windows.Forms.FlowLayoutPanel()
        Me.bgwPlantillasWeb = New System.ComponentModel.BackgroundWorker()
        Me.lblCantidadPlantillas = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picPlantilla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.picPlantillaWeb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCantidadPlantillas)
        Me.GroupBox1.Controls.Add(Me.picPlantilla)
        Me.GroupBox1.Controls.Add(Me.pnlPlantillas)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(307, 524)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plantillas"
        '
        'picPlantilla
        '
        Me.picPlantilla.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.picPlantilla.Location = New System.Drawing.Point(180, 19)
        Me.picPlantilla.Name = "picPlantilla"
        Me.picPlantilla.Size = New System.Drawing.Size(120, 120)
        Me.picPlantilla.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picPlantilla.TabIndex = 12
        Me.picPlantilla.TabStop = False
        '
        'pnlPlantillas
        '
        Me.pnlPlantillas.AutoScroll = True
        Me.pnlPlantillas.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pnlPlantillas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlantillas.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlPlantillas.Location = New System.Drawing.Point(6, 146)
        Me.pnlPlantillas.Name = "pnlPlantillas"
        Me.pnlPlantillas.Size = New System.Drawing.Size(294, 372)
        Me.pnlPlantillas.TabIndex = 10
        Me.pnlPlantillas.WrapContents = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblCantidadPlantillasWeb)
        Me.GroupBox2.Controls.Add(Me.btnActualizarPlantillasWeb)
        Me.GroupBox2.Controls.Add(Me.pgbPlantillasWeb)
        Me.GroupBox2.Controls.Add(Me.picPlantillaWeb)
        Me.GroupBox2.Controls.Add(Me.pnlPlantillasWeb)
        Me.GroupBox2.Location = New System.Drawing.Point(325, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(307, 524)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Plantillas web"
        '
        'lblCantidadPlantillasWeb
        '
        Me.lblCantidadPlantillasWeb.Location = New System.Drawing.Point(119, 116)
        Me.lblCantidadPlantillasWeb.Name = "lblCantidadPlantillasWeb"
        Me.lblCantidadPlantillasWeb.Size = New System.Drawing.Size(55, 23)
        Me.lblCantidadPlantillasWeb.TabIndex = 14
        Me.lblCantidadPlantillasWeb.Text = "0"
        Me.lblCantidadPlantillasWeb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnActualizarPlantillasWeb
        '
        Me.btnActualizarPlantillasWeb.Location = New System.Drawing.Point(6, 87)
        Me.btnActualizarPlantillasWeb.Name = "btnActualizarPlantillasWeb"
        Me.btnActualizarPlantillasWeb.Size = New System.Drawing.Size(107, 23)
        Me.btnActualizarPlantillasWeb.TabIndex = 13
        Me.btnActualizarPlantillasWeb.Text = "Actualizar lista"
        Me.btnActualizarPlantillasWeb.UseVisualStyleBackColor = True
        '
        'pgbPlantillasWeb
        '
        Me.pgbPlantillasWeb.Location = New System.Drawing.Point(6, 116)
        Me.pgbPlantillasWeb.Name = "pgbPlantillasWeb"
        Me.pgbPlantillasWeb.Size = New System.Drawing.Size(107, 23)
        Me.pgbPlantillasWeb.TabIndex = 12
        '
        'picPlantillaWeb
        '
        Me.picPlantillaWeb.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.picPlantillaWeb.Location = New System.Drawing.Point(180, 19)
        Me.picPlantillaWeb.Name = "picPlantillaWeb"
        Me.picPlantillaWeb.Size = New System.Drawing.Size(120, 120)
        Me.picPlantillaWeb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picPlantillaWeb.TabIndex = 9
        Me.picPlantillaWeb.TabStop = False
        '
        'pnlPlantillasWeb
        '
        Me.pnlPlantillasWeb.AutoScroll = True
        Me.pnlPlantillasWeb.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pnlPlantillasWeb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlantillasWeb.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlPlantillasWeb.Location = New System.Drawing.Point(6, 146)
        Me.pnlPlantillasWeb.Name = "pnlPlantillasWeb"
        Me.pnlPlantillasWeb.Size = New System.Drawing.Size(294, 372)
        Me.pnlPlantillasWeb.TabIndex = 11
        Me.pnlPlantillasWeb.WrapContents = False
        '
        'bgwPlantillasWeb
        '
        Me.bgwPlantillasWeb.WorkerReportsProgress = True
        '
        'lblCantidadPlantillas
        '
        Me.lblCantidadPlantillas.Location = New System.Drawing.Point(119, 116)
        Me.lblCantidadPlantillas.Name = "lblCantidadPlantillas"
        Me.lblCantidadPlantillas.Size = New System.Drawing.Size(55, 23)
        Me.lblCantidadPlantillas.TabIndex = 15
        Me.lblCantidadPlantillas.Text = "0"
        Me.lblCantidadPlantillas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmCompartir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(646, 549)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompartir"
        Me.Text = "Gestionar plantillas"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.picPlantilla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.picPlantillaWeb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents picPlantillaWeb As PictureBox
    Friend WithEvents pnlPlantillas As FlowLayoutPanel
    Friend WithEvents pnlPlantillasWeb As FlowLayoutPanel
    Friend WithEvents picPlantilla As PictureBox
    Friend WithEvents bgwPlantillasWeb As System.ComponentModel.BackgroundWorker
    Friend WithEvents pgbPlantillasWeb As ProgressBar
    Friend WithEvents lblCantidadPlantillasWeb As Label
    Friend WithEvents btnActualizarPlantillasWeb As Button
    Friend WithEvents lblCantidadPlantillas As Label
End Class
