' Keeps one delegation record (code, name, locality) in the Delegacion table of Dependencia.cb, a
' file relative to the working directory. Inicializar loads the table, copies its first row into
' the properties and returns the name, and it creates the table when loading fails. NuevaDep
' inserts the properties as a new row, and ModificarDep writes them over every row, so the table
' is treated as holding a single record.
Imports System.Data.OleDb

Public Class AD_Delegacion

    Private dbConexion As OleDbConnection
    Private dbAdaptador As OleDbDataAdapter
    Private dbDataSet As DataSet

    ''' <summary>
    ''' Maps to the Delegacion column, the second column of the table.
    ''' </summary>
    Private AD_Nombre As String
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
        Set(ByVal Value As String)
            AD_Localidad = Value

        End Set
    End Property
    Public Property Nombre() As String
        Get
            Nombre = AD_Nombre
        End Get
        Set(ByVal Value As String)
            AD_Nombre = Value

        End Set
    End Property
    ''' <summary>
    ''' Returns the first row's name, or an empty string for an empty table. On the Catch path
    ''' AD_Nombre is not touched, so a fresh instance returns Nothing after the table is created.
    ''' </summary>
    Public Function Inicializar() As String

        Dim varSQL As String

        Try
            dbConexion = New OleDbConnection
            dbConexion.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=Dependencia.cb;Persist Security Info=False "
            varSQL = "SELECT * FROM Delegacion "

            dbAdaptador = New OleDb.OleDbDataAdapter(varSQL, dbConexion)
            dbDataSet = New DataSet
            dbAdaptador.Fill(dbDataSet)
            dbConexion.Open()
            dbAdaptador.Update(dbDataSet)
            dbConexion.Close()

            If dbDataSet.Tables(0).Rows.Count > 0 Then
                CargarDelegacion()
            Else
                AD_Nombre = ""
            End If

        Catch Ex As Exception
            CrearDep()
        End Try
        Return AD_Nombre
    End Function

    Public Sub ModificarDep()

        Dim varSQL As String
        Dim dbStandard As OleDbCommand
        Dim dbConexion As New OleDbConnection("Provider = Microsoft.Jet.OLEDB.4.0;Data Source=Dependencia.cb;Persist Security Info=False ")

        ' With no WHERE this changes all rows; on an empty table it changes nothing, so NuevaDep
        ' must have added the row first.
        varSQL = "UPDATE Delegacion SET Codigo = ? , Delegacion = ? , Localidad = ?"

        dbConexion.Open()
        dbStandard = New OleDbCommand(varSQL, dbConexion)
        dbStandard.Parameters.AddWithValue("?", If(AD_Codigo, ""))
        dbStandard.Parameters.AddWithValue("?", If(AD_Nombre, ""))
        dbStandard.Parameters.AddWithValue("?", If(AD_Localidad, ""))
        Try
            dbStandard.ExecuteNonQuery()
        Finally
            dbConexion.Close()
        End Try

    End Sub
    Public Sub NuevaDep()

        Dim varSQL As String
        Dim dbStandard As OleDbCommand
        Dim dbConexion As New OleDbConnection("Provider = Microsoft.Jet.OLEDB.4.0;Data Source=Dependencia.cb;Persist Security Info=False ")

        varSQL = "INSERT INTO Delegacion (Codigo, Delegacion, Localidad) VALUES (? , ? , ? )"

        dbConexion.Open()
        dbStandard = New OleDbCommand(varSQL, dbConexion)
        ' Parameters bind by position and must follow Codigo, Delegacion, Localidad as in the
        ' INSERT.
        dbStandard.Parameters.AddWithValue("?", If(AD_Codigo, ""))
        dbStandard.Parameters.AddWithValue("?", If(AD_Nombre, ""))
        dbStandard.Parameters.AddWithValue("?", If(AD_Localidad, ""))
        Try
            dbStandard.ExecuteNonQuery()
        Finally
            dbConexion.Close()
        End Try
    End Sub

    Private Sub CrearDep()
        Dim varSQL As String

        Dim dbStandard As OleDbCommand
        Dim dbConexion As New OleDbConnection("Provider = Microsoft.Jet.OLEDB.4.0;Data Source=Dependencia.cb;Persist Security Info=False ")

        'Creación de la tabla
        varSQL = "CREATE TABLE Delegacion (Codigo Char(4), Delegacion Char(50), Localidad Char(20)) "

        dbConexion.Open()
        dbStandard = New OleDbCommand(varSQL, dbConexion)
        Try
            dbStandard.ExecuteNonQuery()
        Finally
            dbConexion.Close()
        End Try

        ' Reuses the field connection that Inicializar created before the failure; Me. picks the
        ' field over the local dbConexion.
        Me.dbConexion.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=Dependencia.cb;Persist Security Info=False "

        varSQL = "Select * FROM Delegacion"


        dbAdaptador = New OleDb.OleDbDataAdapter(varSQL, Me.dbConexion)

        dbDataSet = New DataSet

        dbAdaptador.Fill(dbDataSet)
        Me.dbConexion.Open()

        dbAdaptador.Update(dbDataSet)

        Me.dbConexion.Close()

    End Sub

    ''' <summary>
    ''' Reads row 0 by column position: 0 is Codigo, 1 is Delegacion (the name) and 2 is Localidad,
    ''' and Trim strips the surrounding spaces.
    ''' </summary>
    Private Sub CargarDelegacion()

        AD_Codigo = Trim(dbDataSet.Tables(0).Rows(0).Item(0).ToString)
        AD_Localidad = Trim(dbDataSet.Tables(0).Rows(0).Item(2).ToString)
        AD_Nombre = Trim(dbDataSet.Tables(0).Rows(0).Item(1).ToString)

    End Sub
End Class
