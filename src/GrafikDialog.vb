Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
''' <summary>
''' What the chart dialogs share. They are modeless and reused by the ribbon, so closing one only
''' hides it; closing either way frees the ribbon (ThisAddIn.menuacik and the dialog's dlg flag).
''' </summary>
Public Class GrafikDialog
    Inherits Form

    ''' <summary>Checks the selection in a check1 mode, then builds the chart from it or shows the data-table message.</summary>
    Protected Sub ciz(ByVal kip As String, ByVal yap As Action(Of Range))
        Dim alan As Range = Globals.ThisAddIn.Application.Selection
        If Ek1.check1(alan, kip) Then
            kumsaatiyle(Sub() yap(alan))
        Else
            MsgBox("Non-numeric value for numeric field in Table", , "Data Table Error")
        End If
        kapat()
    End Sub

    ''' <summary>Shows the hourglass while a chart is built.</summary>
    Protected Shared Sub kumsaatiyle(ByVal yap As Action)
        Dim kum As New Kumsaati
        kum.Show()
        kum.Refresh()
        yap()
        kum.Close()
    End Sub

    Protected Sub kapat()
        Me.Visible = False
        ThisAddIn.menuacik = False
        With Globals.Ribbons.Ribbon1
            If Me Is .d1 Then .dlg1 = False
            If Me Is .d2 Then .dlg2 = False
            If Me Is .d3 Then .dlg3 = False
            If Me Is .d4 Then .dlg4 = False
            If Me Is .d5 Then .dlg5 = False
            If Me Is .d7 Then .dlg7 = False
        End With
    End Sub

    Private Sub GrafikDialog_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            kapat()
        End If
    End Sub
End Class
