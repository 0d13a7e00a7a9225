<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CargarNEXTEL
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
        Me.Tipo_Dato = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Empresa = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Año = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Causa = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cargar = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'Tipo_Dato
        '
        Me.Tipo_Dato.FormattingEnabled = True
        Me.Tipo_Dato.Items.AddRange(New Object() {"Llamada", "SMS"})
        Me.Tipo_Dato.Location = New System.Drawing.Point(165, 175)
        Me.Tipo_Dato.Name = "Tipo_Dato"
        Me.Tipo_Dato.Size = New System.Drawing.Size(339, 21)
        Me.Tipo_Dato.TabIndex = 66
        Me.Tipo_Dato.Text = "Llamada"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 175)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(474, 21)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Tipo"
        '
        'Empresa
        '
        Me.Empresa.Enabled = False
        Me.Empresa.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Empresa.Location = New System.Drawing.Point(165, 127)
        Me.Empresa.Margin = New System.Windows.Forms.Padding(5)
        Me.Empresa.MaxLength = 25
        Me.Empresa.Name = "Empresa"
        Me.Empresa.Size = New System.Drawing.Size(339, 29)
        Me.Empresa.TabIndex = 63
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(30, 130)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(474, 21)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "Empresa"
        '
        'Año
        '
        Me.Año.Enabled = False
        Me.Año.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Año.Location = New System.Drawing.Point(165, 77)
        Me.Año.Margin = New System.Windows.Forms.Padding(5)
        Me.Año.MaxLength = 25
        Me.Año.Name = "Año"
        Me.Año.Size = New System.Drawing.Size(339, 29)
        Me.Año.TabIndex = 60
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(30, 80)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 21)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "Año"
        '
        'Causa
        '
        Me.Causa.Enabled = False
        Me.Causa.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Causa.Location = New System.Drawing.Point(165, 27)
        Me.Causa.Margin = New System.Windows.Forms.Padding(5)
        Me.Causa.MaxLength = 25
        Me.Causa.Name = "Causa"
        Me.Causa.Size = New System.Drawing.Size(339, 29)
        Me.Causa.TabIndex = 59
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(30, 30)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(474, 21)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Causa"
        '
        'Cargar
        '
        Me.Cargar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cargar.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cargar.Location = New System.Drawing.Point(212, 232)
        Me.Cargar.Name = "Cargar"
        Me.Cargar.Size = New System.Drawing.Size(106, 44)
        Me.Cargar.TabIndex = 58
        Me.Cargar.Text = "Cargar"
        Me.Cargar.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CargarNEXTEL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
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
        Me.Name = "CargarNEXTEL"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cargar Archivos de NEXTEL"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Tipo_Dato As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Empresa As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Año As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Causa As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cargar As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
