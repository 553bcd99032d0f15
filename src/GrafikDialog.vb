Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
''' <summary>
''' What the chart dialogs share. They are modeless and reused by the ribbon, so closing one only
''' hides it; closing either way frees the ribbon (ThisAddIn.menuacik and the dialog's dlg flag).
''' </summary>
Public Class GrafikDialog
    Inherits Form

    ''' <summary>Checks the selection in a check1 mode, then builds the chart from it or shows the data-table message.</summary>
    Protected Sub ciz(ByVal kip As String)
        Dim alan As Range = Globals.ThisAddIn.Application.Selection
        If Ek1.check1(alan, kip) Then
            kumsaatiyle(alan, kip)
        Else
            MsgBox("Non-numeric value for numeric field in Table", , "Data Table Error")
        End If
        kapat()
    End Sub

    ''' <summary>Shows the hourglass while the chart is built.</summary>
    Protected Sub kumsaatiyle(ByVal alan As Range, ByVal kip As String)
        Dim kum As New Kumsaati
        kum.Show()
        kum.Refresh()
        yap(alan, kip)
        kum.Close()
    End Sub

    ''' <summary>Builds the chart from the selection; each dialog writes its own.</summary>
    Protected Overridable Sub yap(ByVal alan As Range, ByVal kip As String)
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
