''' <summary>
''' Loads tab-separated text files of records into objListadosAD. Each chosen file's header row is
''' first checked against eleven expected column names. Each record after it has its fields copied
''' into objListadosAD and saved with AgregarListado, while a progress bar tracks characters read
''' against the file size. Errors, including reading past the end, jump to a handler that ends the
''' loop.
''' </summary>
Public Class Cargar
    Dim A(20) As String
    Dim Fe As String

    Private Sub Buscar_Click(sender As System.Object, e As System.EventArgs) Handles Buscar.Click
        Dim L As Integer

        AbrirArchivo.FileName = ""
        AbrirArchivo.Filter = ("Formato de archivo (*.TXT)|*.TXT")
        AbrirArchivo.InitialDirectory = Application.StartupPath()
        AbrirArchivo.Multiselect = True
        AbrirArchivo.ShowDialog()
        L = AbrirArchivo.FileNames.Length
        ' An empty selection closes the form instead of loading anything.
        If L > 0 AndAlso AbrirArchivo.FileNames(0) <> "" Then
            For Each Nombre As String In AbrirArchivo.FileNames
                Abre(Nombre)
            Next
        Else
            Close()
        End If
    End Sub

    Private Sub Salir_Click(sender As System.Object, e As System.EventArgs) Handles Salir.Click
        Close()
    End Sub

    Private Sub Abre(Arch As String)
        Dim Buf As String
        Dim F As Integer
        Dim k As Long

        ' Inicializar runs once per file, before that file's records are added.
        objListadosAD.Inicializar()
        k = 0
        ' The file length in bytes sets the progress range; k then adds each line's length, which
        ' LineInput returns without its line break.
        F = FileLen(Arch)
        Buf = ""
        Progreso.Maximum = F
        Progreso.Minimum = 0
        Progreso.Visible = True
        k = 0
        ' File number 1 is fixed, so only one file is open here at a time.
        FileOpen(1, Arch, OpenMode.Input)
        On Error GoTo PP
        ' LineInput reads the whole line; Input would stop at a comma.
        Buf = LineInput(1)
        A = Split(Buf, vbTab)
        If A(0) <> "Linea" Then k = 1
        If A(1) <> "Fecha" Then k = 1
        If A(2) <> "Hora" Then k = 1
        If A(3) <> "Otro" Then k = 1
        If A(4) <> "EntSal" Then k = 1
        If A(5) <> "Tipo" Then k = 1
        If A(6) <> "Celda" Then k = 1
        If A(7) <> "Provincia" Then k = 1
        If A(8) <> "Empresa" Then k = 1
        If A(9) <> "Causa" Then k = 1
        If A(10) <> "A¤o" Then k = 1
        ' A wrong header pushes k past F, so the loop is skipped and no record is read.
        If k = 1 Then
            MsgBox("Error en la ubicacion de los datos")
            k = F + 1
        End If
        Do While F > k
            Buf = LineInput(1)
            k = k + Len(Buf)
            A = Split(Buf, vbTab)
            ' A dd/mm/yyyy date is rearranged to yyyymmdd.
            Fe = Mid(A(1), 7, 4) & Mid(A(1), 4, 2) & Mid(A(1), 1, 2)
            objListadosAD.Linea = A(0)
            objListadosAD.Fecha = Fe
            objListadosAD.Hora = A(2)
            ' A leading 549 is dropped from the Otro field, so 549123 becomes 123.
            If Mid(A(3), 1, 3) = "549" Then
                A(3) = Mid(A(3), 4, Len(A(3)))
            End If
            objListadosAD.Otro = A(3)
            objListadosAD.EntSal = A(4)
            objListadosAD.Tipo = A(5)
            objListadosAD.Celda = A(6)
            objListadosAD.Provincia = A(7)
            objListadosAD.Empresa = A(8)
            objListadosAD.Causa = A(9)
            objListadosAD.Año = A(10)
            objListadosAD.AgregarListado()

P0:         Progreso.Value = k
        Loop
        FileClose(1)
        Progreso.Visible = False

' Also reached by falling through after the loop; only an error forces k to F and resumes so the
' loop ends. Reading past the end of the file ends it so; an error before the end, such as a record
' with fewer columns, is told first.
PP:     If Err.Description <> "" Then
            If Not EOF(1) Then MsgBox("Error en la ubicacion de los datos")
            k = F
            Resume P0
        End If
    End Sub

    Private Sub Cargar_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Me.Width = 546
        Me.Height = 292
    End Sub
End Class
