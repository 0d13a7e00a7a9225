' Stand-in for ADOX (Microsoft ADO Ext. for DDL and Security, a COM library that can't be had
' here): only Catalog.Create, which makes the empty database file of the OleDb stand-in.
Namespace Global.ADOX

    Public Class Catalog

        ''' <summary>
        ''' Creates the empty database file named by the Data Source of the connection string. An
        ''' existing file is an error, as with ADOX.
        ''' </summary>
        Public Sub Create(ByVal ConnectString As String)
            Dim Archivo As String = System.Data.OleDb.OleDbConnection.Archivo(ConnectString)
            If IO.File.Exists(Archivo) Then Throw New IO.IOException("La base de datos ya existe: " & Archivo)
            IO.File.Create(Archivo).Dispose()
        End Sub

    End Class

End Namespace
