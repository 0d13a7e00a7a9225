<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AbrirBD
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
        Me.AbrirArchivo = New System.Windows.Forms.OpenFileDialog()
        Me.Salir = New System.Windows.Forms.Button()
        Me.Buscar = New System.Windows.Forms.Button()
        Me.Fecha = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Linea = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Año = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Causa = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'AbrirArchivo
        '
        Me.AbrirArchivo.FileName = "OpenFileDialog1"
        '
        'Salir
        '
        Me.Salir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Salir.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Salir.Location = New System.Drawing.Point(340, 261)
        Me.Salir.Margin = New System.Windows.Forms.Padding(5)
        Me.Salir.Name = "Salir"
        Me.Salir.Size = New System.Drawing.Size(115, 41)
        Me.Salir.TabIndex = 7
        Me.Salir.Text = "&Salir"
        Me.Salir.UseVisualStyleBackColor = True
        '
        'Buscar
        '
        Me.Buscar.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Buscar.Location = New System.Drawing.Point(75, 261)
        Me.Buscar.Margin = New System.Windows.Forms.Padding(5)
        Me.Buscar.Name = "Buscar"
        Me.Buscar.Size = New System.Drawing.Size(115, 41)
        Me.Buscar.TabIndex = 6
        Me.Buscar.Text = "&Buscar"
        Me.Buscar.UseVisualStyleBackColor = True
        '
        'Fecha
        '
        Me.Fecha.Enabled = False
        Me.Fecha.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fecha.Location = New System.Drawing.Point(163, 181)
        Me.Fecha.Margin = New System.Windows.Forms.Padding(5)
        Me.Fecha.MaxLength = 25
        Me.Fecha.Name = "Fecha"
        Me.Fecha.Size = New System.Drawing.Size(339, 29)
        Me.Fecha.TabIndex = 46
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 184)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 21)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Fecha Inicio"
        '
        'Linea
        '
        Me.Linea.Enabled = False
        Me.Linea.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Linea.Location = New System.Drawing.Point(163, 131)
        Me.Linea.Margin = New System.Windows.Forms.Padding(5)
        Me.Linea.MaxLength = 25
        Me.Linea.Name = "Linea"
        Me.Linea.Size = New System.Drawing.Size(339, 29)
        Me.Linea.TabIndex = 45
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(28, 134)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 21)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Línea"
        '
        'Año
        '
        Me.Año.Enabled = False
        Me.Año.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Año.Location = New System.Drawing.Point(163, 81)
        Me.Año.Margin = New System.Windows.Forms.Padding(5)
        Me.Año.MaxLength = 25
        Me.Año.Name = "Año"
        Me.Año.Size = New System.Drawing.Size(339, 29)
        Me.Año.TabIndex = 42
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(28, 84)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 21)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "Año"
        '
        'Causa
        '
        Me.Causa.Enabled = False
        Me.Causa.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Causa.Location = New System.Drawing.Point(163, 31)
        Me.Causa.Margin = New System.Windows.Forms.Padding(5)
        Me.Causa.MaxLength = 25
        Me.Causa.Name = "Causa"
        Me.Causa.Size = New System.Drawing.Size(339, 29)
        Me.Causa.TabIndex = 41
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(28, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 21)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Causa"
        '
        'AbrirBD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Salir
        Me.ClientSize = New System.Drawing.Size(530, 328)
        Me.Controls.Add(Me.Fecha)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Linea)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Año)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Causa)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Salir)
        Me.Controls.Add(Me.Buscar)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AbrirBD"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Abrir Base de Datos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AbrirArchivo As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Salir As System.Windows.Forms.Button
    Friend WithEvents Buscar As System.Windows.Forms.Button
    Friend WithEvents Fecha As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Linea As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Año As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Causa As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
