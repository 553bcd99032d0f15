' Buttons forward to the add-in through Globals.ThisAddIn, and the checkbox mirrors its checked
' state into ThisAddIn.AOT before calling sabitle.
Imports System.Windows.Forms
Public Class Form3
    
    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Globals.ThisAddIn.yenitab()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Requiring more than one tab means this button never closes the last remaining tab.
        If TabControl1.TabCount > 1 Then


            ' Disposing the selected page also removes it from TabControl1, so TabCount drops by
            ' one.
            TabControl1.SelectedTab.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Both branches set AOT before calling sabitle.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            ThisAddIn.AOT = True
            Call Globals.ThisAddIn.sabitle()
        Else
            ThisAddIn.AOT = False
            Call Globals.ThisAddIn.sabitle()
        End If
    End Sub
   
End Class
