' Reads and writes the Lineas table, one Numero and Llamadas pair per row, in the Access file at
' ArchivoPath & Archivo. Queries replace the shared dbDataSet and return its row count, IrA copies
' one row into the fields behind Numero and Llamadas, and AgregarLineas and ModificaLineas write
' those fields back. Inicializa and BorrarLineas fall back to CrearLineas when their statement
' fails; CrearLineas builds the table and leaves dbDataSet holding its empty contents.
Imports System.Data.OleDb


Public Class AD_Lineas
    Private dbConexion As OleDbConnection
    Private dbAdaptador As OleDbDataAdapter
    Private dbDataSet As DataSet
    Private AD_Numero, AD_Llamadas As String


    ''' <summary>
    ''' Returns the Lineas row count, ordered by Llamadas descending. Any failure inside the Try,
    ''' not only a missing table, leads to CrearLineas, and when that path succeeds the count is 0.
    ''' </summary>
    Public Function Inicializa() As Integer

        Dim Comando As String
        Dim ArchivoSel As String

        Try

            ArchivoSel = ArchivoPath & Archivo
            dbConexion = New OleDbConnection
            dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                          "Data Source=" & ArchivoSel & ";" & _
                                          "Persist Security Info=False "

            Comando = "SELECT * FROM Lineas ORDER BY Llamadas DESC"

            dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)
            dbDataSet = New System.Data.DataSet()
            dbAdaptador.Fill(dbDataSet)
            dbConexion.Open()
            dbAdaptador.Update(dbDataSet)
            dbConexion.Close()

        Catch
            CrearLineas()

        End Try


        Inicializa = dbDataSet.Tables(0).Rows.Count

    End Function

    ''' <summary>
    ''' Loads only the rows whose Numero equals Buscar, with Nothing treated as empty, so a later
    ''' IrA walks the matches; the result is their count.
    ''' </summary>
    Public Function BuscaNumero(ByVal Buscar As String) As Integer
        Dim Comando As String
        Dim ArchivoSel As String

        ArchivoSel = ArchivoPath & Archivo
        dbConexion = New System.Data.OleDb.OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source=" & ArchivoSel & ";" & _
                                      "Persist Security Info=False "

        Comando = "SELECT * FROM Lineas WHERE Numero = ?"

        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)
        ' The ? is bound by position, so the parameter name does not matter.
        dbAdaptador.SelectCommand.Parameters.AddWithValue("@Numero", If(Buscar, ""))

        dbDataSet = New System.Data.DataSet()

        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()
        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()
        BuscaNumero = dbDataSet.Tables(0).Rows.Count
    End Function

    ''' <summary>
    ''' Copies columns 0 and 1 of row Dir of the latest result. Dir runs from 0 to the last returned
    ''' count minus 1, and other values throw.
    ''' </summary>
    Public Sub IrA(ByVal Dir As Integer)
        AD_Numero = dbDataSet.Tables(0).Rows(Dir).Item(0).ToString
        AD_Llamadas = dbDataSet.Tables(0).Rows(Dir).Item(1).ToString
    End Sub

    Public Sub AgregarLineas()

        Dim Comando As String
        Dim ArchivoSel As String

        ArchivoSel = ArchivoPath & Archivo

        Dim comAdd As OleDbCommand
        Dim curConn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                                             ArchivoSel & _
                                                             ";Persist Security Info=False ")
        Comando = "INSERT INTO Lineas (Numero, Llamadas) VALUES (?, ?)"

        curConn.Open()

        comAdd = New OleDbCommand(Comando, curConn)
        comAdd.Parameters.AddWithValue("@Numero", If(AD_Numero, ""))
        comAdd.Parameters.AddWithValue("@Llamadas", If(AD_Llamadas, ""))
        ' Open happens outside the Try, so only the insert itself is covered by the Finally that
        ' closes the connection.
        Try
            comAdd.ExecuteNonQuery()
        Finally
            curConn.Close()
        End Try
    End Sub

    Public Sub ModificaLineas()

        Dim Comando As String
        Dim ArchivoSel As String

        ArchivoSel = ArchivoPath & Archivo

        Dim comAdd As OleDbCommand
        Dim curConn As OleDbConnection = New OleDb.OleDbConnection( _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            ArchivoSel & ";Persist Security Info=False ")

        ' The three ? take AD_Numero, AD_Llamadas and AD_Numero in that order, so the row keyed by
        ' the current Numero gets the new Llamadas; Numero itself cannot be changed through this
        ' method.
        Comando = "UPDATE Lineas SET " & _
                  "Numero = ? , " & _
                  "Llamadas = ?" & _
                  " WHERE Numero = ?"


        curConn.Open()
        comAdd = New OleDbCommand(Comando, curConn)
        comAdd.Parameters.AddWithValue("@Numero", If(AD_Numero, ""))
        comAdd.Parameters.AddWithValue("@Llamadas", If(AD_Llamadas, ""))
        comAdd.Parameters.AddWithValue("@NumeroBuscado", If(AD_Numero, ""))
        Try
            comAdd.ExecuteNonQuery()
        Finally
            curConn.Close()
        End Try
    End Sub

    Public Sub BorrarLineas()

        Dim Comando As String
        Dim ArchivoSel As String

        ArchivoSel = ArchivoPath & Archivo

        Dim comAdd As OleDbCommand
        Dim curConn As OleDbConnection = New OleDb.OleDbConnection( _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            ArchivoSel & _
            ";Persist Security Info=False ")
        ' Deletes every Lineas row in one statement. If the Open or the DELETE throws, the
        ' connection is closed and CrearLineas is tried, which on success also loads dbDataSet
        ' with the empty table.
        Try
            Comando = "DELETE FROM Lineas"
            curConn.Open()

            comAdd = New OleDbCommand(Comando, curConn)
            comAdd.ExecuteNonQuery()
            curConn.Close()
        Catch
            curConn.Close()
            CrearLineas()
        End Try

    End Sub

    ''' <summary>
    ''' Unlike CrearInteres, this has no Catch, so a CREATE TABLE failure reaches the caller.
    ''' </summary>
    Private Sub CrearLineas()

        Dim Comando As String
        Dim ArchivoSel As String
        Dim curConn As OleDbConnection

        ArchivoSel = ArchivoPath & Archivo
        Dim comAdd As OleDbCommand
        curConn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                            ArchivoSel & _
                                             ";Persist Security Info=False ")
        ' Numero is fixed at 15 characters and Llamadas is an integer, while AgregarLineas and
        ' ModificaLineas pass Llamadas as text.
        Comando = "CREATE TABLE Lineas(Numero char(15), Llamadas int) "
        curConn.Open()

        comAdd = New OleDbCommand(Comando, curConn)
        Try
            comAdd.ExecuteNonQuery()
        Finally
            curConn.Close()
        End Try

        ' Created here too, since BorrarLineas can get here before Inicializa has run.
        dbConexion = New OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source=" & ArchivoSel & ";" & _
                                      "Persist Security Info=False "

        Comando = "SELECT * FROM Lineas"

        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)

        dbDataSet = New System.Data.DataSet()

        ' Loading the new, empty table gives dbDataSet a table with zero rows, so Inicializa's
        ' count after creation is 0.
        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()
        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()

    End Sub

    Public Property Numero() As String
        Get
            Return AD_Numero
        End Get
        Set(ByVal Value As String)
            AD_Numero = Value
        End Set
    End Property


    ''' <summary>
    ''' Held as text even though the column is an integer; IrA fills it through ToString.
    ''' </summary>
    Public Property Llamadas() As String
        Get
            Return AD_Llamadas
        End Get
        Set(ByVal Value As String)
            AD_Llamadas = Value
        End Set
    End Property


End Class
