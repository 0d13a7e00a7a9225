Public Class PrincipalTests
    Inherits Escenario

    <Fact>
    Public Sub Arranca_tras_el_control_de_vencimiento_con_la_dependencia_y_sin_causa()
        objDependenciaAD.Inicializar()
        objDependenciaAD.Nombre = "DELEGACION CORDOBA"
        objDependenciaAD.NuevaDep()
        Archivo = ""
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

End Class
