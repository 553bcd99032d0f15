' The short example that does Excel's part: it starts the stand-in Excel, loads the add-in as the
' VSTO runtime would (and unloads it when the window closes), opens the workbook file named on the
' command line (a new workbook when none) and runs Excel's window.
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel

Public Module Program

    ''' <summary>Everything but the message loop: the window, the add-in, the workbook.</summary>
    Public Function Start(ByVal workbookPath As String, Optional ByVal version As String = "14.0") As ExcelWindow
        Dim app As New Microsoft.Office.Interop.Excel.Application With {.Version = version}
        Dim window As New ExcelWindow(app)
        Dim addIn = Microsoft.Office.Tools.AddInRuntime.Load(GetType(JalsaTia.ThisAddIn), app)
        AddHandler window.FormClosed, Sub() Microsoft.Office.Tools.AddInRuntime.Unload(addIn)
        If Not String.IsNullOrEmpty(workbookPath) Then app.OpenWorkbook(workbookPath)
        window.RefreshView()
        Return window
    End Function

    <STAThread()>
    Public Sub Main(ByVal args As String())
        System.Windows.Forms.Application.EnableVisualStyles()
        Dim window = Start(If(args.Length > 0, args(0), Nothing))
        System.Windows.Forms.Application.Run(window)
    End Sub
End Module
