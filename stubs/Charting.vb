' Stand-in renderer for System.Windows.Forms.DataVisualization.Charting, whose Mono copy throws in
' PrintPaint: only the members the report uses. PrintPaint draws the series into a rectangle,
' scaled to the largest value, with two axes.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
        Area
        SplineArea
        RangeColumn
    End Enum

    Public Class ChartArea
        Public Property Name As String
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property Color As Color
        Public Property BorderWidth As Integer = 1
        Public Property IsVisibleInLegend As Boolean
        Public Property IsXValueIndexed As Boolean
        Public Property MarkerColor As Color
        Public Property MarkerSize As Integer
        Public Property YValuesPerPoint As Integer
        ''' <summary>
        ''' Points is a plain list of Double here, unlike the library's DataPointCollection of
        ''' DataPoint objects.
        ''' </summary>
        Public ReadOnly Points As New List(Of Double)
    End Class

    Public Class SeriesCollection
        Inherits List(Of Series)

        Public Overloads Function Add(ByVal Name As String) As Series
            Dim Serie As New Series With {.Name = Name}
            Add(Serie)
            Return Serie
        End Function
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly ChartAreas As New List(Of ChartArea)
        Public ReadOnly Series As New SeriesCollection
        Public ReadOnly Printing As New ChartPrinting(Me)

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ChartPrinting
        Private ReadOnly Grafico As Chart

        Friend Sub New(ByVal Grafico As Chart)
            Me.Grafico = Grafico
        End Sub

        ''' <summary>
        ''' Lines for Line, filled areas for Area and SplineArea, columns for RangeColumn, each in
        ''' the series' Color and BorderWidth.
        ''' </summary>
        Public Sub PrintPaint(ByVal Grafica As Graphics, ByVal Posicion As Rectangle)
            Dim Maximo As Double = 0
            For Each Serie As Series In Grafico.Series
                If Serie.Points.Count > 0 Then Maximo = Math.Max(Maximo, Serie.Points.Max())
            Next
            If Maximo <= 0 Then Maximo = 1
            ' Unlike the library's PrintPaint, which renders the whole chart with titles, legend,
            ' gridlines and axis labels, this one draws only the series and two bare axes. The
            ' scale runs from zero to the largest value of any series. A RangeColumn point is one
            ' bar from the bottom, where the library draws it between two Y values.
            Dim Escala As Single = Posicion.Height / Maximo

            For Each Serie As Series In Grafico.Series
                Dim Cantidad As Integer = Serie.Points.Count
                If Cantidad = 0 Then Continue For
                Using Lapiz As New Pen(Serie.Color, Serie.BorderWidth), Pincel As New SolidBrush(Serie.Color)
                    If Serie.ChartType = SeriesChartType.RangeColumn Then
                        Dim Ancho As Single = Posicion.Width / Cantidad
                        For I As Integer = 0 To Cantidad - 1
                            Dim Alto As Single = Serie.Points(I) * Escala
                            Grafica.FillRectangle(Pincel, Posicion.Left + I * Ancho + Ancho * 0.1F, Posicion.Bottom - Alto, Ancho * 0.8F, Alto)
                        Next
                    Else
                        Dim Paso As Single = Posicion.Width / Math.Max(Cantidad - 1, 1)
                        Dim Puntos(Cantidad - 1) As PointF
                        For I As Integer = 0 To Cantidad - 1
                            Puntos(I) = New PointF(Posicion.Left + I * Paso, Posicion.Bottom - Serie.Points(I) * Escala)
                        Next
                        If Serie.ChartType = SeriesChartType.Line Then
                            If Cantidad > 1 Then Grafica.DrawLines(Lapiz, Puntos)
                        Else
                            Using Camino As New GraphicsPath
                                If Serie.ChartType = SeriesChartType.SplineArea And Cantidad > 2 Then Camino.AddCurve(Puntos) Else Camino.AddLines(Puntos)
                                Camino.AddLine(Puntos(Cantidad - 1).X, Posicion.Bottom, Puntos(0).X, Posicion.Bottom)
                                Grafica.FillPath(Pincel, Camino)
                                Grafica.DrawPath(Lapiz, Camino)
                            End Using
                        End If
                    End If
                End Using
            Next

            Grafica.DrawLine(Pens.Black, Posicion.Left, Posicion.Top, Posicion.Left, Posicion.Bottom)
            Grafica.DrawLine(Pens.Black, Posicion.Left, Posicion.Bottom, Posicion.Right, Posicion.Bottom)
        End Sub
    End Class

End Namespace
