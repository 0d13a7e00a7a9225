Imports System.Drawing.Printing
Imports System.IO

''' <summary>
''' Printing the report of a prepared case: ImpInforme's own PrintPage draws the eight pages.
''' </summary>
Public Class InformeTests
    Inherits Escenario

    <Fact>
    Public Sub Imprime_las_ocho_paginas_del_informe()
        CrearCaso()
        CargarListado("listado.txt")
        Using Pantalla As New CargaLineas
            Pantalla.Show()
            Pantalla.Datos.Rows.Add("3511111111")
            Pantalla.Datos.Rows.Add("3513333333")
            Pantalla.Aceptar.PerformClick()
        End Using
        Using Pantalla As New Preparar
            Pantalla.Show()
            Pantalla.Prepara.PerformClick()
        End Using
        ' Ten lines more in the chart of the lines of interest, which draws eleven at the most.
        For Numero As Integer = 1 To 10
            Filas("INSERT INTO Grafico4 VALUES ('01/03/2016', 1, '35100000" & Numero.ToString("00") & "')")
        Next
        objInformesAD.Inicializa()
        objInformesAD.IrA(0)
        ' The header's image is read from the program's folder, which here is the test host's.
        Dim Escudo As String = Path.Combine(Application.StartupPath, "Escudo.jpg")
        File.Copy(Path.Combine(Programa, "Escudo.jpg"), Escudo, True)

        Dim Paginas As New List(Of Bitmap)
        Using Informe As New ImpInforme
            Dim Evento As PrintPageEventArgs
            Do
                Dim Pagina As New Bitmap(850, 1100)
                Paginas.Add(Pagina)
                Using Grafica As Graphics = Graphics.FromImage(Pagina)
                    Grafica.Clear(Color.White)
                    Evento = New PrintPageEventArgs(Grafica, New Rectangle(150, 80, 690, 1000), New Rectangle(0, 0, 850, 1100), New PageSettings())
                    Informe.printDocument1_PrintPage(Informe, Evento)
                End Using
            Loop While Evento.HasMorePages
            ' Page 7 drew each line of interest's days in its own series.
            Assert.Equal(11, Informe.Grafico2.Series.Count)
            Assert.Equal({1.0, 0, 1, 0}, Informe.Grafico2.Series(0).Points)
            Assert.Equal({0.0, 0, 0, 1}, Informe.Grafico2.Series(1).Points)
        End Using
        File.Delete(Escudo)
        Assert.Equal(8, Paginas.Count)
        ' Page 4's column for Tuesday, the weekday with most calls, fills the chart's height.
        Assert.Equal(Color.Gray.ToArgb(), Paginas(3).GetPixel(370, 310).ToArgb())
        Assert.Equal(Color.White.ToArgb(), Paginas(3).GetPixel(470, 310).ToArgb())
    End Sub

End Class
