Public Class AbrirBD
#Region "Variables locales"
    Private A(20) As String
#End Region
    Private Sub Salir_Click(sender As System.Object, e As System.EventArgs) Handles Salir.Click
        Close()
    End Sub

    Private Sub Buscar_Click(sender As System.Object, e As System.EventArgs) Handles Buscar.Click
        Dim Archivo As String

        If Not IO.Directory.Exists(ArchivoPath) Then
            My.Computer.FileSystem.CreateDirectory(ArchivoPath)
        End If
        ' Cleared so that a cancelled dialog leaves SafeFileName empty and the form closes.
        AbrirArchivo.FileName = ""
        AbrirArchivo.Filter = "Bases de Datos (*.accdb)|*.accdb"
        AbrirArchivo.InitialDirectory = ArchivoPath
        AbrirArchivo.Multiselect = True
        AbrirArchivo.ShowDialog()
        Archivo = AbrirArchivo.SafeFileName
        ' A name without the six parts of a case is taken as no file chosen.
        If UBound(Split(Archivo, "_")) < 5 Then Archivo = ""
        Sistema_de_Cruzamientos.Archivo = Archivo
        If Not Archivo = "" Then
            ' The case folder is the chosen file's, as when the screen opens.
            ArchivoPath = AbrirArchivo.FileName.Substring(0, InStrRev(AbrirArchivo.FileName, IO.Path.DirectorySeparatorChar))
            A = Split(Archivo, "_")
            d_Causa = A(0)          'Ponemos el nombre historico de la tabla esto solamente para efectos visuales
            d_Año = A(1)
            d_Linea = A(2)
            d_Fecha = Mid(A(5), 1, 2) + "/" & A(4) + "/" & A(3)

            Causa.Text = d_Causa
            Año.Text = d_Año
            Linea.Text = d_Linea
            Fecha.Text = d_Fecha
            'Accedemos a la base
            Res = objInformesAD.Inicializa()
            ' Only a result of 1 enables reports.
            If Res = 1 Then
                d_Informe = True
            Else
                d_Informe = False
            End If
        Else
            d_Informe = False
            d_Abierta = False
            Close()
        End If
    End Sub

    Private Sub AbrirBD_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Undoes any resize and keeps the window at this size.
        Width = 546
        Height = 366
    End Sub


    Private Sub AbrirBD_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim Archivo As String

        ' A name in Transpaso skips the dialog.
        If Transpaso = "" Then
            If Not IO.Directory.Exists(ArchivoPath) Then
                My.Computer.FileSystem.CreateDirectory(ArchivoPath)
            End If
            AbrirArchivo.FileName = ""
            AbrirArchivo.Filter = "Bases de Datos (*.accdb)|*.accdb"
            AbrirArchivo.InitialDirectory = ArchivoPath
            AbrirArchivo.Multiselect = False
            AbrirArchivo.ShowDialog()
            Archivo = AbrirArchivo.SafeFileName
        Else
            Archivo = Transpaso
        End If

        ' A name without the six parts of a case is taken as no file chosen.
        If UBound(Split(Archivo, "_")) < 5 Then Archivo = ""
        Sistema_de_Cruzamientos.Archivo = Archivo
        If Not Archivo = "" Then
            'Nos traemos la ruta; a name given in Transpaso stands in the case folder already.
            If Transpaso = "" Then Sistema_de_Cruzamientos.ArchivoPath = AbrirArchivo.FileName
            ' Keeps the folder with its trailing separator, so "C:\Datos\x.accdb" gives "C:\Datos\".
            ArchivoPath = ArchivoPath.Substring(0, InStrRev(ArchivoPath, IO.Path.DirectorySeparatorChar))
            A = Split(Archivo, "_")
            d_Causa = A(0)
            d_Año = A(1)
            d_Linea = A(2)
            ' Name parts 3, 4 and 5 are year, month and day, and only the first two characters of
            ' part 5 are kept, which drops the extension. For example,
            ' "C_2020_L1_2020_03_15.accdb" gives "15/03/2020".
            d_Fecha = Mid(A(5), 1, 2) + "/" & A(4) + "/" & A(3)

            Causa.Text = d_Causa
            Año.Text = d_Año
            Linea.Text = d_Linea
            Fecha.Text = d_Fecha

            Res = objInformesAD.Inicializa()
            If Res = 1 Then
                d_Informe = True
            Else
                d_Informe = False
            End If
        Else
            d_Informe = False
            d_Abierta = False
            Close()
        End If
    End Sub
End Class
