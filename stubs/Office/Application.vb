' Stand-in for Excel's Application, Workbook and Sheets: one in-memory workbook at a time.
Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        ''' <summary>
        ''' Version is a settable fixed string in this stub, while Excel's Application.Version is
        ''' read-only and reports the running Excel's version.
        ''' </summary>
        Public Property Version As String = "14.0"
        Public Property EnableEvents As Boolean = True
        Public Property CutCopyMode As XlCutCopyMode
        ''' <summary>The handle of Excel's window; the host sets it when the window exists.</summary>
        Public Property Hwnd As Integer
        Public ReadOnly Property Ribbons As New List(Of Object)
        Public Property ActiveWorkbook As Workbook
        Private _selection As Object
        Private _activeChart As Chart

        Public Event SheetSelectionChange(ByVal Sh As Object, ByVal Target As Range)
        Public Event WorkbookOpen(ByVal Wb As Workbook)
        ''' <summary>Raised after every change of the workbook, for Excel's window.</summary>
        Public Event Changed As EventHandler
        ''' <summary>Raised when a ribbon control's text changes, for Excel's window.</summary>
        Public Event RibbonChanged As EventHandler

        Public Sub New()
            ActiveWorkbook = New Workbook(Me)
            ActiveWorkbook.AddSheet("Sheet1", 0)
            ActiveWorkbook.Active = ActiveWorkbook.Sheets(0)
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(ActiveWorkbook)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveWorkbook.Active
            End Get
        End Property

        Public Property Selection As Object
            Get
                If _selection Is Nothing AndAlso TypeOf ActiveSheet Is Worksheet Then Return CType(ActiveSheet, Worksheet).LastSelection
                Return _selection
            End Get
            Friend Set(value As Object)
                _selection = value
            End Set
        End Property

        Public Property ActiveChart As Chart
            Get
                If TypeOf ActiveSheet Is Chart Then Return ActiveSheet
                Return _activeChart
            End Get
            Friend Set(value As Chart)
                _activeChart = value
            End Set
        End Property

        ''' <summary>
        ''' Both arguments must be Range objects here and Cell2 is required, unlike Excel, which
        ''' also accepts an A1-style address string for Cell1 and lets Cell2 be omitted.
        ''' </summary>
        Public Function Range(ByVal Cell1 As Object, ByVal Cell2 As Object) As Range
            Dim a As Range = Cell1
            Dim b As Range = Cell2
            Return New Range(a.Sheet, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
        End Function

        ''' <summary>Selects a range of the active sheet as a user would, raising SheetSelectionChange.</summary>
        Friend Sub SelectRange(ByVal r As Range)
            _selection = Nothing
            _activeChart = Nothing
            r.Sheet.LastSelection = r
            If EnableEvents Then RaiseEvent SheetSelectionChange(r.Sheet, r)
        End Sub

        Friend Sub SelectObject(ByVal o As Object, Optional ByVal chart As Chart = Nothing)
            _selection = o
            _activeChart = chart
        End Sub

        ''' <summary>Opens a workbook file in place of the current workbook and raises WorkbookOpen.</summary>
        Public Sub OpenWorkbook(ByVal path As String)
            ActiveWorkbook = WorkbookFile.Load(Me, path)
            _selection = Nothing
            _activeChart = Nothing
            OnChanged()
            If EnableEvents Then RaiseEvent WorkbookOpen(ActiveWorkbook)
        End Sub

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub OnRibbonChanged()
            RaiseEvent RibbonChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly Sheets As New List(Of Object)
        Friend Active As Object
        Public Property FullName As String = ""

        Friend Sub New(ByVal app As Application)
            Me.App = app
        End Sub

        ''' <summary>
        ''' An unsaved workbook is always named Book1 in this stub, whereas Excel numbers new
        ''' unsaved workbooks Book1, Book2 and so on.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return If(FullName = "", "Book1", IO.Path.GetFileName(FullName))
            End Get
        End Property

        Friend Function AddSheet(ByVal name As String, ByVal index As Integer) As Worksheet
            Dim ws As New Worksheet(Me, name)
            Sheets.Insert(index, ws)
            Return ws
        End Function

        Friend ReadOnly Property WorksheetList As List(Of Worksheet)
            Get
                Return Sheets.OfType(Of Worksheet).ToList()
            End Get
        End Property

        Friend Function FindSheet(ByVal name As String) As Object
            For Each s In Sheets
                If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
            Next
            Return Nothing
        End Function

        Friend Function UniqueName(ByVal stem As String) As String
            Dim n = 1
            Do
                Dim candidate = stem & n
                If FindSheet(candidate) Is Nothing Then Return candidate
                n += 1
            Loop
        End Function

        Public Sub SaveAs(ByVal Filename As String)
            FullName = Filename
            WorkbookFile.Save(Me, Filename)
        End Sub

        Public Sub Save()
            WorkbookFile.Save(Me, FullName)
        End Sub

        ''' <summary>
        ''' Recomputes every formula, then raises Calculate on each chart whose plotted values
        ''' changed, but only while EnableEvents is True.
        ''' </summary>
        Friend Sub Recalculate()
            CalculateFormulas()
            Dim changed As New List(Of Chart)
            For Each ch In AllCharts()
                Dim sig = ch.Signature()
                If sig <> ch.LastSignature Then
                    ch.LastSignature = sig
                    If App.EnableEvents Then changed.Add(ch)
                End If
            Next
            For Each ch In changed
                ch.OnCalculate()
            Next
            App.OnChanged()
        End Sub

        ''' <summary>Recomputes every formula cell's value.</summary>
        Friend Sub CalculateFormulas()
            Dim calc As New Calculator(Me)
            For Each ws In WorksheetList
                For Each kv In ws.CellMap.ToList()
                    If kv.Value.Formula IsNot Nothing Then kv.Value.Value = calc.CellValue(ws, kv.Value)
                Next
            Next
        End Sub

        Friend Function AllCharts() As List(Of Chart)
            Dim list As New List(Of Chart)
            For Each s In Sheets
                If TypeOf s Is Worksheet Then
                    list.AddRange(CType(s, Worksheet).ChartList.Select(Function(o) o.Chart))
                Else
                    list.Add(s)
                End If
            Next
            Return list
        End Function
    End Class

    ''' <summary>The Worksheets collection: worksheets only, by 1-based index or by name.</summary>
    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly wb As Workbook

        Friend Sub New(ByVal wb As Workbook)
            Me.wb = wb
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                If TypeOf Index Is String Then
                    Dim s = wb.FindSheet(Index)
                    If TypeOf s Is Worksheet Then Return s
                    Throw New System.Runtime.InteropServices.COMException("Subscript out of range")
                End If
                Dim list = wb.WorksheetList
                Dim i = CInt(Index)
                If i < 1 OrElse i > list.Count Then Throw New System.Runtime.InteropServices.COMException("Subscript out of range")
                Return list(i - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return wb.WorksheetList.Count
            End Get
        End Property

        ''' <summary>A new worksheet before the active sheet; it becomes the active sheet.</summary>
        Public Function Add() As Object
            Dim index = Math.Max(0, wb.Sheets.IndexOf(wb.Active))
            Dim ws = wb.AddSheet(wb.UniqueName("Sheet"), index)
            ws.Activate()
            wb.App.OnChanged()
            Return ws
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return wb.WorksheetList.GetEnumerator()
        End Function
    End Class
End Namespace
