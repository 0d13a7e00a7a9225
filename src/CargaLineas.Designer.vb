<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CargaLineas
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
        Me.Salir = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Datos = New System.Windows.Forms.DataGridView()
        Me.Col_Linea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.Datos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Salir
        '
        Me.Salir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Salir.Location = New System.Drawing.Point(375, 345)
        Me.Salir.Name = "Salir"
        Me.Salir.Size = New System.Drawing.Size(108, 36)
        Me.Salir.TabIndex = 7
        Me.Salir.Text = "&Salir"
        Me.Salir.UseVisualStyleBackColor = True
        '
        'Aceptar
        '
        Me.Aceptar.Location = New System.Drawing.Point(48, 345)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(108, 36)
        Me.Aceptar.TabIndex = 6
        Me.Aceptar.Text = "&Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Datos
        '
        Me.Datos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_Linea})
        Me.Datos.Location = New System.Drawing.Point(12, 12)
        Me.Datos.Name = "Datos"
        Me.Datos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Datos.Size = New System.Drawing.Size(506, 263)
        Me.Datos.TabIndex = 5
        '
        'Col_Linea
        '
        Me.Col_Linea.HeaderText = "Línea"
        Me.Col_Linea.Name = "Col_Linea"
        '
        'CargaLineas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Salir
        Me.ClientSize = New System.Drawing.Size(530, 438)
        Me.Controls.Add(Me.Salir)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.Datos)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CargaLineas"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cargar líneas de interés para la causa"
        CType(Me.Datos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Salir As System.Windows.Forms.Button
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Datos As System.Windows.Forms.DataGridView
    Friend WithEvents Col_Linea As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
