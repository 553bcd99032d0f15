Imports Microsoft.Office.Interop.Excel
''' <summary>
''' OK checks the selection in check1's "donut" mode and, if it passes, draws a double doughnut
''' through DoubleDonut.ciz; OK and Cancel both hide the dialog.
''' </summary>
Public Class DialogDT

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ciz("donut")
    End Sub

    Protected Overrides Sub yap(ByVal alan As Range, ByVal kip As String)
        DoubleDonut.ciz(alan)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        kapat()
    End Sub
End Class
