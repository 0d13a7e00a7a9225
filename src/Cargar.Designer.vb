<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Cargar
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
        Me.Buscar = New System.Windows.Forms.Button()
        Me.AbrirArchivo = New System.Windows.Forms.OpenFileDialog()
        Me.Salir = New System.Windows.Forms.Button()
        Me.Progreso = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'Buscar
        '
        Me.Buscar.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Buscar.Location = New System.Drawing.Point(66, 152)
        Me.Buscar.Margin = New System.Windows.Forms.Padding(5)
        Me.Buscar.Name = "Buscar"
        Me.Buscar.Size = New System.Drawing.Size(115, 41)
        Me.Buscar.TabIndex = 4
        Me.Buscar.Text = "&Buscar"
        Me.Buscar.UseVisualStyleBackColor = True
        '
        'AbrirArchivo
        '
        Me.AbrirArchivo.FileName = "OpenFileDialog1"
        '
        'Salir
        '
        Me.Salir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Salir.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Salir.Location = New System.Drawing.Point(349, 152)
        Me.Salir.Margin = New System.Windows.Forms.Padding(5)
        Me.Salir.Name = "Salir"
        Me.Salir.Size = New System.Drawing.Size(115, 41)
        Me.Salir.TabIndex = 5
        Me.Salir.Text = "&Salir"
        Me.Salir.UseVisualStyleBackColor = True
        '
        'Progreso
        '
        Me.Progreso.Location = New System.Drawing.Point(30, 66)
        Me.Progreso.Margin = New System.Windows.Forms.Padding(5)
        Me.Progreso.Name = "Progreso"
        Me.Progreso.Size = New System.Drawing.Size(470, 25)
        Me.Progreso.TabIndex = 3
        Me.Progreso.Visible = False
        '
        'Cargar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Salir
        Me.ClientSize = New System.Drawing.Size(530, 254)
        Me.Controls.Add(Me.Progreso)
        Me.Controls.Add(Me.Salir)
        Me.Controls.Add(Me.Buscar)
        Me.Font = New System.Drawing.Font("Times New Roman", 14.25!)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Cargar"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cargar Listas"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Buscar As System.Windows.Forms.Button
    Friend WithEvents AbrirArchivo As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Salir As System.Windows.Forms.Button
    Friend WithEvents Progreso As System.Windows.Forms.ProgressBar
End Class
