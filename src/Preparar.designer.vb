<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Preparar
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
        Me.Año = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Causa = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Progreso = New System.Windows.Forms.ProgressBar()
        Me.Salir = New System.Windows.Forms.Button()
        Me.Prepara = New System.Windows.Forms.Button()
        Me.Fecha = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Linea = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout
        '
        'Año
        '
        Me.Año.Enabled = false
        Me.Año.Font = New System.Drawing.Font("Times New Roman", 14.25!)
        Me.Año.Location = New System.Drawing.Point(163, 85)
        Me.Año.Margin = New System.Windows.Forms.Padding(5)
        Me.Año.MaxLength = 25
        Me.Año.Name = "Año"
        Me.Año.Size = New System.Drawing.Size(339, 29)
        Me.Año.TabIndex = 38
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 14.25!)
        Me.Label8.Location = New System.Drawing.Point(28, 88)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 21)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Año"
        '
        'Causa
        '
        Me.Causa.Enabled = false
        Me.Causa.Font = New System.Drawing.Font("Times New Roman", 14.25!)
        Me.Causa.Location = New System.Drawing.Point(163, 33)
        Me.Causa.Margin = New System.Windows.Forms.Padding(5)
        Me.Causa.MaxLength = 25
        Me.Causa.Name = "Causa"
        Me.Causa.Size = New System.Drawing.Size(339, 29)
        Me.Causa.TabIndex = 37
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 14.25!)
        Me.Label1.Location = New System.Drawing.Point(28, 36)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 21)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Causa"
        '
        'Progreso
        '
        Me.Progreso.Location = New System.Drawing.Point(32, 278)
        Me.Progreso.Margin = New System.Windows.Forms.Padding(5)
        Me.Progreso.Name = "Progreso"
        Me.Progreso.Size = New System.Drawing.Size(470, 25)
        Me.Progreso.TabIndex = 41
        Me.Progreso.Visible = false
        '
        'Salir
        '
        Me.Salir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Salir.Font = New System.Drawing.Font("Times New Roman", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Salir.Location = New System.Drawing.Point(351, 364)
        Me.Salir.Margin = New System.Windows.Forms.Padding(5)
        Me.Salir.Name = "Salir"
        Me.Salir.Size = New System.Drawing.Size(115, 41)
        Me.Salir.TabIndex = 43
        Me.Salir.Text = "&Salir"
        Me.Salir.UseVisualStyleBackColor = true
        '
        'Prepara
        '
        Me.Prepara.Font = New System.Drawing.Font("Times New Roman", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Prepara.Location = New System.Drawing.Point(68, 364)
        Me.Prepara.Margin = New System.Windows.Forms.Padding(5)
        Me.Prepara.Name = "Prepara"
        Me.Prepara.Size = New System.Drawing.Size(115, 41)
        Me.Prepara.TabIndex = 42
        Me.Prepara.Text = "&Preparar"
        Me.Prepara.UseVisualStyleBackColor = true
        '
        'Fecha
        '
        Me.Fecha.Enabled = false
        Me.Fecha.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Fecha.Location = New System.Drawing.Point(163, 189)
        Me.Fecha.Margin = New System.Windows.Forms.Padding(5)
        Me.Fecha.MaxLength = 25
        Me.Fecha.Name = "Fecha"
        Me.Fecha.Size = New System.Drawing.Size(339, 29)
        Me.Fecha.TabIndex = 47
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 192)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 21)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Fecha Inicio"
        '
        'Linea
        '
        Me.Linea.Enabled = false
        Me.Linea.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Linea.Location = New System.Drawing.Point(163, 137)
        Me.Linea.Margin = New System.Windows.Forms.Padding(5)
        Me.Linea.MaxLength = 25
        Me.Linea.Name = "Linea"
        Me.Linea.Size = New System.Drawing.Size(339, 29)
        Me.Linea.TabIndex = 46
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(28, 140)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 21)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Línea"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(28, 240)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(474, 21)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Fecha Inicio"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label4.Visible = false
        '
        'Preparar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Salir
        Me.ClientSize = New System.Drawing.Size(530, 438)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Fecha)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Linea)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Año)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Causa)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Progreso)
        Me.Controls.Add(Me.Salir)
        Me.Controls.Add(Me.Prepara)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "Preparar"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preparando Informe"
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Año As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Causa As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Progreso As System.Windows.Forms.ProgressBar
    Friend WithEvents Salir As System.Windows.Forms.Button
    Friend WithEvents Prepara As System.Windows.Forms.Button
    Friend WithEvents Fecha As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Linea As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
