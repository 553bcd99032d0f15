Imports System.Windows.Forms
Public Class DialogDT

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim alan As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Selection
        Dim kip As String = "donut"
        If Ek1.check1(alan, kip) Then
            Dim kum As New Kumsaati
            kum.Show()
            kum.Refresh()
            DoubleDonut.ciz(alan)
            kum.Close()
        Else
            MsgBox("Non-numeric value for numeric field in Table", , "Data Table Error")
        End If
        kapat()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        kapat()
    End Sub

    Private Sub DialogDT_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            kapat()
        End If
    End Sub

    Private Sub kapat()
        Me.Visible = False
        ThisAddIn.menuacik = False
        Globals.Ribbons.Ribbon1.dlg5 = False
    End Sub
End Class
