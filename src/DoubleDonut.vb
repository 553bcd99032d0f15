Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Double doughnut: rows of main unit, sub unit and value, with no header row. The inner ring
''' holds each main unit's sum, the outer ring its sub units, so each slice lines up with its parts.
''' </summary>
Module DoubleDonut

    Sub ciz(ByVal alan As Range)
        Dim anaBirim As New List(Of String)
        Dim toplam As New List(Of Double)
        Dim altBirim As New List(Of Object)
        Dim altDeger As New List(Of Double)
        ' Main units in order of first appearance.
        For i = 1 To alan.Rows.Count
            Dim ana As String = CStr(alan(i, 1).value)
            If Not anaBirim.Contains(ana) Then
                anaBirim.Add(ana)
                toplam.Add(0)
            End If
            toplam(anaBirim.IndexOf(ana)) = toplam(anaBirim.IndexOf(ana)) + alan(i, 3).value
        Next
        ' Sub units grouped under their main unit, in the same order.
        For Each ana In anaBirim
            For i = 1 To alan.Rows.Count
                If CStr(alan(i, 1).value) = ana Then
                    altBirim.Add(alan(i, 2).value)
                    altDeger.Add(alan(i, 3).value)
                End If
            Next
        Next
        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
        Dim grafik As Chart = Globals.ThisAddIn.Application.ActiveChart
        grafik.ChartType = XlChartType.xlDoughnut
        Dim ic = grafik.SeriesCollection.NewSeries
        ic.Values = toplam.ToArray
        ic.XValues = anaBirim.ToArray
        Dim dis = grafik.SeriesCollection.NewSeries
        dis.Values = altDeger.ToArray
        dis.XValues = altBirim.ToArray
        For Each seri As Series In grafik.SeriesCollection
            seri.ApplyDataLabels()
            seri.DataLabels.ShowCategoryName = True
            seri.DataLabels.ShowValue = False
        Next
        grafik.Legend.Delete()
    End Sub
End Module
