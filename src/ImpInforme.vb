' Draws an eight-page printed report on analyzed phone communications and shows it in a print
' preview. Load positions the summary data, sets margins and opens the preview, which raises
' PrintPage once per page; the class-level counter Pag picks which page is drawn. Each of pages 1
' to 8 calls Encabezado first and PiePagina last, and all three share the drawing cursor (xPos,
' yPos, Xx, Ancho), the current font FontIm and the last drawn string Imprime. Data comes from the
' obj...AD objects, each moved to a row with IrA before its properties are read, and from the
' chart Grafico2. Pages 1 to 7 ask for another page; page 8 ends the job and resets Pag to 0.
Imports System.Drawing.Printing
Public Class ImpInforme
    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on printDocument1_PrintPage binds to its
    ''' PrintPage event; the preview dialog renders the pages by raising that event.
    ''' </summary>
    Private WithEvents printDocument1 As New PrintDocument
    ''' <summary>
    ''' Shows the document built by PrintPage; Load sizes it to this form and opens it modally.
    ''' </summary>
    Private printPreviewDialog1 As New PrintPreviewDialog

    ''' <summary>
    ''' Text font for every page. PrintPage sets it to regular 12-point Times New Roman at the start
    ''' of each page, and Encabezado disposes that and replaces it with the bold version, so all
    ''' text drawn after the header on a page is bold as well.
    ''' </summary>
    Dim FontIm As Font
    Dim Imagen As Image
    ''' <summary>
    ''' Full path of Escudo.jpg, rebuilt from the startup folder on each header.
    ''' </summary>
    Dim RutaEscudo As String

    ''' <summary>
    ''' The string being drawn. Many steps advance yPos by MeasureString of Imprime before assigning
    ''' the next text, so each gap uses the height of the line just drawn; with one font and
    ''' single-line strings that is one line height.
    ''' </summary>
    Dim Imprime As String
    ''' <summary>
    ''' Drawing cursor. xPos is set to 140 at each page start and never changes; yPos starts at 80
    ''' and grows as lines are drawn, except where the code sets it outright (802 on page 7, 1057 in
    ''' the footer).
    ''' </summary>
    Dim xPos As Single
    Dim yPos As Single
    ''' <summary>
    ''' Width of the area between the left and right margins (MarginBounds.Width), used to centre
    ''' text and to right-align values.
    ''' </summary>
    Dim Ancho As Integer
    ''' <summary>
    ''' x coordinate of a centred or right-aligned string, recomputed before each such draw.
    ''' </summary>
    Dim Xx As Integer
    ''' <summary>
    ''' Page counter. PrintPage increments it before choosing a page, so it is 1 on the first call;
    ''' page 8 resets it to 0 so a later render starts over at page 1.
    ''' </summary>
    Dim Pag As Integer
    ''' <summary>
    ''' Column widths for centring the three table columns; index 0 is not used. A cell's text is
    ''' centred at xPos + Mar(k) / 2, that is at 315, 465 and 590 for the Orden, Línea and Cantidad
    ''' columns.
    ''' </summary>
    Dim Mar(3) As Integer

    ''' <summary>
    ''' Prepares the data and margins, then runs the whole report inside the modal preview; the form
    ''' itself draws nothing and closes once the preview closes.
    ''' </summary>
    Private Sub ImpInforme_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Margen As System.Drawing.Printing.Margins

        ' Moves objInformesAD to row 0, the row whose dates, times, counts and totals page 1 reads
        ' without moving it again.
        objInformesAD.Inicializa()
        objInformesAD.IrA(0)

        ' Left, right, top and bottom margins in hundredths of an inch. Only MarginBounds.Width is
        ' used, as Ancho; on an 850-wide page it is 850 - 150 - 10 = 690. Text starts at xPos 140,
        ' not at the 150 left margin.
        Margen = New Printing.Margins(150, 10, 80, 20)
        printDocument1.DefaultPageSettings.Margins = Margen

        printPreviewDialog1.Document = printDocument1
        ' Matches the preview window to this form's size.
        printPreviewDialog1.Height = Me.Height
        printPreviewDialog1.Width = Me.Width
        ' Blocks until the preview closes. The preview renders the pages through PrintPage, and
        ' printing from its toolbar raises PrintPage again from the first page, which is why page
        ' 8 resets Pag.
        printPreviewDialog1.ShowDialog()
        ' Closing here makes the form live only as long as the preview.
        Me.Close()
        Return

    End Sub
    ''' <summary>
    ''' Draws one page per call, chosen by Pag. Each page case draws the header through Encabezado,
    ''' its body from one or more data objects, and the footer through PiePagina at a fixed height,
    ''' then sets HasMorePages to True and returns; page 8 instead falls through to the reset at the
    ''' end. Data objects are read by calling IrA(row) and then reading their properties, so each
    ''' value belongs to the row last selected.
    ''' </summary>
    Public Sub printDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles printDocument1.PrintPage
        Dim I As Integer
        Dim Espacio As Double
        ' Column widths for the tables on pages 2 and 3, set again on every call.
        Mar(1) = 350
        Mar(2) = 650
        Mar(3) = 900

        ' Line-spacing factor for page 1's summary and page 8's header gap; 1.8 leaves room
        ' between label and value pairs. Page 1 may lower it for the analyzed-lines list, and each
        ' new call starts again at 1.8.
        Espacio = 1.8

        ' Recomputed from the event's margin bounds on each page.
        Ancho = e.MarginBounds.Width
        xPos = 140
        yPos = 80
        ' A fresh regular font for each page; Encabezado swaps it for bold straight away.
        FontIm = New Font("Times New Roman", 12, FontStyle.Regular)
        ' Counts the page before the Select, so the first call draws case 1.
        Pag += 1
        Select Case Pag
            Case 1
                ' Encabezado leaves yPos on its last rule and Imprime set to that rule.
                Call Encabezado(sender, e)

                ' Measures the header's last rule, still in Imprime, to add one spaced line before
                ' the first label.
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Lineas telefónicas analizadas:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                ' Res is used as the number of rows in objListadosAD; each row's Linea is one
                ' analyzed line number.
                Res = objListadosAD.BuscaIntervenidas

                objListadosAD.IrA(0)
                ' With more than one line, each goes on its own row, right-aligned, and the
                ' spacing factor shrinks as the list grows: Res = 2 gives 1 + 8 / 10 = 1.8, Res =
                ' 5 gives 1.5, Res = 10 gives 1.0. The new factor applies to every later line of
                ' page 1.
                If Res > 1 Then
                    Espacio = 1 + ((10 - Res) / 10)
                    For I = 0 To Res - 1
                        objListadosAD.IrA(I)
                        Imprime = objListadosAD.Linea
                        ' Right-aligns the value so its right edge lands at xPos + Ancho - 20,
                        ' e.g. 140 + 690 - 20 = 810 for a 690-wide margin area.
                        Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                        ' List entries are separated by a plain single line height, not the spaced
                        ' one.
                        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                    Next
                    ' Takes back the last single-line step, so the spaced advance below starts
                    ' from the last entry's row.
                    yPos -= e.Graphics.MeasureString(Imprime, FontIm).Height
                Else
                    ' With zero or one row, the row 0 value selected above goes on the label's own
                    ' line and Espacio stays 1.8.
                    Imprime = objListadosAD.Linea
                    Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                End If
                ' Each label and value pair is separated by one line height times Espacio.
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Fecha primera comunicación registrada:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                ' Label on the left at xPos, value right-aligned on the same yPos; the same
                ' pattern repeats for every summary item below.
                Imprime = objInformesAD.FechaIni
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Hora primera comunicación registrada:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objInformesAD.HoraIni
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Fecha última comunicación registrada:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objInformesAD.FechaFin
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Hora última comunicación registrada:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objInformesAD.HoraFin
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Comunicaciones Entrantes:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                ' Counts split by direction; the next group splits by type, and both groups end
                ' with the same Total value.
                Imprime = objInformesAD.Entrantes
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio

                Imprime = "Comunicaciones Salientes:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objInformesAD.Salientes
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio

                Imprime = "Total de comunicaciones realizadas:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objInformesAD.Total
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Comunicaciones mediante SMS:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objInformesAD.SMS
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio

                Imprime = "Llamadas de voz:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objInformesAD.Voz
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio

                ' Same objInformesAD.Total as in the direction group above, printed as the type
                ' group's total.
                Imprime = "Total de comunicaciones realizadas:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objInformesAD.Total
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Total de líneas con las que se comunicó:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objInformesAD.TotalLin
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)

                ' Res receives objLineasAD's Inicializa result, which this page does not use
                ' further; row 0 is then printed as the line with most calls, so the label holds
                ' only when objLineasAD lists its rows by call count, highest first.
                Res = objLineasAD.Inicializa
                objLineasAD.IrA(0)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Línea con mayor cantidad de llamadas:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objLineasAD.Numero
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "Cantidad de llamadas realizadas a esta línea:"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Imprime = objLineasAD.Llamadas
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 20)
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                ' Single spacing for the three-line note, which is indented by leading spaces
                ' rather than by x position.
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "NOTA: Se deja constancia que del listado aportado por la empresa  prestadora del servicio "
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "              telefónico, se han exluido las comunicaciones realizadas a Internet, números pagos"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "              de terceras empresas, y otros números no correspondientes a líneas telefónicas."
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                ' The footer is drawn at a fixed y of 1057, whatever height the body reached.
                Call PiePagina(sender, e)
                ' Tells the print controller to raise PrintPage again; Pag becomes 2 on that call.
                e.HasMorePages = True
                Return
            Case 2
                Call Encabezado(sender, e)

                ' Literal 1.8 here, equal to Espacio's starting value.
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * 1.8
                Imprime = "Principales líneas con las que se establecieron comunicaciones:"
                ' Centres the title: Xx = xPos + (Ancho - width) / 2.
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * 1.8
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)

                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                ' Row count of objLineasAD, limited so the table shows at most its first 30 rows.
                Res = objLineasAD.Inicializa
                If Res > 30 Then Res = 30

                ' One blank line between the rule and the column headers; the measure still uses
                ' the rule held in Imprime.
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "Orden"
                ' Each header and cell is centred in its column through Mar, so values of
                ' different widths share one centre line.
                Xx = xPos + (Mar(1) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                Imprime = "Línea"
                Xx = xPos + (Mar(2) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                Imprime = "Cantidad"
                Xx = xPos + (Mar(3) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "-----------------------------------------------------------------------"
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                ' One row per line; the advance at the top of each pass measures the last cell of
                ' the previous row, or the dashes, which is one line height.
                For I = 0 To Res - 1
                    objLineasAD.IrA(I)
                    yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                    ' The ordinal is shown from 1, while rows are read from 0.
                    Imprime = (I + 1).ToString
                    Xx = xPos + (Mar(1) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                    Imprime = objLineasAD.Numero
                    Xx = xPos + (Mar(2) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                    Imprime = objLineasAD.Llamadas
                    Xx = xPos + (Mar(3) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                Next

                Call PiePagina(sender, e)
                e.HasMorePages = True
                Return
            Case 3
                Call Encabezado(sender, e)

                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * 1.8
                Imprime = "Comunicaciones con líneas sospechadas en la presente causa:"
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * 1.8
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                ' Row count of objInteresAD; unlike page 2, no cap is applied.
                Res = objInteresAD.Inicializa
                If Res > 0 Then
                    yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                    Imprime = "Orden"
                    Xx = xPos + (Mar(1) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                    Imprime = "Línea"
                    Xx = xPos + (Mar(2) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                    Imprime = "Cantidad"
                    Xx = xPos + (Mar(3) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                    yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                    Imprime = "-----------------------------------------------------------------------"
                    Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                    For I = 0 To Res - 1
                        objInteresAD.IrA(I)
                        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                        Imprime = (I + 1).ToString
                        Xx = xPos + (Mar(1) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                        Imprime = objInteresAD.Numero
                        Xx = xPos + (Mar(2) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                        Imprime = objInteresAD.Llamadas
                        Xx = xPos + (Mar(3) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                    Next
                Else
                    Imprime = "No se registran comunicaciones con líneas de ínteres"
                    ' With no rows the message sits 300 units lower, centred on the Línea column's
                    ' centre, xPos + 650 / 2 = 465.
                    yPos += 300
                    Xx = xPos + (Mar(2) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                End If

                Call PiePagina(sender, e)
                e.HasMorePages = True
                Return
            Case 4
                Call Encabezado(sender, e)

                ' Area the chart is printed into, x 140 to 790 and y 300 to 800. The same
                ' rectangle is used on pages 4 to 7, and the axis labels at y 770 and 802 are
                ' placed against it.
                Dim Rec As Rectangle
                Rec.X = 140
                Rec.Y = 300
                Rec.Width = 650
                Rec.Height = 500

                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "Gráfico de comunicaciones por día de la semana"
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)

                ' Res is assigned, but the loop below reads rows 0 to 6 regardless, so
                ' objGraficoSemAD needs seven rows, one per weekday.
                Res = objGraficoSemAD.Inicializar
                ' Grafico2 is shared by pages 4 to 7; each page clears its series and builds new
                ' ones, so nothing from the previous chart carries over.
                Grafico2.Series.Clear()

                Grafico2.Series.Add("0")
                Grafico2.Series(0).Points.Clear()
                Grafico2.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.RangeColumn
                Grafico2.Series(0).Color = Color.Gray
                For I = 0 To 6
                    objGraficoSemAD.IrA(I)
                    ' Points are added with only a y value, so they are placed in row order and
                    ' point 0 is the first row.
                    Grafico2.Series(0).Points.Add(objGraficoSemAD.Cantidad)
                Next
                ' Renders the chart's current series into the page Graphics inside Rec, so the
                ' chart is part of the printed page.
                Grafico2.Printing.PrintPaint(e.Graphics, Rec)

                ' Weekday labels at hand-placed x positions, alternating between y 770 and 802 so
                ' neighbours do not overlap; left to right they run Domingo, Lunes, Martes through
                ' Sábado, which matches the chart only if row 0 is Sunday.
                e.Graphics.DrawString("Domingo", FontIm, Brushes.Black, 250, 770)
                e.Graphics.DrawString("Martes", FontIm, Brushes.Black, 400, 770)
                e.Graphics.DrawString("Jueves", FontIm, Brushes.Black, 530, 770)
                e.Graphics.DrawString("Sábado", FontIm, Brushes.Black, 660, 770)
                e.Graphics.DrawString("Lunes", FontIm, Brushes.Black, 325, 802)
                e.Graphics.DrawString("Miércoles", FontIm, Brushes.Black, 465, 802)
                e.Graphics.DrawString("Viernes", FontIm, Brushes.Black, 600, 802)

                ' Jumps the cursor past the chart area before the closing rule and caption.
                yPos += 600
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "El presente gráfico muestra la cantidad de comunicaciones establecidas por la línea bajo "
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "observación, agrupadas por el día de la semana"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)

                Call PiePagina(sender, e)
                e.HasMorePages = True
                Return
            Case 5
                Call Encabezado(sender, e)

                Dim Incre As Integer
                Dim Rec As Rectangle
                Rec.X = 140
                Rec.Y = 300
                Rec.Width = 650
                Rec.Height = 500

                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "Gráfico de comunicaciones establecidas día por día "
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)

                ' Res becomes the last row index rather than the count, so the loop runs 0 to Res
                ' inclusive; with no rows Res is -1 and the loop does not run.
                Res = objGraficoDiaAD.Inicializar - 1
                Grafico2.Series.Clear()
                Grafico2.Series.Add("0")
                Grafico2.Series(0).Points.Clear()
                ' SplineArea draws the daily counts as a smoothed filled curve.
                Grafico2.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                Grafico2.Series(0).Color = Color.Gray
                Grafico2.Series(0).BorderWidth = 1
                For I = 0 To Res
                    objGraficoDiaAD.IrA(I)
                    Grafico2.Series(0).Points.Add(objGraficoDiaAD.Cantidad)
                Next
                Grafico2.Printing.PrintPaint(e.Graphics, Rec)
                ' Spacing for up to eight date labels. Assigning the Double Res / 8 to an Integer
                ' rounds to nearest, halves to even, and the result is raised to at least 1. For
                ' Res = 29, Incre = 4: rows 0, 4 through 28 fill slots 0 to 7, and slot 7 prints
                ' the date of row 29. For Res = 3, 3 / 8 rounds to 0, so Incre becomes 1.
                Incre = Res / 8
                If Incre < 1 Then Incre = 1
                For I = 0 To Res Step Incre
                    objGraficoDiaAD.IrA(I)
                    ' Int(I / Incre) is the slot number; slots run 80 units apart from x 160 to
                    ' 720, alternating between y 770 and 802. Slot numbers above 7 draw nothing.
                    Select Case Int(I / Incre)
                        Case 0
                            e.Graphics.DrawString(objGraficoDiaAD.Fecha, FontIm, Brushes.Black, 160, 770)
                        Case 1
                            e.Graphics.DrawString(objGraficoDiaAD.Fecha, FontIm, Brushes.Black, 240, 802)
                        Case 2
                            e.Graphics.DrawString(objGraficoDiaAD.Fecha, FontIm, Brushes.Black, 320, 770)
                        Case 3
                            e.Graphics.DrawString(objGraficoDiaAD.Fecha, FontIm, Brushes.Black, 400, 802)
                        Case 4
                            e.Graphics.DrawString(objGraficoDiaAD.Fecha, FontIm, Brushes.Black, 480, 770)
                        Case 5
                            e.Graphics.DrawString(objGraficoDiaAD.Fecha, FontIm, Brushes.Black, 560, 802)
                        Case 6
                            e.Graphics.DrawString(objGraficoDiaAD.Fecha, FontIm, Brushes.Black, 640, 770)
                        Case 7
                            ' Slot 7 shows the final row's date instead of row I, so once that
                            ' slot is reached the axis ends at the last day.
                            objGraficoDiaAD.IrA(Res)
                            e.Graphics.DrawString(objGraficoDiaAD.Fecha, FontIm, Brushes.Black, 720, 802)
                    End Select
                Next

                yPos += 600
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "El presente gráfico muestra la cantidad de comunicaciones establecidas por la línea bajo "
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "observación, agrupadas día por día"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)

                Call PiePagina(sender, e)
                e.HasMorePages = True
                Return
            Case 6
                Call Encabezado(sender, e)

                Dim Rec As Rectangle
                Rec.X = 140
                Rec.Y = 300
                Rec.Width = 650
                Rec.Height = 500
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "Gráfico de comunicaciones establecidas por día del mes"
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)

                Grafico2.Series.Clear()
                Grafico2.Series.Add("0")
                Grafico2.Series(0).Points.Clear()
                ' Area joins the day-of-month counts with straight segments; this chart gets no
                ' axis labels.
                Grafico2.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Area
                Grafico2.Series(0).Color = Color.Gray
                Grafico2.Series(0).BorderWidth = 1
                ' Rows 0 to Res - 1 become points, I - 1 mapping the 1-based loop counter to the
                ' 0-based row.
                Res = objGraficoMesAD.Inicializar
                For I = 1 To Res
                    objGraficoMesAD.IrA(I - 1)
                    Grafico2.Series(0).Points.Add(objGraficoMesAD.Cantidad)
                Next
                Grafico2.Printing.PrintPaint(e.Graphics, Rec)


                yPos += 600
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "El presente gráfico muestra la cantidad de comunicaciones establecidas por la línea bajo "
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "observación, agrupadas por día del mes"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                Call PiePagina(sender, e)
                e.HasMorePages = True
                Return
            Case 7
                Call Encabezado(sender, e)

                ' Names of the plotted lines, one per series, printed in the legend under the
                ' chart.
                Dim Linea(10) As String
                ' This local array hides the System.Drawing.Color type for the rest of this Case,
                ' which is why the values below are written as Drawing.Color. Together with Linea
                ' it holds eleven series, indices 0 to 10; lines past the eleventh are left out of
                ' the chart.
                Dim Color(10) As Color
                ' Index of the series being filled; after the loop it is the last series index,
                ' from 0 to 10.
                Dim Serie As Integer

                Dim Rec As Rectangle
                Rec.X = 140
                Rec.Y = 300
                Rec.Width = 650
                Rec.Height = 500
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "Gráfico de comunicaciones establecidas por las líneas de ínteres"
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)

                ' Series colours by index; the legend below draws each name with the brush of the
                ' same colour, so the two lists stay in the same order.
                Color(0) = Drawing.Color.Black
                Color(1) = Drawing.Color.Red
                Color(2) = Drawing.Color.Orange
                Color(3) = Drawing.Color.Blue
                Color(4) = Drawing.Color.Green
                Color(5) = Drawing.Color.Gray
                Color(6) = Drawing.Color.Azure
                Color(7) = Drawing.Color.Olive
                Color(8) = Drawing.Color.Indigo
                Color(9) = Drawing.Color.Aquamarine
                Color(10) = Drawing.Color.Yellow
                Serie = 0
                Res = objGraficoLinAD.Inicializar
                ' With no rows the page shows only a message and no chart is printed.
                If Res > 0 Then
                    ' Clears the previous page's chart and sets up series 0 before the loop, with
                    ' line width 3 so the series stay distinguishable.
                    Grafico2.Series.Clear()
                    Grafico2.Series.Add("0")
                    Grafico2.Series(Serie).Points.Clear()
                    Grafico2.Series(Serie).Name = "0"
                    Grafico2.Series(Serie).ChartType = DataVisualization.Charting.SeriesChartType.Line
                    Grafico2.Series(Serie).Color = Color(Serie)
                    Grafico2.Series(Serie).BorderWidth = 3

                    ' Linea(0) is taken from row 0, the first row plotted.
                    objGraficoLinAD.IrA(0)
                    Linea(Serie) = objGraficoLinAD.Linea
                    Dim Borde As Integer = Res
                    ' Rows are read from index 0 through Res - 1. The row where the line changes
                    ' starts a new series, and its point is added to that series.
                    For I = 0 To Res - 1
                        objGraficoLinAD.IrA(I)

                        ' Rows are expected grouped by line: a line that appears again after
                        ' another has started gets a new series and a new legend entry instead of
                        ' joining its first one.
                        If objGraficoLinAD.Linea <> Linea(Serie) Then
                            ' Borde keeps the index of the first line change, or Res when there is
                            ' none: the count of the first series' rows, which the date labels
                            ' below cover.
                            If Borde = Res Then Borde = I
                            If Serie = 10 Then Exit For
                            Serie += 1
                            Grafico2.Series.Add(Serie.ToString)
                            Grafico2.Series(Serie).ChartType = DataVisualization.Charting.SeriesChartType.Line
                            Grafico2.Series(Serie).Color = Color(Serie)
                            Grafico2.Series(Serie).BorderWidth = 3
                            Grafico2.Series(Serie).Points.Clear()
                            Linea(Serie) = objGraficoLinAD.Linea
                        End If
                        Grafico2.Series(Serie).Points.Add(objGraficoLinAD.Cantidad)
                    Next
                    Grafico2.Printing.PrintPaint(e.Graphics, Rec)
                    ' Spacing of the date labels, taken from the first series' rows only. Borde /
                    ' 8 is rounded to nearest, halves to even, after 1 is added, so Incre is at
                    ' least 1. For Borde = 60, 8.5 rounds to 8 and slots 0 to 7 are filled, slot 7
                    ' showing row 59. For Borde = 30, Incre = 5 and only slots 0 to 5 are filled,
                    ' so the final date is not drawn.
                    Dim Incre As Integer = Borde / 8 + 1
                    For I = 0 To Borde - 1 Step Incre
                        objGraficoLinAD.IrA(I)
                        Select Case Int(I / Incre)
                            Case 0
                                e.Graphics.DrawString(objGraficoLinAD.Fecha, FontIm, Brushes.Black, 160, 770)
                            Case 1
                                e.Graphics.DrawString(objGraficoLinAD.Fecha, FontIm, Brushes.Black, 240, 802)
                            Case 2
                                e.Graphics.DrawString(objGraficoLinAD.Fecha, FontIm, Brushes.Black, 320, 770)
                            Case 3
                                e.Graphics.DrawString(objGraficoLinAD.Fecha, FontIm, Brushes.Black, 400, 802)
                            Case 4
                                e.Graphics.DrawString(objGraficoLinAD.Fecha, FontIm, Brushes.Black, 480, 770)
                            Case 5
                                e.Graphics.DrawString(objGraficoLinAD.Fecha, FontIm, Brushes.Black, 560, 802)
                            Case 6
                                e.Graphics.DrawString(objGraficoLinAD.Fecha, FontIm, Brushes.Black, 640, 770)
                            Case 7
                                objGraficoLinAD.IrA(Borde - 1)
                                e.Graphics.DrawString(objGraficoLinAD.Fecha, FontIm, Brushes.Black, 720, 802)
                        End Select
                    Next


                    ' The legend starts at a fixed y just below the lower date-label row.
                    yPos = 802
                    Imprime = "====================================================================="
                    yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                    Imprime = "REFERENCIAS"
                    yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                    Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                    Imprime = "====================================================================="
                    yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                    ' Borde and Incre are reused here: Borde as the legend column, 1 or 2, and
                    ' Incre as the legend's top y, so the second column can start level with the
                    ' first.
                    Borde = 1
                    yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * 2
                    Incre = yPos
                    For I = 0 To Serie
                        ' Entries 0 to 4 fill the first column; from entry 5 the cursor returns to
                        ' the top and the column moves 300 units right, giving Xx = xPos + 100 =
                        ' 240 for the first column and 540 for the second.
                        If I = 5 Then
                            yPos = Incre
                            Borde = 2
                        End If
                        ' Entries are numbered from 1, followed by the line they stand for.
                        Imprime = "Línea Nº " + (I + 1).ToString + " - " + Linea(I)
                        Xx = xPos + 300 * (Borde - 1) + 100
                        ' The brush for each entry matches the colour given to the series of the
                        ' same index above.
                        Select Case I
                            Case 0
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                            Case 1
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Red, Xx, yPos)
                            Case 2
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Orange, Xx, yPos)
                            Case 3
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Blue, Xx, yPos)
                            Case 4
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Green, Xx, yPos)
                            Case 5
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Gray, Xx, yPos)
                            Case 6
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Azure, Xx, yPos)
                            Case 7
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Olive, Xx, yPos)
                            Case 8
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Indigo, Xx, yPos)
                            Case 9
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Aquamarine, Xx, yPos)
                            Case 10
                                e.Graphics.DrawString(Imprime, FontIm, Brushes.Yellow, Xx, yPos)
                        End Select
                        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                    Next
                Else
                    ' Same message and position as on page 3.
                    Imprime = "No se registran comunicaciones con líneas de ínteres"
                    yPos += 300
                    Xx = xPos + (Mar(2) - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)

                End If

                Call PiePagina(sender, e)
                e.HasMorePages = True
                Return
            Case 8
                Call Encabezado(sender, e)

                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "Cambios de localidad de Celdas que intervinieron en las comunicaciones"
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "====================================================================="
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)

                ' Row count of objCeldasAD. Rows are printed two per line, and at most 60 rows are
                ' used, giving up to 30 printed lines.
                Res = objCeldasAD.Inicializar
                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height * Espacio
                ' The header's spacing lines up by eye with the x offsets used below: 0, 100, 200,
                ' 450 and 550 from xPos.
                Imprime = "     Fecha             Hora                  Localidad de la Celda                  Fecha             Hora"
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)

                yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                Imprime = "-----------------------------------------------------------------------"
                Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
                e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
                If Res > 60 Then Res = 60
                ' Each printed line joins row I (date, time and cell locality) with row I + 1
                ' (date and time), the step of 2 moving to the next pair; for Res = 60 the lines
                ' start at rows 0, 2 through 58.
                For I = 0 To Res - 1 Step 2
                    objCeldasAD.IrA(I)
                    yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
                    Imprime = objCeldasAD.Fecha
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
                    Imprime = objCeldasAD.Hora
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos + 100, yPos)
                    ' Keeps the first 23 characters of the locality so it ends before the column
                    ' at xPos + 450; shorter values print whole.
                    Imprime = Mid(objCeldasAD.Celda, 1, 23)
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos + 200, yPos)
                    objCeldasAD.IrA(I + 1)
                    Imprime = objCeldasAD.Fecha
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos + 450, yPos)
                    Imprime = objCeldasAD.Hora
                    e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos + 550, yPos)
                Next

                Call PiePagina(sender, e)
                ' Page 8 is the last: leaving the Select reaches the reset below instead of
                ' returning.
                Exit Select
            Case Else
                ' Reached only when Pag is above 8; nothing is drawn.
                Return
        End Select

        ' Resets the counter so the next print or preview run starts at page 1, and ends the job.
        Pag = 0
        e.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Draws the header block shared by every page: rules, the organisation title with the image at
    ''' its left, the unit name from objDependenciaAD and the report title, each centred and each
    ''' advancing yPos by one line. It also switches FontIm to bold for the rest of the page.
    ''' </summary>
    Private Sub Encabezado(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        RutaEscudo = Application.StartupPath + IO.Path.DirectorySeparatorChar + "Escudo.jpg"
        ' Escudo.jpg must be in the application's startup folder. Image.FromFile throws
        ' FileNotFoundException if it is missing, and the exception leaves PrintPage. The image is
        ' loaded again for every page, and released once drawn.
        Imagen = Image.FromFile(RutaEscudo)

        ' Frees the regular font PrintPage created for this page before replacing it.
        FontIm.Dispose()
        FontIm = New Font("Times New Roman", 12, FontStyle.Bold)
        ' The first advance measures whatever Imprime held from earlier drawing, so the header
        ' starts one line below the page's starting yPos.
        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
        Imprime = "====================================================================="
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
        Imprime = "ORGANISMO DE EJEMPLO"
        Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
        ' The image is drawn at xPos on the title's line, so it sits at the left while the title
        ' is centred.
        e.Graphics.DrawImage(Imagen, xPos, yPos)
        ' Released at once, so the file is not held while the report is open.
        Imagen.Dispose()
        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
        ' Reads the unit name from objDependenciaAD's current row; this class never moves that
        ' object.
        Imprime = objDependenciaAD.Nombre
        Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
        Imprime = "DELITOS FEDERALES Y COMPLEJOS"
        Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
        Imprime = "====================================================================="
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
        Imprime = "Informe del análisis de llamadas entrantes y salientes y SMS"
        Xx = xPos + (Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width) / 2
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
        Imprime = "====================================================================="
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
    End Sub
    ''' <summary>
    ''' Draws a rule, the report name and the page number at a fixed height near the bottom,
    ''' independent of how far the body reached.
    ''' </summary>
    Private Sub PiePagina(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Fixed position; body text drawn below this height would overlap the footer.
        yPos = 1057
        Imprime = "====================================================================="
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
        yPos += e.Graphics.MeasureString(Imprime, FontIm).Height
        Imprime = "Informe de comunicaciones"
        Xx = xPos + Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 10
        ' The report name goes at xPos, the left edge of the text.
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, xPos, yPos)
        ' Pag here is the number of the page being drawn, 1 to 8.
        Imprime = "Página: " + Pag.ToString
        ' Right-aligns the page number so it ends 10 units inside the right edge, xPos + Ancho -
        ' 10, e.g. 820 for Ancho = 690.
        Xx = xPos + Ancho - e.Graphics.MeasureString(Imprime, FontIm).Width - 10
        e.Graphics.DrawString(Imprime, FontIm, Brushes.Black, Xx, yPos)
    End Sub

End Class
