' Stand-in for Microsoft.Office.Interop.Excel (Excel over COM, which can't be had here): only the
' members the carriers' load screens call. Workbooks are read by the ExcelDataReader package
' (.xls and .xlsx); a cell's value keeps the type the file holds (text, number, date).
Imports ExcelDataReader

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Workbooks As New Workbooks

        ''' <summary>
        ''' A sheet of the workbook opened last, by name or by 1-based index.
        ''' </summary>
        Public ReadOnly Property Worksheets(ByVal Index As Object) As Worksheet
            Get
                Return Workbooks.Activo.Worksheets(Index)
            End Get
        End Property

        Public Sub Quit()
            Workbooks.Activo = Nothing
        End Sub
    End Class

    Public Class Workbooks
        Friend Activo As Workbook

        ''' <summary>
        ''' A missing or unreadable file raises an exception, as in Excel.
        ''' </summary>
        Public Function Open(ByVal Filename As String) As Workbook
            Activo = New Workbook(Filename)
            Return Activo
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly Hojas As New List(Of Worksheet)

        Friend Sub New(ByVal Archivo As String)
            Using Flujo As IO.Stream = IO.File.OpenRead(Archivo), Lector As IExcelDataReader = ExcelReaderFactory.CreateReader(Flujo)
                Do
                    Dim Hoja As New Worksheet(Lector.Name)
                    Do While Lector.Read()
                        Dim Fila(Lector.FieldCount - 1) As Object
                        For Columna As Integer = 0 To Lector.FieldCount - 1
                            Fila(Columna) = Lector.GetValue(Columna)
                        Next
                        Hoja.Filas.Add(Fila)
                    Loop
                    Hojas.Add(Hoja)
                Loop While Lector.NextResult()
            End Using
        End Sub

        ''' <summary>
        ''' A sheet is found by name whatever its case; one the workbook lacks raises an
        ''' exception, as in Excel.
        ''' </summary>
        Friend Function Worksheets(ByVal Index As Object) As Worksheet
            If TypeOf Index Is String Then Return Hojas.First(Function(Hoja) String.Equals(Hoja.Name, Index, StringComparison.OrdinalIgnoreCase))
            Return Hojas(Index - 1)
        End Function

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            Hojas.Clear()
        End Sub
    End Class

    Public Class Worksheet
        Public ReadOnly Name As String
        Friend ReadOnly Filas As New List(Of Object())

        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub

        ''' <summary>
        ''' The cell at a 1-based row and column; its Value is Nothing when the cell is empty.
        ''' </summary>
        Public ReadOnly Property Cells(ByVal Row As Integer, ByVal Column As Integer) As Range
            Get
                Dim Celda As New Range
                If Row <= Filas.Count AndAlso Column <= Filas(Row - 1).Length Then Celda.Value = Filas(Row - 1)(Column - 1)
                Return Celda
            End Get
        End Property
    End Class

    Public Class Range
        Public Value As Object
    End Class

End Namespace
