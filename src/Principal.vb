''' <summary>
''' Main window: its menu opens each screen of the program. The entries that work on a case are
''' enabled while one is open, and printing once its report is prepared.
''' </summary>
Public Class Principal

    Private Sub Principal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ControlFecha()
        d_Dependencia = objDependenciaAD.Inicializar()
        Habilitar()
    End Sub

    Private Sub Habilitar()
        MenuCarga.Enabled = d_Abierta
        MenuPreparar.Enabled = d_Abierta
        MenuImpInforme.Enabled = d_Abierta And d_Informe
    End Sub

    ''' <summary>
    ''' Shows a screen through its default instance and disposes it, so the next time it opens
    ''' anew; then the menu follows the flags the screen left.
    ''' </summary>
    Private Sub Mostrar(ByVal Pantalla As Form)
        Pantalla.ShowDialog()
        Pantalla.Dispose()
        Habilitar()
    End Sub

    Private Sub MenuCrearBD_Click(sender As Object, e As EventArgs) Handles MenuCrearBD.Click
        ' CrearBD names a new Archivo only when it creates the case, which has no report yet.
        Dim Anterior As String = Archivo
        Mostrar(CrearBD)
        If Archivo <> Anterior Then
            d_Abierta = True
            d_Informe = False
            Habilitar()
        End If
    End Sub

    Private Sub MenuAbrirBD_Click(sender As Object, e As EventArgs) Handles MenuAbrirBD.Click
        ' AbrirBD clears the flag when no file is chosen.
        d_Abierta = True
        Mostrar(AbrirBD)
    End Sub

    Private Sub MenuCargar_Click(sender As Object, e As EventArgs) Handles MenuCargar.Click
        Mostrar(Cargar)
    End Sub

    Private Sub MenuCargarCLARO_Click(sender As Object, e As EventArgs) Handles MenuCargarCLARO.Click
        Mostrar(CargarCLARO)
    End Sub

    Private Sub MenuCargarNEXTEL_Click(sender As Object, e As EventArgs) Handles MenuCargarNEXTEL.Click
        Mostrar(CargarNEXTEL)
    End Sub

    Private Sub MenuCargarPERSONAL_Click(sender As Object, e As EventArgs) Handles MenuCargarPERSONAL.Click
        Mostrar(CargarPERSONAL)
    End Sub

    Private Sub MenuCargaLineas_Click(sender As Object, e As EventArgs) Handles MenuCargaLineas.Click
        Mostrar(CargaLineas)
    End Sub

    Private Sub MenuPreparar_Click(sender As Object, e As EventArgs) Handles MenuPreparar.Click
        Mostrar(Preparar)
    End Sub

    Private Sub MenuImpInforme_Click(sender As Object, e As EventArgs) Handles MenuImpInforme.Click
        Mostrar(ImpInforme)
    End Sub

    ''' <summary>
    ''' Stores the office that the report header prints, with the locality of its area code; a new
    ''' record when there is none yet. An empty answer stores nothing.
    ''' </summary>
    Private Sub MenuDependencia_Click(sender As Object, e As EventArgs) Handles MenuDependencia.Click
        Dim objCodigosAD As New AD_Codigos
        Dim Nombre As String = InputBox("Nombre de la dependencia", "Dependencia", d_Dependencia)
        If Nombre = "" Then Exit Sub
        Dim Codigo As String = InputBox("Código de área", "Dependencia", objDependenciaAD.Codigo)
        If Codigo = "" Then Exit Sub

        objCodigosAD.BuscarCodigo(Codigo)
        objDependenciaAD.Nombre = Nombre
        objDependenciaAD.Codigo = Codigo
        objDependenciaAD.Localidad = objCodigosAD.Localidad
        If d_Dependencia = "" Then
            objDependenciaAD.NuevaDep()
        Else
            objDependenciaAD.ModificarDep()
        End If
        d_Dependencia = objDependenciaAD.Inicializar()
    End Sub

    Private Sub MenuAcerca_Click(sender As Object, e As EventArgs) Handles MenuAcerca.Click
        Mostrar(Acerca)
    End Sub

    Private Sub MenuSalir_Click(sender As Object, e As EventArgs) Handles MenuSalir.Click
        Me.Close()
    End Sub

End Class
