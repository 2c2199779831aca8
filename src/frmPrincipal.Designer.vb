<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PlantillasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CarpetaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompartirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DonarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BuscarActualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.fbdPlantillas = New System.Windows.Forms.FolderBrowserDialog()
        Me.lstPlantillas = New System.Windows.Forms.ListBox()
        Me.lblPlantillas = New System.Windows.Forms.Label()
        Me.btnAñadirPlantilla = New System.Windows.Forms.Button()
        Me.btnEliminarPlantilla = New System.Windows.Forms.Button()
        Me.btnAñadirImagenes = New System.Windows.Forms.Button()
        Me.ofdImagenes = New System.Windows.Forms.OpenFileDialog()
        Me.bgwPDF = New System.ComponentModel.BackgroundWorker()
        Me.sfdPDF = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.pgbPDF = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblNumeroCartas = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.pnlCartas = New System.Windows.Forms.FlowLayoutPanel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnAnterior = New System.Windows.Forms.Button()
        Me.lblPagina = New System.Windows.Forms.Label()
        Me.btnSiguiente = New System.Windows.Forms.Button()
        Me.picVistaPrevia = New System.Windows.Forms.PictureBox()
        Me.chkAbrir = New System.Windows.Forms.CheckBox()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnCrearPDF = New System.Windows.Forms.Button()
        Me.bgwImagenes = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.bgwActualizarPagina = New System.ComponentModel.BackgroundWorker()
        Me.ForoBSKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AyudaDePDFCartas2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.picVistaPrevia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlantillasToolStripMenuItem, Me.AyudaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(940, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'PlantillasToolStripMenuItem
        '
        Me.PlantillasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CarpetaToolStripMenuItem, Me.ToolStripSeparator2, Me.EditorToolStripMenuItem, Me.CompartirToolStripMenuItem})
        Me.PlantillasToolStripMenuItem.Name = "PlantillasToolStripMenuItem"
        Me.PlantillasToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.PlantillasToolStripMenuItem.Text = "Plantillas"
        '
        'CarpetaToolStripMenuItem
        '
        Me.CarpetaToolStripMenuItem.Image = My.Resources.Resources.load
        Me.CarpetaToolStripMenuItem.Name = "CarpetaToolStripMenuItem"
        Me.CarpetaToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.CarpetaToolStripMenuItem.Text = "Carpeta"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(121, 6)
        '
        'EditorToolStripMenuItem
        '
        Me.EditorToolStripMenuItem.Enabled = False
        Me.EditorToolStripMenuItem.Image = My.Resources.Resources.pen
        Me.EditorToolStripMenuItem.Name = "EditorToolStripMenuItem"
        Me.EditorToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.EditorToolStripMenuItem.Text = "Editar"
        '
        'CompartirToolStripMenuItem
        '
        Me.CompartirToolStripMenuItem.Enabled = False
        Me.CompartirToolStripMenuItem.Image = My.Resources.Resources.transfer_up_down
        Me.CompartirToolStripMenuItem.Name = "CompartirToolStripMenuItem"
        Me.CompartirToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.CompartirToolStripMenuItem.Text = "Gestionar"
        '
        'AyudaToolStripMenuItem
        '
        Me.AyudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AyudaDePDFCartas2ToolStripMenuItem, Me.DonarToolStripMenuItem, Me.ToolStripSeparator1, Me.BuscarActualizacionesToolStripMenuItem, Me.ToolStripSeparator3, Me.ForoBSKToolStripMenuItem})
        Me.AyudaToolStripMenuItem.Name = "AyudaToolStripMenuItem"
        Me.AyudaToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.AyudaToolStripMenuItem.Text = "Ayuda"
        '
        'DonarToolStripMenuItem
        '
        Me.DonarToolStripMenuItem.Image = My.Resources.Resources.paypal
        Me.DonarToolStripMenuItem.Name = "DonarToolStripMenuItem"
        Me.DonarToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.DonarToolStripMenuItem.Text = "Donar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(189, 6)
        '
        'BuscarActualizacionesToolStripMenuItem
        '
        Me.BuscarActualizacionesToolStripMenuItem.Name = "BuscarActualizacionesToolStripMenuItem"
        Me.BuscarActualizacionesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BuscarActualizacionesToolStripMenuItem.Text = "Buscar actualizaciones"
        '
        'fbdPlantillas
        '
        Me.fbdPlantillas.Description = "Selecciona una carpeta para las plantillas"
        '
        'lstPlantillas
        '
        Me.lstPlantillas.FormattingEnabled = True
        Me.lstPlantillas.IntegralHeight = False
        Me.lstPlantillas.Location = New System.Drawing.Point(12, 56)
        Me.lstPlantillas.Name = "lstPlantillas"
        Me.lstPlantillas.ScrollAlwaysVisible = True
        Me.lstPlantillas.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstPlantillas.Size = New System.Drawing.Size(226, 575)
        Me.lstPlantillas.TabIndex = 1
        '
        'lblPlantillas
        '
        Me.lblPlantillas.AutoSize = True
        Me.lblPlantillas.Location = New System.Drawing.Point(12, 32)
        Me.lblPlantillas.Name = "lblPlantillas"
        Me.lblPlantillas.Size = New System.Drawing.Size(48, 13)
        Me.lblPlantillas.TabIndex = 2
        Me.lblPlantillas.Text = "Plantillas"
        '
        'btnAñadirPlantilla
        '
        Me.btnAñadirPlantilla.Location = New System.Drawing.Point(163, 27)
        Me.btnAñadirPlantilla.Name = "btnAñadirPlantilla"
        Me.btnAñadirPlantilla.Size = New System.Drawing.Size(75, 23)
        Me.btnAñadirPlantilla.TabIndex = 3
        Me.btnAñadirPlantilla.Text = "Añadir"
        Me.btnAñadirPlantilla.UseVisualStyleBackColor = True
        '
        'btnEliminarPlantilla
        '
        Me.btnEliminarPlantilla.Enabled = False
        Me.btnEliminarPlantilla.Location = New System.Drawing.Point(82, 27)
        Me.btnEliminarPlantilla.Name = "btnEliminarPlantilla"
        Me.btnEliminarPlantilla.Size = New System.Drawing.Size(75, 23)
        Me.btnEliminarPlantilla.TabIndex = 4
        Me.btnEliminarPlantilla.Text = "Eliminar"
        Me.btnEliminarPlantilla.UseVisualStyleBackColor = True
        '
        'btnAñadirImagenes
        '
        Me.btnAñadirImagenes.Enabled = False
        Me.btnAñadirImagenes.Location = New System.Drawing.Point(244, 27)
        Me.btnAñadirImagenes.Name = "btnAñadirImagenes"
        Me.btnAñadirImagenes.Size = New System.Drawing.Size(226, 23)
        Me.btnAñadirImagenes.TabIndex = 7
        Me.btnAñadirImagenes.Text = "Añadir imagenes"
        Me.btnAñadirImagenes.UseVisualStyleBackColor = True
        '
        'ofdImagenes
        '
        Me.ofdImagenes.Multiselect = True
        '
        'bgwPDF
        '
        Me.bgwPDF.WorkerReportsProgress = True
        Me.bgwPDF.WorkerSupportsCancellation = True
        '
        'sfdPDF
        '
        Me.sfdPDF.Filter = "Archivos PDF|*.pdf"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pgbPDF, Me.lblNumeroCartas})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 634)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(940, 22)
        Me.StatusStrip1.TabIndex = 22
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'pgbPDF
        '
        Me.pgbPDF.Margin = New System.Windows.Forms.Padding(11, 3, 1, 3)
        Me.pgbPDF.Name = "pgbPDF"
        Me.pgbPDF.Size = New System.Drawing.Size(100, 16)
        '
        'lblNumeroCartas
        '
        Me.lblNumeroCartas.Margin = New System.Windows.Forms.Padding(5, 3, 0, 2)
        Me.lblNumeroCartas.Name = "lblNumeroCartas"
        Me.lblNumeroCartas.Size = New System.Drawing.Size(0, 17)
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(244, 56)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(684, 575)
        Me.TabControl1.TabIndex = 23
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pnlCartas)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(676, 549)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Imagenes"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'pnlCartas
        '
        Me.pnlCartas.AllowDrop = True
        Me.pnlCartas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlCartas.AutoScroll = True
        Me.pnlCartas.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pnlCartas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCartas.Location = New System.Drawing.Point(6, 6)
        Me.pnlCartas.Name = "pnlCartas"
        Me.pnlCartas.Size = New System.Drawing.Size(664, 537)
        Me.pnlCartas.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnAnterior)
        Me.TabPage2.Controls.Add(Me.lblPagina)
        Me.TabPage2.Controls.Add(Me.btnSiguiente)
        Me.TabPage2.Controls.Add(Me.picVistaPrevia)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(676, 549)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Vista previa"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnAnterior
        '
        Me.btnAnterior.Enabled = False
        Me.btnAnterior.Location = New System.Drawing.Point(6, 6)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.Size = New System.Drawing.Size(75, 23)
        Me.btnAnterior.TabIndex = 25
        Me.btnAnterior.Text = "Anterior"
        Me.btnAnterior.UseVisualStyleBackColor = True
        '
        'lblPagina
        '
        Me.lblPagina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPagina.Location = New System.Drawing.Point(87, 6)
        Me.lblPagina.Name = "lblPagina"
        Me.lblPagina.Size = New System.Drawing.Size(78, 23)
        Me.lblPagina.TabIndex = 24
        Me.lblPagina.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSiguiente
        '
        Me.btnSiguiente.Enabled = False
        Me.btnSiguiente.Location = New System.Drawing.Point(171, 6)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Size = New System.Drawing.Size(75, 23)
        Me.btnSiguiente.TabIndex = 23
        Me.btnSiguiente.Text = "Siguiente"
        Me.btnSiguiente.UseVisualStyleBackColor = True
        '
        'picVistaPrevia
        '
        Me.picVistaPrevia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.picVistaPrevia.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.picVistaPrevia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picVistaPrevia.Location = New System.Drawing.Point(6, 35)
        Me.picVistaPrevia.Name = "picVistaPrevia"
        Me.picVistaPrevia.Size = New System.Drawing.Size(664, 508)
        Me.picVistaPrevia.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picVistaPrevia.TabIndex = 22
        Me.picVistaPrevia.TabStop = False
        '
        'chkAbrir
        '
        Me.chkAbrir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAbrir.AutoSize = True
        Me.chkAbrir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAbrir.Location = New System.Drawing.Point(627, 31)
        Me.chkAbrir.Name = "chkAbrir"
        Me.chkAbrir.Size = New System.Drawing.Size(133, 17)
        Me.chkAbrir.TabIndex = 31
        Me.chkAbrir.Text = "Abrir el PDF al terminar"
        Me.chkAbrir.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Enabled = False
        Me.btnCancelar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancelar.Location = New System.Drawing.Point(850, 27)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(78, 23)
        Me.btnCancelar.TabIndex = 30
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnCrearPDF
        '
        Me.btnCrearPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCrearPDF.Enabled = False
        Me.btnCrearPDF.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCrearPDF.Location = New System.Drawing.Point(766, 27)
        Me.btnCrearPDF.Name = "btnCrearPDF"
        Me.btnCrearPDF.Size = New System.Drawing.Size(78, 23)
        Me.btnCrearPDF.TabIndex = 29
        Me.btnCrearPDF.Text = "Crear PDF"
        Me.btnCrearPDF.UseVisualStyleBackColor = True
        '
        'bgwImagenes
        '
        Me.bgwImagenes.WorkerReportsProgress = True
        Me.bgwImagenes.WorkerSupportsCancellation = True
        '
        'ForoBSKToolStripMenuItem
        '
        Me.ForoBSKToolStripMenuItem.Image = CType(resources.GetObject("ForoBSKToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ForoBSKToolStripMenuItem.Name = "ForoBSKToolStripMenuItem"
        Me.ForoBSKToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ForoBSKToolStripMenuItem.Text = "Foro BSK"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(189, 6)
        '
        'AyudaDePDFCartas2ToolStripMenuItem
        '
        Me.AyudaDePDFCartas2ToolStripMenuItem.Name = "AyudaDePDFCartas2ToolStripMenuItem"
        Me.AyudaDePDFCartas2ToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.AyudaDePDFCartas2ToolStripMenuItem.Text = "Ayuda de PDF Cartas 2"
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(940, 656)
        Me.Controls.Add(Me.chkAbrir)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnCrearPDF)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnAñadirImagenes)
        Me.Controls.Add(Me.btnEliminarPlantilla)
        Me.Controls.Add(Me.btnAñadirPlantilla)
        Me.Controls.Add(Me.lblPlantillas)
        Me.Controls.Add(Me.lstPlantillas)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmPrincipal"
        Me.Text = "Crear PDF con imágenes"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.picVistaPrevia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PlantillasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AyudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DonarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BuscarActualizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompartirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CarpetaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fbdPlantillas As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lstPlantillas As System.Windows.Forms.ListBox
    Friend WithEvents lblPlantillas As System.Windows.Forms.Label
    Friend WithEvents btnAñadirPlantilla As System.Windows.Forms.Button
    Friend WithEvents btnEliminarPlantilla As System.Windows.Forms.Button
    Friend WithEvents btnAñadirImagenes As System.Windows.Forms.Button
    Friend WithEvents ofdImagenes As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bgwPDF As System.ComponentModel.BackgroundWorker
    Friend WithEvents sfdPDF As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents pgbPDF As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblNumeroCartas As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnAnterior As System.Windows.Forms.Button
    Friend WithEvents lblPagina As System.Windows.Forms.Label
    Friend WithEvents btnSiguiente As System.Windows.Forms.Button
    Friend WithEvents picVistaPrevia As System.Windows.Forms.PictureBox
    Friend WithEvents chkAbrir As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnCrearPDF As System.Windows.Forms.Button
    Friend WithEvents pnlCartas As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents bgwImagenes As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents bgwActualizarPagina As System.ComponentModel.BackgroundWorker
    Friend WithEvents AyudaDePDFCartas2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ForoBSKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
