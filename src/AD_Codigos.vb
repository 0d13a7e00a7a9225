' Looks up rows of the Codigos table in telefonos.accdb, a path relative to the working directory,
' either by exact Codigo or by a substring of Localidad. Each search replaces the shared
' dbDataSet. BuscarCodigo also copies its first match into the properties, while after
' BuscarLocalidad the caller picks rows with IrA.
Imports System.Data.OleDb

Public Class AD_Codigos

    Private dbConexion As OleDbConnection
    Private dbAdaptador As OleDbDataAdapter
    Private dbDataSet As DataSet
    Private AD_Codigo As String
    Private AD_Localidad As String

    Public Property Codigo() As String
        Get
            Codigo = AD_Codigo
        End Get
        Set(ByVal Value As String)
            AD_Codigo = Value

        End Set
    End Property

    Public Property Localidad() As String
        Get
            Localidad = AD_Localidad
        End Get
        Set(Value As String)
            AD_Localidad = Value

        End Set
    End Property

    ''' <summary>
    ''' Clears both properties before it checks the result, so when nothing matches, Codigo and
    ''' Localidad read as empty strings and the return is 0.
    ''' </summary>
    Public Function BuscarCodigo(ByVal Codigo As String) As Integer
        Dim varSQL As String

        varSQL = "SELECT * FROM Codigos WHERE Codigo = ? ORDER BY Codigo"

        dbConexion = New OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=telefonos.accdb;Persist Security Info=False "

        dbAdaptador = New OleDb.OleDbDataAdapter(varSQL, dbConexion)
        dbAdaptador.SelectCommand.Parameters.AddWithValue("?", If(Codigo, ""))
        dbDataSet = New DataSet

        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()

        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()

        BorraRegistro()

        If dbDataSet.Tables(0).Rows.Count > 0 Then
            CargarCodigo()
        End If

        Return dbDataSet.Tables(0).Rows.Count
    End Function

    Public Function BuscarLocalidad(ByVal Localidad As String) As Object
        Dim varSQL As String

        varSQL = "SELECT * FROM Codigos WHERE Localidad LIKE ? ORDER BY Localidad"

        dbConexion = New OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=telefonos.accdb;Persist Security Info=False "

        dbAdaptador = New OleDb.OleDbDataAdapter(varSQL, dbConexion)
        ' The % wildcards make this a substring match; an empty or Nothing Localidad gives %%,
        ' which matches every row with a non-null Localidad.
        dbAdaptador.SelectCommand.Parameters.AddWithValue("?", "%" & Localidad & "%")
        dbDataSet = New DataSet

        dbAdaptador.Fill(dbDataSet)
        dbConexion.Open()

        dbAdaptador.Update(dbDataSet)
        dbConexion.Close()

        Return dbDataSet.Tables(0).Rows.Count
    End Function


    ''' <summary>
    ''' Unlike CargarCodigo it doesn't trim, and it has no handler, so a Dir outside 0 to count-1
    ''' throws.
    ''' </summary>
    Public Sub IrA(ByVal Dir As Integer)

        AD_Codigo = dbDataSet.Tables(0).Rows(Dir).Item(0).ToString
        AD_Localidad = dbDataSet.Tables(0).Rows(Dir).Item(1).ToString
    End Sub

    Public Sub AgregarCodigo()
        Dim varSQL As String

        dbConexion = New OleDbConnection
        dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=telefonos.accdb;Persist Security Info=False "

        varSQL = "INSERT INTO Codigos (Codigos, Localidad) VALUES (@ad_codigo, @ad_localidad)"
        dbAdaptador = New OleDb.OleDbDataAdapter(varSQL, dbConexion)
    End Sub

    ''' <summary>
    ''' Reads only row 0, trimmed, so when there are several matches the others are reached through
    ''' IrA.
    ''' </summary>
    Private Sub CargarCodigo()

        AD_Codigo = Trim(dbDataSet.Tables(0).Rows(0).Item(0))
        AD_Localidad = Trim(dbDataSet.Tables(0).Rows(0).Item(1))

    End Sub

    Private Sub BorraRegistro()

        AD_Codigo = ""
        AD_Localidad = ""

    End Sub

End Class
