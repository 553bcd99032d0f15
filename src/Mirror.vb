Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Mirror chart: a header row, then label, value A, value B. Rows go in increasing order of
''' A + B; A is drawn to the left of the axis, B to the right, and labels show no sign.
''' </summary>
Module Mirror

    Sub ciz(ByVal alan As Range)
        Dim satir As New List(Of Integer)
        For i = 2 To alan.Rows.Count
            satir.Add(i)
        Next
        Dim sirali = satir.OrderBy(Function(i) CDbl(alan(i, 2).value) + CDbl(alan(i, 3).value)).ToList
        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
        Dim grafik As Chart = Globals.ThisAddIn.Application.ActiveChart
        grafik.ChartType = XlChartType.xlBarClustered
        Dim sol = grafik.SeriesCollection.NewSeries
        sol.Name = alan(1, 2).value
        sol.Values = sirali.Select(Function(i) -CDbl(alan(i, 2).value)).ToArray
        sol.XValues = sirali.Select(Function(i) alan(i, 1).value).ToArray
        Dim sag = grafik.SeriesCollection.NewSeries
        sag.Name = alan(1, 3).value
        sag.Values = sirali.Select(Function(i) CDbl(alan(i, 3).value)).ToArray
        sag.XValues = sol.XValues
        ' The same row of both series shares one line.
        grafik.ChartGroups(1).Overlap = 100
        grafik.ChartGroups(1).GapWidth = 30
        For Each seri As Series In grafik.SeriesCollection
            seri.ApplyDataLabels()
            seri.DataLabels.NumberFormat = "#,##0.##;#,##0.##"
        Next
        grafik.Axes(XlAxisType.xlValue).TickLabels.NumberFormat = "#,##0.##;#,##0.##"
        grafik.Axes(XlAxisType.xlCategory).TickLabelPosition = XlTickLabelPosition.xlTickLabelPositionLow
    End Sub
End Module
