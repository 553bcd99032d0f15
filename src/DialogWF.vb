Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Waterfall options. The colours and the two check boxes are Shared because the waterfall code
''' reads them from the class, not from this instance.
''' </summary>
Public Class DialogWF

    Public Shared renkwf1 As Color = Color.SteelBlue
    Public Shared renkwf2 As Color = Color.ForestGreen
    Public Shared renkwf3 As Color = Color.Firebrick
    Public Shared lab As Boolean = False
    Public Shared ys1 As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        lab = CheckBox1.Checked
        ys1 = CheckBox2.Checked
        kumsaatiyle(Globals.ThisAddIn.Application.Selection, "")
        kapat()
    End Sub

    Protected Overrides Sub yap(ByVal alan As Range, ByVal kip As String)
        Waterfall.kontrol()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        kapat()
    End Sub

    ''' <summary>Each colour button opens a colour picker and shows the chosen colour.</summary>
    Private Sub renk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click
        Dim secici As New ColorDialog
        secici.Color = CType(sender, Button).BackColor
        If secici.ShowDialog() = DialogResult.OK Then
            CType(sender, Button).BackColor = secici.Color
            renkwf1 = Button1.BackColor
            renkwf2 = Button2.BackColor
            renkwf3 = Button3.BackColor
        End If
    End Sub
End Class
