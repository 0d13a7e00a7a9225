' Reads and writes rows of the Celdas table (Celda, Fecha, Hora, Linea) in the Jet database file
' whose path is ArchivoPath joined with Archivo. Inicializar or BuscaCelda loads a result set into
' the shared dbDataSet and returns its row count, and IrA then copies one row of that set into the
' four properties. AgregarCelda, ModificaCeldas and BorrarCelda work directly on the file through
' their own connections and don't reload dbDataSet on success. Fecha is dd-MM-yyyy in the
' properties and yyyyMMdd in the table.
Imports System.Data.OleDb

Public Class AD_Celdas

    Private dbConexion As OleDbConnection
    Private dbAdaptador As OleDbDataAdapter
    Private dbDataSet As DataSet

    Private AD_Celda As String
    ''' <summary>
    ''' Holds the date as dd-MM-yyyy: IrA writes it that way, and AgregarCelda and ModificaCeldas
    ''' read characters 1-2, 4-5 and 7-10 from it.
    ''' </summary>
    Private AD_Fecha As String
    Private AD_Hora As String
    Private AD_Linea As String


    Public Property Celda() As String
        Get
            Celda = AD_Celda
        End Get
        Set(ByVal Value As String)
            AD_Celda = Value

        End Set
    End Property
    Public Property Fecha() As String
        Get
            Fecha = AD_Fecha
        End Get
        Set(ByVal Value As String)
            AD_Fecha = Value

        End Set
    End Property
    Public Property Hora() As String
        Get
            Hora = AD_Hora
        End Get
        Set(ByVal Value As String)
            AD_Hora = Value
        End Set
    End Property

    Public Property Linea() As String
        Get
            Linea = AD_Linea
        End Get
        Set(ByVal Value As String)
            AD_Linea = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads every row, ordered by Fecha then Hora, and returns the count, which bounds the row
    ''' indexes that IrA can use.
    ''' </summary>
    Public Function Inicializar() As Integer

        Dim varSQL As String
        Dim rutaArchivo As String

        Try

            rutaArchivo = ArchivoPath & Archivo

            dbConexion = New OleDbConnection
            dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & rutaArchivo & ";Persist Security Info=False "
            varSQL = "SELECT * FROM Celdas ORDER BY  Fecha, Hora"
            dbAdaptador = New OleDb.OleDbDataAdapter(varSQL, dbConexion)
            dbDataSet = New DataSet

            dbAdaptador.Fill(dbDataSet)
            dbConexion.Open()

            dbAdaptador.Update(dbDataSet)
            dbConexion.Close()

        Catch Ex As Exception
            ' Any exception in the Try leads here, not only a missing table; CrearCeldas creates
            ' the table and rebuilds dbDataSet (ordered by Linea, Fecha, Hora), so the count below
            ' reads that new set.
            CrearCeldas()
        End Try
        Return dbDataSet.Tables(0).Rows.Count
    End Function

    ''' <summary>
    ''' Copies row Dir of the loaded set into the fields by column position 0 to 3. An out-of-range
    ''' Dir or other error ends the sub quietly at L0, and fields set before the failing line keep
    ''' their new values.
    ''' </summary>
    Public Sub IrA(ByVal Dir As Integer)
        Dim varFecha As String
        On Error GoTo L0

        AD_Celda = dbDataSet.Tables(0).Rows(Dir).Item(0).ToString
        varFecha = dbDataSet.Tables(0).Rows(Dir).Item(1).ToString
        AD_Hora = dbDataSet.Tables(0).Rows(Dir).Item(2).ToString
        AD_Linea = dbDataSet.Tables(0).Rows(Dir).Item(3).ToString
        ' Rebuilds dd-MM-yyyy from the stored yyyyMMdd: characters 7-8 give the day, 5-6 the month
        ' and 1-4 the year.
        AD_Fecha = Mid(varFecha, 7, 2) & "-" & Mid(varFecha, 5, 2) & "-" & Mid(varFecha, 1, 4)

L0:
        ' Both a normal fall-through and an error reach L0; Resume L0 clears Err, so the second
        ' pass exits.
        If Err.Description = "" Then Exit Sub
        Resume L0

    End Sub

    Public Sub AgregarCelda()
        Dim varFecha As String
        Dim varSQL As String
        Dim rutaArchivo As String

        ' Turns dd-MM-yyyy into yyyyMMdd: characters 7-10 give the year, 4-5 the month and 1-2 the
        ' day, and the separators at 3 and 6 are skipped.
        varFecha = Mid(AD_Fecha, 7, 4) & Mid(AD_Fecha, 4, 2) & Mid(AD_Fecha, 1, 2)

        rutaArchivo = ArchivoPath & Archivo

        Dim dbStandard As OleDbCommand
        Dim dbConexion As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & rutaArchivo & ";Persist Security Info=False ")

        varSQL = "INSERT INTO Celdas (Celda, Fecha, Hora, Linea) VALUES (? , ? , ? , ? )"
        dbConexion.Open()
        dbStandard = New OleDbCommand(varSQL, dbConexion)
        ' OleDb binds ? markers by position, so these calls must stay in the INSERT's column
        ' order; Nothing properties are sent as empty strings.
        dbStandard.Parameters.AddWithValue("?", If(AD_Celda, ""))
        dbStandard.Parameters.AddWithValue("?", varFecha)
        dbStandard.Parameters.AddWithValue("?", If(AD_Hora, ""))
        dbStandard.Parameters.AddWithValue("?", If(AD_Linea, ""))
        Try
            dbStandard.ExecuteNonQuery()
        Finally
            dbConexion.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces dbDataSet with the rows whose Celda equals Buscar, so later IrA calls browse this
    ''' result and not the full table. It has no handler, so a missing table throws to the caller.
    ''' </summary>
    Public Function BuscaCelda(ByVal Buscar As String) As Integer

        Dim varSQL As String
        Dim rutaArchivo As String
        rutaArchivo = ArchivoPath & Archivo

        dbConexion = New OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & rutaArchivo & ";Persist Security Info=False "
        varSQL = "SELECT * FROM Celdas WHERE Celda = ?"

        dbAdaptador = New OleDb.OleDbDataAdapter(varSQL, dbConexion)
        dbAdaptador.SelectCommand.Parameters.AddWithValue("?", If(Buscar, ""))
        dbDataSet = New DataSet

        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()

        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()

        Return dbDataSet.Tables(0).Rows.Count
    End Function

    ''' <summary>
    ''' Deletes every row. On any failure it closes the connection and calls CrearCeldas, which also
    ''' reloads dbDataSet.
    ''' </summary>
    Public Sub BorrarCelda()

        Dim varSQL As String
        Dim rutaArchivo As String
        rutaArchivo = ArchivoPath & Archivo

        Dim dbStandard As OleDbCommand
        Dim dbConexion As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & rutaArchivo & ";Persist Security Info=False ")
        Try
            varSQL = "DELETE FROM Celdas"
            dbConexion.Open()
            dbStandard = New OleDbCommand(varSQL, dbConexion)
            dbStandard.ExecuteNonQuery()

            dbConexion.Close()
        Catch
            dbConexion.Close()
            CrearCeldas()
        End Try
    End Sub

    Public Sub ModificaCeldas()
        Dim varSQL As String
        Dim rutaArchivo As String
        rutaArchivo = ArchivoPath & Archivo

        Dim dbStandard As OleDbCommand
        Dim dbConexion As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & rutaArchivo & ";Persist Security Info=False ")

        ' The same AD_Celda fills both SET and WHERE, so Celda keeps its value in effect; every
        ' row with that Celda gets the new Fecha and Hora, and Linea stays as it was.
        varSQL = "UPDATE Celdas SET Celda = ? , Fecha = ?, Hora = ? WHERE Celda = ?"

        dbConexion.Open()
        dbStandard = New OleDbCommand(varSQL, dbConexion)
        dbStandard.Parameters.AddWithValue("?", If(AD_Celda, ""))
        ' Fecha is stored as yyyyMMdd, as AgregarCelda stores it.
        dbStandard.Parameters.AddWithValue("?", Mid(AD_Fecha, 7, 4) & Mid(AD_Fecha, 4, 2) & Mid(AD_Fecha, 1, 2))
        dbStandard.Parameters.AddWithValue("?", If(AD_Hora, ""))
        dbStandard.Parameters.AddWithValue("?", If(AD_Celda, ""))
        Try
            dbStandard.ExecuteNonQuery()
        Finally
            dbConexion.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Creates the table and then loads it into the shared fields. If CREATE TABLE fails, the
    ''' exception leaves once Finally closes the connection, and the load is skipped.
    ''' </summary>
    Private Sub CrearCeldas()
        Dim varSQL As String
        Dim rutaArchivo As String

        rutaArchivo = ArchivoPath & Archivo

        Dim dbStandard As OleDbCommand
        Dim dbConexion As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & rutaArchivo & ";Persist Security Info=False ")

        'Creación de la tabla
        varSQL = "CREATE TABLE Celdas(Celda char(50), Fecha char(10), Hora char(10), Linea char(20)) "

        dbConexion.Open()
        dbStandard = New OleDbCommand(varSQL, dbConexion)
        Try
            dbStandard.ExecuteNonQuery()
        Finally
            dbConexion.Close()
        End Try

        ' Me. is needed because the local dbConexion shadows the field that the adapter keeps.
        Me.dbConexion = New OleDbConnection
        Me.dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & rutaArchivo & ";Persist Security Info=False "
        varSQL = "SELECT * FROM Celdas ORDER BY Linea, Fecha, Hora"

        dbAdaptador = New OleDb.OleDbDataAdapter(varSQL, Me.dbConexion)
        dbDataSet = New DataSet

        dbAdaptador.Fill(dbDataSet)
        Me.dbConexion.Open()

        dbAdaptador.Update(dbDataSet)
        Me.dbConexion.Close()


    End Sub
End Class
