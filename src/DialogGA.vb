Imports Microsoft.Office.Interop.Excel
''' <summary>
''' RadioButton1 picks mode "gantt1" (a duration column), otherwise "gantt2" (finishing dates); that
''' mode goes to check1 and then to Gantt.ciz. OK and Cancel both hide the dialog.
''' </summary>
Public Class DialogGA

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If RadioButton1.Checked Then
            ciz("gantt1")
        Else
            ciz("gantt2")
        End If
    End Sub

    Protected Overrides Sub yap(ByVal alan As Range, ByVal kip As String)
        Gantt.ciz(alan, kip)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        kapat()
    End Sub
End Class
