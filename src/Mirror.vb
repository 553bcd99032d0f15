Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Mirror chart: a header row, then label, value A, value B. Rows go in increasing order of
''' A + B; A is drawn to the left of the axis, B to the right, and labels show no sign.
''' </summary>
Module Mirror

    Sub ciz(ByVal alan As Range)
        Dim n As Integer = alan.Rows.Count
        Dim toplam(n) As Double
        For i = 2 To n
            toplam(i) = CDbl(alan(i, 2).value) + CDbl(alan(i, 3).value)
        Next
        ' Each row goes after the rows with a smaller sum and the earlier rows with the same sum.
        Dim adlar(n - 2) As Object
        Dim degera(n - 2) As Double
        Dim degerb(n - 2) As Double
        For i = 2 To n
            Dim yer As Integer = 0
            For j = 2 To n
                If toplam(j) < toplam(i) Or (toplam(j) = toplam(i) And j < i) Then yer = yer + 1
            Next
            adlar(yer) = alan(i, 1).value
            degera(yer) = -CDbl(alan(i, 2).value)
            degerb(yer) = CDbl(alan(i, 3).value)
        Next
        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
        Dim grafik As Chart = Globals.ThisAddIn.Application.ActiveChart
        grafik.ChartType = XlChartType.xlBarClustered
        Dim sol = grafik.SeriesCollection.NewSeries
        sol.Name = alan(1, 2).value
        sol.Values = degera
        sol.XValues = adlar
        Dim sag = grafik.SeriesCollection.NewSeries
        sag.Name = alan(1, 3).value
        sag.Values = degerb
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
