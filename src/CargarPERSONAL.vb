' Form that loads one carrier's call records from a spreadsheet. On load it asks for the file, and
' the button then runs CargaDatos. That routine opens the workbook through Excel interop, finds
' the first non-empty row in column 1 of the "Resultado" sheet, and reads each row below it into
' objListadosAD. AgregarListado is called only for rows whose two numbers pass a size check. The
' class fields carry the chosen path and the Excel objects from Load to CargaDatos, and the Fin
' label releases them before closing the form.
Imports Microsoft.Office.Interop
Public Class CargarPERSONAL

    Dim objExcel As Excel.Application
    Dim xLibro As Excel.Workbook
    Dim xHoja As Excel.Worksheet
    Dim Arcc As String

    Private Sub CargarPERSONAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Hoja de Calculo (*.xls;*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.ShowDialog()
        Arcc = OpenFileDialog1.FileName

        Causa.Text = d_Causa
        Año.Text = d_Año
        Empresa.Text = "PERSONAL"

        ' Cancelling the dialog leaves the path empty, so the button becomes "Salir" and
        ' Cargar_Click closes the form instead of loading.
        If Arcc = "" Then
            Cargar.Text = "Salir"
            Application.DoEvents()
        End If

    End Sub
    Private Sub CargaDatos()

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

        Dim Hfila As Integer
        Dim Hcolu As Integer
        Dim Hconte As String
        Dim Lfila As Integer

        Dim Am As Integer
        Dim codla As String
        Dim hora2 As String

        Try

            'Inicio de extraccion de datos de hoja de calculo
            objExcel = New Excel.Application
            xLibro = objExcel.Workbooks.Open(Arcc)
            xHoja = objExcel.Worksheets("Resultado")
            Label3.Text = "Buscando Celdas con datos"

        Catch
            MsgBox("Hoja de Calculo no coincide con la empresa")
            GoTo Fin
        End Try

        'Inicio de busqueda de fila y columna donde arrancan los datos
        With xLibro
            With xHoja
                Hcolu = 1
                Hfila = 1
                ' Scans column 1 of rows 1 to 30 for the first non-empty cell, which becomes
                ' Lfila. Setting Hfila to 30 makes the next increment end the scan. Am keeps the
                ' last non-empty column among 1 to 10 of that row.
                Do
                    Hconte = .Cells(Hfila, Hcolu).Value
                    If Hconte = "" Then
                    Else
                        Lfila = Hfila
                        Hcolu = 1
                        Do
                            Hconte = .Cells(Hfila, Hcolu).Value
                            If Hconte = "" Then
                            Else
                                Am = Hcolu
                            End If
                            Hcolu = Hcolu + 1
                        Loop While Hcolu <= 10
                        Hfila = 30
                    End If
                    Hfila = Hfila + 1
                Loop While Hfila <= 30
            End With
        End With
        'Termino de busqueda de fila y columna donde arrancan los datos

        'Comienzo de toma de datos de Hoja de Calculo
        ' A sheet with no header in its first 30 rows has nothing to load.
        If Lfila = 0 Then GoTo Fin
        Hfila = Lfila
        With xLibro
            With xHoja
                Hconte = .Cells(Hfila, 1).Value
                ' Hfila is advanced before reading, so the row at Lfila is never stored. The loop
                ' ends when column 1 of the next row is empty.
                Do Until Hconte = ""

                    Hcolu = 0
                    Hfila = Hfila + 1

                    Label3.Text = "Leyendo registro número " & Hfila

                    Hconte = .Cells(Hfila, 1).Value

                    ' Strips up to two leading zeros and then a leading "549". For example,
                    ' "00549351..." becomes "0549351...", then "549351...", then "351...".
                    If Mid(Hconte, 1, 1) = "0" Then
                        Hconte = Mid(Hconte, 2, Len(Hconte) - 1)
                    End If

                    If Mid(Hconte, 1, 1) = "0" Then
                        Hconte = Mid(Hconte, 2, Len(Hconte) - 1)
                    End If

                    If Mid(Hconte, 1, 3) = "549" Then
                        Hconte = Mid(Hconte, 4, Len(Hconte) - 3)
                    End If


                    objListadosAD.Linea = Hconte

                    Hconte = .Cells(Hfila, 2).Value
                    codla = Hconte

                    ' Rearranges a "DD/MM/YYYY" text into "YYYYMMDD" by fixed positions, so other
                    ' layouts give scrambled values.
                    codla = Mid(codla, 7, 4) & Mid(codla, 4, 2) & Mid(codla, 1, 2)

                    objListadosAD.Fecha = Trim(codla)

                    Hconte = .Cells(Hfila, 3).Value

                    hora2 = Trim(Hconte)

                    ' Pads a single-digit hour with one zero, so "9:05:00" becomes "09:05:00".
                    ' Values shorter than 7 characters still stay under 8.
                    If Len(hora2) < 8 Then
                        hora2 = "0" & hora2
                    End If

                    objListadosAD.Hora = Trim(hora2)

                    Hconte = Mid(.Cells(Hfila, 4).Value, 1, 1)
                    ' Only a first letter "S" in column 4 counts as outgoing; anything else,
                    ' including an empty cell, becomes "Entrante".
                    If Hconte = "S" Then
                        objListadosAD.EntSal = "Saliente"
                    Else
                        objListadosAD.EntSal = "Entrante"
                    End If

                    Hconte = .Cells(Hfila, 5).Value

                    ' The other party's number gets the same zero and "549" stripping as the line
                    ' number.
                    If Mid(Hconte, 1, 1) = "0" Then
                        Hconte = Mid(Hconte, 2, Len(Hconte) - 1)
                    End If

                    If Mid(Hconte, 1, 1) = "0" Then
                        Hconte = Mid(Hconte, 2, Len(Hconte) - 1)
                    End If

                    If Mid(Hconte, 1, 3) = "549" Then
                        Hconte = Mid(Hconte, 4, Len(Hconte) - 3)
                    End If

                    objListadosAD.Otro = Hconte

                    objListadosAD.Tipo = Tipo_Dato.Text

                    ' When the type is "SMS", the cell value is replaced by the text "SMS" and
                    ' column 10 is not read.
                    If Tipo_Dato.Text = "SMS" Then
                        Hconte = "SMS"
                    Else
                        Hconte = .Cells(Hfila, 10).Value
                    End If

                    If Hconte = "" Then
                        Hconte = "- -"
                    End If

                    objListadosAD.Celda = Hconte

                    Hconte = .Cells(Hfila, 11).Value
                    If Hconte = "" Then
                        Hconte = "- -"
                    End If

                    objListadosAD.Provincia = Hconte
                    objListadosAD.Empresa = "PERSONAL"
                    objListadosAD.Causa = d_Causa
                    objListadosAD.Año = d_Año

                    ' Val gives 0 for non-numeric text, so rows where either number is non-numeric
                    ' or 99999 or less are skipped.
                    If Val(objListadosAD.Linea) > 99999 And Val(objListadosAD.Otro) > 99999 Then
                        objListadosAD.AgregarListado()
                    End If

                    Hconte = .Cells(Hfila + 1, 1).Value

                Loop
            End With
        End With
        'Termino de toma de datos de Hoja de Calculo

Fin:
        'Cerrar Excel, also when the workbook is not the carrier's
        If xLibro IsNot Nothing Then xLibro.Close(False)
        ' Quitting Excel even after a failed open keeps a hidden Excel process from staying alive.
        ' Clearing the fields drops the interop references.
        If objExcel IsNot Nothing Then objExcel.Quit()
        objExcel = Nothing
        xLibro = Nothing
        xHoja = Nothing
        'Cerrar Excel

        Me.Close()

    End Sub

    Private Sub Cargar_Click(sender As Object, e As EventArgs) Handles Cargar.Click
        ' The button text chosen in Load decides between loading and closing. Hiding the button
        ' prevents a second load while reading runs.
        If Cargar.Text = "Cargar" Then
            Cargar.Visible = False
            CargaDatos()
        Else
            Me.Close()
        End If
    End Sub

End Class
