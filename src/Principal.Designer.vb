<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Principal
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
        Me.MenuPrincipal = New System.Windows.Forms.MenuStrip()
        Me.MenuArchivo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCrearBD = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAbrirBD = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSalir = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCarga = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCargar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCargarCLARO = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCargarNEXTEL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCargarPERSONAL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCargaLineas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuInforme = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPreparar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuImpInforme = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDependencia = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAcerca = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuPrincipal
        '
        Me.MenuPrincipal.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuArchivo, Me.MenuCarga, Me.MenuInforme, Me.MenuDependencia, Me.MenuAcerca})
        Me.MenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.MenuPrincipal.Name = "MenuPrincipal"
        Me.MenuPrincipal.Size = New System.Drawing.Size(530, 27)
        Me.MenuPrincipal.TabIndex = 0
        '
        'MenuArchivo
        '
        Me.MenuArchivo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCrearBD, Me.MenuAbrirBD, Me.MenuSalir})
        Me.MenuArchivo.Name = "MenuArchivo"
        Me.MenuArchivo.Text = "&Archivo"
        '
        'MenuCrearBD
        '
        Me.MenuCrearBD.Name = "MenuCrearBD"
        Me.MenuCrearBD.Text = "&Crear Base de Datos"
        '
        'MenuAbrirBD
        '
        Me.MenuAbrirBD.Name = "MenuAbrirBD"
        Me.MenuAbrirBD.Text = "&Abrir Base de Datos"
        '
        'MenuSalir
        '
        Me.MenuSalir.Name = "MenuSalir"
        Me.MenuSalir.Text = "&Salir"
        '
        'MenuCarga
        '
        Me.MenuCarga.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCargar, Me.MenuCargarCLARO, Me.MenuCargarNEXTEL, Me.MenuCargarPERSONAL, Me.MenuCargaLineas})
        Me.MenuCarga.Name = "MenuCarga"
        Me.MenuCarga.Text = "&Cargar"
        '
        'MenuCargar
        '
        Me.MenuCargar.Name = "MenuCargar"
        Me.MenuCargar.Text = "Listado de &texto"
        '
        'MenuCargarCLARO
        '
        Me.MenuCargarCLARO.Name = "MenuCargarCLARO"
        Me.MenuCargarCLARO.Text = "&CLARO"
        '
        'MenuCargarNEXTEL
        '
        Me.MenuCargarNEXTEL.Name = "MenuCargarNEXTEL"
        Me.MenuCargarNEXTEL.Text = "&NEXTEL"
        '
        'MenuCargarPERSONAL
        '
        Me.MenuCargarPERSONAL.Name = "MenuCargarPERSONAL"
        Me.MenuCargarPERSONAL.Text = "&PERSONAL"
        '
        'MenuCargaLineas
        '
        Me.MenuCargaLineas.Name = "MenuCargaLineas"
        Me.MenuCargaLineas.Text = "&Líneas de interés"
        '
        'MenuInforme
        '
        Me.MenuInforme.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuPreparar, Me.MenuImpInforme})
        Me.MenuInforme.Name = "MenuInforme"
        Me.MenuInforme.Text = "&Informe"
        '
        'MenuPreparar
        '
        Me.MenuPreparar.Name = "MenuPreparar"
        Me.MenuPreparar.Text = "&Preparar"
        '
        'MenuImpInforme
        '
        Me.MenuImpInforme.Name = "MenuImpInforme"
        Me.MenuImpInforme.Text = "&Imprimir"
        '
        'MenuDependencia
        '
        Me.MenuDependencia.Name = "MenuDependencia"
        Me.MenuDependencia.Text = "&Dependencia"
        '
        'MenuAcerca
        '
        Me.MenuAcerca.Name = "MenuAcerca"
        Me.MenuAcerca.Text = "Acerca &de"
        '
        'Principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 328)
        Me.Controls.Add(Me.MenuPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuPrincipal
        Me.MaximizeBox = False
        Me.Name = "Principal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Cruzamientos"
        Me.MenuPrincipal.ResumeLayout(False)
        Me.MenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuPrincipal As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuArchivo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCrearBD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAbrirBD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSalir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCarga As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCargar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCargarCLARO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCargarNEXTEL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCargarPERSONAL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCargaLineas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuInforme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuPreparar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImpInforme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDependencia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAcerca As System.Windows.Forms.ToolStripMenuItem
End Class
