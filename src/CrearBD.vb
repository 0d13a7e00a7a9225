''' <summary>
''' Creates a new case database from four fields: cause, year, line and date. Enter moves focus from
''' Causa to Año, from Año to Linea, and from Fecha to Crear. Crear checks the fields, builds the
''' file name and copies Cruzamientos.accdb from the executable's folder into ArchivoPath under that
''' name. On success it stores the fields in the shared d_ variables and closes the form. Otherwise
''' it shows an error and restores the previous Archivo.
''' </summary>
Public Class CrearBD

    Private Sub Salir_Click(sender As Object, e As EventArgs) Handles Salir.Click
        Me.Close()
    End Sub

    Private Sub Causa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Causa.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Año.Focus()
        End If
        ' Backspace is exempt so it can still delete. A filtered key that comes back as Chr(0)
        ' inserts nothing.
        If e.KeyChar <> ChrW(Keys.Back) Then
            e.KeyChar = CambiaNumeros(e.KeyChar)
        End If
    End Sub

    Private Sub Año_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Año.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Linea.Focus()
        End If
        If e.KeyChar <> ChrW(Keys.Back) Then
            e.KeyChar = CambiaNumeros(e.KeyChar)
        End If
    End Sub

    Private Sub Linea_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Linea.KeyPress

    End Sub

    Private Sub Fecha_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Fecha.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Crear.Focus()
        End If
        If e.KeyChar <> ChrW(Keys.Back) Then
            e.KeyChar = CambiaFecha(e.KeyChar)
        End If
    End Sub


    Private Sub Crear_Click(sender As Object, e As EventArgs) Handles Crear.Click
        Me.Cursor = Cursors.WaitCursor
        Dim Fe As String
        Dim c1, c2 As String
        Dim Fallo As Boolean = True
        ' Kept so a refused creation can restore the case that was open.
        Dim Anterior As String = Archivo

        Fe = Fecha.Text
        ' Positions 3 and 6 hold the separators of a dd/mm/yyyy or dd-mm-yyyy date. Mixed
        ' separators such as "dd/mm-yyyy" are rejected.
        c1 = Mid(Fe, 3, 1)
        c2 = Mid(Fe, 6, 1)

        If Causa.Text <> "" And Año.Text <> "" And Linea.Text <> "" And Fe <> "" Then

            If Len(Fe) = 10 Then
                If (c1 = "/" And c2 = "/") Or (c1 = "-" And c2 = "-") Then

                    ' Year, month and day are reordered from the date. With Causa "12", Año "7",
                    ' Linea "3" and Fecha "DD/MM/YYYY", the name becomes "12_7_3_YYYY_MM_DD".
                    Archivo = Causa.Text & "_" & Año.Text & "_" & Linea.Text & "_" & Mid(Fe, 7, 4) & "_" & Mid(Fe, 4, 2) & "_" & Mid(Fe, 1, 2)
                    Dim dbName As String = System.Windows.Forms.Application.ExecutablePath
                    ' InStrRev is 1-based, so using it as the Substring length keeps the trailing
                    ' backslash.
                    dbName = dbName.Substring(0, InStrRev(dbName, "\")) & "Cruzamientos.accdb"
                    Dim Destino As String = ArchivoPath & Archivo & ".accdb"
                    ' A case with the same name is not created again, and the open case stays.
                    If IO.File.Exists(Destino) Then
                        Archivo = Anterior
                    Else
                        My.Computer.FileSystem.CopyFile(dbName, Destino)
                        ' Runs only after the template copy, with the new base name.
                        objListadosAD.CrearBD(Archivo)
                        d_Año = Año.Text
                        d_Causa = Causa.Text
                        d_Linea = Linea.Text
                        d_Fecha = Fecha.Text
                        ' Cleared before Close so the error block below is skipped.
                        Fallo = False
                        Me.Close()
                    End If
                End If
            End If
        End If
        ' Fallo is still True when any check failed, so the cursor is restored and the error shown.
        If Fallo Then
            Me.Cursor = Cursors.Default
            MsgBox("Error en la creación de la BD")
        End If
    End Sub

    Private Sub CrearBD_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        'Al redimensionar el Formulario no cambie de tamaño
        Me.Width = 546
        Me.Height = 366
    End Sub

End Class
