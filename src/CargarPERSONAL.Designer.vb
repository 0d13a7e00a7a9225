<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CargarPERSONAL
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Cargar = New System.Windows.Forms.Button()
        Me.Empresa = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Año = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Causa = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Tipo_Dato = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Cargar
        '
        Me.Cargar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cargar.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cargar.Location = New System.Drawing.Point(214, 236)
        Me.Cargar.Name = "Cargar"
        Me.Cargar.Size = New System.Drawing.Size(106, 44)
        Me.Cargar.TabIndex = 3
        Me.Cargar.Text = "Cargar"
        Me.Cargar.UseVisualStyleBackColor = True
        '
        'Empresa
        '
        Me.Empresa.Enabled = False
        Me.Empresa.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Empresa.Location = New System.Drawing.Point(167, 131)
        Me.Empresa.Margin = New System.Windows.Forms.Padding(5)
        Me.Empresa.MaxLength = 25
        Me.Empresa.Name = "Empresa"
        Me.Empresa.Size = New System.Drawing.Size(339, 29)
        Me.Empresa.TabIndex = 53
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 134)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(474, 21)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "Empresa"
        '
        'Año
        '
        Me.Año.Enabled = False
        Me.Año.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Año.Location = New System.Drawing.Point(167, 81)
        Me.Año.Margin = New System.Windows.Forms.Padding(5)
        Me.Año.MaxLength = 25
        Me.Año.Name = "Año"
        Me.Año.Size = New System.Drawing.Size(339, 29)
        Me.Año.TabIndex = 50
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(32, 84)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 21)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Año"
        '
        'Causa
        '
        Me.Causa.Enabled = False
        Me.Causa.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Causa.Location = New System.Drawing.Point(167, 31)
        Me.Causa.Margin = New System.Windows.Forms.Padding(5)
        Me.Causa.MaxLength = 25
        Me.Causa.Name = "Causa"
        Me.Causa.Size = New System.Drawing.Size(339, 29)
        Me.Causa.TabIndex = 49
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(474, 21)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Causa"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 179)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(474, 21)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Tipo"
        '
        'Tipo_Dato
        '
        Me.Tipo_Dato.FormattingEnabled = True
        Me.Tipo_Dato.Items.AddRange(New Object() {"Llamada", "SMS"})
        Me.Tipo_Dato.Location = New System.Drawing.Point(167, 179)
        Me.Tipo_Dato.Name = "Tipo_Dato"
        Me.Tipo_Dato.Size = New System.Drawing.Size(339, 21)
        Me.Tipo_Dato.TabIndex = 57
        Me.Tipo_Dato.Text = "Llamada"
        '
        'CargarPERSONAL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cargar
        Me.ClientSize = New System.Drawing.Size(534, 303)
        Me.Controls.Add(Me.Tipo_Dato)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Empresa)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Año)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Causa)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cargar)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CargarPERSONAL"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cargando Archivos de PERSONAL"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Cargar As System.Windows.Forms.Button
    Friend WithEvents Empresa As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Año As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Causa As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Tipo_Dato As System.Windows.Forms.ComboBox
End Class
