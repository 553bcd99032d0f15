Public Class DialogGA

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ciz(If(RadioButton1.Checked, "gantt1", "gantt2"), Sub(alan) Gantt.ciz(alan, If(RadioButton1.Checked, "gantt1", "gantt2")))
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        kapat()
    End Sub
End Class
