' Keeps one record of the Informe table in eleven string fields and moves records between those
' fields and the Jet database at Comun.ArchivoPath & Comun.Archivo. Inicializa must run first: it
' loads every row into dbDataSet, creating the table through CrearInformes when the read fails,
' and returns the row count. IrA then copies one cached row into the fields, the properties read
' or set them, and AgregarInforme inserts them as a new row over its own connection. BorrarInforme
' empties the table but leaves dbDataSet as it was, so the cached rows stay stale until Inicializa
' runs again.
Imports System.Data.OleDb

Public Class AD_Informes

    Private dbConexion As OleDbConnection
    Private dbAdaptador As OleDbDataAdapter
    Private dbDataSet As DataSet

    ''' <summary>
    ''' Each field holds one column of the current record as text, in the column order CREATE TABLE
    ''' defines, which is also the order IrA reads and AgregarInforme binds.
    ''' </summary>
    Private AD_Empresa As String '0T
    Private AD_FechaIni As String '1T
    Private AD_HoraIni As String '2T
    Private AD_FechaFin As String
    Private AD_HoraFin As String
    Private AD_Total As String
    Private AD_Entrantes As String
    Private AD_Salientes As String
    Private AD_SMS As String
    Private AD_Voz As String
    Private AD_TotalLin As String

    Public Sub New()

    End Sub

    Public Function Inicializa() As Integer

        Dim st_Archivo As String = Comun.ArchivoPath & Comun.Archivo
        Dim st_ConsultaSQL As String

        ' Any failure in this block, such as Fill on a missing Informe table, goes to
        ' CrearInformes; dbConexion is assigned first so CrearInformes can reuse it.
        Try
            'Creo objeto conexión 
            dbConexion = New OleDbConnection

            'Creo cadena conexión 
            dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & _
                                           ";Persist Security Info=False "


            st_ConsultaSQL = "SELECT * FROM Informe "
            'Creo adaptador 
            dbAdaptador = New OleDbDataAdapter(st_ConsultaSQL, dbConexion)

            dbDataSet = New DataSet

            ' Fill opens and closes the still-closed connection by itself and puts the result in
            ' Tables(0).
            dbAdaptador.Fill(dbDataSet)

            'Abre conexión con la base
            dbConexion.Open()
            'Actualiza la tabla física con los datos del dataAdapter
            dbAdaptador.Update(dbDataSet)
            'Cierra la conexión
            dbConexion.Close()
        Catch
            ' After CrearInformes the table is new and empty, so the count returned below is 0.
            CrearInformes()
        End Try

        'Devuelve la cantidad de registros existentes 
        Return dbDataSet.Tables(0).Rows.Count

    End Function

    ''' <summary>
    ''' Dir is a zero-based index into the rows loaded by the last Inicializa, so a value outside 0
    ''' to count minus 1 makes the row lookup throw. Rows added later by AgregarInforme are not seen
    ''' until Inicializa runs again. Items are read by position, so reordering the columns in CREATE
    ''' TABLE would shift every field; null cells become empty strings through ToString.
    ''' </summary>
    Public Sub IrA(ByVal Dir As Integer)

        'Toma los campos del registro actual y los carga 
        'en las variables de la clase de facturación

        AD_Empresa = dbDataSet.Tables(0).Rows(Dir).Item(0).ToString '0
        AD_FechaIni = dbDataSet.Tables(0).Rows(Dir).Item(1).ToString '1
        AD_HoraIni = dbDataSet.Tables(0).Rows(Dir).Item(2).ToString '2
        AD_FechaFin = dbDataSet.Tables(0).Rows(Dir).Item(3).ToString '3
        AD_HoraFin = dbDataSet.Tables(0).Rows(Dir).Item(4).ToString '4
        AD_Total = dbDataSet.Tables(0).Rows(Dir).Item(5).ToString '5
        AD_Entrantes = dbDataSet.Tables(0).Rows(Dir).Item(6).ToString
        AD_Salientes = dbDataSet.Tables(0).Rows(Dir).Item(7).ToString
        AD_SMS = dbDataSet.Tables(0).Rows(Dir).Item(8).ToString
        AD_Voz = dbDataSet.Tables(0).Rows(Dir).Item(9).ToString
        AD_TotalLin = dbDataSet.Tables(0).Rows(Dir).Item(10).ToString
    End Sub

    Public Sub AgregarInforme()
        Dim st_ConsultaSQL As String
        Dim DbCommand As OleDbCommand
        Dim st_Archivo As String = Comun.ArchivoPath & Comun.Archivo
        Dim DbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & ";Persist Security Info=False ")

        ' OleDb binds the ? markers by position, not by the parameter names, so the AddWithValue
        ' calls below must stay in the same order as this column list.
        st_ConsultaSQL = "INSERT INTO Informe (Empresa,FechaIni,HoraIni,FechaFin,HoraFin,Total,Entrantes,Salientes,SMS,Voz,TotalLin) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"

        ' Uses a separate connection and never touches dbDataSet; Open is outside the Try, so if
        ' it fails there is nothing to close.
        DbConnection.Open()
        DbCommand = New OleDbCommand(st_ConsultaSQL, DbConnection)
        ' Fields never set are Nothing, and If turns them into "", so an unset HoraIni is stored
        ' as an empty string rather than null.
        DbCommand.Parameters.AddWithValue("@Empresa", If(AD_Empresa, ""))
        DbCommand.Parameters.AddWithValue("@FechaIni", If(AD_FechaIni, ""))
        DbCommand.Parameters.AddWithValue("@HoraIni", If(AD_HoraIni, ""))
        DbCommand.Parameters.AddWithValue("@FechaFin", If(AD_FechaFin, ""))
        DbCommand.Parameters.AddWithValue("@HoraFin", If(AD_HoraFin, ""))
        DbCommand.Parameters.AddWithValue("@Total", If(AD_Total, ""))
        DbCommand.Parameters.AddWithValue("@Entrantes", If(AD_Entrantes, ""))
        DbCommand.Parameters.AddWithValue("@Salientes", If(AD_Salientes, ""))
        DbCommand.Parameters.AddWithValue("@SMS", If(AD_SMS, ""))
        DbCommand.Parameters.AddWithValue("@Voz", If(AD_Voz, ""))
        DbCommand.Parameters.AddWithValue("@TotalLin", If(AD_TotalLin, ""))
        Try
            DbCommand.ExecuteNonQuery()
        Finally
            DbConnection.Close()
        End Try
    End Sub

    Public Sub BorrarInforme()
        Dim st_Archivo As String = Comun.ArchivoPath & Comun.Archivo
        Dim st_ConsultaSQL As String
        Dim DbCommand As OleDbCommand
        Dim DbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & ";Persist Security Info=False ")

        ' Removes every row; any error, such as a missing table, is swallowed after closing the
        ' connection, and no table is created here.
        Try
            st_ConsultaSQL = "DELETE FROM Informe"
            DbConnection.Open()
            DbCommand = New OleDbCommand(st_ConsultaSQL, DbConnection)
            DbCommand.ExecuteNonQuery()
            DbConnection.Close()
        Catch
            DbConnection.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Called only from Inicializa's Catch, and relies on dbConexion already being assigned there,
    ''' because it sets only the connection string on it rather than creating a new connection.
    ''' </summary>
    Private Sub CrearInformes()
        Dim st_Archivo As String = Comun.ArchivoPath & Comun.Archivo
        Dim st_ConsultaSQL As String
        Dim DbCommand As OleDbCommand
        Dim DbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & ";Persist Security Info=False ")

        'Crea una tabla en la base con los campos pedidos 
        st_ConsultaSQL = "CREATE TABLE Informe(Empresa char(25), FechaIni char(10), HoraIni char(8), FechaFin char(10), HoraFin char(8), Total char(10), Entrantes char(10), Salientes char(10), SMS char(10), Voz char(10), TotalLin char(10)) "

        DbConnection.Open()
        DbCommand = New OleDbCommand(st_ConsultaSQL, DbConnection)
        ' If CREATE TABLE fails, for example because the table already exists, the Finally closes
        ' the connection and the exception leaves both this method and Inicializa.
        Try
            DbCommand.ExecuteNonQuery()
        Finally
            DbConnection.Close()
        End Try

        'Carga los registros que se necesiten 
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & st_Archivo & _
                                      ";Persist Security Info=False "

        st_ConsultaSQL = "SELECT * FROM Informe"

        'Creo adaptador
        dbAdaptador = New OleDbDataAdapter(st_ConsultaSQL, dbConexion)

        dbDataSet = New DataSet

        ' Reloads the newly created table, so Tables(0) exists with eleven columns and no rows,
        ' which keeps Inicializa's Rows.Count valid.
        dbAdaptador.Fill(dbDataSet)

        'Abre conexión con la base
        dbConexion.Open()
        'Actualiza la tabla física con los datos del dataAdapter
        dbAdaptador.Update(dbDataSet)
        'Cierra la conexión
        dbConexion.Close()

    End Sub

    'propiedades abm

    Public Property Empresa() As String
        Get
            Empresa = AD_Empresa
        End Get
        Set(ByVal Value As String)
            AD_Empresa = Value
        End Set
    End Property
    Public Property FechaIni() As String
        Get
            FechaIni = AD_FechaIni
        End Get
        Set(ByVal Value As String)
            AD_FechaIni = Value
        End Set
    End Property
    Public Property HoraIni() As String
        Get
            HoraIni = AD_HoraIni
        End Get
        Set(ByVal Value As String)
            AD_HoraIni = Value
        End Set
    End Property
    Public Property FechaFin() As String
        Get
            FechaFin = AD_FechaFin
        End Get
        Set(ByVal Value As String)
            AD_FechaFin = Value
        End Set
    End Property
    Public Property HoraFin() As String
        Get
            HoraFin = AD_HoraFin
        End Get
        Set(ByVal Value As String)
            AD_HoraFin = Value
        End Set
    End Property
    Public Property Total() As String
        Get
            Total = AD_Total
        End Get
        Set(ByVal Value As String)
            AD_Total = Value
        End Set
    End Property
    Public Property Entrantes() As String
        Get
            Entrantes = AD_Entrantes
        End Get
        Set(ByVal Value As String)
            AD_Entrantes = Value
        End Set
    End Property
    Public Property Salientes() As String
        Get
            Salientes = AD_Salientes
        End Get
        Set(ByVal Value As String)
            AD_Salientes = Value
        End Set
    End Property
    Public Property SMS() As String
        Get
            SMS = AD_SMS
        End Get
        Set(ByVal Value As String)
            AD_SMS = Value
        End Set
    End Property
    Public Property Voz() As String
        Get
            Voz = AD_Voz
        End Get
        Set(ByVal Value As String)
            AD_Voz = Value
        End Set
    End Property
    ''' <summary>
    ''' TotalLin is the eleventh and last column: Item(10) in IrA and the last ? in AgregarInforme.
    ''' </summary>
    Public Property TotalLin() As String
        Get
            TotalLin = AD_TotalLin
        End Get
        Set(ByVal Value As String)
            AD_TotalLin = Value
        End Set
    End Property


End Class
