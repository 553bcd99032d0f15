Imports Microsoft.Office.Interop.Excel
''' <summary>
''' OK checks the selection with check1 and, if it passes, draws it as a bubble chart through
''' BubbleX.ciz; OK and Cancel both hide the dialog.
''' </summary>
Public Class DialogBB

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ciz("")
    End Sub

    Protected Overrides Sub yap(ByVal alan As Range, ByVal kip As String)
        BubbleX.ciz(alan)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        kapat()
    End Sub
End Class
