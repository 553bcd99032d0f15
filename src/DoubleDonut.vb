Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Double doughnut: rows of main unit, sub unit and value, with no header row. The inner ring
''' holds each main unit's sum, the outer ring its sub units, so each slice lines up with its parts.
''' </summary>
Module DoubleDonut

    Sub ciz(ByVal alan As Range)
        Dim n As Integer = alan.Rows.Count
        Dim anabirim(n - 1) As String
        Dim toplam(n - 1) As Double
        Dim sayi As Integer = 0
        ' Main units in order of first appearance.
        For i = 1 To n
            Dim ana As String = CStr(alan(i, 1).value)
            Dim k As Integer = 0
            Do While k < sayi And anabirim(k) <> ana
                k = k + 1
            Loop
            If k = sayi Then
                anabirim(k) = ana
                sayi = sayi + 1
            End If
            toplam(k) = toplam(k) + alan(i, 3).value
        Next
        ReDim Preserve anabirim(sayi - 1)
        ReDim Preserve toplam(sayi - 1)
        ' Sub units grouped under their main unit, in the same order.
        Dim altbirim(n - 1) As Object
        Dim altdeger(n - 1) As Double
        Dim m As Integer = 0
        For k = 0 To sayi - 1
            For i = 1 To n
                If CStr(alan(i, 1).value) = anabirim(k) Then
                    altbirim(m) = alan(i, 2).value
                    altdeger(m) = alan(i, 3).value
                    m = m + 1
                End If
            Next
        Next
        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
        Dim grafik As Chart = Globals.ThisAddIn.Application.ActiveChart
        grafik.ChartType = XlChartType.xlDoughnut
        Dim ic = grafik.SeriesCollection.NewSeries
        ic.Values = toplam
        ic.XValues = anabirim
        Dim dis = grafik.SeriesCollection.NewSeries
        dis.Values = altdeger
        dis.XValues = altbirim
        For Each seri As Series In grafik.SeriesCollection
            seri.ApplyDataLabels()
            seri.DataLabels.ShowCategoryName = True
            seri.DataLabels.ShowValue = False
        Next
        grafik.Legend.Delete()
    End Sub
End Module
