' Stand-in for Excel's Worksheet, Range, cell formats, conditional formats and pivot tables.
Imports System.Globalization

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Keeps each sheet as a dictionary of Cell records keyed by row times 100000 plus column, and
    ''' Range holds only bounds over it, so formats are read from the top-left cell and written to
    ''' every cell in the range, and each value write ends with the workbook's Recalculate.
    ''' </summary>
    Friend Class Cell
        Public Value As Object
        Public Formula As String
        Public NumberFormat As String = "General"
        Public HAlign As Integer = XlHAlign.xlHAlignGeneral
        Public Wrap As Boolean
        Public Interior As Integer? = Nothing
        Public FontColor As Integer? = Nothing
        Public Border As Integer = XlLineStyle.xlLineStyleNone

        Public Function Clone() As Cell
            Return DirectCast(MemberwiseClone(), Cell)
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Book As Workbook
        Private _name As String
        Friend ReadOnly CellMap As New Dictionary(Of Long, Cell)
        Friend ReadOnly Conditions As New List(Of FormatCondition)
        Friend ReadOnly PivotList As New List(Of PivotTable)
        Friend ReadOnly ChartList As New List(Of ChartObject)
        Friend LastSelection As Range
        Public Property Visible As XlSheetVisibility = XlSheetVisibility.xlSheetVisible

        Friend Sub New(ByVal book As Workbook, ByVal name As String)
            Me.Book = book
            _name = name
            LastSelection = New Range(Me, 1, 1, 1, 1)
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
                Book.App.OnChanged()
            End Set
        End Property

        Friend Shared Function Key(ByVal row As Integer, ByVal col As Integer) As Long
            Return CLng(row) * 100000L + col
        End Function

        Friend Function GetCell(ByVal row As Integer, ByVal col As Integer) As Cell
            Dim c As Cell = Nothing
            CellMap.TryGetValue(Key(row, col), c)
            Return c
        End Function

        Friend Function EnsureCell(ByVal row As Integer, ByVal col As Integer) As Cell
            Dim c As Cell = GetCell(row, col)
            If c Is Nothing Then
                c = New Cell
                CellMap(Key(row, col)) = c
            End If
            Return c
        End Function

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1048576, 16384)
            End Get
        End Property

        Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Dim a As Range = If(TypeOf Cell1 Is Range, Cell1, RangeFromAddress(Cell1))
            If Cell2 Is Nothing Then Return a
            Dim b As Range = If(TypeOf Cell2 Is Range, Cell2, RangeFromAddress(Cell2))
            Return New Range(Me, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
        End Function

        Private Function RangeFromAddress(ByVal address As String) As Range
            Dim ref = Calculator.ParseReference(address)
            If ref Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Method 'Range' of object '_Worksheet' failed")
            Return New Range(Me, ref.R1, ref.C1, ref.R2, ref.C2)
        End Function

        Public Sub [Select]()
            Activate()
        End Sub

        Public Sub Activate()
            Book.Active = Me
            Book.App.SelectObject(Nothing)
            Book.App.OnChanged()
        End Sub

        ''' <summary>
        ''' The body is empty, so the sheet stays editable and the password is ignored, unlike
        ''' Excel, where Protect locks the sheet's locked cells against editing.
        ''' </summary>
        Public Sub Protect(Optional ByVal Password As Object = Nothing)
        End Sub

        ''' <summary>Copies the sheet (cells, formats, conditional formats) next to After.</summary>
        Public Sub Copy(ByVal After As Object)
            ' There is only one parameter, After, so a positional argument places the copy after
            ' that sheet, unlike Excel's Copy(Before, After), where the first positional argument
            ' is Before. ChartList is not copied here, while Excel copies embedded charts with the
            ' sheet.
            Dim n = 2
            Do While Book.FindSheet(_name & " (" & n & ")") IsNot Nothing
                n += 1
            Loop
            Dim index = Book.Sheets.IndexOf(After) + 1
            Dim ws = Book.AddSheet(_name & " (" & n & ")", index)
            For Each kv In CellMap
                ws.CellMap(kv.Key) = kv.Value.Clone()
            Next
            For Each fc In Conditions
                ws.Conditions.Add(fc.CopyTo(ws))
            Next
            For Each pt In PivotList
                ws.PivotList.Add(New PivotTable(ws, pt.Name, pt.Area.R1, pt.Area.C1, pt.Area.R2, pt.Area.C2) With {.RowLayout = pt.RowLayout, .InGridDropZones = pt.InGridDropZones})
            Next
            ws.Activate()
        End Sub

        Public Function PivotTables(ByVal Index As Object) As Object
            ' Only a name is matched, ignoring case, so a number is compared as text and finds no
            ' table by position, unlike Excel, which also accepts a 1-based index.
            Dim pt = PivotList.FirstOrDefault(Function(p) String.Equals(p.Name, Index, StringComparison.OrdinalIgnoreCase))
            If pt Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Unable to get the PivotTables property")
            Return pt
        End Function

        Public Function ChartObjects(Optional ByVal Index As Object = Nothing) As Object
            If Index Is Nothing Then Return New ChartObjects(Me)
            Dim all As New ChartObjects(Me)
            Return all(Index)
        End Function

        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(Me)
            End Get
        End Property

        ''' <summary>Where the last used cell is, for the window.</summary>
        Friend Function UsedExtent() As Drawing.Point
            Dim r = 0, c = 0
            For Each k In CellMap.Keys
                r = Math.Max(r, CInt(k \ 100000L))
                c = Math.Max(c, CInt(k Mod 100000L))
            Next
            Return New Drawing.Point(c, r)
        End Function
    End Class

    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly R1 As Integer, C1 As Integer, R2 As Integer, C2 As Integer
        Private ReadOnly countMode As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, Optional ByVal countMode As Integer = 0)
            Me.Sheet = sheet
            Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
            Me.countMode = countMode
        End Sub

        Friend ReadOnly Property App As Application
            Get
                Return Sheet.Book.App
            End Get
        End Property

        ''' <summary>
        ''' Excel's rules: one index counts cells row by row inside the range and runs on past its
        ''' end; two indexes are a row and a column relative to the top-left cell.
        ''' </summary>
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                If ColumnIndex Is Nothing Then
                    Dim i = CInt(RowIndex) - 1
                    Dim w = C2 - C1 + 1
                    Return New Range(Sheet, R1 + i \ w, C1 + i Mod w, R1 + i \ w, C1 + i Mod w)
                End If
                Dim r = R1 + CInt(RowIndex) - 1, c = C1 + CInt(ColumnIndex) - 1
                Return New Range(Sheet, r, c, r, c)
            End Get
            Set(ByVal value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2, 1)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2, 2)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Select Case countMode
                    Case 1 : Return R2 - R1 + 1
                    Case 2 : Return C2 - C1 + 1
                    Case Else : Return (R2 - R1 + 1) * (C2 - C1 + 1)
                End Select
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return R1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return C1
            End Get
        End Property

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return Sheet
            End Get
        End Property

        Public ReadOnly Property Address As String
            Get
                Dim a = "$" & ColumnName(C1) & "$" & R1
                If R1 = R2 AndAlso C1 = C2 Then Return a
                Return a & ":$" & ColumnName(C2) & "$" & R2
            End Get
        End Property

        Public Shared Function ColumnName(ByVal c As Integer) As String
            Dim s = ""
            Do While c > 0
                Dim m = (c - 1) Mod 26
                s = ChrW(65 + m) & s
                c = (c - 1) \ 26
            Loop
            Return s
        End Function

        Friend Iterator Function CellPositions() As IEnumerable(Of Drawing.Point)
            For r = R1 To R2
                For c = C1 To C2
                    Yield New Drawing.Point(c, r)
                Next
            Next
        End Function

        Public Property Value As Object
            Get
                If R1 = R2 AndAlso C1 = C2 Then
                    Dim cell = Sheet.GetCell(R1, C1)
                    Return If(cell Is Nothing, Nothing, cell.Value)
                End If
                ' This array has lower bounds of 0 and one spare row and column, with data from
                ' index 1, unlike Excel, whose multi-cell Value array has lower bounds of 1 in
                ' both dimensions.
                Dim arr(R2 - R1 + 1, C2 - C1 + 1) As Object
                For r = R1 To R2
                    For c = C1 To C2
                        Dim cell = Sheet.GetCell(r, c)
                        arr(r - R1 + 1, c - C1 + 1) = If(cell Is Nothing, Nothing, cell.Value)
                    Next
                Next
                Return arr
            End Get
            Set(ByVal value As Object)
                Dim arr = TryCast(value, Object(,))
                For r = R1 To R2
                    For c = C1 To C2
                        Dim v = If(arr Is Nothing, value, arr(r - R1 + arr.GetLowerBound(0), c - C1 + arr.GetLowerBound(1)))
                        SetCellContent(Sheet.EnsureCell(r, c), v)
                    Next
                Next
                Sheet.Book.Recalculate()
            End Set
        End Property

        ''' <summary>A text that starts with "=" is a formula; other texts are read as a user's typing.</summary>
        Friend Shared Sub SetCellContent(ByVal cell As Cell, ByVal v As Object)
            cell.Formula = Nothing
            If TypeOf v Is String Then
                Dim s = CStr(v)
                If s.StartsWith("=") AndAlso s.Length > 1 Then
                    cell.Formula = s
                    Return
                End If
                cell.Value = ParseTyped(s)
            ElseIf v Is Nothing OrElse TypeOf v Is DBNull Then
                cell.Value = Nothing
            ElseIf TypeOf v Is Date OrElse TypeOf v Is Boolean Then
                cell.Value = v
            ElseIf IsNumeric(v) Then
                cell.Value = CDbl(v)
            Else
                cell.Value = v.ToString()
            End If
        End Sub

        Friend Shared Function ParseTyped(ByVal s As String) As Object
            If s = "" Then Return Nothing
            Dim d As Double
            If Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.InvariantCulture, d) Then Return d
            Dim dt As Date
            If Date.TryParseExact(s, {"yyyy-MM-dd", "yyyy-MM-dd HH:mm", "yyyy-MM-dd HH:mm:ss", "d.M.yyyy", "M/d/yyyy"}, CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then Return dt
            If s.Equals("TRUE", StringComparison.OrdinalIgnoreCase) Then Return True
            If s.Equals("FALSE", StringComparison.OrdinalIgnoreCase) Then Return False
            Return s
        End Function

        Public Property Formula As Object
            Get
                Dim cell = Sheet.GetCell(R1, C1)
                If cell Is Nothing Then Return ""
                If cell.Formula IsNot Nothing Then Return Calculator.DisplayFormula(cell.Formula)
                Return Calculator.FormulaText(cell.Value)
            End Get
            Set(ByVal value As Object)
                Me.Value = value
            End Set
        End Property

        ''' <summary>The value as the cell shows it, in its number format.</summary>
        Public ReadOnly Property Text As String
            Get
                Dim cell = Sheet.GetCell(R1, C1)
                If cell Is Nothing Then Return ""
                Return NumberFormats.Format(cell.Value, cell.NumberFormat)
            End Get
        End Property

        Private Function FirstCell() As Cell
            Return If(Sheet.GetCell(R1, C1), New Cell)
        End Function

        Private Sub ForEachCell(ByVal action As Action(Of Cell))
            For Each p In CellPositions()
                action(Sheet.EnsureCell(p.Y, p.X))
            Next
            App.OnChanged()
        End Sub

        Public Property NumberFormat As Object
            Get
                Return FirstCell().NumberFormat
            End Get
            Set(ByVal value As Object)
                ForEachCell(Sub(c) c.NumberFormat = CStr(value))
            End Set
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return FirstCell().HAlign
            End Get
            Set(ByVal value As Object)
                ForEachCell(Sub(c) c.HAlign = CInt(value))
            End Set
        End Property

        Public Property WrapText As Object
            Get
                Return FirstCell().Wrap
            End Get
            Set(ByVal value As Object)
                ForEachCell(Sub(c) c.Wrap = CBool(value))
            End Set
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Function() If(FirstCell().Interior, 16777215), Sub(v) ForEachCell(Sub(c) c.Interior = v))
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        Friend Sub SetBorder(ByVal style As Integer)
            ForEachCell(Sub(c) c.Border = style)
        End Sub

        Friend Function BorderStyle() As Integer
            Return FirstCell().Border
        End Function

        Public ReadOnly Property FormatConditions As FormatConditions
            Get
                Return New FormatConditions(Me)
            End Get
        End Property

        Friend Function Intersects(ByVal o As Range) As Boolean
            Return o.Sheet Is Sheet AndAlso o.R1 <= R2 AndAlso o.R2 >= R1 AndAlso o.C1 <= C2 AndAlso o.C2 >= C1
        End Function

        Friend Function Contains(ByVal row As Integer, ByVal col As Integer) As Boolean
            Return row >= R1 AndAlso row <= R2 AndAlso col >= C1 AndAlso col <= C2
        End Function

        Public Function Copy() As Object
            ' Only the cut-copy mode is set and nothing reaches the clipboard, unlike Excel, where
            ' Range.Copy with no destination copies the range to the clipboard.
            App.CutCopyMode = XlCutCopyMode.xlCopy
            Return True
        End Function

        Public Function [Select]() As Object
            ' A sheet that is not active is activated first here, unlike Excel, where selecting a
            ' range on an inactive sheet fails.
            If Sheet.Book.Active IsNot Sheet Then Sheet.Activate()
            App.SelectRange(Me)
            App.OnChanged()
            Return True
        End Function

        ''' <summary>The pivot table that holds the top-left cell; throws outside a pivot table.</summary>
        Public ReadOnly Property PivotTable As PivotTable
            Get
                For Each pt In Sheet.PivotList
                    If pt.Area.Contains(R1, C1) Then Return pt
                Next
                Throw New System.Runtime.InteropServices.COMException("Unable to get the PivotTable property of the Range class")
            End Get
        End Property
    End Class

    Public Class Interior
        Private ReadOnly getter As Func(Of Integer), setter As Action(Of Integer)

        Friend Sub New(ByVal getter As Func(Of Integer), ByVal setter As Action(Of Integer))
            Me.getter = getter : Me.setter = setter
        End Sub

        Public Property Color As Object
            Get
                Return getter()
            End Get
            Set(ByVal value As Object)
                setter(OleColor(value))
            End Set
        End Property

        ''' <summary>Keeps one OLE colour integer whether the caller gives RGB() or a System.Drawing.Color.</summary>
        Friend Shared Function OleColor(ByVal value As Object) As Integer
            If TypeOf value Is Drawing.Color Then Return Drawing.ColorTranslator.ToOle(CType(value, Drawing.Color))
            Return CInt(value)
        End Function
    End Class

    Public Class Font
        Private ReadOnly getter As Func(Of Integer), setter As Action(Of Integer)
        Public Property Name As Object = "Calibri"
        Public Property Size As Object = 11
        Public Property FontStyle As Object = "Regular"

        Friend Sub New()
            Dim color = 0
            getter = Function() color
            setter = Sub(v) color = v
        End Sub

        Public Property Color As Object
            Get
                Return getter()
            End Get
            Set(ByVal value As Object)
                setter(Interior.OleColor(value))
            End Set
        End Property
    End Class

    Public Class Borders
        Private ReadOnly rng As Range

        Friend Sub New(ByVal rng As Range)
            Me.rng = rng
        End Sub

        Public Property LineStyle As Object
            Get
                Return rng.BorderStyle()
            End Get
            Set(ByVal value As Object)
                rng.SetBorder(CInt(value))
            End Set
        End Property
    End Class

    ''' <summary>The rules that touch a range, in priority order (index 1 is applied first).</summary>
    Public Class FormatConditions
        Private ReadOnly rng As Range

        Friend Sub New(ByVal rng As Range)
            Me.rng = rng
        End Sub

        Private Function List() As List(Of FormatCondition)
            Return rng.Sheet.Conditions.Where(Function(f) f.AppliesTo.Intersects(rng)).ToList()
        End Function

        Public Function Add(ByVal Type As XlFormatConditionType, ByVal [Operator] As Object, Optional ByVal Formula1 As Object = Nothing) As FormatCondition
            Dim fc As New FormatCondition(rng, Type, CInt([Operator]), CStr(Formula1))
            rng.Sheet.Conditions.Add(fc)
            rng.App.OnChanged()
            Return fc
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As FormatCondition
            Get
                Return List()(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class FormatCondition
        Friend AppliesTo As Range
        Public ReadOnly Property Type As Integer
        Public ReadOnly Property [Operator] As Integer
        Public ReadOnly Property Formula1 As String
        Public Property StopIfTrue As Object = True
        Public ReadOnly Property Font As New Font()
        Public ReadOnly Property Interior As Interior
        Friend InteriorColor As Integer? = Nothing

        Friend Sub New(ByVal appliesTo As Range, ByVal type As Integer, ByVal op As Integer, ByVal f1 As String)
            Me.AppliesTo = appliesTo
            Me.Type = type : Me.Operator = op : Formula1 = f1
            Interior = New Interior(Function() If(InteriorColor, 16777215), Sub(v) InteriorColor = v)
        End Sub

        ''' <summary>Moves the rule to the top of its sheet's rules.</summary>
        Public Sub SetFirstPriority()
            AppliesTo.Sheet.Conditions.Remove(Me)
            AppliesTo.Sheet.Conditions.Insert(0, Me)
        End Sub

        Friend Function CopyTo(ByVal ws As Worksheet) As FormatCondition
            Dim fc As New FormatCondition(New Range(ws, AppliesTo.R1, AppliesTo.C1, AppliesTo.R2, AppliesTo.C2), Type, [Operator], Formula1)
            fc.StopIfTrue = StopIfTrue
            fc.Font.Color = Font.Color
            fc.InteriorColor = InteriorColor
            Return fc
        End Function

        ''' <summary>Whether a cell value rule holds for a value.</summary>
        Friend Function Matches(ByVal v As Object) As Boolean
            If Type <> XlFormatConditionType.xlCellValue OrElse v Is Nothing OrElse TypeOf v Is String OrElse TypeOf v Is Boolean Then Return False
            Dim x = Calculator.ToNumber(v)
            Dim a = Calculator.ToNumber(New Calculator(AppliesTo.Sheet.Book).Evaluate(Formula1, AppliesTo.Sheet))
            Select Case [Operator]
                Case XlFormatConditionOperator.xlEqual : Return x = a
                Case XlFormatConditionOperator.xlNotEqual : Return x <> a
                Case XlFormatConditionOperator.xlGreater : Return x > a
                Case XlFormatConditionOperator.xlLess : Return x < a
                Case XlFormatConditionOperator.xlGreaterEqual : Return x >= a
                Case Else : Return x <= a
            End Select
        End Function
    End Class

    Public Class PivotTable
        Friend ReadOnly Area As Range
        Public Property Name As String
        Public Property InGridDropZones As Boolean
        Public Property RowLayout As XlLayoutRowType = XlLayoutRowType.xlCompactRow

        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            Me.Name = name
            Area = New Range(sheet, r1, c1, r2, c2)
        End Sub

        Public Sub RowAxisLayout(ByVal RowLayout As XlLayoutRowType)
            Me.RowLayout = RowLayout
        End Sub
    End Class
End Namespace
