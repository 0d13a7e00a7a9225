Imports Microsoft.Office.Interop

Public Class CargarCLARO

    Private objExcel As Excel.Application
    Private xLibro As Excel.Workbook
    Private xHoja As Excel.Worksheet
    Private Arcc As String

    Private Sub CargarCLARO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Busco el archivo a cargar
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Hoja de Calculo (*.xls;*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.ShowDialog()
        Arcc = OpenFileDialog1.FileName

        'Cargo los datos de parámetros
        Causa.Text = d_Causa
        Año.Text = d_Año
        Empresa.Text = "CLARO"

        ' An empty name means the dialog was cancelled. The button then reads "Salir", and
        ' Cargar_Click closes the form instead of loading.
        If Arcc = "" Then 'Si no ingreso nada que salga de la ventana
            Cargar.Text = "Salir"
            Application.DoEvents()
        End If
    End Sub
    Private Sub CargaDatos()
        Dim k, xFila, xColumna As Integer
        Dim e As String
        Dim CelLinea As Integer
        Dim Fecha As String
        Dim Hora As String
        Dim MatrizCadena(20) As String
        Dim nPalabras As Integer
        Dim xParte As Integer

        ' The input boxes are hidden so that Label1 and Label3 can show progress.
        Causa.Visible = False
        Año.Visible = False
        Empresa.Visible = False

        Label1.Text = "Leyendo Hoja de Llamadas Salientes"
        Label1.TextAlign = ContentAlignment.MiddleCenter
        Label3.TextAlign = ContentAlignment.MiddleCenter

        Label3.Text = ""
        Label8.Text = ""

        Res = objListadosAD.Inicializar()

        'Abir el libro de Excel con los datos
        Try
            'Abir el libro de Excel con los datos
            objExcel = New Excel.Application
            xLibro = objExcel.Workbooks.Open(Arcc)
            ' If the file does not open or has no "Salientes" sheet, the Catch shows a message and
            ' jumps to Salir, which closes the form.
            xHoja = objExcel.Worksheets("Salientes")
            Label3.Text = "Buscando Celdas con datos"
        Catch
            MsgBox("Hoja de Calculo no coincide con la empresa")
            If xLibro IsNot Nothing Then xLibro.Close(False)
            If objExcel IsNot Nothing Then objExcel.Quit()
            GoTo Salir
        End Try


        'Busco la celda donde comienzan los datos
        With xLibro
            With xHoja
                xColumna = 5
                ' This scans the first 30 rows of column 5. The first non-empty row is taken as
                ' the header row. Setting xFila to 30 ends the scan after that row.
                For xFila = 1 To 30
                    e = .Cells(xFila, 5).Value

                    If e <> "" Then
                        k = xFila 'Guardo la fila donde comienza el Rango

                        For xColumna = 1 To 10
                            e = .Cells(xFila, xColumna).Value
                            If e <> "" Then
                                CelLinea = xColumna
                            End If
                        Next
                        xFila = 30
                    End If
                Next
            End With
        End With


        'Inicio el Ciclo de Lectura
        With xLibro
            With xHoja


                ' Reading starts at the header row, but the row number is increased before each
                ' read, so the header itself is never loaded.
                xFila = k
                ' With no header found, k is 0 and e is already empty, so the sheet loads nothing.
                If k > 0 Then e = .Cells(xFila, 1).Value
                Do While e <> ""
                    xColumna = 0
                    xFila = xFila + 1

                    Label3.Text = "Leyendo registro número " + CStr(xFila)

                    '******* Leo los datos de la fila leida *******'
                    e = .Cells(xFila, 1).Value
                    ' Up to two leading zeros are removed, then a leading "549", so
                    ' "005493511234567" becomes "3511234567". The same cleanup is applied to both
                    ' numbers in both sheets.
                    If Mid(e, 1, 1) = "0" Then e = Mid(e, 2, Len(e) - 1) 'Le quito el 0 delante de la linea
                    If Mid(e, 1, 1) = "0" Then e = Mid(e, 2, Len(e) - 1) 'Le quito el 0 delante de la linea
                    If Mid(e, 1, 3) = "549" Then e = Mid(e, 4, Len(e) - 3) 'Le saco 549 delante de la linea
                    objListadosAD.Linea = e

                    ' Almacena dato temporal
                    e = .Cells(xFila, 4).Value

                    'Obtengo la fecha
                    Fecha = Mid(e, 1, 10)
                    ' The first 10 characters are read as dd/mm/yyyy and rebuilt as yyyymmdd, so
                    ' "dd/mm/yyyy hh:mm:ss" gives "yyyymmdd". The positions are fixed, so any
                    ' other date layout gives a wrong value.
                    Fecha = Mid(Fecha, 7, 4) & Mid(Fecha, 4, 2) & Mid(Fecha, 1, 2)

                    'Obtengo la hora
                    Hora = Trim(Mid(e, 11, Len(e) - 10))
                    ' A one-digit hour is padded, so "9:05:00" (7 characters) becomes "09:05:00"
                    ' and times keep a fixed width.
                    If Len(Hora) < 8 Then Hora = "0" & Hora

                    objListadosAD.Fecha = Trim(Fecha)
                    objListadosAD.Hora = Trim(Hora)

                    'Leo la linea que tuvo la llamada.
                    e = .Cells(xFila, 3).Value
                    If Mid(e, 1, 1) = "0" Then e = Mid(e, 2, Len(e) - 1) 'Le quito el 0 delante de la linea
                    If Mid(e, 1, 1) = "0" Then e = Mid(e, 2, Len(e) - 1) 'Le quito el 0 delante de la linea
                    If Mid(e, 1, 3) = "549" Then e = Mid(e, 4, Len(e) - 3) 'Le saco 549 delante de la linea
                    objListadosAD.Otro = e


                    'Leo el tipo de llamada
                    objListadosAD.EntSal = "Saliente"

                    'SEGÚN CELDAS
                    If .Cells(xFila, 6).Value = "SMS" Then
                        objListadosAD.Tipo = "SMS"
                        objListadosAD.Celda = "SMS"
                    Else
                        objListadosAD.Tipo = "Llamada"
                        ' In the outgoing sheet the antenna is in column 7. In the incoming sheet
                        ' it comes from column 6, the same column checked for "SMS".
                        objListadosAD.Celda = .Cells(xFila, 7).Value
                    End If

                    'Clasifico parámetros iniciales
                    'Provincia
                    objListadosAD.Provincia = "- -"

                    'Empresa
                    objListadosAD.Empresa = "CLARO"

                    'Causa
                    objListadosAD.Causa = d_Causa

                    'Año
                    objListadosAD.Año = d_Año



                    ' Only outgoing rows where both numbers are above 99999 (six digits or more)
                    ' are stored. Val gives 0 for text that does not start with a digit, so such
                    ' rows are dropped. The incoming sheet below stores every row.
                    If Val(objListadosAD.Linea) > 99999 And Val(objListadosAD.Otro) > 99999 Then

                        'En CLARO las antenas vienen separadas por espacios, estoy corrigiendo eso acá
                        MatrizCadena = Split(objListadosAD.Celda, " ")

                        ' In a two-word name a trailing "II" becomes "2", which the loop below
                        ' then drops, so "NORTE II" becomes "NORTE". A longer name keeps its "II".
                        If MatrizCadena.Length = 2 Then
                            If MatrizCadena(1) = "II" Then
                                MatrizCadena(1) = "2"
                            End If
                        End If

                        nPalabras = 0

                        e = MatrizCadena(0)
                        If MatrizCadena.Length > 1 Then
                            For xParte = 1 To MatrizCadena.Length - 1
                                If Val(MatrizCadena(xParte)) > 0 Then
                                    ' Setting the counter to the array length ends the For loop
                                    ' after Next, so no later word is appended.
                                    xParte = MatrizCadena.Length
                                Else
                                    nPalabras = nPalabras + 1
                                    e = e + " " + MatrizCadena(xParte)
                                End If
                            Next
                        End If

                        objListadosAD.Celda = e
                        'el fin antenas


                        'Agrego el listado
                        objListadosAD.AgregarListado()
                    End If
                    ' This looks ahead to the next row's column 1, so the loop stops at the first
                    ' empty line number.
                    e = .Cells(xFila + 1, 1).Value
                Loop
            End With
        End With


        '*******************************************************************
        'EMPRESA CLARO
        '*******************************************************************
        xLibro.Close(False)
        objExcel.Quit()

        objExcel = Nothing
        xLibro = Nothing
        xHoja = Nothing

        Label1.Text = "Leyendo Hoja de Llamadas Entrantes"
        objExcel = New Excel.Application
        xLibro = objExcel.Workbooks.Open(Arcc)
        xHoja = objExcel.Worksheets("Entrantes")

        Label3.Text = "Buscando Celdas con datos"

        'Busco la celda donde comienzan los datos
        With xLibro
            With xHoja

                xColumna = 5
                For xFila = 1 To 30
                    e = .Cells(xFila, 5).Value

                    If e <> "" Then
                        k = xFila 'Guardo la fila donde comienza el Rango

                        For xColumna = 1 To 10
                            e = .Cells(xFila, xColumna).Value
                            If e <> "" Then
                                CelLinea = xColumna
                            End If
                        Next
                        xFila = 30
                    End If
                Next
            End With
        End With


        'Inicio el Ciclo de Lectura
        With xLibro
            With xHoja


                xFila = k
                ' With no header found, k is 0 and e is already empty, so the sheet loads nothing.
                If k > 0 Then e = .Cells(xFila, 1).Value
                Do While e <> ""
                    xColumna = 0
                    xFila = xFila + 1

                    Label3.Text = "Leyendo registro número " + CStr(xFila)

                    '******* Leo los datos de la fila leida *******'
                    e = .Cells(xFila, 1).Value
                    If Mid(e, 1, 1) = "0" Then e = Mid(e, 2, Len(e) - 1) 'Le quito el 0 delante de la linea
                    If Mid(e, 1, 1) = "0" Then e = Mid(e, 2, Len(e) - 1) 'Le quito el 0 delante de la linea
                    If Mid(e, 1, 3) = "549" Then e = Mid(e, 4, Len(e) - 3) 'Le saco 549 delante de la linea
                    objListadosAD.Linea = e

                    ' Almacena dato temporal 
                    e = .Cells(xFila, 3).Value

                    'Obtengo la fecha
                    Fecha = Mid(e, 1, 10)
                    ' The incoming sheet has the date in column 3 and the other number in column
                    ' 2. The outgoing sheet has them one column to the right.
                    Fecha = Mid(Fecha, 7, 4) & Mid(Fecha, 4, 2) & Mid(Fecha, 1, 2)
                    'Obtengo la hora
                    Hora = Trim(Mid(e, 11, Len(e) - 10))
                    If Len(Hora) < 8 Then Hora = "0" & Hora

                    objListadosAD.Fecha = Trim(Fecha)
                    objListadosAD.Hora = Trim(Hora)


                    'Leo la linea que tuvo la llamada.
                    e = .Cells(xFila, 2).Value
                    If Mid(e, 1, 1) = "0" Then e = Mid(e, 2, Len(e) - 1) 'Le quito el 0 delante de la linea
                    If Mid(e, 1, 1) = "0" Then e = Mid(e, 2, Len(e) - 1) 'Le quito el 0 delante de la linea
                    If Mid(e, 1, 3) = "549" Then e = Mid(e, 4, Len(e) - 3) 'Le saco 549 delante de la linea
                    objListadosAD.Otro = e


                    'Leo el tipo de llamada
                    objListadosAD.EntSal = "Entrante"

                    'SEGÚN CELDAS
                    If .Cells(xFila, 6).Value = "SMS" Then
                        objListadosAD.Tipo = "SMS"
                        objListadosAD.Celda = "SMS"
                    Else
                        objListadosAD.Tipo = "Llamada"
                        objListadosAD.Celda = .Cells(xFila, 6).Value
                    End If

                    'Clasifico parámetros iniciales
                    'Provincia
                    objListadosAD.Provincia = ""

                    'Empresa
                    objListadosAD.Empresa = "CLARO"

                    'Causa
                    objListadosAD.Causa = d_Causa

                    'Año
                    objListadosAD.Año = d_Año

                    'En CLARO las antenas vienen separadas por espacios, estoy corrigiendo eso acá
                    MatrizCadena = Split(objListadosAD.Celda, " ")

                    If MatrizCadena.Length = 2 Then
                        If MatrizCadena(1) = "II" Then
                            MatrizCadena(1) = "2"
                        End If
                    End If

                    nPalabras = 0
                    e = MatrizCadena(0)
                    If MatrizCadena.Length > 1 Then
                        For nParte As Integer = 1 To MatrizCadena.Length - 1
                            If Val(MatrizCadena(nParte)) > 0 Then
                                nParte = MatrizCadena.Length
                            Else
                                nPalabras = nPalabras + 1
                                e = e + " " + MatrizCadena(nParte)
                            End If
                        Next
                    End If
                    objListadosAD.Celda = e
                    'el fin antenas


                    'Agrego el listado
                    objListadosAD.AgregarListado()
                    e = .Cells(xFila + 1, 1).Value
                Loop


            End With
        End With


        objExcel.Quit()

        objExcel = Nothing
        xLibro = Nothing
        xHoja = Nothing

Salir:
        Me.Close()

    End Sub

    Private Sub Cargar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cargar.Click
        ' The button's caption decides whether it loads or closes the form.
        If Cargar.Text = "Cargar" Then
            ' Hiding the button keeps it from being clicked again while the load runs.
            Cargar.Visible = False
            CargaDatos()

        Else
            Me.Close()
        End If
    End Sub

End Class
