' Manages the eleven-column Listados table in the Access file at ArchivoPath & Archivo, and
' CrearBD makes a new Access file and has each global data object initialize against it. Listing,
' search and grouping methods each replace the shared dbDataSet and return its row count. IrA then
' copies one row of that latest result into the fields behind the properties and rewrites Fecha on
' the way, while AgregarListado inserts the current field values as a new row. Inicializar,
' ListarCeldas and Listar fall back to CrearListados when their query fails, and CrearListados
' needs dbConexion to have been assigned first.
Imports System.Data.OleDb
Public Class AD_Listados

    Private dbConexion As OleDbConnection
    Private dbAdaptador As OleDbDataAdapter
    Private dbDataSet As DataSet
    ''' <summary>
    ''' Current record, one field per Listados column in table order; IrA fills them and
    ''' AgregarListado writes them, sending Nothing as an empty string.
    ''' </summary>
    Private AD_Linea, AD_Fecha, AD_Hora, AD_Otro, AD_EntSal, AD_Tipo As String
    Private AD_Celda, AD_Provincia, AD_Empresa, AD_Causa, AD_Año As String

    ''' <summary>
    ''' Creates a new Access file named Cambio plus .accdb in the application folder and points the
    ''' global Archivo at it, then runs the initializer of each global data object in turn. Archivo
    ''' must be assigned before those calls, since every method here opens ArchivoPath &amp; Archivo
    ''' rather than the startup path used for creation.
    ''' </summary>
    Public Sub CrearBD(ByVal Cambio As String)
        Dim cat As ADOX.Catalog
        Dim path

        cat = New ADOX.Catalog

        Archivo = Cambio + ".accdb"
        path = Application.StartupPath & "\" & Archivo
        ' ADOX Catalog.Create builds the empty database file from this connection string; an error
        ' here stops CrearBD before any initializer runs.
        cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=" & path & "; Jet OLEDB:Engine Type=5")
        Console.WriteLine("Database Created Successfully")
        cat = Nothing

        objListadosAD.Inicializar()
        objLineasAD.Inicializa()
        objInformesAD.Inicializa()
        objInteresAD.Inicializa()

        objGraficoDiaAD.Inicializar()
        objGraficoSemAD.Inicializar()
        objGraficoMesAD.Inicializar()
        objGraficoLinAD.Inicializar()

        objCeldasAD.Inicializar()
        objDependenciaAD.Inicializar()

    End Sub
    ''' <summary>
    ''' Loads all Listados rows ordered by Linea, then Fecha, then Hora, and returns the count. Any
    ''' failure in the Try goes to CrearListados, which relies on the dbConexion assigned at the
    ''' start of the Try.
    ''' </summary>
    Public Function Inicializar() As Integer

        Dim Comando As String
        Dim ArchivoSel As String

        Try
            ArchivoSel = ArchivoPath & Archivo
            dbConexion = New OleDbConnection
            dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                         "Data Source=" & ArchivoSel & ";" & _
                                         "Persist Security Info=False "
            Comando = "SELECT * FROM Listados ORDER BY Linea, Fecha, Hora"
            dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)
            dbDataSet = New System.Data.DataSet()
            dbAdaptador.Fill(dbDataSet)
            dbConexion.Open()
            dbAdaptador.Update(dbDataSet)
            dbConexion.Close()
        Catch
            CrearListados()
        End Try

        Inicializar = dbDataSet.Tables(0).Rows.Count

    End Function

    Public Function ListarCeldas() As Integer
        Dim Comando As String
        Dim ArchivoSel As String

        Try
            ArchivoSel = ArchivoPath & Archivo
            dbConexion = New OleDbConnection
            dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                         "Data Source=" & ArchivoSel & ";" & _
                                         "Persist Security Info=False "
            ' Rows whose Celda is 'SMS' are skipped, and so are rows with a Null Celda, because <>
            ' never matches Null. Rows from AgregarListado always carry at least an empty string.
            Comando = "SELECT * FROM Listados WHERE Celda <> 'SMS' ORDER BY  Fecha, Hora"
            dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)
            dbDataSet = New System.Data.DataSet()
            dbAdaptador.Fill(dbDataSet)
            dbConexion.Open()
            dbAdaptador.Update(dbDataSet)
            dbConexion.Close()
        Catch
            CrearListados()
        End Try

        ListarCeldas = dbDataSet.Tables(0).Rows.Count
    End Function
    Public Function Listar(ByVal Orden As String) As Integer

        Dim Comando As String
        Dim ArchivoSel As String


        Try
            ArchivoSel = ArchivoPath & Archivo

            ' Only the exact strings Fecha and -Fecha are expanded, adding Hora as the tie-breaker
            ' in the same direction. Any other Orden is pasted into ORDER BY as is, so it must be
            ' a valid column list; an invalid one makes Fill fail and lands in CrearListados.
            If Orden = "Fecha" Then Orden = "Fecha ASC, Hora ASC"
            If Orden = "-Fecha" Then Orden = "Fecha DESC, Hora DESC"

            dbConexion = New OleDbConnection
            dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                         "Data Source=" & ArchivoSel & ";" & _
                                         "Persist Security Info=False "

            Comando = "SELECT * FROM Listados ORDER BY " & Orden
            dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)
            dbDataSet = New System.Data.DataSet()
            dbAdaptador.Fill(dbDataSet)
            dbConexion.Open()
            dbAdaptador.Update(dbDataSet)
            dbConexion.Close()

        Catch
            CrearListados()
        End Try

        Listar = dbDataSet.Tables(0).Rows.Count

    End Function

    Public Function BuscaOtro(ByVal Otro As String) As Integer
        Dim Comando As String
        Dim ArchivoSel As String

        ArchivoSel = ArchivoPath & Archivo
        dbConexion = New System.Data.OleDb.OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source=" & ArchivoSel & ";" & _
                                      "Persist Security Info=False "

        ' Counts rows whose Otro equals the argument, with Nothing matching as empty, and keeps
        ' them for IrA.
        Comando = "SELECT * FROM Listados WHERE Otro = ?"

        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)
        dbAdaptador.SelectCommand.Parameters.AddWithValue("@Otro", If(Otro, ""))

        dbDataSet = New System.Data.DataSet()

        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()
        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()
        BuscaOtro = dbDataSet.Tables(0).Rows.Count
    End Function

    Public Function Agrupar(ByVal Orden As String) As Integer
        Dim Comando As String
        Dim ArchivoSel As String

        ArchivoSel = ArchivoPath & Archivo
        dbConexion = New System.Data.OleDb.OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source=" & ArchivoSel & ";" & _
                                      "Persist Security Info=False "

        ' Agrupar("Provincia") builds SELECT Provincia , COUNT(*) AS Orden FROM Listados GROUP BY
        ' Provincia, which gives one row per distinct value with its count, so the return is the
        ' number of distinct values. The alias Orden is a literal column name, not the argument.
        Comando = "SELECT " & Orden & " , COUNT(*) AS Orden FROM Listados GROUP BY " & Orden

        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)

        dbDataSet = New System.Data.DataSet()

        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()
        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()
        Agrupar = dbDataSet.Tables(0).Rows.Count
    End Function

    Public Function BuscaIntervenidas() As Integer
        Dim Comando As String
        Dim ArchivoSel As String

        ArchivoSel = ArchivoPath & Archivo
        dbConexion = New OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0; " & _
                                      "Data Source=" & ArchivoSel & "; " & _
                                      "Persist Security Info=False "

        ' Gives one row per distinct Linea with its record count. After this, IrA puts Linea into
        ' AD_Linea and the count into AD_Fecha, then stops at column 2.
        Comando = "SELECT Linea, COUNT(*) AS Orden FROM Listados  GROUP BY Linea"

        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)

        dbDataSet = New System.Data.DataSet()

        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()
        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()
        BuscaIntervenidas = dbDataSet.Tables(0).Rows.Count
    End Function

    ''' <summary>
    ''' Copies row Dir of the latest result column by column, then reorders Fecha as characters 7-8,
    ''' 5-6 and 1-4 joined by slashes, so 12345678 becomes 78/56/1234.
    ''' </summary>
    Public Sub IrA(ByVal Dir As Integer)

        ' Any error, such as an index past the result's rows or columns, jumps to Final. The
        ' fields read so far are already replaced and the rest keep the previous record; for a
        ' two-column grouped result, Linea and Fecha are set and Fecha is not reformatted.
        On Error GoTo Final
        AD_Linea = dbDataSet.Tables(0).Rows(Dir).Item(0).ToString
        AD_Fecha = dbDataSet.Tables(0).Rows(Dir).Item(1).ToString
        AD_Hora = dbDataSet.Tables(0).Rows(Dir).Item(2).ToString
        AD_Otro = dbDataSet.Tables(0).Rows(Dir).Item(3).ToString
        AD_EntSal = dbDataSet.Tables(0).Rows(Dir).Item(4).ToString
        AD_Tipo = dbDataSet.Tables(0).Rows(Dir).Item(5).ToString
        AD_Celda = dbDataSet.Tables(0).Rows(Dir).Item(6).ToString
        AD_Provincia = dbDataSet.Tables(0).Rows(Dir).Item(7).ToString
        AD_Empresa = dbDataSet.Tables(0).Rows(Dir).Item(8).ToString
        AD_Causa = dbDataSet.Tables(0).Rows(Dir).Item(9).ToString
        AD_Año = dbDataSet.Tables(0).Rows(Dir).Item(10).ToString

        Dim Fecha As String = AD_Fecha

        AD_Fecha = Mid(Fecha, 7, 2) & "/" & _
                    Mid(Fecha, 5, 2) & "/" & _
                    Mid(Fecha, 1, 4)

Final:
        ' Resume Final clears the error and comes back to this test, which then sees an empty
        ' description and lets the Sub end without raising.
        If Err.Description <> "" Then Resume Final
    End Sub

    Public Sub AgregarListado()

        Dim Comando As String
        Dim ArchivoSel As String
        Dim Posicion As Integer

        ArchivoSel = ArchivoPath & Archivo

        ' Keeps at most the first 8 characters to fit Hora char(8): 12:34:56.789 becomes 12:34:56.
        AD_Hora = Mid(AD_Hora, 1, 8)

        ' Only the first apostrophe in Celda becomes a space, so a'b'c is stored as a b'c. Mid
        ' with Len(AD_Celda) as the length simply takes the rest of the string.
        Posicion = InStr(AD_Celda, "'")
        If Posicion > 0 Then
            AD_Celda = Mid(AD_Celda, 1, Posicion - 1) & _
                        " " & _
                        Mid(AD_Celda, Posicion + 1, Len(AD_Celda))
        End If

        Dim comAdd As OleDbCommand
        Dim curConn As OleDbConnection = New OleDbConnection( _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            ArchivoSel & _
            ";Persist Security Info=False ")
        ' Values are bound by position, so the AddWithValue calls below must stay in this column
        ' order.
        Comando = "INSERT INTO Listados (Linea, Fecha, Hora, Otro, EntSal, Tipo, Celda, Provincia, Empresa, Causa, Año) " & _
                  "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"


        curConn.Open()
        comAdd = New OleDbCommand(Comando, curConn)
        comAdd.Parameters.AddWithValue("@Linea", If(AD_Linea, ""))
        ' Fecha is written exactly as set; the slash form IrA builds is not converted back here.
        comAdd.Parameters.AddWithValue("@Fecha", If(AD_Fecha, ""))
        comAdd.Parameters.AddWithValue("@Hora", If(AD_Hora, ""))
        comAdd.Parameters.AddWithValue("@Otro", If(AD_Otro, ""))
        comAdd.Parameters.AddWithValue("@EntSal", If(AD_EntSal, ""))
        comAdd.Parameters.AddWithValue("@Tipo", If(AD_Tipo, ""))
        comAdd.Parameters.AddWithValue("@Celda", If(AD_Celda, ""))
        comAdd.Parameters.AddWithValue("@Provincia", If(AD_Provincia, ""))
        comAdd.Parameters.AddWithValue("@Empresa", If(AD_Empresa, ""))
        comAdd.Parameters.AddWithValue("@Causa", If(AD_Causa, ""))
        comAdd.Parameters.AddWithValue("@Anio", If(AD_Año, ""))
        Try
            comAdd.ExecuteNonQuery()
        Finally
            curConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Column widths set the storage limits: Causa holds 5 characters and Año 4. There is no Catch,
    ''' so an existing table makes CREATE TABLE throw to the caller.
    ''' </summary>
    Private Sub CrearListados()

        Dim Comando As String
        Dim ArchivoSel As String
        Dim curConn As OleDbConnection

        ArchivoSel = ArchivoPath & Archivo
        Dim comAdd As OleDbCommand
        curConn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                            ArchivoSel & _
                                             ";Persist Security Info=False ")
        ' Every column is fixed-length text, including Fecha, Hora and Año, so ORDER BY on them
        ' compares strings.
        Comando = "CREATE TABLE Listados (" & _
                  "Linea char(20), " & _
                  "Fecha char(10), " & _
                  "Hora char(8), " & _
                  "Otro char(20), " & _
                  "EntSal char(10), " & _
                  "Tipo char(50), " & _
                  "Celda char(50), " & _
                  "Provincia char(50), " & _
                  "Empresa char(20), " & _
                  "Causa char(5), " & _
                  "Año char(4)) "

        curConn.Open()

        comAdd = New OleDbCommand(Comando, curConn)
        Try
            comAdd.ExecuteNonQuery()
        Finally
            curConn.Close()
        End Try

        ' dbConexion is not created here, so this depends on the caller having assigned it before
        ' the failure. Inicializar, ListarCeldas and Listar all do so early in their Try.
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source=" & ArchivoSel & ";" & _
                                      "Persist Security Info=False "

        Comando = "SELECT * FROM Listados"

        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)

        dbDataSet = New System.Data.DataSet()

        ' The new table is empty, so the caller's row count after creation is 0.
        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()
        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()

    End Sub

    Public Property Linea() As String
        Get
            Return AD_Linea
        End Get
        Set(ByVal Value As String)
            AD_Linea = Value
        End Set
    End Property

    ''' <summary>
    ''' After IrA this holds the slash-separated form built there, not the stored text.
    ''' </summary>
    Public Property Fecha() As String
        Get
            Return AD_Fecha
        End Get
        Set(ByVal Value As String)
            AD_Fecha = Value
        End Set
    End Property

    Public Property Hora() As String
        Get
            Return AD_Hora
        End Get
        Set(ByVal Value As String)
            AD_Hora = Value
        End Set
    End Property

    Public Property Otro() As String
        Get
            Return AD_Otro
        End Get
        Set(ByVal Value As String)
            AD_Otro = Value
        End Set
    End Property

    Public Property EntSal() As String
        Get
            Return AD_EntSal
        End Get
        Set(ByVal Value As String)
            AD_EntSal = Value
        End Set
    End Property

    Public Property Tipo() As String
        Get
            Return AD_Tipo
        End Get
        Set(ByVal Value As String)
            AD_Tipo = Value
        End Set
    End Property

    Public Property Celda() As String
        Get
            Return AD_Celda
        End Get
        Set(ByVal Value As String)
            AD_Celda = Value
        End Set
    End Property

    Public Property Provincia() As String
        Get
            Return AD_Provincia
        End Get
        Set(ByVal Value As String)
            AD_Provincia = Value
        End Set
    End Property

    Public Property Empresa() As String
        Get
            Return AD_Empresa
        End Get
        Set(ByVal Value As String)
            AD_Empresa = Value
        End Set
    End Property

    Public Property Causa() As String
        Get
            Return AD_Causa
        End Get
        Set(ByVal Value As String)
            AD_Causa = Value
        End Set
    End Property

    Public Property Año() As String
        Get
            Return AD_Año
        End Get
        Set(ByVal Value As String)
            AD_Año = Value
        End Set
    End Property


End Class
