<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog4))
        Me.chkIconoRelojControl = New System.Windows.Forms.CheckBox()
        Me.chkAutoRelojControl = New System.Windows.Forms.CheckBox()
        Me.chkInstalaRelojControl = New System.Windows.Forms.CheckBox()
        Me.chkIconoMonitor = New System.Windows.Forms.CheckBox()
        Me.chkAutoMonitor = New System.Windows.Forms.CheckBox()
        Me.chkInstalaMonitor = New System.Windows.Forms.CheckBox()
        Me.chkIconoTotem = New System.Windows.Forms.CheckBox()
        Me.chkAutoTotem = New System.Windows.Forms.CheckBox()
        Me.chkInstalaTotem = New System.Windows.Forms.CheckBox()
        Me.chkXpyme = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Instalar_Button = New System.Windows.Forms.Button()
        Me.Cerrar_Button = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkIconoRelojControl
        '
        Me.chkIconoRelojControl.AutoSize = True
        Me.chkIconoRelojControl.Location = New System.Drawing.Point(338, 169)
        Me.chkIconoRelojControl.Name = "chkIconoRelojControl"
        Me.chkIconoRelojControl.Size = New System.Drawing.Size(56, 17)
        Me.chkIconoRelojControl.TabIndex = 47
        Me.chkIconoRelojControl.Text = "Icono "
        Me.chkIconoRelojControl.UseVisualStyleBackColor = True
        '
        'chkAutoRelojControl
        '
        Me.chkAutoRelojControl.AutoSize = True
        Me.chkAutoRelojControl.Location = New System.Drawing.Point(260, 169)
        Me.chkAutoRelojControl.Name = "chkAutoRelojControl"
        Me.chkAutoRelojControl.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoRelojControl.TabIndex = 46
        Me.chkAutoRelojControl.Text = "Autoinicio"
        Me.chkAutoRelojControl.UseVisualStyleBackColor = True
        '
        'chkInstalaRelojControl
        '
        Me.chkInstalaRelojControl.AutoSize = True
        Me.chkInstalaRelojControl.Location = New System.Drawing.Point(245, 151)
        Me.chkInstalaRelojControl.Name = "chkInstalaRelojControl"
        Me.chkInstalaRelojControl.Size = New System.Drawing.Size(86, 17)
        Me.chkInstalaRelojControl.TabIndex = 45
        Me.chkInstalaRelojControl.Text = "Reloj Control"
        Me.chkInstalaRelojControl.UseVisualStyleBackColor = True
        '
        'chkIconoMonitor
        '
        Me.chkIconoMonitor.AutoSize = True
        Me.chkIconoMonitor.Location = New System.Drawing.Point(338, 136)
        Me.chkIconoMonitor.Name = "chkIconoMonitor"
        Me.chkIconoMonitor.Size = New System.Drawing.Size(56, 17)
        Me.chkIconoMonitor.TabIndex = 44
        Me.chkIconoMonitor.Text = "Icono "
        Me.chkIconoMonitor.UseVisualStyleBackColor = True
        '
        'chkAutoMonitor
        '
        Me.chkAutoMonitor.AutoSize = True
        Me.chkAutoMonitor.Location = New System.Drawing.Point(260, 136)
        Me.chkAutoMonitor.Name = "chkAutoMonitor"
        Me.chkAutoMonitor.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoMonitor.TabIndex = 43
        Me.chkAutoMonitor.Text = "Autoinicio"
        Me.chkAutoMonitor.UseVisualStyleBackColor = True
        '
        'chkInstalaMonitor
        '
        Me.chkInstalaMonitor.AutoSize = True
        Me.chkInstalaMonitor.Location = New System.Drawing.Point(245, 118)
        Me.chkInstalaMonitor.Name = "chkInstalaMonitor"
        Me.chkInstalaMonitor.Size = New System.Drawing.Size(128, 17)
        Me.chkInstalaMonitor.TabIndex = 42
        Me.chkInstalaMonitor.Text = "Monitores de Pedidos"
        Me.chkInstalaMonitor.UseVisualStyleBackColor = True
        '
        'chkIconoTotem
        '
        Me.chkIconoTotem.AutoSize = True
        Me.chkIconoTotem.Location = New System.Drawing.Point(338, 101)
        Me.chkIconoTotem.Name = "chkIconoTotem"
        Me.chkIconoTotem.Size = New System.Drawing.Size(56, 17)
        Me.chkIconoTotem.TabIndex = 41
        Me.chkIconoTotem.Text = "Icono "
        Me.chkIconoTotem.UseVisualStyleBackColor = True
        '
        'chkAutoTotem
        '
        Me.chkAutoTotem.AutoSize = True
        Me.chkAutoTotem.Location = New System.Drawing.Point(260, 101)
        Me.chkAutoTotem.Name = "chkAutoTotem"
        Me.chkAutoTotem.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoTotem.TabIndex = 40
        Me.chkAutoTotem.Text = "Autoinicio"
        Me.chkAutoTotem.UseVisualStyleBackColor = True
        '
        'chkInstalaTotem
        '
        Me.chkInstalaTotem.AutoSize = True
        Me.chkInstalaTotem.Location = New System.Drawing.Point(245, 83)
        Me.chkInstalaTotem.Name = "chkInstalaTotem"
        Me.chkInstalaTotem.Size = New System.Drawing.Size(117, 17)
        Me.chkInstalaTotem.TabIndex = 39
        Me.chkInstalaTotem.Text = "Totem Autoservicio"
        Me.chkInstalaTotem.UseVisualStyleBackColor = True
        '
        'chkXpyme
        '
        Me.chkXpyme.AutoSize = True
        Me.chkXpyme.Location = New System.Drawing.Point(246, 66)
        Me.chkXpyme.Name = "chkXpyme"
        Me.chkXpyme.Size = New System.Drawing.Size(63, 17)
        Me.chkXpyme.TabIndex = 38
        Me.chkXpyme.Text = "XPYME"
        Me.chkXpyme.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(245, 9)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(193, 57)
        Me.TextBox1.TabIndex = 37
        Me.TextBox1.Text = "Antes de iniciar la instalación, defina que componentes del sistema desea instala" & _
    "r. Debe de haber al menos una opcion marcada"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Instalar_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cerrar_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(274, 190)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(158, 29)
        Me.TableLayoutPanel1.TabIndex = 36
        '
        'Instalar_Button
        '
        Me.Instalar_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Instalar_Button.Location = New System.Drawing.Point(6, 3)
        Me.Instalar_Button.Name = "Instalar_Button"
        Me.Instalar_Button.Size = New System.Drawing.Size(67, 23)
        Me.Instalar_Button.TabIndex = 0
        Me.Instalar_Button.Text = "Instalar"
        '
        'Cerrar_Button
        '
        Me.Cerrar_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cerrar_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cerrar_Button.Location = New System.Drawing.Point(85, 3)
        Me.Cerrar_Button.Name = "Cerrar_Button"
        Me.Cerrar_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cerrar_Button.TabIndex = 1
        Me.Cerrar_Button.Text = "Salir"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(14, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(219, 200)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 48
        Me.PictureBox1.TabStop = False
        '
        'Dialog4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 220)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkIconoRelojControl)
        Me.Controls.Add(Me.chkAutoRelojControl)
        Me.Controls.Add(Me.chkInstalaRelojControl)
        Me.Controls.Add(Me.chkIconoMonitor)
        Me.Controls.Add(Me.chkAutoMonitor)
        Me.Controls.Add(Me.chkInstalaMonitor)
        Me.Controls.Add(Me.chkIconoTotem)
        Me.Controls.Add(Me.chkAutoTotem)
        Me.Controls.Add(Me.chkInstalaTotem)
        Me.Controls.Add(Me.chkXpyme)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Dialog4"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Instalador/Actualizador XPYME"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents chkIconoRelojControl As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRelojControl As System.Windows.Forms.CheckBox
    Friend WithEvents chkInstalaRelojControl As System.Windows.Forms.CheckBox
    Friend WithEvents chkIconoMonitor As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoMonitor As System.Windows.Forms.CheckBox
    Friend WithEvents chkInstalaMonitor As System.Windows.Forms.CheckBox
    Friend WithEvents chkIconoTotem As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoTotem As System.Windows.Forms.CheckBox
    Friend WithEvents chkInstalaTotem As System.Windows.Forms.CheckBox
    Friend WithEvents chkXpyme As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Instalar_Button As System.Windows.Forms.Button
    Friend WithEvents Cerrar_Button As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
