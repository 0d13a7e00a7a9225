''' <summary>
''' Lets the user pick a NEXTEL spreadsheet of calls or SMS and loads its rows as records through
''' objListadosAD. The Load handler asks for the file, and if none is chosen the Cargar button
''' becomes an exit button. CargaDatos opens the workbook through Excel automation and reads the
''' target line from a header cell. It then walks the data rows, normalising numbers, deciding
''' direction, and reshaping date and time. Each row that passes the filter is stored with
''' AgregarListado, and then Excel is shut down and the form closes.
''' </summary>
Public Class CargarNEXTEL
    ''' <summary>
    ''' The Excel objects are kept at class level so that the Salida1 cleanup can release them on
    ''' both the normal path and the error path.
    ''' </summary>
    Dim objExcel            As Microsoft.Office.Interop.Excel.Application
    Dim xLibro              As Microsoft.Office.Interop.Excel.Workbook
    Dim xHoja               As Microsoft.Office.Interop.Excel.Worksheet
    ''' <summary>
    ''' Path chosen in the dialog. An empty value means the dialog was cancelled.
    ''' </summary>
    Dim Arcc As String

    Private Sub CargarNEXTEL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Hoja de Calculo (*.xls;*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.ShowDialog()
        Arcc = OpenFileDialog1.FileName

        Causa.Text = d_Causa
        Año.Text = d_Año
        Empresa.Text = "NEXTEL"

        ' With no file there is nothing to load, so the button's text switches Cargar_Click to
        ' simply closing the form.
        If Arcc = "" Then
            Cargar.Text = "Salir"
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Tipo_Dato must have an item selected before this runs, because its SelectedItem text picks
    ''' the header row and the column layout for every data row.
    ''' </summary>
    Private Sub CargaDatos()
        Dim FechaLlamada As String
        Dim HoraLlamada As String
        Dim Fc As Integer
        Dim Celda As String
        Dim Provincia As String
        Dim Coma As Integer
        Dim Cabecera As String
        Dim FilaD As Integer
        Dim Fila As Integer
        Dim ColE As Integer
        Dim Nuevo As String
        Dim Buscar As String

        Causa.Visible = False
        Año.Visible = False
        Empresa.Visible = False

        Label1.Text = "Leyendo Hoja de Llamadas"
        Label1.TextAlign = ContentAlignment.MiddleCenter
        Label3.TextAlign = ContentAlignment.MiddleCenter
        Label3.Text = ""
        Label8.Text = ""
        Label2.Text = ""
        Tipo_Dato.Visible = False
        ' If Excel or the workbook cannot be opened, control jumps straight to the cleanup, which
        ' closes only what was actually created.
        Try
            objExcel = New Microsoft.Office.Interop.Excel.Application
            xLibro = objExcel.Workbooks.Open(Arcc)
            xHoja = objExcel.Worksheets(1)
            Label3.Text = "Buscando Celdas con datos"
        Catch
            MsgBox("Hoja de Calculo no coincide con la empresa")
            GoTo Salida1
        End Try
        FilaD = 8

        ' Call sheets keep the target line in row 6 and SMS sheets keep it in row 5, both in
        ' column 4.
        If Tipo_Dato.SelectedItem.ToString = "Llamada" Then
            Cabecera = xHoja.Cells(6, 4).Value
        Else
            Cabecera = xHoja.Cells(5, 4).Value
        End If

        ' The target line is the header cell without the " ." it may end in.
        If Strings.Right(Cabecera, 2) = " ." Then Cabecera = Mid(Cabecera, 1, Len(Cabecera) - 2)
        Buscar = Cabecera
        ' Row 8 is only tested for being empty. Fila is incremented before each read, so the first
        ' row processed is row 9.
        Fila = FilaD
        Nuevo = xHoja.Cells(Fila, 1).Value
        ' The loop ends at the first empty cell in column 1, checked for the next row at the
        ' bottom of each pass.
        Do Until Nuevo = ""
            ColE = 0
            Fila = Fila + 1
            Label3.Text = "Leyendo registro número " & Fila
            Nuevo = xHoja.Cells(Fila, 1).Value
            If Tipo_Dato.SelectedItem.ToString = "Llamada" Then
                Nuevo = xHoja.Cells(Fila, 5).Value
                ' Column 5 is the duration. Val of an empty or non-numeric value gives 0, so such
                ' rows fall to the Else branch.
                ColE = Val(Nuevo)
                If ColE > 0 Then
                    Nuevo = xHoja.Cells(Fila, 1).Value
                    If Strings.Right(Nuevo, 2) = " ." Then Nuevo = Mid(Nuevo, 1, Len(Nuevo) - 2)
                    ' The number is normalised step by step: drop a trailing " .", up to two
                    ' leading zeros, a "549" prefix or else a "54" prefix, then one more leading
                    ' zero. For example, "00549351123456" goes to "549351123456" and then to
                    ' "351123456".
                    If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                    If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                    If Mid(Nuevo, 1, 3) = "549" Then Nuevo = Mid(Nuevo, 4, Len(Nuevo) - 3)
                    If Mid(Nuevo, 1, 2) = "54" Then Nuevo = Mid(Nuevo, 3, Len(Nuevo) - 2)
                    If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)

                    ' A column 1 number equal to the target line marks the call as outgoing with
                    ' column 2 as the other party. Otherwise column 1 is the other party and
                    ' column 2 becomes the line, marked incoming.
                    If Nuevo = Buscar Then
                        objListadosAD.Linea = Nuevo
                        Nuevo = xHoja.Cells(Fila, 2).Value
                        If Strings.Right(Nuevo, 2) = " ." Then Nuevo = Mid(Nuevo, 1, Len(Nuevo) - 2)
                        If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                        If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                        If Mid(Nuevo, 1, 3) = "549" Then Nuevo = Mid(Nuevo, 4, Len(Nuevo) - 3)
                        If Mid(Nuevo, 1, 2) = "54" Then Nuevo = Mid(Nuevo, 3, Len(Nuevo) - 2)
                        If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                        objListadosAD.Otro = Nuevo
                        objListadosAD.EntSal = "Saliente"
                    Else
                        objListadosAD.Otro = Nuevo
                        Nuevo = xHoja.Cells(Fila, 2).Value
                        If Strings.Right(Nuevo, 2) = " ." Then Nuevo = Mid(Nuevo, 1, Len(Nuevo) - 2)
                        If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                        If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                        If Mid(Nuevo, 1, 3) = "549" Then Nuevo = Mid(Nuevo, 4, Len(Nuevo) - 3)
                        If Mid(Nuevo, 1, 2) = "54" Then Nuevo = Mid(Nuevo, 3, Len(Nuevo) - 2)
                        If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                        objListadosAD.Linea = Nuevo
                        objListadosAD.EntSal = "Entrante"
                    End If

                    Nuevo = xHoja.Cells(Fila, 4).Value
                    FechaLlamada = Mid(Nuevo, 1, 10)
                    ' The first ten characters are read as DD/MM/YYYY and reordered to YYYYMMDD,
                    ' so the stored dates sort as text.
                    FechaLlamada = Mid(FechaLlamada, 7, 4) & Mid(FechaLlamada, 4, 2) & Mid(FechaLlamada, 1, 2)
                    objListadosAD.Fecha = Trim(FechaLlamada)

                    ' The time follows the date in the same cell. A short time such as "9:15:00"
                    ' is padded to "09:15:00".
                    HoraLlamada = Trim(Mid(Nuevo, 11, 10))
                    If Len(HoraLlamada) < 8 Then HoraLlamada = "0" & HoraLlamada
                    objListadosAD.Hora = Trim(HoraLlamada)

                    objListadosAD.Tipo = "Llamada"

                    Nuevo = xHoja.Cells(Fila, 6).Value
                    If Nuevo = "" Then Nuevo = "- -"
                    ' Column 6 is parsed as "... - CELL<> PROVINCE<>...". For "X - ABC<> PROV<>Z",
                    ' Fc is 5 and Coma is 3, so Celda is "ABC". The string is then cut three
                    ' characters past the end of the cell text, which skips "<> ", and Provincia
                    ' is "PROV". An empty cell becomes "- -", where no "<>" makes Coma negative,
                    ' so both fields get "- -".
                    Fc = InStr(Nuevo, "-") + 2
                    Coma = InStr(Nuevo, "<>") - Fc
                    If Coma > 0 Then
                        Celda = Mid(Nuevo, Fc, Coma)
                        objListadosAD.Celda = Celda

                        Nuevo = Mid(Nuevo, Coma + Fc + 3, Len(Nuevo) - Coma - Fc + 4)
                        Coma = InStr(Nuevo, "<>") - 1
                        Provincia = Mid(Nuevo, 1, Coma)
                        objListadosAD.Provincia = Provincia
                    Else
                        objListadosAD.Celda = "- -"
                        objListadosAD.Provincia = "- -"
                    End If
                Else
                    ' A call that did not last is not stored: with no line, the check below drops it.
                    objListadosAD.Linea = ""
                End If
            Else  '' LEE SMS
                ' SMS sheets put the compared number in column 2, the other number in column 4,
                ' and the date and time in column 1. They use the same normalisation and the same
                ' direction rule as calls.
                Nuevo = xHoja.Cells(Fila, 2).Value
                If Strings.Right(Nuevo, 2) = " ." Then Nuevo = Mid(Nuevo, 1, Len(Nuevo) - 2)
                If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                If Mid(Nuevo, 1, 3) = "549" Then Nuevo = Mid(Nuevo, 4, Len(Nuevo) - 3)
                If Mid(Nuevo, 1, 2) = "54" Then Nuevo = Mid(Nuevo, 3, Len(Nuevo) - 2)
                If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)

                If Nuevo = Buscar Then
                    objListadosAD.Linea = Nuevo
                    Nuevo = xHoja.Cells(Fila, 4).Value
                    If Strings.Right(Nuevo, 2) = " ." Then Nuevo = Mid(Nuevo, 1, Len(Nuevo) - 2)
                    If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                    If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                    If Mid(Nuevo, 1, 3) = "549" Then Nuevo = Mid(Nuevo, 4, Len(Nuevo) - 3)
                    If Mid(Nuevo, 1, 2) = "54" Then Nuevo = Mid(Nuevo, 3, Len(Nuevo) - 2)
                    If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                    objListadosAD.Otro = Nuevo
                    objListadosAD.EntSal = "Saliente"
                Else
                    objListadosAD.Otro = Nuevo
                    Nuevo = xHoja.Cells(Fila, 4).Value
                    If Strings.Right(Nuevo, 2) = " ." Then Nuevo = Mid(Nuevo, 1, Len(Nuevo) - 2)
                    If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                    If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                    If Mid(Nuevo, 1, 3) = "549" Then Nuevo = Mid(Nuevo, 4, Len(Nuevo) - 3)
                    If Mid(Nuevo, 1, 2) = "54" Then Nuevo = Mid(Nuevo, 3, Len(Nuevo) - 2)
                    If Mid(Nuevo, 1, 1) = "0" Then Nuevo = Mid(Nuevo, 2, Len(Nuevo) - 1)
                    objListadosAD.Linea = Nuevo
                    objListadosAD.EntSal = "Entrante"
                End If

                Nuevo = xHoja.Cells(Fila, 1).Value
                FechaLlamada = Mid(Nuevo, 1, 10)
                FechaLlamada = Mid(FechaLlamada, 7, 4) & Mid(FechaLlamada, 4, 2) & Mid(FechaLlamada, 1, 2)
                objListadosAD.Fecha = Trim(FechaLlamada)

                HoraLlamada = Trim(Mid(Nuevo, 11, 10))
                If Len(HoraLlamada) < 8 Then HoraLlamada = "0" & HoraLlamada
                objListadosAD.Hora = Trim(HoraLlamada)

                objListadosAD.Tipo = "SMS"

                ' SMS rows carry no cell site, so the placeholders match those used for calls that
                ' lack one.
                objListadosAD.Celda = "- -"
                objListadosAD.Provincia = "- -"
            End If

            ' objListadosAD is one shared object whose fields carry over between rows. Each pass
            ' overwrites them before the filter below.
            objListadosAD.Empresa = "NEXTEL"
            objListadosAD.Causa = d_Causa
            objListadosAD.Año = d_Año

            ' A row is stored only when both numbers have a leading numeric part above 99999, that
            ' is, at least six digits. Cleared or empty lines give Val 0 and are skipped.
            If Val(objListadosAD.Linea) > 99999 And Val(objListadosAD.Otro) > 99999 Then
                objListadosAD.AgregarListado()
            End If
            Nuevo = xHoja.Cells(Fila + 1, 1).Value
        Loop
Salida1:
        ' Close(False) discards any changes to the workbook. Quit ends the Excel instance this
        ' method started.
        If xLibro IsNot Nothing Then xLibro.Close(False)
        If objExcel IsNot Nothing Then objExcel.Quit()
        objExcel = Nothing
        xLibro = Nothing
        xHoja = Nothing

        ' The form closes after every load, whether it succeeded or failed.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The button hides itself before loading so it cannot start a second load while rows are being
    ''' read.
    ''' </summary>
    Private Sub Cargar_Click(sender As Object, e As EventArgs) Handles Cargar.Click
        If Cargar.Text = "Cargar" Then
            Cargar.Visible = False
            CargaDatos()
        Else
            Me.Close()
        End If
    End Sub

End Class
