''' <summary>
''' Lets the user edit the stored line numbers in a one-column grid. Loading fills the grid from
''' objInteresAD. Accepting sorts the typed values and zeroes repeats. If every row is kept and at
''' most ten remain, it replaces the stored records and closes; otherwise it shows only the kept
''' values for another try.
''' </summary>
Public Class CargaLineas

    ''' <summary>
    ''' Keeps the form at a fixed size whatever the user drags it to.
    ''' </summary>
    Private Sub CargaLineas_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Me.Width = 546
        Me.Height = 476
    End Sub

    Private Sub CargaLineas_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim Fila As Integer

        Datos.Columns(0).Width = 445
        ' Res holds the record count; all rows are created first so that each record, selected
        ' with IrA, fills the row with the same index.
        Res = objInteresAD.Inicializa()
        If Res > 0 Then
            For Fila = 0 To (Res - 1)
                Datos.Rows.Add()
            Next
            For Fila = 0 To Res - 1
                objInteresAD.IrA(Fila)
                Datos.Rows(Fila).Cells(0).Value = objInteresAD.Numero
            Next
        End If
    End Sub

    Private Sub Aceptar_Click(sender As System.Object, e As System.EventArgs) Handles Aceptar.Click
        Dim f As Integer
        Dim c As Integer
        Dim temp As String
        Dim BTemp As Boolean
        ' One entry for each row of the grid, however many are typed.
        Dim C1(Datos.RowCount) As String
        Dim B(Datos.RowCount) As Boolean
        Dim F1 As Integer
        Dim F2 As Integer

        ' Res is the index of the last row read, so the grid's final row is left out.
        Res = Datos.RowCount - 2
        For f = 0 To Res
            B(f) = True
            C1(f) = Val(Datos.Rows(f).Cells(0).Value)
        Next f
        ' Repeats become 0 and lose their flag, and values are swapped so larger ones, compared as
        ' text, come first: 5, 3, 5 ends as 5, 3, 0 with the 0 unflagged.
        For f = 0 To Res
            F1 = f + 1
            F2 = Res
            For c = F1 To F2
                If C1(f) = C1(c) Then
                    C1(f) = 0
                    B(f) = False
                End If
                If C1(f) < C1(c) Then
                    temp = C1(f) : C1(f) = C1(c) : C1(c) = temp
                    BTemp = B(f) : B(f) = B(c) : B(c) = BTemp
                End If
            Next c
        Next f
        c = 0
        For f = 0 To Res
            If B(f) Then c = c + 1
        Next f
        If c > 10 Then c = 10
        ' A dropped row, or more than ten rows, makes c - 1 differ from Res.
        If c - 1 <> Res Then
            MsgBox("Hay numeros incorrectos en la lista")
            Datos.Rows.Clear()
            For f = 0 To c - 1
                Datos.Rows.Add()
                Datos.Rows(f).Cells(0).Value = C1(f)
            Next
        Else
            ' Old records are deleted before the kept values are added, each with a call count of
            ' 0.
            objInteresAD.BorraLineas()
            objInteresAD.Inicializa()
            For f = 0 To c - 1
                objInteresAD.Numero = C1(f)
                objInteresAD.Llamadas = "0"
                objInteresAD.AgregarLineas()
            Next
            Salir_Click(sender, e)
        End If
    End Sub

    Private Sub Salir_Click(sender As System.Object, e As System.EventArgs) Handles Salir.Click
        Close()
    End Sub

End Class
