Imports System.Data.OleDb

''' <summary>
''' Holds one row of the Grafico4 table, a date text, a count and a line text of up to 15
''' characters. It loads, inserts and deletes that table.
''' </summary>
Public Class AD_Grafico4

    Private dbConexion As OleDbConnection
    Private dbAdaptador As OleDbDataAdapter
    Private dbDataSet As DataSet

    Private AD_Fecha As String
    Private AD_Cantidad As String
    Private AD_Linea As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Loads every Grafico4 row into memory and returns how many there are. IrA reads from this
    ''' copy, so later inserts are not seen until this runs again.
    ''' </summary>
    Public Function Inicializar() As Integer
        Dim st_Archivo As String = Comun.ArchivoPath & Comun.Archivo
        Dim st_ConsultaSQL As String

        Try

            'Creo objeto conexión 
            dbConexion = New OleDbConnection

            'Creo cadena conexión 
            dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & _
                                           ";Persist Security Info=False "

            st_ConsultaSQL = "SELECT * FROM Grafico4  "

            'Creo adaptador 
            dbAdaptador = New OleDbDataAdapter(st_ConsultaSQL, dbConexion)

            dbDataSet = New DataSet

            ' Fill opens and closes the closed connection itself. A missing table makes it throw,
            ' and the Catch then creates the table. The later Update writes nothing, because no
            ' row has changed since Fill.
            dbAdaptador.Fill(dbDataSet)

            'Abre conexión con la base
            dbConexion.Open()
            'Actualiza la tabla física con los datos del dataAdapter
            dbAdaptador.Update(dbDataSet)
            'Cierra la conexión
            dbConexion.Close()
        Catch
            ' Creates the table and reloads it, so the count returned on first use is 0. An error
            ' inside CrearGrafico4 is not caught here.
            CrearGrafico4()
        End Try

        'Devuelve la cantidad de registros existentes en el Grafico4
        Return dbDataSet.Tables(0).Rows.Count

    End Function

    Public Sub IrA(ByVal Dir As Integer)

        ' Any error is swallowed, such as Dir outside 0 to Inicializar() - 1. The fields already
        ' read keep their new values and the rest keep their old ones.
        On Error GoTo L0

        'Toma los campos del registro actual y los carga 
        'en las variables de la clase 
        AD_Fecha = dbDataSet.Tables(0).Rows(Dir).Item(0).ToString
        AD_Cantidad = dbDataSet.Tables(0).Rows(Dir).Item(1).ToString
        AD_Linea = dbDataSet.Tables(0).Rows(Dir).Item(2).ToString

L0:
        If Err.Description <> "" Then
            ' Resume clears Err, so the check at L0 passes on the next pass and the sub returns.
            Resume L0
        End If

    End Sub

    Public Sub AgregarListado()
        Dim st_Archivo As String = Comun.ArchivoPath & Comun.Archivo
        Dim st_ConsultaSQL As String
        Dim DbCommand As OleDbCommand
        Dim DbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & ";Persist Security Info=False ")
        st_ConsultaSQL = "INSERT INTO Grafico4 (Fecha, Cantidad, Linea) VALUES (?, ?, ?)"
        DbConnection.Open()
        DbCommand = New OleDbCommand(st_ConsultaSQL, DbConnection)
        ' OleDb binds ? placeholders by position, not by name, so the three values must follow the
        ' column order of the INSERT. A Nothing value is stored as "".
        DbCommand.Parameters.AddWithValue("@Fecha", If(AD_Fecha, ""))
        ' Cantidad is sent as text into an int column, so it must hold text Jet can convert to an
        ' integer.
        DbCommand.Parameters.AddWithValue("@Cantidad", If(AD_Cantidad, ""))
        DbCommand.Parameters.AddWithValue("@Linea", If(AD_Linea, ""))
        Try
            DbCommand.ExecuteNonQuery()
        Finally
            DbConnection.Close()
        End Try
    End Sub

    Public Sub BorrarGrafico()
        Dim st_Archivo As String = Comun.ArchivoPath & Comun.Archivo
        Dim st_ConsultaSQL As String
        Dim DbCommand As OleDbCommand
        Dim DbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & ";Persist Security Info=False ")

        Try
            st_ConsultaSQL = "DELETE FROM Grafico4"
            DbConnection.Open()
            DbCommand = New OleDbCommand(st_ConsultaSQL, DbConnection)
            DbCommand.ExecuteNonQuery()
            DbConnection.Close()
        Catch
            DbConnection.Close()
            ' A failed delete is treated as a missing table. Creating it leaves an empty table,
            ' which is the same result a delete would give.
            CrearGrafico4()

        End Try

    End Sub


    ''' <summary>
    ''' Creates its own dbConexion, so BorrarGrafico can reach this before Inicializar has run.
    ''' Linea is the third column, and IrA reads it as Item(2).
    ''' </summary>
    Private Sub CrearGrafico4()

        Dim st_Archivo As String = Comun.ArchivoPath & Comun.Archivo
        Dim st_ConsultaSQL As String
        Dim DbCommand As OleDbCommand
        Dim DbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & ";Persist Security Info=False ")

        'Crea una tabla en la base con los campos pedidos 
        st_ConsultaSQL = "CREATE TABLE Grafico4 (Fecha char(10),  Cantidad int, Linea char(15)) "
        DbConnection.Open()
        DbCommand = New OleDbCommand(st_ConsultaSQL, DbConnection)
        Try
            DbCommand.ExecuteNonQuery()
        Finally
            DbConnection.Close()
        End Try

        'Carga los registros que se necesiten 
        'creo objeto conexión 
        dbConexion = New OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & _
                                       ";Persist Security Info=False "

        st_ConsultaSQL = "SELECT * FROM Grafico4  "

        'Creo adaptador 
        dbAdaptador = New OleDbDataAdapter(st_ConsultaSQL, dbConexion)

        dbDataSet = New DataSet

        dbAdaptador.Fill(dbDataSet)

        'Abre conexión con la base
        dbConexion.Open()
        'Actualiza la tabla física con los datos del dataAdapter
        dbAdaptador.Update(dbDataSet)
        'Cierra la conexión
        dbConexion.Close()

    End Sub

    'Propiedaes de la clase (datos almacenados en cada registro de la tabla) 

    Public Property Fecha() As String
        Get
            Fecha = AD_Fecha
        End Get
        Set(ByVal Value As String)
            AD_Fecha = Value
        End Set
    End Property

    Public Property Cantidad() As String
        Get
            Cantidad = AD_Cantidad
        End Get
        Set(ByVal Value As String)
            AD_Cantidad = Value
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

End Class
