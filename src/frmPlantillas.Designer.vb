<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlantillas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlantillas))
        Me.lstObjetos = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnPlantillaEliminar = New System.Windows.Forms.Button()
        Me.grpPlantillaDatos = New System.Windows.Forms.GroupBox()
        Me.txtPlantillaAutor = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnPlantillaNombre = New System.Windows.Forms.Button()
        Me.lblNombre = New System.Windows.Forms.Label()
        Me.rdbA3 = New System.Windows.Forms.RadioButton()
        Me.rdbA4 = New System.Windows.Forms.RadioButton()
        Me.chkHorizontal = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkMargenes = New System.Windows.Forms.CheckBox()
        Me.nudMargen2 = New System.Windows.Forms.NumericUpDown()
        Me.nudMargen3 = New System.Windows.Forms.NumericUpDown()
        Me.nudMargen4 = New System.Windows.Forms.NumericUpDown()
        Me.nudMargen1 = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnPlantillaNueva = New System.Windows.Forms.Button()
        Me.lstPlantillas = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnObjetoEliminar = New System.Windows.Forms.Button()
        Me.grpObjetoDatos = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudObjetoColumnas = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudObjetoFilas = New System.Windows.Forms.NumericUpDown()
        Me.txtObjetoMargen = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkObjetoRotar = New System.Windows.Forms.CheckBox()
        Me.btnObjetoNombre = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpAlinear = New System.Windows.Forms.GroupBox()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.txtObjetoY = New System.Windows.Forms.TextBox()
        Me.txtObjetoX = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtObjetoAlto = New System.Windows.Forms.TextBox()
        Me.txtObjetoAncho = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnObjetoNuevo = New System.Windows.Forms.Button()
        Me.picPlantilla = New System.Windows.Forms.PictureBox()
        Me.btnMedidasImagen = New System.Windows.Forms.Button()
        Me.ofdImagen = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.grpPlantillaDatos.SuspendLayout()
        CType(Me.nudMargen2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMargen3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMargen4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMargen1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.grpObjetoDatos.SuspendLayout()
        CType(Me.nudObjetoColumnas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudObjetoFilas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAlinear.SuspendLayout()
        CType(Me.picPlantilla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstObjetos
        '
        Me.lstObjetos.FormattingEnabled = True
        Me.lstObjetos.IntegralHeight = False
        Me.lstObjetos.Location = New System.Drawing.Point(6, 48)
        Me.lstObjetos.Name = "lstObjetos"
        Me.lstObjetos.ScrollAlwaysVisible = True
        Me.lstObjetos.Size = New System.Drawing.Size(246, 126)
        Me.lstObjetos.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPlantillaEliminar)
        Me.GroupBox1.Controls.Add(Me.grpPlantillaDatos)
        Me.GroupBox1.Controls.Add(Me.btnPlantillaNueva)
        Me.GroupBox1.Controls.Add(Me.lstPlantillas)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 425)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plantillas"
        '
        'btnPlantillaEliminar
        '
        Me.btnPlantillaEliminar.Enabled = False
        Me.btnPlantillaEliminar.Location = New System.Drawing.Point(151, 19)
        Me.btnPlantillaEliminar.Name = "btnPlantillaEliminar"
        Me.btnPlantillaEliminar.Size = New System.Drawing.Size(75, 23)
        Me.btnPlantillaEliminar.TabIndex = 11
        Me.btnPlantillaEliminar.Text = "Eliminar"
        Me.btnPlantillaEliminar.UseVisualStyleBackColor = True
        '
        'grpPlantillaDatos
        '
        Me.grpPlantillaDatos.Controls.Add(Me.txtPlantillaAutor)
        Me.grpPlantillaDatos.Controls.Add(Me.Label12)
        Me.grpPlantillaDatos.Controls.Add(Me.btnPlantillaNombre)
        Me.grpPlantillaDatos.Controls.Add(Me.lblNombre)
        Me.grpPlantillaDatos.Controls.Add(Me.rdbA3)
        Me.grpPlantillaDatos.Controls.Add(Me.rdbA4)
        Me.grpPlantillaDatos.Controls.Add(Me.chkHorizontal)
        Me.grpPlantillaDatos.Controls.Add(Me.Label3)
        Me.grpPlantillaDatos.Controls.Add(Me.chkMargenes)
        Me.grpPlantillaDatos.Controls.Add(Me.nudMargen2)
        Me.grpPlantillaDatos.Controls.Add(Me.nudMargen3)
        Me.grpPlantillaDatos.Controls.Add(Me.nudMargen4)
        Me.grpPlantillaDatos.Controls.Add(Me.nudMargen1)
        Me.grpPlantillaDatos.Controls.Add(Me.Label5)
        Me.grpPlantillaDatos.Enabled = False
        Me.grpPlantillaDatos.Location = New System.Drawing.Point(6, 180)
        Me.grpPlantillaDatos.Name = "grpPlantillaDatos"
        Me.grpPlantillaDatos.Size = New System.Drawing.Size(220, 239)
        Me.grpPlantillaDatos.TabIndex = 10
        Me.grpPlantillaDatos.TabStop = False
        Me.grpPlantillaDatos.Text = "Datos de la plantilla"
        '
        'txtPlantillaAutor
        '
        Me.txtPlantillaAutor.Location = New System.Drawing.Point(56, 179)
        Me.txtPlantillaAutor.Name = "txtPlantillaAutor"
        Me.txtPlantillaAutor.Size = New System.Drawing.Size(158, 20)
        Me.txtPlantillaAutor.TabIndex = 34
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 182)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Autor"
        '
        'btnPlantillaNombre
        '
        Me.btnPlantillaNombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlantillaNombre.Location = New System.Drawing.Point(56, 17)
        Me.btnPlantillaNombre.Name = "btnPlantillaNombre"
        Me.btnPlantillaNombre.Size = New System.Drawing.Size(158, 23)
        Me.btnPlantillaNombre.TabIndex = 32
        Me.btnPlantillaNombre.UseVisualStyleBackColor = True
        '
        'lblNombre
        '
        Me.lblNombre.AutoSize = True
        Me.lblNombre.Location = New System.Drawing.Point(6, 22)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(44, 13)
        Me.lblNombre.TabIndex = 28
        Me.lblNombre.Text = "Nombre"
        '
        'rdbA3
        '
        Me.rdbA3.AutoSize = True
        Me.rdbA3.Location = New System.Drawing.Point(132, 52)
        Me.rdbA3.Name = "rdbA3"
        Me.rdbA3.Size = New System.Drawing.Size(38, 17)
        Me.rdbA3.TabIndex = 27
        Me.rdbA3.TabStop = True
        Me.rdbA3.Text = "A3"
        Me.rdbA3.UseVisualStyleBackColor = True
        '
        'rdbA4
        '
        Me.rdbA4.AutoSize = True
        Me.rdbA4.Location = New System.Drawing.Point(77, 52)
        Me.rdbA4.Name = "rdbA4"
        Me.rdbA4.Size = New System.Drawing.Size(38, 17)
        Me.rdbA4.TabIndex = 26
        Me.rdbA4.TabStop = True
        Me.rdbA4.Text = "A4"
        Me.rdbA4.UseVisualStyleBackColor = True
        '
        'chkHorizontal
        '
        Me.chkHorizontal.AutoSize = True
        Me.chkHorizontal.Location = New System.Drawing.Point(77, 75)
        Me.chkHorizontal.Name = "chkHorizontal"
        Me.chkHorizontal.Size = New System.Drawing.Size(73, 17)
        Me.chkHorizontal.TabIndex = 25
        Me.chkHorizontal.Text = "Horizontal"
        Me.chkHorizontal.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Tamaño"
        '
        'chkMargenes
        '
        Me.chkMargenes.AutoSize = True
        Me.chkMargenes.Location = New System.Drawing.Point(31, 157)
        Me.chkMargenes.Name = "chkMargenes"
        Me.chkMargenes.Size = New System.Drawing.Size(92, 17)
        Me.chkMargenes.TabIndex = 23
        Me.chkMargenes.Text = "Todos iguales"
        Me.chkMargenes.UseVisualStyleBackColor = True
        '
        'nudMargen2
        '
        Me.nudMargen2.Location = New System.Drawing.Point(157, 120)
        Me.nudMargen2.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudMargen2.Name = "nudMargen2"
        Me.nudMargen2.Size = New System.Drawing.Size(57, 20)
        Me.nudMargen2.TabIndex = 22
        Me.nudMargen2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudMargen3
        '
        Me.nudMargen3.Location = New System.Drawing.Point(94, 131)
        Me.nudMargen3.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudMargen3.Name = "nudMargen3"
        Me.nudMargen3.Size = New System.Drawing.Size(57, 20)
        Me.nudMargen3.TabIndex = 21
        Me.nudMargen3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudMargen4
        '
        Me.nudMargen4.Location = New System.Drawing.Point(31, 120)
        Me.nudMargen4.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudMargen4.Name = "nudMargen4"
        Me.nudMargen4.Size = New System.Drawing.Size(57, 20)
        Me.nudMargen4.TabIndex = 20
        Me.nudMargen4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudMargen1
        '
        Me.nudMargen1.Location = New System.Drawing.Point(94, 105)
        Me.nudMargen1.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudMargen1.Name = "nudMargen1"
        Me.nudMargen1.Size = New System.Drawing.Size(57, 20)
        Me.nudMargen1.TabIndex = 19
        Me.nudMargen1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Margenes"
        '
        'btnPlantillaNueva
        '
        Me.btnPlantillaNueva.Location = New System.Drawing.Point(6, 19)
        Me.btnPlantillaNueva.Name = "btnPlantillaNueva"
        Me.btnPlantillaNueva.Size = New System.Drawing.Size(75, 23)
        Me.btnPlantillaNueva.TabIndex = 9
        Me.btnPlantillaNueva.Text = "Nueva"
        Me.btnPlantillaNueva.UseVisualStyleBackColor = True
        '
        'lstPlantillas
        '
        Me.lstPlantillas.FormattingEnabled = True
        Me.lstPlantillas.IntegralHeight = False
        Me.lstPlantillas.Location = New System.Drawing.Point(6, 48)
        Me.lstPlantillas.Name = "lstPlantillas"
        Me.lstPlantillas.ScrollAlwaysVisible = True
        Me.lstPlantillas.Size = New System.Drawing.Size(220, 126)
        Me.lstPlantillas.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnObjetoEliminar)
        Me.GroupBox2.Controls.Add(Me.grpObjetoDatos)
        Me.GroupBox2.Controls.Add(Me.btnObjetoNuevo)
        Me.GroupBox2.Controls.Add(Me.lstObjetos)
        Me.GroupBox2.Location = New System.Drawing.Point(251, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(258, 425)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Objetos"
        '
        'btnObjetoEliminar
        '
        Me.btnObjetoEliminar.Enabled = False
        Me.btnObjetoEliminar.Location = New System.Drawing.Point(177, 19)
        Me.btnObjetoEliminar.Name = "btnObjetoEliminar"
        Me.btnObjetoEliminar.Size = New System.Drawing.Size(75, 23)
        Me.btnObjetoEliminar.TabIndex = 20
        Me.btnObjetoEliminar.Text = "Eliminar"
        Me.btnObjetoEliminar.UseVisualStyleBackColor = True
        '
        'grpObjetoDatos
        '
        Me.grpObjetoDatos.Controls.Add(Me.btnMedidasImagen)
        Me.grpObjetoDatos.Controls.Add(Me.Label11)
        Me.grpObjetoDatos.Controls.Add(Me.nudObjetoColumnas)
        Me.grpObjetoDatos.Controls.Add(Me.Label10)
        Me.grpObjetoDatos.Controls.Add(Me.nudObjetoFilas)
        Me.grpObjetoDatos.Controls.Add(Me.txtObjetoMargen)
        Me.grpObjetoDatos.Controls.Add(Me.Label9)
        Me.grpObjetoDatos.Controls.Add(Me.chkObjetoRotar)
        Me.grpObjetoDatos.Controls.Add(Me.btnObjetoNombre)
        Me.grpObjetoDatos.Controls.Add(Me.Label4)
        Me.grpObjetoDatos.Controls.Add(Me.grpAlinear)
        Me.grpObjetoDatos.Controls.Add(Me.txtObjetoY)
        Me.grpObjetoDatos.Controls.Add(Me.txtObjetoX)
        Me.grpObjetoDatos.Controls.Add(Me.Label7)
        Me.grpObjetoDatos.Controls.Add(Me.Label8)
        Me.grpObjetoDatos.Controls.Add(Me.txtObjetoAlto)
        Me.grpObjetoDatos.Controls.Add(Me.txtObjetoAncho)
        Me.grpObjetoDatos.Controls.Add(Me.Label2)
        Me.grpObjetoDatos.Controls.Add(Me.Label6)
        Me.grpObjetoDatos.Enabled = False
        Me.grpObjetoDatos.Location = New System.Drawing.Point(7, 180)
        Me.grpObjetoDatos.Name = "grpObjetoDatos"
        Me.grpObjetoDatos.Size = New System.Drawing.Size(245, 239)
        Me.grpObjetoDatos.TabIndex = 19
        Me.grpObjetoDatos.TabStop = False
        Me.grpObjetoDatos.Text = "Datos del objeto"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(120, 151)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "Columnas"
        '
        'nudObjetoColumnas
        '
        Me.nudObjetoColumnas.Location = New System.Drawing.Point(179, 149)
        Me.nudObjetoColumnas.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudObjetoColumnas.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudObjetoColumnas.Name = "nudObjetoColumnas"
        Me.nudObjetoColumnas.Size = New System.Drawing.Size(57, 20)
        Me.nudObjetoColumnas.TabIndex = 37
        Me.nudObjetoColumnas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudObjetoColumnas.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 151)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 13)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Filas"
        '
        'nudObjetoFilas
        '
        Me.nudObjetoFilas.Location = New System.Drawing.Point(56, 149)
        Me.nudObjetoFilas.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudObjetoFilas.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudObjetoFilas.Name = "nudObjetoFilas"
        Me.nudObjetoFilas.Size = New System.Drawing.Size(57, 20)
        Me.nudObjetoFilas.TabIndex = 35
        Me.nudObjetoFilas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudObjetoFilas.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtObjetoMargen
        '
        Me.txtObjetoMargen.Location = New System.Drawing.Point(56, 175)
        Me.txtObjetoMargen.Name = "txtObjetoMargen"
        Me.txtObjetoMargen.Size = New System.Drawing.Size(80, 20)
        Me.txtObjetoMargen.TabIndex = 34
        Me.txtObjetoMargen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 178)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "Margen"
        '
        'chkObjetoRotar
        '
        Me.chkObjetoRotar.AutoSize = True
        Me.chkObjetoRotar.Location = New System.Drawing.Point(145, 125)
        Me.chkObjetoRotar.Name = "chkObjetoRotar"
        Me.chkObjetoRotar.Size = New System.Drawing.Size(100, 17)
        Me.chkObjetoRotar.TabIndex = 32
        Me.chkObjetoRotar.Text = "Rotar imágenes"
        Me.chkObjetoRotar.UseVisualStyleBackColor = True
        '
        'btnObjetoNombre
        '
        Me.btnObjetoNombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnObjetoNombre.Location = New System.Drawing.Point(56, 17)
        Me.btnObjetoNombre.Name = "btnObjetoNombre"
        Me.btnObjetoNombre.Size = New System.Drawing.Size(80, 23)
        Me.btnObjetoNombre.TabIndex = 31
        Me.btnObjetoNombre.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Nombre"
        '
        'grpAlinear
        '
        Me.grpAlinear.Controls.Add(Me.btn9)
        Me.grpAlinear.Controls.Add(Me.btn8)
        Me.grpAlinear.Controls.Add(Me.btn7)
        Me.grpAlinear.Controls.Add(Me.btn6)
        Me.grpAlinear.Controls.Add(Me.btn5)
        Me.grpAlinear.Controls.Add(Me.btn4)
        Me.grpAlinear.Controls.Add(Me.btn3)
        Me.grpAlinear.Controls.Add(Me.btn2)
        Me.grpAlinear.Controls.Add(Me.btn1)
        Me.grpAlinear.Location = New System.Drawing.Point(145, 19)
        Me.grpAlinear.Name = "grpAlinear"
        Me.grpAlinear.Size = New System.Drawing.Size(91, 96)
        Me.grpAlinear.TabIndex = 29
        Me.grpAlinear.TabStop = False
        Me.grpAlinear.Text = "Alinear"
        '
        'btn9
        '
        Me.btn9.Location = New System.Drawing.Point(60, 67)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(16, 16)
        Me.btn9.TabIndex = 8
        Me.btn9.UseVisualStyleBackColor = True
        '
        'btn8
        '
        Me.btn8.Location = New System.Drawing.Point(38, 67)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(16, 16)
        Me.btn8.TabIndex = 7
        Me.btn8.UseVisualStyleBackColor = True
        '
        'btn7
        '
        Me.btn7.Location = New System.Drawing.Point(16, 67)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(16, 16)
        Me.btn7.TabIndex = 6
        Me.btn7.UseVisualStyleBackColor = True
        '
        'btn6
        '
        Me.btn6.Location = New System.Drawing.Point(60, 45)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(16, 16)
        Me.btn6.TabIndex = 5
        Me.btn6.UseVisualStyleBackColor = True
        '
        'btn5
        '
        Me.btn5.Location = New System.Drawing.Point(38, 45)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(16, 16)
        Me.btn5.TabIndex = 4
        Me.btn5.UseVisualStyleBackColor = True
        '
        'btn4
        '
        Me.btn4.Location = New System.Drawing.Point(16, 45)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(16, 16)
        Me.btn4.TabIndex = 3
        Me.btn4.UseVisualStyleBackColor = True
        '
        'btn3
        '
        Me.btn3.Location = New System.Drawing.Point(60, 23)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(16, 16)
        Me.btn3.TabIndex = 2
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btn2
        '
        Me.btn2.Location = New System.Drawing.Point(38, 23)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(16, 16)
        Me.btn2.TabIndex = 1
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn1
        '
        Me.btn1.Location = New System.Drawing.Point(16, 23)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(16, 16)
        Me.btn1.TabIndex = 0
        Me.btn1.UseVisualStyleBackColor = True
        '
        'txtObjetoY
        '
        Me.txtObjetoY.Location = New System.Drawing.Point(56, 123)
        Me.txtObjetoY.Name = "txtObjetoY"
        Me.txtObjetoY.Size = New System.Drawing.Size(80, 20)
        Me.txtObjetoY.TabIndex = 28
        Me.txtObjetoY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtObjetoX
        '
        Me.txtObjetoX.Location = New System.Drawing.Point(56, 97)
        Me.txtObjetoX.Name = "txtObjetoX"
        Me.txtObjetoX.Size = New System.Drawing.Size(80, 20)
        Me.txtObjetoX.TabIndex = 27
        Me.txtObjetoX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Y"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "X"
        '
        'txtObjetoAlto
        '
        Me.txtObjetoAlto.Location = New System.Drawing.Point(56, 71)
        Me.txtObjetoAlto.Name = "txtObjetoAlto"
        Me.txtObjetoAlto.Size = New System.Drawing.Size(80, 20)
        Me.txtObjetoAlto.TabIndex = 24
        Me.txtObjetoAlto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtObjetoAncho
        '
        Me.txtObjetoAncho.Location = New System.Drawing.Point(56, 45)
        Me.txtObjetoAncho.Name = "txtObjetoAncho"
        Me.txtObjetoAncho.Size = New System.Drawing.Size(80, 20)
        Me.txtObjetoAncho.TabIndex = 23
        Me.txtObjetoAncho.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Alto"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Ancho"
        '
        'btnObjetoNuevo
        '
        Me.btnObjetoNuevo.Location = New System.Drawing.Point(6, 19)
        Me.btnObjetoNuevo.Name = "btnObjetoNuevo"
        Me.btnObjetoNuevo.Size = New System.Drawing.Size(75, 23)
        Me.btnObjetoNuevo.TabIndex = 18
        Me.btnObjetoNuevo.Text = "Nuevo"
        Me.btnObjetoNuevo.UseVisualStyleBackColor = True
        '
        'picPlantilla
        '
        Me.picPlantilla.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.picPlantilla.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.picPlantilla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPlantilla.Location = New System.Drawing.Point(515, 12)
        Me.picPlantilla.Name = "picPlantilla"
        Me.picPlantilla.Size = New System.Drawing.Size(419, 425)
        Me.picPlantilla.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPlantilla.TabIndex = 5
        Me.picPlantilla.TabStop = False
        '
        'btnMedidasImagen
        '
        Me.btnMedidasImagen.Location = New System.Drawing.Point(10, 210)
        Me.btnMedidasImagen.Name = "btnMedidasImagen"
        Me.btnMedidasImagen.Size = New System.Drawing.Size(226, 23)
        Me.btnMedidasImagen.TabIndex = 39
        Me.btnMedidasImagen.Text = "Ancho y alto a partir de una imagen"
        Me.btnMedidasImagen.UseVisualStyleBackColor = True
        '
        'ofdImagen
        '
        Me.ofdImagen.Filter = "Imagenes JPG, PNG y TIFF|*.jpg;*.png;*.tif;*.tiff"
        '
        'frmPlantillas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(946, 449)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.picPlantilla)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPlantillas"
        Me.Text = "Editor de plantillas"
        Me.GroupBox1.ResumeLayout(False)
        Me.grpPlantillaDatos.ResumeLayout(False)
        Me.grpPlantillaDatos.PerformLayout()
        CType(Me.nudMargen2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMargen3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMargen4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMargen1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.grpObjetoDatos.ResumeLayout(False)
        Me.grpObjetoDatos.PerformLayout()
        CType(Me.nudObjetoColumnas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudObjetoFilas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAlinear.ResumeLayout(False)
        CType(Me.picPlantilla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstObjetos As System.Windows.Forms.ListBox
    Friend WithEvents picPlantilla As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnObjetoNuevo As System.Windows.Forms.Button
    Friend WithEvents grpPlantillaDatos As System.Windows.Forms.GroupBox
    Friend WithEvents lstPlantillas As System.Windows.Forms.ListBox
    Friend WithEvents btnPlantillaNueva As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudMargen1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMargen4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMargen3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMargen2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkMargenes As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkHorizontal As System.Windows.Forms.CheckBox
    Friend WithEvents rdbA4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbA3 As System.Windows.Forms.RadioButton
    Friend WithEvents lblNombre As System.Windows.Forms.Label
    Friend WithEvents grpObjetoDatos As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtObjetoAncho As System.Windows.Forms.TextBox
    Friend WithEvents txtObjetoAlto As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtObjetoX As System.Windows.Forms.TextBox
    Friend WithEvents txtObjetoY As System.Windows.Forms.TextBox
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents grpAlinear As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnObjetoNombre As System.Windows.Forms.Button
    Friend WithEvents btnPlantillaNombre As System.Windows.Forms.Button
    Friend WithEvents chkObjetoRotar As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudObjetoColumnas As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nudObjetoFilas As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtObjetoMargen As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnPlantillaEliminar As System.Windows.Forms.Button
    Friend WithEvents btnObjetoEliminar As System.Windows.Forms.Button
    Friend WithEvents txtPlantillaAutor As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnMedidasImagen As System.Windows.Forms.Button
    Friend WithEvents ofdImagen As System.Windows.Forms.OpenFileDialog
End Class
