Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Bubble chart: a header row, then name, x, y, size. One series per row, named after it and
''' labelled with that name; the axis titles come from the x and y headers.
''' </summary>
Module BubbleX

    Sub ciz(ByVal alan As Range)
        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
        Dim grafik As Chart = Globals.ThisAddIn.Application.ActiveChart
        grafik.ChartType = XlChartType.xlBubble
        For i = 2 To alan.Rows.Count
            Dim seri = grafik.SeriesCollection.NewSeries
            seri.Name = CStr(alan(i, 1).value)
            seri.XValues = alan(i, 2)
            seri.Values = alan(i, 3)
            seri.BubbleSizes = alan(i, 4)
            seri.ApplyDataLabels()
            seri.DataLabels.ShowSeriesName = True
            seri.DataLabels.ShowValue = False
        Next
        grafik.Legend.Delete()
        grafik.Axes(XlAxisType.xlCategory).HasTitle = True
        grafik.Axes(XlAxisType.xlCategory).AxisTitle.Text = alan(1, 2).value
        grafik.Axes(XlAxisType.xlValue).HasTitle = True
        grafik.Axes(XlAxisType.xlValue).AxisTitle.Text = alan(1, 3).value
    End Sub
End Module
