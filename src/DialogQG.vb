Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Splits the difference of two periods' earnings E = sum(q * p) into a volume, a price and a
''' cross effect, writes them as a waterfall table beside the selection and charts that table.
''' </summary>
Public Class DialogQG

    ''' <summary>Names of the three effects in the current language; dil2 sets them.</summary>
    Public qgt() As String = {"", "", ""}

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ciz("qg")
    End Sub

    ''' <summary>Writes the effects table beside the selection, selects it and charts it as a waterfall.</summary>
    Protected Overrides Sub yap(ByVal alan As Range, ByVal kip As String)
        Dim e1, e2, hacim, fiyat, capraz As Double
        For i = 2 To alan.Rows.Count
            Dim q1 As Double = alan(i, 2).value, p1 As Double = alan(i, 3).value
            Dim q2 As Double = alan(i, 4).value, p2 As Double = alan(i, 5).value
            e1 = e1 + q1 * p1
            e2 = e2 + q2 * p2
            hacim = hacim + (q2 - q1) * p1
            fiyat = fiyat + (p2 - p1) * q1
            capraz = capraz + (q2 - q1) * (p2 - p1)
        Next
        ' One empty column between the selection and the table.
        Dim sayfa As Worksheet = alan.Worksheet
        Dim tablo As Range = sayfa.Range(sayfa.Cells(alan.Row, alan.Column + alan.Columns.Count + 1), sayfa.Cells(alan.Row + 5, alan.Column + alan.Columns.Count + 2))
        tablo.Value = New Object(,) {{alan(1, 1).value, Me.Text}, {"E1", e1}, {qgt(0), hacim}, {qgt(1), fiyat}, {qgt(2), capraz}, {"E2", e2}}
        tablo.Select()
        Waterfall.kontrol()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        kapat()
    End Sub
End Class
