' Stand-in for System.Data.OleDb with the Jet engine (Access files), which can't be had here:
' only the members the program calls. The work is handed on to SQLite through Mono.Data.Sqlite;
' the file named by "Data Source=" is the SQLite database, with "\" read as "/".
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Inner As New SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal Cadena As String)
            ConnectionString = Cadena
        End Sub

        ''' <summary>
        ''' Keeps only the Data Source of a Jet connection string. A missing file is an error, as
        ''' with Jet.
        ''' </summary>
        Public Property ConnectionString() As String
            Get
                Return Inner.ConnectionString
            End Get
            Set(ByVal Value As String)
                Inner.ConnectionString = "Data Source=" & Archivo(Value) & ";FailIfMissing=True"
            End Set
        End Property

        ''' <summary>
        ''' The path named by "Data Source=" in a Jet connection string, with "\" read as "/".
        ''' </summary>
        Friend Shared Function Archivo(ByVal Cadena As String) As String
            For Each Parte As String In Split(Cadena, ";")
                Dim Par() As String = Split(Parte, "=", 2)
                If Trim(Par(0)) = "Data Source" Then Return Replace(Trim(Par(1)), "\", "/")
            Next
            Return ""
        End Function

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    ''' <summary>
    ''' The "?" markers bind by position, in the order of the AddWithValue calls; the names given
    ''' there are not used, as with Jet.
    ''' </summary>
    Public Class OleDbCommand
        Friend ReadOnly Inner As New SqliteCommand
        Public ReadOnly Parameters As New OleDbParameterCollection(Me)

        Public Sub New()
        End Sub

        Public Sub New(ByVal Comando As String, ByVal Conexion As OleDbConnection)
            Inner.CommandText = Comando
            Inner.Connection = Conexion.Inner
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly Comando As OleDbCommand

        Friend Sub New(ByVal Comando As OleDbCommand)
            Me.Comando = Comando
        End Sub

        Public Sub AddWithValue(ByVal Nombre As String, ByVal Valor As Object)
            Comando.Inner.Parameters.Add(New SqliteParameter With {.Value = Valor})
        End Sub
    End Class

    ''' <summary>
    ''' Fill opens and closes a closed connection itself, as ADO.NET adapters do.
    ''' </summary>
    Public Class OleDbDataAdapter
        Private ReadOnly Inner As New SqliteDataAdapter
        Public ReadOnly SelectCommand As OleDbCommand

        Public Sub New(ByVal Comando As String, ByVal Conexion As OleDbConnection)
            SelectCommand = New OleDbCommand(Comando, Conexion)
            Inner.SelectCommand = SelectCommand.Inner
        End Sub

        Public Function Fill(ByVal Datos As DataSet) As Integer
            Return Inner.Fill(Datos)
        End Function

        Public Function Update(ByVal Datos As DataSet) As Integer
            Return Inner.Update(Datos)
        End Function
    End Class

End Namespace
