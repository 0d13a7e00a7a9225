''' <summary>
''' Builds a call report from the listing records and stores its totals, per-number counts, chart
''' series and cell changes through the shared data-access objects. On activation the form copies
''' d_Año, d_Causa, d_Linea and d_Fecha into its fields and flags a report that already exists.
''' Prepara deletes any existing report with its charts, lines and cells, then refills them in a
''' fixed order, because later passes read back what earlier ones stored: the report's first and
''' last dates, the lines table and the numbers of interest. Progress and the status label are
''' updated with DoEvents between steps, and the form closes itself when the report is done.
''' </summary>
Public Class Preparar

    ''' <summary>
    ''' A and B hold the group key and value, read from the listing's Linea and Fecha during the
    ''' Tipo and EntSal passes.
    ''' </summary>
    Dim A As String
    Dim B As String
    ''' <summary>
    ''' Index of the current day column. The per-number pass resets it to 0 for each number, but the
    ''' per-day pass starts from whatever value it already holds.
    ''' </summary>
    Dim rDia As Integer
    ''' <summary>
    ''' Whole days between the report's first and last call; the day arrays hold CantidadDias + 1
    ''' entries.
    ''' </summary>
    Dim CantidadDias As Integer

    ''' <summary>
    ''' Runs each time the form gains focus, so the fields are refilled and the check repeats on
    ''' every activation. Only the result of objInformesAD.Inicializa is tested: a positive count
    ''' means a report is already stored, and Prepara will delete it first.
    ''' </summary>
    Private Sub Preparar_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Año.Text = d_Año
        Causa.Text = d_Causa
        Linea.Text = d_Linea
        Fecha.Text = d_Fecha

        ' Inicializa Documentos
        Res = objGraficoDiaAD.Inicializar()
        Res = objGraficoSemAD.Inicializar()
        Res = objGraficoMesAD.Inicializar()

        Res = objInformesAD.Inicializa()

        If Res > 0 Then
            Label4.Visible = True
            Label4.Text = "Ya existe un Informe"
        End If
    End Sub

    Private Sub Salir_Click(sender As System.Object, e As System.EventArgs) Handles Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any resize snaps the form back to 546 by 476, so its size stays fixed.
    ''' </summary>
    Private Sub Preparar_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Me.Width = 546
        Me.Height = 476
    End Sub

    ''' <summary>
    ''' The report record must be stored before the chart passes, because they call
    ''' objInformesAD.Inicializa and read FechaIni and FechaFin back from it. The interest counts
    ''' must also be set before the per-number chart pass uses them.
    ''' </summary>
    Private Sub Prepara_Click(sender As System.Object, e As System.EventArgs) Handles Prepara.Click

        Dim P1, P2, P3, P4 As String
        Dim DiaAMostrar As Date
        Dim LocalizoNumero As Integer
        Dim Cdias As Integer
        Dim P(10) As String
        Dim i, rDias As Integer
        Dim NumerosPro() As String
        Dim NumerosLin() As Integer
        Dim FechasLin(,) As String
        Dim CantidadesLin(,) As String
        Dim DiasXsem() As Integer
        Dim DiasXHs() As Integer
        Dim CantLineas As Integer
        Dim LLinea As Integer
        Dim LDia As Integer

        Res = objInformesAD.Inicializa()

        Cursor = Cursors.WaitCursor

        ' The seven deletions each advance the bar by one, matching a Maximum of 7.
        If Res > 0 Then
            ' - Borrado del Informe obsoleto en Base de Datos -
            Label4.Visible = True
            Label4.Text = "Borrando Informe Anterior"
            Progreso.Visible = True
            Progreso.Value = 0
            Progreso.Maximum = 7

            Application.DoEvents()

            objInformesAD.BorrarInforme()

            Progreso.Value = Progreso.Value + 1
            Application.DoEvents()

            objLineasAD.BorrarLineas()

            Progreso.Value = Progreso.Value + 1
            Application.DoEvents()

            objGraficoDiaAD.BorrarGrafico()

            Progreso.Value = Progreso.Value + 1
            Application.DoEvents()

            objGraficoSemAD.BorrarGrafico()

            Progreso.Value = Progreso.Value + 1
            Application.DoEvents()

            objGraficoMesAD.BorrarGrafico()

            Progreso.Value = Progreso.Value + 1
            Application.DoEvents()

            objGraficoLinAD.BorrarGrafico()

            Progreso.Value = Progreso.Value + 1
            Application.DoEvents()

            objCeldasAD.BorrarCelda()

            Progreso.Value = Progreso.Value + 1
            Application.DoEvents()
            ' ------ --- ---- -------- - ---- --- --- --- ----- -----
        End If

        ' Inicializar and Agrupar("Otro") are called here only to size the bar: one step per
        ' grouped number plus a base that grows with the listing size and 14 fixed steps.
        Progreso.Maximum = 14 + objListadosAD.Inicializar() + objListadosAD.Agrupar("Otro")
        Progreso.Value = 0

        Progreso.Visible = True

        Res = objListadosAD.Inicializar()

        Label4.Visible = True
        Label4.Text = "Preparando nuevo Informe"

        Prepara.Visible = False
        Salir.Visible = False

        Application.DoEvents()

        ' With no listing records there is nothing to report. d_Informe is cleared and only Salir
        ' is shown again, so Prepara stays hidden.
        If Res < 1 Then
            'tabla de listado de llamadas esta vacia...
            MsgBox("CUIDADO la Base de Datos esta vacia!!!!")

            d_Informe = False
            Me.Cursor = Cursors.Arrow
            Salir.Visible = True

            Exit Sub
        End If

        ' Both values default to "0" when no group matches. A group keyed "Llamada" sets Voz, and
        ' every other key sets SMS, so with several non-call groups the last one wins.
        objInformesAD.Voz = "0"
        objInformesAD.SMS = "0"

        Res = objListadosAD.Agrupar("Tipo")
        For i = 0 To Res - 1
            objListadosAD.IrA(i)
            A = Trim(objListadosAD.Linea)
            B = Trim(objListadosAD.Fecha)

            If A = "Llamada" Then
                objInformesAD.Voz = B
            Else
                objInformesAD.SMS = B
            End If
        Next

        Progreso.Value = Progreso.Value + 1
        Application.DoEvents()

        ' Same scheme as the Tipo pass: "Entrante" sets Entrantes and any other key sets
        ' Salientes.
        objInformesAD.Entrantes = "0"
        objInformesAD.Salientes = "0"

        Res = objListadosAD.Agrupar("EntSal")
        For i = 0 To Res - 1
            objListadosAD.IrA(i)
            A = Trim(objListadosAD.Linea)
            B = objListadosAD.Fecha

            If A = "Entrante" Then
                objInformesAD.Entrantes = B
            Else
                objInformesAD.Salientes = B
            End If
        Next

        Progreso.Value = Progreso.Value + 1
        Application.DoEvents()

        'Inicializa el acceso a Datos de Lineas
        objLineasAD.Inicializa()

        ' TotalLin is the group count. Each group's Linea and Fecha become a line's Numero and
        ' Llamadas.
        objInformesAD.TotalLin = objListadosAD.Agrupar("Otro")

        'Agrega a Lineas todos los Numeros que no son propios
        For LLinea = 1 To objInformesAD.TotalLin
            Progreso.Value = Progreso.Value + 1

            Application.DoEvents()
            objListadosAD.IrA(LLinea - 1)
            objLineasAD.Numero = objListadosAD.Linea
            objLineasAD.Llamadas = objListadosAD.Fecha

            objLineasAD.AgregarLineas()
        Next

        Progreso.Value = Progreso.Value + 1

        Application.DoEvents()

        ' Averiguar Fecha mas baja
        Res = objListadosAD.Listar("Fecha")

        ' After the ascending sort the first record is the earliest call; after the descending
        ' sort below, the first record is the latest.
        objListadosAD.IrA(0)
        objInformesAD.FechaIni = objListadosAD.Fecha
        objInformesAD.HoraIni = objListadosAD.Hora

        Progreso.Value = Progreso.Value + 1
        Application.DoEvents()

        Res = objListadosAD.Listar("-Fecha")

        objListadosAD.IrA(0)
        objInformesAD.FechaFin = objListadosAD.Fecha
        objInformesAD.HoraFin = objListadosAD.Hora

        Progreso.Value = Progreso.Value + 1
        Application.DoEvents()

        ' Empresa comes from the current record, which is the latest call after the descending
        ' sort.
        objInformesAD.Empresa = objListadosAD.Empresa

        Progreso.Value = Progreso.Value + 1
        Application.DoEvents()

        ' Res still holds the record count returned by Listar("-Fecha").
        objInformesAD.Total = Res

        ' Agrega el Informe
        objInformesAD.AgregarInforme()

        d_Informe = True

        'Numeros de Interes

        Res = objListadosAD.Agrupar("Linea")

        ' Numbers are seeded into the interest list only when there is more than one group.
        ' LocalizoNumero is still 0 here, so every group is checked, and a BuscaNumero result of 0
        ' keeps numbers already present from being added again.
        If Res > 1 Then
            For LLinea = 0 To Res - 1
                If LocalizoNumero = 0 Then
                    objListadosAD.IrA(LLinea)

                    If objInteresAD.BuscaNumero(objListadosAD.Linea) = 0 Then
                        objInteresAD.Numero = objListadosAD.Linea
                        objInteresAD.Llamadas = "0"

                        objInteresAD.AgregarLineas()
                    End If
                End If
            Next
        End If

        Progreso.Value = Progreso.Value + 1

        Application.DoEvents()

        ' For each interest number found in the lines table, the first matching line's Llamadas is
        ' copied over; numbers without a match keep their count.
        Res = objInteresAD.Inicializa()

        For LLinea = 0 To Res - 1
            objInteresAD.IrA(LLinea)
            LocalizoNumero = objLineasAD.BuscaNumero(objInteresAD.Numero)

            If LocalizoNumero > 0 Then
                objLineasAD.IrA(0)
                objInteresAD.Llamadas = objLineasAD.Llamadas
                objInteresAD.ModificaLineas()
            End If
        Next

        Progreso.Value = Progreso.Value + 1

        Application.DoEvents()

        'Gráfico Por dia
        Res = objInformesAD.Inicializa()

        Application.DoEvents()

        objInformesAD.IrA(0)
        ' For example, FechaIni on the 1st and FechaFin on the 4th give 3, so the day arrays use
        ' indices 0 to 3.
        CantidadDias = (DateTime.Parse(objInformesAD.FechaFin) - DateTime.Parse(objInformesAD.FechaIni)).Days
        ' Res becomes the last record index of the ascending listing, not the count.
        Res = objListadosAD.Listar("Fecha") - 1

        Label4.Text = "Preparando Gráficos"
        Progreso.Maximum = Res + 31     ' Cantidad de Elementos a procesar
        Progreso.Value = 0
        ' Optener Fecha para el Eje X
        objListadosAD.IrA(0)

        ReDim NumerosPro(CantidadDias)
        ReDim NumerosLin(CantidadDias)
        ReDim DiasXsem(6)
        ReDim DiasXHs(31)

        ' Only indices 1 to 31 are cleared; these first 31 bar steps come before the per-record
        ' steps that start at 31.
        For i = 1 To 31
            Progreso.Value = i - 1
            Application.DoEvents()

            DiasXHs(i) = 0
        Next

        ' The first day column is seeded with the earliest call's date and a count of 0, so the
        ' first record increments it to 1.
        NumerosPro(rDia) = DateTime.Parse(objListadosAD.Fecha).Date.ToString
        NumerosLin(rDia) = 0

        ' Optener Cantidad de Lllamadas para el Eje Y
        For i = 0 To Res
            Progreso.Value = i + 31

            Application.DoEvents()

            objListadosAD.IrA(i)

            ' A new date first fills any skipped days with zero counts, then opens a column with
            ' count 1. For example, calls on the 1st, 1st and 3rd give the 1st = 2, the 2nd = 0
            ' and the 3rd = 1.
            If NumerosPro(rDia) <> DateTime.Parse(objListadosAD.Fecha).Date.ToString Then
                DiaAMostrar = DateAdd(DateInterval.Day, 1, DateTime.Parse(NumerosPro(rDia)).Date)
                Do Until DiaAMostrar = DateTime.Parse(objListadosAD.Fecha).Date
                    rDia = rDia + 1
                    NumerosPro(rDia) = DiaAMostrar.ToString
                    NumerosLin(rDia) = 0
                    DiaAMostrar = DateAdd(DateInterval.Day, 1, DateTime.Parse(NumerosPro(rDia)).Date)
                Loop
                rDia = rDia + 1
                NumerosPro(rDia) = DateTime.Parse(objListadosAD.Fecha).Date.ToString
                NumerosLin(rDia) = 1
            Else
                NumerosLin(rDia) = NumerosLin(rDia) + 1
            End If

            ' Val reads the leading number of the day's date text, so the bucket is whatever
            ' number the current culture writes first; for example, "05/03/2020" adds one to index
            ' 5.
            DiasXHs(Val(NumerosPro(rDia))) = DiasXHs(Val(NumerosPro(rDia))) + 1
        Next

        'SEMANA
        For i = 0 To 6
            DiasXsem(i) = 0
        Next

        Application.DoEvents()

        Label4.Text = "Preparando Gráficos"
        Progreso.Maximum = CantidadDias  ' Cantidad de Elementos a procesar
        Progreso.Value = 0

        ' Optener Cantidad de Lllamadas para el Eje Y
        For i = 0 To CantidadDias
            Progreso.Value = i
            Application.DoEvents()

            ' DayOfWeek maps Sunday to 0 through Saturday to 6, so each day's count is added to
            ' its weekday total.
            DiasXsem(DateTime.Parse(NumerosPro(i)).DayOfWeek) = DiasXsem(DateTime.Parse(NumerosPro(i)).DayOfWeek) + NumerosLin(i)

            objGraficoDiaAD.Fecha = DateTime.Parse(NumerosPro(i)).Date
            objGraficoDiaAD.Cantidad = NumerosLin(i)

            objGraficoDiaAD.AgregarListado()
        Next

        ' Slots 1 to 31 are written as the Fecha values of the month chart.
        For i = 1 To 31
            objGraficoMesAD.Fecha = i
            objGraficoMesAD.Cantidad = DiasXHs(i)

            objGraficoMesAD.AgregarListado()
        Next

        Application.DoEvents()

        For i = 0 To 6
            objGraficoSemAD.Fecha = i                  ' Descripcion del Dia
            objGraficoSemAD.Cantidad = DiasXsem(i)     ' Cantidad de Llamadas Total

            objGraficoSemAD.AgregarListado()
        Next

        ' Each per-number row has 10 spare columns beyond CantidadDias, which gives room for
        ' column CantidadDias + 1.
        Res = objInteresAD.Inicializa()
        ReDim P(Res)
        ReDim CantidadesLin(Res, CantidadDias + 10)
        ReDim FechasLin(Res, CantidadDias + 10)
        rDias = 0

        Label4.Text = "Preparando Gráficos"
        Progreso.Maximum = Res ' Cantidad de Elementos a procesar
        Progreso.Value = 0

        For i = 0 To Res - 1
            Progreso.Value = i

            Application.DoEvents()

            objInteresAD.IrA(i)
            CantLineas = objInteresAD.Llamadas  ' Guardo la cantidad de Llamadas que posee el Interes i
            P(i) = objInteresAD.Numero     ' Guardo el Número que posee el Interes i

            ' The result is taken as this number's call count. The loop below then reads listing
            ' records 0 up to that count minus 1 as this number's calls in date order.
            LocalizoNumero = objListadosAD.BuscaOtro(objInteresAD.Numero)

            ' The stored Llamadas is overwritten whenever it differs from the count found in the
            ' listing.
            If CantLineas <> LocalizoNumero Then
                ' Modifica el Interes por un Abonado con mas Llamadas
                objInteresAD.Llamadas = LocalizoNumero
                objInteresAD.ModificaLineas()
            End If

            If LocalizoNumero > 0 Then
                rDias = rDias + 1
                ' Genera los Datos para mostrar en el Gráfico de Linea

                ' Posiciona el Listado de Llamadas en la Primer Llamada
                objListadosAD.IrA(0)

                ' Columns start at 1, because DiaAMostrar begins one day before FechaIni. For
                ' example, with FechaIni on the 1st, calls on the 1st and 3rd give column 1 = 1,
                ' column 2 = 0 and column 3 = 1.
                rDia = 0
                DiaAMostrar = CDate(objInformesAD.FechaIni)
                DiaAMostrar = DateAdd(DateInterval.Day, -1, DiaAMostrar.Date)

                For Cdias = 0 To LocalizoNumero - 1
                    objListadosAD.IrA(Cdias)

                    If DateTime.Parse(objListadosAD.Fecha) <> DiaAMostrar Then
                        DiaAMostrar = DateAdd(DateInterval.Day, 1, DiaAMostrar.Date)

                        Do While DateTime.Parse(objListadosAD.Fecha) > DiaAMostrar
                            rDia = rDia + 1

                            ' Gap days are labelled with the first ten characters of the generated
                            ' date's text.
                            FechasLin(i, rDia) = Mid(DiaAMostrar.ToString, 1, 10)
                            CantidadesLin(i, rDia) = 0
                            DiaAMostrar = DateAdd(DateInterval.Day, 1, DiaAMostrar.Date)
                        Loop

                        rDia = rDia + 1

                        ' Call days keep the listing's own Fecha text rather than the generated
                        ' date.
                        FechasLin(i, rDia) = objListadosAD.Fecha
                        CantidadesLin(i, rDia) = 1
                    Else
                        CantidadesLin(i, rDia) = CantidadesLin(i, rDia) + 1
                    End If

                Next

                ' Relleno de Dias con 0 para eMostrar en el Grafico

                For Cdias = rDia + 1 To CantidadDias + 1
                    ' Pads each series with zeros up to the last day, column CantidadDias + 1, so
                    ' that every number covers the same range of days.
                    DiaAMostrar = DateAdd(DateInterval.Day, 1, DiaAMostrar.Date)
                    FechasLin(i, Cdias) = Mid(DiaAMostrar.ToString, 1, 10)
                    CantidadesLin(i, Cdias) = 0
                Next
            End If
        Next

        Label4.Text = "Preparando Gráficos"
        ' The bar covers every point written below plus two extra steps.
        Progreso.Maximum = rDias * (CantidadDias + 1) + 2
        Progreso.Value = 0

        ' Resulta que tengo con actividad que Coinciden en el Periodo
        For i = 0 To rDias - 1
            Progreso.Value = i

            Application.DoEvents()

            ' Inicializar is called again before each number's points are added.
            objGraficoLinAD.Inicializar()

            For LDia = 1 To CantidadDias + 1
                Progreso.Value += 1

                objGraficoLinAD.Fecha = FechasLin(i, LDia)
                objGraficoLinAD.Cantidad = CantidadesLin(i, LDia)
                objGraficoLinAD.Linea = P(i)
                objGraficoLinAD.AgregarListado()
            Next
        Next

        Progreso.Value = Progreso.Value + 1
        objCeldasAD.Inicializar()

        Label4.Text = "Analizando Celdas"
        ' ListarCeldas gives the record count. This pass holds the previous record in P1 to P4 and
        ' stores cell rows only where the number or cell changes.
        Res = objListadosAD.ListarCeldas
        Progreso.Maximum = Res
        Progreso.Value = 0

        Application.DoEvents()
        objListadosAD.IrA(0)

        P1 = objListadosAD.Linea
        P2 = objListadosAD.Fecha
        P3 = objListadosAD.Hora
        P4 = objListadosAD.Celda

        ' The first record is stored unconditionally unless its cell is "- -".
        objCeldasAD.Celda = P4
        objCeldasAD.Linea = P1
        objCeldasAD.Fecha = P2
        objCeldasAD.Hora = P3

        If P4 <> "- -" Then
            objCeldasAD.AgregarCelda()
        End If

        For i = 1 To Res - 1
            Progreso.Value = i

            Application.DoEvents()

            objListadosAD.IrA(i)
            ' The comparison cell comes from objCeldasAD.Celda, which is the last cell stored, not
            ' the listing's cell.
            P4 = objCeldasAD.Celda
            P = Split(P4, " ")
            P4 = P(0)

            ' When the first token is shorter than 5 characters, the first two tokens are kept.
            ' "12 345" stays whole, while "12345 X" becomes "12345"; a lone short token stays.
            If Len(P4) < 5 And UBound(P) > 0 Then
                P4 = P(0) + " " + P(1)
            End If

            ' Records whose cell is "- -" are skipped without moving the held record.
            If P4 <> "- -" Then
                If Trim(objListadosAD.Celda) <> "- -" Then
                    ' On a change two rows are written: the held previous record under the old
                    ' cell, which closes that run, then the current record, which opens the next
                    ' run.
                    If objListadosAD.Linea <> P1 Or objListadosAD.Celda <> P4 Then
                        objCeldasAD.Celda = P4
                        objCeldasAD.Linea = P1
                        objCeldasAD.Fecha = P2
                        objCeldasAD.Hora = P3

                        objCeldasAD.AgregarCelda()

                        P1 = objListadosAD.Linea
                        P2 = objListadosAD.Fecha
                        P3 = objListadosAD.Hora

                        P4 = objListadosAD.Celda
                        objCeldasAD.Celda = P4
                        objCeldasAD.Linea = P1
                        objCeldasAD.Fecha = P2
                        objCeldasAD.Hora = P3

                        objCeldasAD.AgregarCelda()
                    End If

                    ' The held record moves to the current one on every valid record, so at a
                    ' boundary the closing row is the last record of the run.
                    P1 = objListadosAD.Linea
                    P2 = objListadosAD.Fecha
                    P3 = objListadosAD.Hora

                    P4 = objListadosAD.Celda
                End If
            End If
        Next

        ' The last listing record is written, so the sequence ends on the final position, unless
        ' it has no cell.
        P1 = objListadosAD.Linea
        P2 = objListadosAD.Fecha
        P3 = objListadosAD.Hora

        P4 = objListadosAD.Celda
        objCeldasAD.Celda = P4
        objCeldasAD.Linea = P1
        objCeldasAD.Fecha = P2
        objCeldasAD.Hora = P3

        If Trim(P4) <> "- -" Then
            objCeldasAD.AgregarCelda()
        End If

        Application.DoEvents()

        Label4.Text = "Informe creado con éxito"

        Application.DoEvents()

        ' Closing through Salir_Click ends the form once the report is complete.
        Salir_Click(sender, e)
    End Sub

    Private Sub Preparar_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
