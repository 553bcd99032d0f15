Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
''' <summary>
''' Gantt chart: a stacked bar per task whose first, unfilled part reaches the start date; the
''' parts after it are the duration ("gantt1") or the sub-periods up to each finishing date
''' ("gantt2"). Row 1 holds the headers.
''' </summary>
Module Gantt

    Sub ciz(ByVal alan As Range, ByVal kip As String)
        Dim n As Integer = alan.Rows.Count - 1
        Dim gorev(n - 1) As Object
        Dim basla(n - 1) As Double
        Dim enerken As Double = CDate(alan(2, 2).value).ToOADate
        For i = 1 To n
            gorev(i - 1) = alan(i + 1, 1).value
            basla(i - 1) = CDate(alan(i + 1, 2).value).ToOADate
            If basla(i - 1) < enerken Then enerken = basla(i - 1)
        Next
        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
        Dim grafik As Chart = Globals.ThisAddIn.Application.ActiveChart
        grafik.ChartType = XlChartType.xlBarStacked
        Dim seri = grafik.SeriesCollection.NewSeries
        seri.Name = alan(1, 2).value
        seri.Values = basla
        seri.XValues = gorev
        seri.Format.Fill.Visible = MsoTriState.msoFalse
        seri.Format.Line.Visible = MsoTriState.msoFalse
        ' Layout 1 has one duration column; layout 2 has an end date per sub-period, each counted
        ' from the date before it.
        Dim son As Integer = alan.Columns.Count
        If kip = "gantt1" Then son = 3
        For k = 3 To son
            Dim sure(n - 1) As Double
            For i = 1 To n
                If kip = "gantt1" Then
                    sure(i - 1) = alan(i + 1, k).value
                Else
                    sure(i - 1) = CDate(alan(i + 1, k).value).ToOADate - CDate(alan(i + 1, k - 1).value).ToOADate
                End If
            Next
            seri = grafik.SeriesCollection.NewSeries
            seri.Name = alan(1, k).value
            seri.Values = sure
            seri.XValues = gorev
        Next
        grafik.ChartGroups(1).GapWidth = 50
        ' Bars run top-down in the table's order, and the time axis starts at the earliest start.
        grafik.Axes(XlAxisType.xlCategory).ReversePlotOrder = True
        grafik.Axes(XlAxisType.xlValue).MinimumScale = enerken
        grafik.Axes(XlAxisType.xlValue).TickLabels.NumberFormat = "dd.mm.yyyy"
    End Sub
End Module
