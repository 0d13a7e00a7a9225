''' <summary>
''' Drives the main window through its menus, with each dialog answered by Dialogos, and checks
''' which menu entries it enables, the messages it shows, what it writes to Dependencia.cb and the
''' shared globals it leaves. Each test starts in its own fresh case folder from Escenario. Answers
''' are queued in the order the screens ask for them, and each Dialogos is disposed before the
''' following asserts, which stops its timer.
''' </summary>
Public Class PrincipalTests
    Inherits Escenario

    <Fact>
    Public Sub Arranca_tras_el_control_de_vencimiento_con_la_dependencia_y_sin_causa()
        ' The dependency is saved before the window opens, so the window's start has a name to
        ' read into d_Dependencia.
        objDependenciaAD.Inicializar()
        objDependenciaAD.Nombre = "DELEGACION CORDOBA"
        objDependenciaAD.NuevaDep()
        ' Archivo is emptied again right before the window opens, so its start finds no case.
        Archivo = ""
        ' With no queued answers, this Dialogos can only read and close message boxes; the one
        ' expected message is the only dialog the start shows.
        Using Respuesta As New Dialogos, Ventana As New Principal
            Ventana.Show()
            Assert.Equal({"Se registró un problema con el nodo raiz del sistema" & vbLf & vbCr & "Contacte con su proveedor de software"}, Respuesta.Mensajes)
            Assert.Equal("", ArchivoPath)
            Assert.Equal("DELEGACION CORDOBA", d_Dependencia)
            Assert.False(Ventana.MenuCarga.Enabled)
            Assert.False(Ventana.MenuPreparar.Enabled)
            Assert.False(Ventana.MenuImpInforme.Enabled)
            Assert.True(Ventana.MenuCrearBD.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Acerca_muestra_los_datos_del_programa_y_se_cierra()
        Using Respuesta As New Dialogos, Ventana As New Principal
            Ventana.Show()
            Ventana.MenuAcerca.PerformClick()
            ' The About screen falls to Dialogos' last case: its title first, then its controls'
            ' texts in reverse order, joined by line feeds.
            Assert.Equal({"Acerca de Sistema de Cruzamientos" & vbLf & vbLf & "Sistema de Cruzamientos" & vbLf & "Versión 1.0.0.0" & vbLf &
                          "Copyright © 2016" & vbLf & "Delitos Federales y Complejos" & vbLf & "&Salir" & vbLf &
                          "Análisis de llamadas entrantes y salientes y SMS de las líneas intervenidas en una causa."}, Respuesta.Mensajes)
        End Using
    End Sub

    <Fact>
    Public Sub Dependencia_guarda_la_oficina_con_la_localidad_de_su_codigo()
        Using Ventana As New Principal
            Ventana.Show()
            ' The answers go to the two input boxes in order: first the office name, then its
            ' code.
            Using Respuesta As New Dialogos("DELEGACION CORDOBA", "351")
                Ventana.MenuDependencia.PerformClick()
            End Using
            Assert.Equal({"351|DELEGACION CORDOBA|Córdoba"}, Filas("SELECT * FROM Delegacion", "Dependencia.cb"))
            Assert.Equal(2, New AD_Codigos().BuscarLocalidad("Plata"))
            Assert.Equal("DELEGACION CORDOBA", d_Dependencia)
            Using Respuesta As New Dialogos("DELEGACION ROSARIO", "999")
                Ventana.MenuDependencia.PerformClick()
            End Using
            ' The table keeps a single row, so the second save replaces the first; code 999 finds
            ' no locality, which leaves the last field empty.
            Assert.Equal({"999|DELEGACION ROSARIO|"}, Filas("SELECT * FROM Delegacion", "Dependencia.cb"))
            ' An empty answer cancels the first input box, and both the row and the stored name
            ' stay as they were.
            Using Respuesta As New Dialogos("")
                Ventana.MenuDependencia.PerformClick()
            End Using
            Assert.Equal({"999|DELEGACION ROSARIO|"}, Filas("SELECT * FROM Delegacion", "Dependencia.cb"))
            Assert.Equal("DELEGACION ROSARIO", objDependenciaAD.Nombre)
        End Using
    End Sub

    <Fact>
    Public Sub Abrir_una_causa_desde_el_menu_habilita_sus_entradas_y_cancelar_las_deshabilita()
        CrearCaso()
        Dim Elegida As String = IO.Path.Combine(Carpeta, Archivo)
        Using Ventana As New Principal
            ' Any dialog the window shows on start is read and closed here, so it cannot block the
            ' test.
            Using Vencimiento As New Dialogos
                Ventana.Show()
            End Using
            ' The case folder is set again after the start, because in the first test the start
            ' left ArchivoPath empty.
            ArchivoPath = Carpeta & IO.Path.DirectorySeparatorChar
            Using Respuesta As New Dialogos(Elegida)
                Ventana.MenuAbrirBD.PerformClick()
            End Using
            Assert.Equal({True, True, False}, {Ventana.MenuCarga.Enabled, Ventana.MenuPreparar.Enabled, Ventana.MenuImpInforme.Enabled})
            ' Cancelling the file dialog turns all three entries off, yet ArchivoPath keeps the
            ' case folder.
            Using Respuesta As New Dialogos("")
                Ventana.MenuAbrirBD.PerformClick()
            End Using
            Assert.Equal({False, False, False}, {Ventana.MenuCarga.Enabled, Ventana.MenuPreparar.Enabled, Ventana.MenuImpInforme.Enabled})
            Assert.Equal(Carpeta & IO.Path.DirectorySeparatorChar, ArchivoPath)
        End Using
    End Sub

End Class
