Imports System.IO
Imports System.Reflection

''' <summary>
''' The case database: creating and opening a case, loading a text listing, the lines of interest
''' and preparing the report, through the screens and AD_ classes as the program joins them.
''' </summary>
Public Class CasoTests
    Inherits Escenario

    <Fact>
    Public Sub Crea_la_causa_con_sus_tablas()
        CrearCaso()
        Assert.Equal("12_2016_4_2016_03_05.accdb", Archivo)
        Assert.True(File.Exists(Path.Combine(Carpeta, Archivo)))
        Assert.Equal({"Celdas", "Grafico1", "Grafico2", "Grafico3", "Grafico4", "Informe", "Interes", "Lineas", "Listados"},
                     Filas("SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name"))
        ' Dependencia.cb, named by the second argument, holds only the Delegacion table.
        Assert.Equal({"Delegacion"}, Filas("SELECT name FROM sqlite_master WHERE type = 'table'", "Dependencia.cb"))
        Assert.Equal({"12", "2016", "4", "05/03/2016"}, {d_Causa, d_Año, d_Linea, d_Fecha})
        ' The same case again is not created, and the open one stays.
        Using Respuesta As New Dialogos
            ' The file already exists, so creation fails with one message, and Archivo keeps its
            ' name, which is what the main menu compares to tell that a case was created.
            CrearCaso()
            Assert.Equal({"Error en la creación de la BD"}, Respuesta.Mensajes)
        End Using
        Assert.Equal("12_2016_4_2016_03_05.accdb", Archivo)
    End Sub

    <Fact>
    Public Sub Una_fecha_de_otro_largo_no_crea_la_causa_y_Causa_y_Año_no_toman_letras()
        Using Pantalla As New CrearBD, Respuesta As New Dialogos
            Pantalla.Show()
            For Each Caja As TextBox In {Pantalla.Causa, Pantalla.Año}
                For Each Tecla As Char In "20b16"
                    Dim Evento As New KeyPressEventArgs(Tecla)
                    ' OnKeyPress is protected, so it is called by reflection; a handler rejects a
                    ' key by setting KeyChar to Chr(0), and only accepted keys are typed into the
                    ' box.
                    GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Caja, {Evento})
                    If Evento.KeyChar <> Chr(0) Then Caja.Text &= Evento.KeyChar
                Next
            Next
            Pantalla.Linea.Text = "4"
            Pantalla.Fecha.Text = "5/3/2016"
            Pantalla.Crear.PerformClick()
            ' The letter b is refused in both boxes, leaving 2016, and a date written as 5/3/2016
            ' stops the creation with one message.
            Assert.Equal({"2016", "2016"}, {Pantalla.Causa.Text, Pantalla.Año.Text})
            Assert.Equal({"Error en la creación de la BD"}, Respuesta.Mensajes)
        End Using
        Assert.Empty(Directory.GetFiles(Carpeta, "12_*"))
    End Sub

    <Fact>
    Public Sub Abre_la_causa_elegida_y_sabe_si_tiene_informe()
        CrearCaso()
        Dim Elegida As String = Path.Combine(Carpeta, Archivo)
        ' The report row is added before the copy, so the copy in otra has a report and the chosen
        ' case, emptied below, has none.
        objInformesAD.AgregarInforme()
        Dim Otra As String = Directory.CreateDirectory(Path.Combine(Carpeta, "otra")).FullName
        File.Copy(Elegida, Path.Combine(Otra, "7_2015_9_2015_11_30.accdb"))
        Filas("DELETE FROM Informe")
        ' ArchivoPath starts elsewhere, so the asserts show that opening sets it to the chosen
        ' file's folder with a trailing separator.
        ArchivoPath = Path.GetTempPath()
        ' The first answer serves the dialog opened by Show, the second the one opened by Buscar.
        Using Respuesta As New Dialogos(Elegida, Path.Combine(Otra, "7_2015_9_2015_11_30.accdb")), Pantalla As New AbrirBD
            Pantalla.Show()
            Assert.Equal({"12", "2016", "4", "05/03/2016"}, {Pantalla.Causa.Text, Pantalla.Año.Text, Pantalla.Linea.Text, Pantalla.Fecha.Text})
            Assert.Equal(Carpeta & Path.DirectorySeparatorChar, ArchivoPath)
            Assert.False(d_Informe)
            Pantalla.Buscar.PerformClick()
            Assert.Equal({"7", "2015", "9", "30/11/2015"}, {Pantalla.Causa.Text, Pantalla.Año.Text, Pantalla.Linea.Text, Pantalla.Fecha.Text})
            Assert.Equal("7_2015_9_2015_11_30.accdb", Archivo)
            Assert.Equal(Otra & Path.DirectorySeparatorChar, ArchivoPath)
            Assert.True(d_Informe)
        End Using
        ' A name handed in Transpaso opens from the case folder, without the dialog.
        Transpaso = "12_2016_4_2016_03_05.accdb"
        ArchivoPath = Carpeta & Path.DirectorySeparatorChar
        Using Pantalla As New AbrirBD
            Pantalla.Show()
        End Using
        Assert.Equal(Carpeta & Path.DirectorySeparatorChar, ArchivoPath)
        ' d_Informe is false again, since the report row was deleted from this case file.
        Assert.False(d_Informe)
    End Sub

    <Fact>
    Public Sub Cancelar_el_dialogo_de_abrir_o_elegir_un_archivo_que_no_es_de_causa_cierra_sin_causa()
        File.WriteAllText(Path.Combine(Carpeta, "causa.accdb"), "")
        ' An empty answer stands for a cancelled dialog, and causa.accdb is an empty file whose
        ' name lacks the case fields.
        For Each Respuesta As String In {"", Path.Combine(Carpeta, "causa.accdb")}
            d_Abierta = True
            Using Dialogo As New Dialogos(Respuesta), Pantalla As New AbrirBD
                Pantalla.Show()
                Assert.False(Pantalla.Visible)
            End Using
            ' Either way the screen closes at once and clears d_Abierta, which the main menu sets
            ' before showing it.
            Assert.False(d_Abierta)
        Next
    End Sub

    <Fact>
    Public Sub Carga_los_listados_de_texto_elegidos_juntos()
        CrearCaso()
        ' The returned list holds the messages shown, none here; comas.txt adds the fifth row,
        ' whose cell value keeps its comma and its quotes.
        Assert.Empty(CargarListado("listado.txt", "comas.txt"))
        Assert.Equal({"3512000001|20160301|09:05:00|3511111111|Saliente|Llamada|NORTE 1|CORDOBA|CLARO|12|2016",
                      "3512000001|20160301|10:00:00|3512222222|Entrante|SMS|SMS|CORDOBA|CLARO|12|2016",
                      "3512000002|20160303|11:30:00|3511111111|Saliente|Llamada|SUR 2|CORDOBA|CLARO|12|2016",
                      "3512000002|20160304|12:00:00|3513333333|Entrante|Llamada|CENTRO 3|CORDOBA|CLARO|12|2016",
                      "3512000003|20160305|08:00:00|3514444444|Saliente|Llamada|NORTE, ""A""|CORDOBA|CLARO|12|2016"},
                     Filas("SELECT * FROM Listados"))
    End Sub

    <Fact>
    Public Sub Un_listado_con_otra_cabecera_no_se_carga_y_uno_con_un_registro_incompleto_avisa()
        CrearCaso()
        Assert.Equal({"Error en la ubicacion de los datos"}, CargarListado("otro_orden.txt"))
        Assert.Empty(Filas("SELECT * FROM Listados"))
        ' A different header loads nothing, while an incomplete record shows the message yet keeps
        ' the complete record of the same file.
        Assert.Equal({"Error en la ubicacion de los datos"}, CargarListado("incompleto.txt"))
        Assert.Equal({"3512000003|20160305|08:00:00|3514444444|Saliente|Llamada|NORTE 1|CORDOBA|CLARO|12|2016"}, Filas("SELECT * FROM Listados"))
    End Sub

    <Fact>
    Public Sub Guarda_las_lineas_de_interes_y_las_muestra_otra_vez()
        CrearCaso()
        Using Pantalla As New CargaLineas
            Pantalla.Show()
            Pantalla.Datos.Rows.Add("3511111111")
            Pantalla.Datos.Rows.Add("3513333333")
            Pantalla.Aceptar.PerformClick()
        End Using
        ' Each number is saved with a count of 0.
        Assert.Equal({"3511111111|0", "3513333333|0"}, Filas("SELECT * FROM Interes ORDER BY Numero"))
        Using Pantalla As New CargaLineas
            Pantalla.Show()
            ' Shown again, the second number saved comes first.
            Assert.Equal({"3513333333", "3511111111"}, Enumerable.Range(0, 2).Select(Function(F) CStr(Pantalla.Datos.Rows(F).Cells(0).Value)))
        End Using
    End Sub

    <Fact>
    Public Sub Un_numero_de_interes_repetido_o_mas_de_diez_muestran_la_lista_depurada_sin_guardar()
        CrearCaso()
        Using Pantalla As New CargaLineas, Respuesta As New Dialogos
            Pantalla.Show()
            For Each Numero As String In {"3511111111", "3513333333", "3511111111"}
                Pantalla.Datos.Rows.Add(Numero)
            Next
            Pantalla.Aceptar.PerformClick()
            Assert.Equal({"Hay numeros incorrectos en la lista"}, Respuesta.Mensajes)
            ' The repeated 3511111111 is kept once; RowCount - 1 skips the grid's empty row for
            ' new entries.
            Assert.Equal({"3513333333", "3511111111"}, Enumerable.Range(0, Pantalla.Datos.RowCount - 1).Select(Function(F) CStr(Pantalla.Datos.Rows(F).Cells(0).Value)))
        End Using
        Using Pantalla As New CargaLineas, Respuesta As New Dialogos
            Pantalla.Show()
            For Numero As Long = 3510000001 To 3510000027
                Pantalla.Datos.Rows.Add(Numero.ToString)
            Next
            Pantalla.Aceptar.PerformClick()
            Assert.Equal({"Hay numeros incorrectos en la lista"}, Respuesta.Mensajes)
            ' Of 27 numbers the grid keeps ten plus its new-row line, with the last one entered,
            ' 3510000027, first.
            Assert.Equal({11, "3510000027"}, {Pantalla.Datos.RowCount, Pantalla.Datos.Rows(0).Cells(0).Value})
        End Using
        Assert.Empty(Filas("SELECT * FROM Interes"))
    End Sub

    <Fact>
    Public Sub Prepara_el_informe_de_la_causa()
        CrearCaso()
        CargarListado("listado.txt")
        objInteresAD.Numero = "3511111111"
        objInteresAD.AgregarLineas()
        Using Pantalla As New Preparar
            Pantalla.Show()
            Pantalla.Prepara.PerformClick()
        End Using
        Assert.True(d_Informe)
        ' The first and last date and time are those of the earliest and latest of the four loaded
        ' rows: 01/03/2016 09:05 and 04/03/2016 12:00.
        Assert.Equal({"CLARO|01/03/2016|09:05:00|04/03/2016|12:00:00|4|2|2|1|3|3"}, Filas("SELECT * FROM Informe"))
        ' Lineas counts rows per other number: 3511111111 appears on 01/03 and 03/03, so 2.
        Assert.Equal({"3511111111|2", "3512222222|1", "3513333333|1"}, Filas("SELECT * FROM Lineas"))
        Assert.Equal({"3511111111|2", "3512000001|0", "3512000002|0"}, Filas("SELECT * FROM Interes ORDER BY Numero"))
        ' Grafico1 has one row per day from the first to the last, with 0 for 02/03, a day without
        ' rows.
        Assert.Equal({"01/03/2016|2", "02/03/2016|0", "03/03/2016|1", "04/03/2016|1"}, Filas("SELECT * FROM Grafico1"))
        ' Grafico2 counts by weekday numbered from 0 for Sunday: Tuesday 01/03/2016 puts 2 rows at
        ' 2, Thursday 03/03 one at 4, Friday 04/03 one at 5.
        Assert.Equal({"0|0", "1|0", "2|2", "3|0", "4|1", "5|1", "6|0"}, Filas("SELECT * FROM Grafico2"))
        Assert.Equal({"1|2", "3|1", "4|1"}, Filas("SELECT * FROM Grafico3 WHERE Cantidad > 0"))
        ' Grafico3 counts by day of the month and keeps all 31 days, most of them at 0.
        Assert.Equal(31, Filas("SELECT * FROM Grafico3").Count)
        ' Grafico4 follows only 3511111111, one row per day: 1 on the two days it appears, 0 on
        ' the others.
        Assert.Equal({"01/03/2016|1|3511111111", "02/03/2016|0|3511111111", "03/03/2016|1|3511111111", "04/03/2016|0|3511111111"}, Filas("SELECT * FROM Grafico4"))
        ' The SMS row adds nothing and each call row gives two Celdas rows; for the first one, the
        ' second copy reads NORTE.
        Assert.Equal({"NORTE 1|20160301|09:05:00|3512000001", "NORTE|20160301|09:05:00|3512000001",
                      "SUR 2|20160303|11:30:00|3512000002", "SUR 2|20160303|11:30:00|3512000002",
                      "CENTRO 3|20160304|12:00:00|3512000002", "CENTRO 3|20160304|12:00:00|3512000002"},
                     Filas("SELECT * FROM Celdas"))

        ' Prepared again by the program started anew, on a case that lacks some of its tables.
        For Each Tabla As String In {"Lineas", "Grafico4", "Celdas"}
            ' Dropping these tables and making new AD_ objects acts like a restart; preparing
            ' again rebuilds them with the same rows and counts, none doubled.
            Filas("DROP TABLE " & Tabla)
        Next
        objLineasAD = New AD_Lineas
        objGraficoLinAD = New AD_Grafico4
        objCeldasAD = New AD_Celdas
        Using Pantalla As New Preparar
            Pantalla.Show()
            Pantalla.Prepara.PerformClick()
        End Using
        Assert.Equal({"3511111111|2", "3512222222|1", "3513333333|1"}, Filas("SELECT * FROM Lineas"))
        Assert.Equal(4, Filas("SELECT * FROM Grafico4").Count)
        Assert.Equal(6, Filas("SELECT * FROM Celdas").Count)
    End Sub

    <Fact>
    Public Sub Prepara_las_celdas_de_nombre_corto()
        CrearCaso()
        Filas("INSERT INTO Listados VALUES ('3512000001', '20160301', '09:05:00', '3511111111', 'Saliente', 'Llamada', 'SUR', 'CORDOBA', 'CLARO', '12', '2016'), " &
              "('3512000001', '20160302', '10:00:00', '3511111111', 'Saliente', 'Llamada', 'NORTE 1', 'CORDOBA', 'CLARO', '12', '2016')")
        Using Pantalla As New Preparar
            Pantalla.Show()
            Pantalla.Prepara.PerformClick()
        End Using
        ' Here both copies of each row keep the cell name as loaded, SUR and NORTE 1 alike.
        Assert.Equal({"SUR|20160301|09:05:00|3512000001", "SUR|20160301|09:05:00|3512000001",
                      "NORTE 1|20160302|10:00:00|3512000001", "NORTE 1|20160302|10:00:00|3512000001"}, Filas("SELECT * FROM Celdas"))
    End Sub

    <Fact>
    Public Sub Preparar_una_causa_vacia_avisa()
        CrearCaso()
        Using Pantalla As New Preparar, Respuesta As New Dialogos
            Pantalla.Show()
            Pantalla.Prepara.PerformClick()
            ' An empty case shows this warning, adds no report row and leaves d_Informe false.
            Assert.Equal({"CUIDADO la Base de Datos esta vacia!!!!"}, Respuesta.Mensajes)
        End Using
        Assert.False(d_Informe)
        Assert.Empty(Filas("SELECT * FROM Informe"))
    End Sub

End Class
