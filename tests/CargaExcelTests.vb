Imports System.IO

''' <summary>
''' Loading the carriers' workbooks into the open case through their screens.
''' </summary>
Public Class CargaExcelTests
    Inherits Escenario

    ''' <summary>
    ''' xUnit builds a new instance for every fact, so each one starts from a freshly created case
    ''' with an empty Listados table.
    ''' </summary>
    Public Sub New()
        CrearCaso()
    End Sub

    ''' <summary>
    ''' Rows come back as their eleven fields joined by "|", the form the expected strings below are
    ''' written in.
    ''' </summary>
    Private Function Listados() As List(Of String)
        Return Filas("SELECT * FROM Listados")
    End Function

    <Fact>
    Public Sub Carga_el_libro_de_CLARO()
        Using Respuesta As New Dialogos(Path.Combine(Datos, "claro.xlsx")), Pantalla As New CargarCLARO
            Pantalla.Show()
            Pantalla.Cargar.PerformClick()
            Assert.Empty(Respuesta.Mensajes)
        End Using
        ' Outgoing rows carry "- -" in the eighth field and incoming ones leave it empty. SMS rows
        ' get SMS as their cell, and every row ends with the open case's number 12 and year 2016.
        Assert.Equal({"3512000001|20160301|09:05:00|3511111111|Saliente|Llamada|NORTE|- -|CLARO|12|2016",
                      "3512000001|20160301|10:00:00|3512222222|Saliente|SMS|SMS|- -|CLARO|12|2016",
                      "3512000002|20160303|09:30:00|3513333333|Saliente|Llamada|CENTRO|- -|CLARO|12|2016",
                      "3512000001|20160304|12:00:00|3514444444|Entrante|Llamada|NORTE||CLARO|12|2016",
                      "3512000002|20160304|13:00:00|3515555555|Entrante|SMS|SMS||CLARO|12|2016"}, Listados())
    End Sub

    <Fact>
    Public Sub Un_libro_sin_hoja_Salientes_no_es_de_CLARO()
        Using Respuesta As New Dialogos(Path.Combine(Datos, "personal.xlsx")), Pantalla As New CargarCLARO
            Pantalla.Show()
            Pantalla.Cargar.PerformClick()
            ' A workbook of another carrier gives this one message, and none of its rows reaches
            ' Listados.
            Assert.Equal({"Hoja de Calculo no coincide con la empresa"}, Respuesta.Mensajes)
        End Using
        Assert.Empty(Listados())
    End Sub

    <Fact>
    Public Sub Carga_los_libros_de_llamadas_y_de_SMS_de_NEXTEL()
        Using Respuesta As New Dialogos(Path.Combine(Datos, "nextel_llamadas.xls")), Pantalla As New CargarNEXTEL
            Pantalla.Show()
            Pantalla.Cargar.PerformClick()
        End Using
        Using Respuesta As New Dialogos(Path.Combine(Datos, "nextel_sms.xls")), Pantalla As New CargarNEXTEL
            Pantalla.Show()
            ' The first load keeps the screen's default type and its rows come in as Llamada; this
            ' one is switched to SMS before the click, and its rows come in as SMS.
            Pantalla.Tipo_Dato.SelectedItem = "SMS"
            Pantalla.Cargar.PerformClick()
        End Using
        Assert.Equal({"3512000001|20160301|09:05:00|3511111111|Saliente|Llamada|NORTE|CORDOBA|NEXTEL|12|2016",
                      "3512000001|20160302|19:30:00|3513333333|Entrante|Llamada|- -|- -|NEXTEL|12|2016",
                      "3512000001|20160303|10:15:00|3511111111|Saliente|SMS|- -|- -|NEXTEL|12|2016",
                      "3512000001|20160304|18:00:00|3514444444|Entrante|SMS|- -|- -|NEXTEL|12|2016"}, Listados())
    End Sub

    <Fact>
    Public Sub Carga_el_libro_de_PERSONAL_como_llamadas_o_como_SMS_y_uno_vacio_sin_nada()
        For Each Tipo As String In {"Llamada", "SMS"}
            Using Respuesta As New Dialogos(Path.Combine(Datos, "personal.xlsx")), Pantalla As New CargarPERSONAL
                Pantalla.Show()
                ' The same workbook gives a call row with NORTE 1 as its cell and, loaded as SMS,
                ' the same row with SMS as its cell; the other fields stay alike.
                Pantalla.Tipo_Dato.Text = Tipo
                Pantalla.Cargar.PerformClick()
            End Using
        Next
        Using Respuesta As New Dialogos(Path.Combine(Datos, "personal_vacio.xlsx")), Pantalla As New CargarPERSONAL
            Pantalla.Show()
            Pantalla.Cargar.PerformClick()
            ' An empty workbook shows no message and adds no row, so the four expected rows all
            ' come from the two loads above.
            Assert.Empty(Respuesta.Mensajes)
        End Using
        Assert.Equal({"3512000001|20160301|09:05:00|3511111111|Saliente|Llamada|NORTE 1|CORDOBA|PERSONAL|12|2016",
                      "3512000002|20160302|10:00:00|3513333333|Entrante|Llamada|- -|- -|PERSONAL|12|2016",
                      "3512000001|20160301|09:05:00|3511111111|Saliente|SMS|SMS|CORDOBA|PERSONAL|12|2016",
                      "3512000002|20160302|10:00:00|3513333333|Entrante|SMS|SMS|- -|PERSONAL|12|2016"}, Listados())
    End Sub

End Class
