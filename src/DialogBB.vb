Imports System.Windows.Forms
Public Class DialogBB

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim alan As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Selection
        If Ek1.check1(alan, "") Then
            Dim kum As New Kumsaati
            kum.Show()
            kum.Refresh()
            BubbleX.ciz(alan)
            kum.Close()
        Else
            MsgBox("Non-numeric value for numeric field in Table", , "Data Table Error")
        End If
        kapat()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        kapat()
    End Sub

    Private Sub DialogBB_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            kapat()
        End If
    End Sub

    Private Sub kapat()
        Me.Visible = False
        ThisAddIn.menuacik = False
        Globals.Ribbons.Ribbon1.dlg4 = False
    End Sub
End Class
