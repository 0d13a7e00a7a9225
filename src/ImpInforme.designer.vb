<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImpInforme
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Grafico2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        CType(Me.Grafico2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grafico2
        '
        Me.Grafico2.BackColor = System.Drawing.Color.Transparent
        Me.Grafico2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        ChartArea1.Name = "ChartArea1"
        Me.Grafico2.ChartAreas.Add(ChartArea1)
        Me.Grafico2.Location = New System.Drawing.Point(0, 0)
        Me.Grafico2.Name = "Grafico2"
        Series1.BorderWidth = 5
        Series1.ChartArea = "ChartArea1"
        Series1.IsVisibleInLegend = False
        Series1.IsXValueIndexed = True
        Series1.MarkerColor = System.Drawing.Color.White
        Series1.MarkerSize = 1
        Series1.Name = "Series1"
        Series1.YValuesPerPoint = 6
        Me.Grafico2.Series.Add(Series1)
        Me.Grafico2.Size = New System.Drawing.Size(467, 345)
        Me.Grafico2.TabIndex = 0
        '
        'ImpInforme
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 357)
        Me.Controls.Add(Me.Grafico2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImpInforme"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Imprimir Informe"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Grafico2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grafico2 As System.Windows.Forms.DataVisualization.Charting.Chart

End Class
