<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbOrigen As System.Windows.Forms.TextBox
    Friend WithEvents tbDestino As System.Windows.Forms.TextBox
    Friend WithEvents btCopiar As System.Windows.Forms.Button
    Friend WithEvents lbCarpetaOrigen As System.Windows.Forms.Label
    Friend WithEvents lbDestino As System.Windows.Forms.Label
    Friend WithEvents btExaminarOrigen As System.Windows.Forms.Button
    Friend WithEvents btExaminarDestino As System.Windows.Forms.Button
    Friend WithEvents gbOpcionesError As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nUDSegundos As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nUDReintentar As System.Windows.Forms.NumericUpDown
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents oFDOrigen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents oFDDestino As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lbTitulo As System.Windows.Forms.Label
    Friend WithEvents gbOpcionesPermisos As System.Windows.Forms.GroupBox
    Friend WithEvents rbMantener As System.Windows.Forms.RadioButton
    Friend WithEvents rbNuevos As System.Windows.Forms.RadioButton
    Friend WithEvents lbBlog As System.Windows.Forms.LinkLabel

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.tbOrigen = New System.Windows.Forms.TextBox()
        Me.tbDestino = New System.Windows.Forms.TextBox()
        Me.btCopiar = New System.Windows.Forms.Button()
        Me.lbCarpetaOrigen = New System.Windows.Forms.Label()
        Me.lbDestino = New System.Windows.Forms.Label()
        Me.btExaminarOrigen = New System.Windows.Forms.Button()
        Me.btExaminarDestino = New System.Windows.Forms.Button()
        Me.gbOpcionesError = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nUDSegundos = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nUDReintentar = New System.Windows.Forms.NumericUpDown()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.oFDOrigen = New System.Windows.Forms.OpenFileDialog()
        Me.oFDDestino = New System.Windows.Forms.OpenFileDialog()
        Me.lbTitulo = New System.Windows.Forms.Label()
        Me.gbOpcionesPermisos = New System.Windows.Forms.GroupBox()
        Me.rbMantener = New System.Windows.Forms.RadioButton()
        Me.rbNuevos = New System.Windows.Forms.RadioButton()
        Me.lbBlog = New System.Windows.Forms.LinkLabel()
        Me.gbOpcionesError.SuspendLayout()
        CType(Me.nUDSegundos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nUDReintentar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbOpcionesPermisos.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbOrigen
        '
        Me.tbOrigen.Location = New System.Drawing.Point(118, 50)
        Me.tbOrigen.Name = "tbOrigen"
        Me.tbOrigen.Size = New System.Drawing.Size(439, 20)
        Me.tbOrigen.TabIndex = 0
        '
        'tbDestino
        '
        Me.tbDestino.Location = New System.Drawing.Point(118, 76)
        Me.tbDestino.Name = "tbDestino"
        Me.tbDestino.Size = New System.Drawing.Size(439, 20)
        Me.tbDestino.TabIndex = 1
        '
        'btCopiar
        '
        Me.btCopiar.Location = New System.Drawing.Point(562, 120)
        Me.btCopiar.Name = "btCopiar"
        Me.btCopiar.Size = New System.Drawing.Size(75, 93)
        Me.btCopiar.TabIndex = 2
        Me.btCopiar.Text = "Copiar"
        Me.btCopiar.UseVisualStyleBackColor = True
        '
        'lbCarpetaOrigen
        '
        Me.lbCarpetaOrigen.AutoSize = True
        Me.lbCarpetaOrigen.Location = New System.Drawing.Point(18, 53)
        Me.lbCarpetaOrigen.Name = "lbCarpetaOrigen"
        Me.lbCarpetaOrigen.Size = New System.Drawing.Size(94, 13)
        Me.lbCarpetaOrigen.TabIndex = 5
        Me.lbCarpetaOrigen.Text = "Carpeta de origen:"
        '
        'lbDestino
        '
        Me.lbDestino.AutoSize = True
        Me.lbDestino.Location = New System.Drawing.Point(13, 79)
        Me.lbDestino.Name = "lbDestino"
        Me.lbDestino.Size = New System.Drawing.Size(99, 13)
        Me.lbDestino.TabIndex = 6
        Me.lbDestino.Text = "Carpeta de destino:"
        '
        'btExaminarOrigen
        '
        Me.btExaminarOrigen.Location = New System.Drawing.Point(563, 48)
        Me.btExaminarOrigen.Name = "btExaminarOrigen"
        Me.btExaminarOrigen.Size = New System.Drawing.Size(75, 23)
        Me.btExaminarOrigen.TabIndex = 7
        Me.btExaminarOrigen.Text = "Examinar"
        Me.btExaminarOrigen.UseVisualStyleBackColor = True
        '
        'btExaminarDestino
        '
        Me.btExaminarDestino.Location = New System.Drawing.Point(563, 74)
        Me.btExaminarDestino.Name = "btExaminarDestino"
        Me.btExaminarDestino.Size = New System.Drawing.Size(75, 23)
        Me.btExaminarDestino.TabIndex = 8
        Me.btExaminarDestino.Text = "Examinar"
        Me.btExaminarDestino.UseVisualStyleBackColor = True
        '
        'gbOpcionesError
        '
        Me.gbOpcionesError.Controls.Add(Me.Label3)
        Me.gbOpcionesError.Controls.Add(Me.Label4)
        Me.gbOpcionesError.Controls.Add(Me.nUDSegundos)
        Me.gbOpcionesError.Controls.Add(Me.Label2)
        Me.gbOpcionesError.Controls.Add(Me.Label1)
        Me.gbOpcionesError.Controls.Add(Me.nUDReintentar)
        Me.gbOpcionesError.Location = New System.Drawing.Point(21, 113)
        Me.gbOpcionesError.Name = "gbOpcionesError"
        Me.gbOpcionesError.Size = New System.Drawing.Size(320, 100)
        Me.gbOpcionesError.TabIndex = 9
        Me.gbOpcionesError.TabStop = False
        Me.gbOpcionesError.Text = "Si la copia falla:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(162, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "segundos entre reintentos"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(57, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Esperar"
        '
        'nUDSegundos
        '
        Me.nUDSegundos.Location = New System.Drawing.Point(106, 50)
        Me.nUDSegundos.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nUDSegundos.Name = "nUDSegundos"
        Me.nUDSegundos.Size = New System.Drawing.Size(50, 20)
        Me.nUDSegundos.TabIndex = 3
        Me.nUDSegundos.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(162, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "veces"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Reintentar"
        '
        'nUDReintentar
        '
        Me.nUDReintentar.Location = New System.Drawing.Point(106, 24)
        Me.nUDReintentar.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nUDReintentar.Name = "nUDReintentar"
        Me.nUDReintentar.Size = New System.Drawing.Size(50, 20)
        Me.nUDReintentar.TabIndex = 0
        Me.nUDReintentar.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(12, 225)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(626, 225)
        Me.ListBox1.TabIndex = 10
        Me.ListBox1.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Enabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 192)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(626, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 11
        Me.ProgressBar1.Visible = False
        '
        'oFDOrigen
        '
        Me.oFDOrigen.CheckFileExists = False
        Me.oFDOrigen.CheckPathExists = False
        Me.oFDOrigen.FileName = "Todos las carpetas y archivos"
        '
        'oFDDestino
        '
        Me.oFDDestino.CheckFileExists = False
        Me.oFDDestino.FileName = "Todos las carpetas y archivos"
        '
        'lbTitulo
        '
        Me.lbTitulo.AutoSize = True
        Me.lbTitulo.Font = New System.Drawing.Font("Arial", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitulo.ForeColor = System.Drawing.Color.DarkOrange
        Me.lbTitulo.Location = New System.Drawing.Point(12, 13)
        Me.lbTitulo.Name = "lbTitulo"
        Me.lbTitulo.Size = New System.Drawing.Size(134, 24)
        Me.lbTitulo.TabIndex = 12
        Me.lbTitulo.Text = "RoboCAUpy"
        '
        'gbOpcionesPermisos
        '
        Me.gbOpcionesPermisos.Controls.Add(Me.rbMantener)
        Me.gbOpcionesPermisos.Controls.Add(Me.rbNuevos)
        Me.gbOpcionesPermisos.Location = New System.Drawing.Point(347, 113)
        Me.gbOpcionesPermisos.Name = "gbOpcionesPermisos"
        Me.gbOpcionesPermisos.Size = New System.Drawing.Size(210, 100)
        Me.gbOpcionesPermisos.TabIndex = 10
        Me.gbOpcionesPermisos.TabStop = False
        Me.gbOpcionesPermisos.Text = "Permisos"
        '
        'rbMantener
        '
        Me.rbMantener.AutoSize = True
        Me.rbMantener.Location = New System.Drawing.Point(32, 50)
        Me.rbMantener.Name = "rbMantener"
        Me.rbMantener.Size = New System.Drawing.Size(133, 17)
        Me.rbMantener.TabIndex = 1
        Me.rbMantener.Text = "Mantener los originales"
        Me.rbMantener.UseVisualStyleBackColor = True
        '
        'rbNuevos
        '
        Me.rbNuevos.AutoSize = True
        Me.rbNuevos.Checked = True
        Me.rbNuevos.Location = New System.Drawing.Point(32, 24)
        Me.rbNuevos.Name = "rbNuevos"
        Me.rbNuevos.Size = New System.Drawing.Size(145, 17)
        Me.rbNuevos.TabIndex = 0
        Me.rbNuevos.TabStop = True
        Me.rbNuevos.Text = "Generar nuevos permisos"
        Me.rbNuevos.UseVisualStyleBackColor = True
        '
        'lbBlog
        '
        Me.lbBlog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBlog.AutoSize = True
        Me.lbBlog.Location = New System.Drawing.Point(527, 216)
        Me.lbBlog.Name = "lbBlog"
        Me.lbBlog.Size = New System.Drawing.Size(111, 13)
        Me.lbBlog.TabIndex = 13
        Me.lbBlog.TabStop = True
        Me.lbBlog.Text = "sitio-proyecto.example"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(649, 233)
        Me.Controls.Add(Me.lbBlog)
        Me.Controls.Add(Me.gbOpcionesPermisos)
        Me.Controls.Add(Me.lbTitulo)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.gbOpcionesError)
        Me.Controls.Add(Me.btExaminarDestino)
        Me.Controls.Add(Me.btExaminarOrigen)
        Me.Controls.Add(Me.lbDestino)
        Me.Controls.Add(Me.lbCarpetaOrigen)
        Me.Controls.Add(Me.btCopiar)
        Me.Controls.Add(Me.tbDestino)
        Me.Controls.Add(Me.tbOrigen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(665, 528)
        Me.Name = "Form1"
        Me.Text = "roboCAUpy"
        Me.gbOpcionesError.ResumeLayout(False)
        Me.gbOpcionesError.PerformLayout()
        CType(Me.nUDSegundos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nUDReintentar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbOpcionesPermisos.ResumeLayout(False)
        Me.gbOpcionesPermisos.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
