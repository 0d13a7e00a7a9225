' Reads and writes the Interes table of the Access file at ArchivoPath & Archivo through Jet OLE
' DB, and creates the table when it cannot be read. Query methods replace the shared dbDataSet and
' return its row count. IrA then copies one row of that latest result into the Numero and Llamadas
' fields, which the properties expose and AgregarLineas and ModificaLineas write back. A query
' must run before IrA, and the fields must be set before an insert or update.
Imports System.Data.OleDb

Public Class AD_Interes
    Private dbConexion As OleDbConnection
    Private dbAdaptador As OleDbDataAdapter
    Private dbDataSet As DataSet
    ''' <summary>
    ''' Current record: IrA or the properties fill it, and the insert and update methods read it,
    ''' sending Nothing as an empty string.
    ''' </summary>
    Private AD_Numero, AD_Llamadas As String
    ''' <summary>
    ''' Loads all Interes rows, highest Llamadas first, and returns how many there are. Any failure
    ''' in the Try, not only a missing table, sends control to CrearInteres, which creates the table
    ''' and reloads dbDataSet, so a new file yields 0.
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

            Comando = "SELECT * FROM Interes ORDER BY Llamadas DESC"

            dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)
            dbDataSet = New System.Data.DataSet()
            ' Fill opens and closes the connection by itself; the explicit Open and Close below
            ' only surround Update.
            dbAdaptador.Fill(dbDataSet)
            dbConexion.Open()
            dbAdaptador.Update(dbDataSet)
            dbConexion.Close()

        Catch
            CrearInteres()
        End Try


        Inicializa = dbDataSet.Tables(0).Rows.Count

    End Function
    ''' <summary>
    ''' Counts rows whose Numero equals Buscar and leaves them in dbDataSet, so IrA(0) reaches the
    ''' first match; a Nothing argument is searched as an empty string.
    ''' </summary>
    Public Function BuscaNumero(ByVal Buscar As String) As Integer
        Dim Comando As String
        Dim ArchivoSel As String

        ArchivoSel = ArchivoPath & Archivo
        dbConexion = New System.Data.OleDb.OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source=" & ArchivoSel & ";" & _
                                      "Persist Security Info=False "

        Comando = "SELECT * FROM Interes WHERE Numero = ?"

        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)
        ' OLE DB binds ? placeholders by position, not by the parameter name.
        dbAdaptador.SelectCommand.Parameters.AddWithValue("@Numero", If(Buscar, ""))

        dbDataSet = New System.Data.DataSet()

        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()
        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()
        BuscaNumero = dbDataSet.Tables(0).Rows.Count
    End Function

    ''' <summary>
    ''' Dir is a zero-based index into the latest result, and an index at or past the returned count
    ''' throws. Items 0 and 1 are the first two columns, which after ComparaLineas are
    ''' Interes.Numero and Interes.Llamadas, since SELECT * lists Interes first.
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
        Comando = "INSERT INTO Interes (Numero, Llamadas) VALUES (?, ?)"


        curConn.Open()

        comAdd = New OleDbCommand(Comando, curConn)
        comAdd.Parameters.AddWithValue("@Numero", If(AD_Numero, ""))
        comAdd.Parameters.AddWithValue("@Llamadas", If(AD_Llamadas, ""))
        ' The connection is opened before the Try, so a failed Open throws with nothing to close,
        ' while a failed insert still closes it.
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
        ' Parameters fill the three ? in order: new Numero, Llamadas, then the WHERE key. Both the
        ' first and third take AD_Numero, so the row matching the current Numero gets its Llamadas
        ' replaced and its Numero rewritten unchanged.
        Comando = "UPDATE Interes SET " & _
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

    Public Function ComparaLineas() As Integer

        Dim Comando As String
        Dim ArchivoSel As String


        ArchivoSel = ArchivoPath & Archivo
        dbConexion = New System.Data.OleDb.OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source=" & ArchivoSel & ";" & _
                                      "Persist Security Info=False "

        ' Inner join on Numero: a number present once in Interes and twice in Lineas gives 2 rows,
        ' and numbers in only one table give none; the return value counts these pairs.
        Comando = "SELECT * FROM Interes,Lineas WHERE Interes.Numero = Lineas.Numero "


        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)

        dbDataSet = New System.Data.DataSet()

        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()
        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()
        ComparaLineas = dbDataSet.Tables(0).Rows.Count
    End Function

    Public Function BorraLineas() As Integer
        Dim Comando As String
        Dim ArchivoSel As String

        ArchivoSel = ArchivoPath & Archivo
        dbConexion = New System.Data.OleDb.OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source=" & ArchivoSel & ";" & _
                                      "Persist Security Info=False "

        Comando = "DELETE FROM Interes"

        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)

        dbDataSet = New System.Data.DataSet()

        ' Fill runs the DELETE through the adapter and removes every Interes row; the result is
        ' the constant 0, not the number deleted.
        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()
        dbConexion.Close()
        BorraLineas = 0
    End Function

    ''' <summary>
    ''' Creates Interes with a 15-character Numero and an integer Llamadas, then reloads dbDataSet
    ''' from it so Inicializa can count rows. A failed CREATE, for example when the table already
    ''' exists, is swallowed, but a failure of the reload reaches the caller.
    ''' </summary>
    Private Sub CrearInteres()

        Dim Comando As String
        Dim ArchivoSel As String
        Dim curConn As OleDbConnection

        ArchivoSel = ArchivoPath & Archivo
        Dim comAdd As OleDbCommand
        curConn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                            ArchivoSel & _
                                             ";Persist Security Info=False ")

        Try
            Comando = "CREATE TABLE Interes(Numero char(15), Llamadas int) "
            curConn.Open()

            comAdd = New OleDbCommand(Comando, curConn)
            comAdd.ExecuteNonQuery()
            curConn.Close()
        Catch
            curConn.Close()
        End Try
        ArchivoSel = ArchivoPath & Archivo
        dbConexion = New System.Data.OleDb.OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source=" & ArchivoSel & ";" & _
                                      "Persist Security Info=False "

        Comando = "SELECT * FROM Interes  "

        dbAdaptador = New System.Data.OleDb.OleDbDataAdapter(Comando, dbConexion)

        dbDataSet = New System.Data.DataSet()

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


    Public Property Llamadas() As String
        Get
            Return AD_Llamadas
        End Get
        Set(ByVal Value As String)
            AD_Llamadas = Value
        End Set
    End Property


End Class
