Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test begins behind the expiry check, as the program does when it starts, and then works in
''' a fresh folder that holds the shipped files: it is the working directory and the case folder.
''' </summary>
Public MustInherit Class Escenario
    Protected Shared ReadOnly Programa As String = AppDomain.CurrentDomain.BaseDirectory
    Protected Shared ReadOnly Datos As String = Path.Combine(Programa, "datos")
    Protected ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "cruzamientos-" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Directory.CreateDirectory(Carpeta)
        For Each Nombre As String In {"Cruzamientos.accdb", "Dependencia.cb", "telefonos.accdb"}
            File.Copy(Path.Combine(Programa, Nombre), Path.Combine(Carpeta, Nombre))
        Next
        Directory.SetCurrentDirectory(Carpeta)
        Archivo = ""
        Transpaso = ""
        Using Vencimiento As New Dialogos
            ControlFecha()
        End Using
        ArchivoPath = Carpeta & Path.DirectorySeparatorChar
        d_Abierta = False
        d_Informe = False
    End Sub

    ''' <summary>
    ''' Creates the case of the issue, 12_2016_4_2016_03_05.accdb, through CrearBD, and leaves it
    ''' open as the main window does.
    ''' </summary>
    Protected Sub CrearCaso()
        Using Pantalla As New CrearBD
            Pantalla.Show()
            Pantalla.Causa.Text = "12"
            Pantalla.Año.Text = "2016"
            Pantalla.Linea.Text = "4"
            Pantalla.Fecha.Text = "05/03/2016"
            Pantalla.Crear.PerformClick()
        End Using
        ' ADOX's file lands in the program's folder; only the copy in the case folder is used.
        File.Delete(Path.Combine(Application.StartupPath, Archivo))
        d_Abierta = True
    End Sub

    ''' <summary>
    ''' Loads text listings of the tests' data into the open case through Cargar, all chosen at once.
    ''' </summary>
    Protected Function CargarListado(ParamArray Nombres() As String) As List(Of String)
        Using Pantalla As New Cargar, Respuesta As New Dialogos(String.Join(" ", Nombres.Select(Function(Nombre) """" & Path.Combine(Datos, Nombre) & """")))
            Pantalla.Show()
            Pantalla.Buscar.PerformClick()
            Return Respuesta.Mensajes
        End Using
    End Function

    ''' <summary>
    ''' The rows of a query on the open case, or on another file, each as its values joined by "|".
    ''' </summary>
    Protected Function Filas(ByVal Consulta As String, Optional ByVal Base As String = Nothing) As List(Of String)
        Dim Resultado As New List(Of String)
        Using Conexion As New SqliteConnection("Data Source=" & If(Base, ArchivoPath & Archivo)), Comando As New SqliteCommand(Consulta, Conexion)
            Conexion.Open()
            Using Lector = Comando.ExecuteReader()
                Do While Lector.Read()
                    Dim Valores(Lector.FieldCount - 1) As Object
                    Lector.GetValues(Valores)
                    Resultado.Add(String.Join("|", Valores))
                Loop
            End Using
        End Using
        Return Resultado
    End Function
End Class

''' <summary>
''' Answers the program's modal dialogs from a timer on the test's thread: a message box is read
''' and closed; a file dialog or an input box takes the next answer, and an empty one cancels.
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Public ReadOnly Mensajes As New List(Of String)
    Private ReadOnly Respuestas As Queue(Of String)
    Private WithEvents Reloj As New Timer With {.Interval = 50}

    Public Sub New(ParamArray Respuestas() As String)
        Me.Respuestas = New Queue(Of String)(Respuestas)
        Reloj.Start()
    End Sub

    Private Shared Function Campo(ByVal Objeto As Object, ByVal Nombre As String) As Object
        Dim Tipo As Type = Objeto.GetType()
        Do Until Tipo.GetField(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
            Tipo = Tipo.BaseType
        Loop
        Return Tipo.GetField(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Objeto)
    End Function

    Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles Reloj.Tick
        ' The dialog opened last is answered first.
        For Each Ventana As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToArray()
            If Not Ventana.Visible Then Continue For
            Select Case Ventana.GetType().Name
                Case "MessageBoxForm"
                    Mensajes.Add(Campo(Ventana, "msgbox_text"))
                    Ventana.Close()
                Case "DialogForm"
                    Dim Dialogo As Object = Campo(Ventana, "owner")
                    Dim Respuesta As String = Respuestas.Dequeue()
                    If Respuesta = "" Then
                        CType(Campo(Dialogo, "cancelButton"), Button).PerformClick()
                    Else
                        CType(Campo(Dialogo, "fileNameComboBox"), ComboBox).Text = Respuesta
                        CType(Campo(Dialogo, "openSaveButton"), Button).PerformClick()
                    End If
                Case "Form"
                    Ventana.Controls.OfType(Of TextBox)().First().Text = Respuestas.Dequeue()
                    Ventana.AcceptButton.PerformClick()
                Case Else
                    ' Another screen shown as a dialog: its title and texts are read, and Esc's button
                    ' closes it.
                    If Not Ventana.Modal OrElse Ventana.CancelButton Is Nothing Then Continue For
                    Mensajes.Add(String.Join(vbLf, {Ventana.Text}.Concat(Ventana.Controls.Cast(Of Control)().Reverse().Select(Function(C) C.Text))))
                    CType(Ventana.CancelButton, Button).PerformClick()
            End Select
            ' One dialog a tick: the screen that showed it goes on before the next is answered.
            Return
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reloj.Dispose()
    End Sub
End Class
