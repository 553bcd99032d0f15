' Stand-in for Excel's calculation engine: numbers, cell and range references (also on other
' sheets, quoted or not), + - * / and brackets; and Excel's number formats for display.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel

    Friend Class Reference
        Public Sheet As String
        Public R1, C1, R2, C2 As Integer
    End Class

    Friend Class Calculator
        Private ReadOnly book As Workbook
        Private ReadOnly done As New Dictionary(Of Cell, Object)
        Private ReadOnly busy As New HashSet(Of Cell)
        Private text As String, pos As Integer, sheet As Worksheet

        Public Const ErrValue = "#VALUE!", ErrRef = "#REF!", ErrDiv = "#DIV/0!", ErrName = "#NAME?"

        Public Sub New(ByVal book As Workbook)
            Me.book = book
        End Sub

        Public Function CellValue(ByVal ws As Worksheet, ByVal c As Cell) As Object
            If c.Formula Is Nothing Then Return c.Value
            If done.ContainsKey(c) Then Return done(c)
            If busy.Contains(c) Then Return 0.0
            busy.Add(c)
            Dim v = Evaluate(c.Formula, ws)
            If TypeOf v Is Reference Then v = ErrValue
            busy.Remove(c)
            done(c) = v
            Return v
        End Function

        ''' <summary>Evaluates a formula ("=..." or a bare expression) on a sheet.</summary>
        Public Function Evaluate(ByVal formula As String, ByVal ws As Worksheet) As Object
            Dim saved = (text, pos, sheet)
            text = If(formula.StartsWith("="), formula.Substring(1), formula)
            pos = 0
            sheet = ws
            Dim v As Object
            Try
                v = Expr()
                SkipSpace()
                ' Text left after the expression, such as a comparison, ^ or &, gives #NAME? here,
                ' and so does a function call such as SUM(A1:A2), which fails in Primary. This
                ' stub parses none of these, while Excel would evaluate them.
                If pos < text.Length Then v = ErrName
            Catch ex As FormatException
                v = ErrName
            End Try
            text = saved.Item1 : pos = saved.Item2 : sheet = saved.Item3
            Return v
        End Function

        Private Sub SkipSpace()
            Do While pos < text.Length AndAlso text(pos) = " "c
                pos += 1
            Loop
        End Sub

        Private Function Peek() As Char
            SkipSpace()
            Return If(pos < text.Length, text(pos), ChrW(0))
        End Function

        Private Function Expr() As Object
            Dim v = Term()
            Do
                Dim op = Peek()
                If op <> "+"c AndAlso op <> "-"c Then Return v
                pos += 1
                v = Arith(v, Term(), op)
            Loop
        End Function

        Private Function Term() As Object
            Dim v = Unary()
            Do
                Dim op = Peek()
                If op <> "*"c AndAlso op <> "/"c Then Return v
                pos += 1
                v = Arith(v, Unary(), op)
            Loop
        End Function

        Private Function Unary() As Object
            Dim op = Peek()
            If op = "+"c Then
                pos += 1
                Return Unary()
            End If
            If op = "-"c Then
                pos += 1
                Return Arith(0.0, Unary(), "-"c)
            End If
            Return Primary()
        End Function

        Private Function Primary() As Object
            Dim c = Peek()
            If c = "("c Then
                pos += 1
                Dim v = Expr()
                If Peek() <> ")"c Then Throw New FormatException()
                pos += 1
                Return v
            End If
            If c = """"c Then
                Dim m = Regex.Match(text.Substring(pos), "^""((?:[^""]|"""")*)""")
                If Not m.Success Then Throw New FormatException()
                pos += m.Length
                Return m.Groups(1).Value.Replace("""""", """")
            End If
            Dim num = Regex.Match(text.Substring(pos), "^\d+(\.\d+)?([eE][+-]?\d+)?")
            If num.Success AndAlso Not Regex.IsMatch(text.Substring(pos + num.Length), "^[A-Za-z!:]") Then
                pos += num.Length
                Return Double.Parse(num.Value, CultureInfo.InvariantCulture)
            End If
            Dim m2 = RefPattern.Match(text.Substring(pos))
            If Not m2.Success Then Throw New FormatException()
            pos += m2.Length
            Dim ref = ParseReference(m2.Value)
            If ref Is Nothing Then Throw New FormatException()
            Dim ws = sheet
            If ref.Sheet IsNot Nothing Then ws = TryCast(book.FindSheet(ref.Sheet), Worksheet)
            If ws Is Nothing Then Return ErrRef
            If ref.R1 <> ref.R2 OrElse ref.C1 <> ref.C2 Then Return ref
            Dim cell = ws.GetCell(ref.R1, ref.C1)
            ' A reference to a cell that GetCell does not find gives Nothing, which
            ' NumberFormats.Format shows as empty text. In Excel, a formula that only refers to a
            ' blank cell shows 0.
            If cell Is Nothing Then Return Nothing
            Return CellValue(ws, cell)
        End Function

        Private Shared ReadOnly SheetPart As String = "(?:'(?:[^']|'')+'|[^\s'!:+\-*/()=<>&^,;""]+)!"
        Private Shared ReadOnly CellPart As String = "\$?[A-Za-z]{1,3}\$?\d+"
        Friend Shared ReadOnly RefPattern As New Regex("^(?:" & SheetPart & ")?" & CellPart & "(?::" & CellPart & ")?")

        ''' <summary>Reads "A1", "$A$1:$B$6", "Sheet!A1" or "'Sheet name'!A1".</summary>
        Friend Shared Function ParseReference(ByVal s As String) As Reference
            Dim m = Regex.Match(s.Trim(), "^(?:(?<q>'(?:[^']|'')+')!|(?<u>[^\s'!]+)!)?\$?(?<c1>[A-Za-z]{1,3})\$?(?<r1>\d+)(?::\$?(?<c2>[A-Za-z]{1,3})\$?(?<r2>\d+))?$")
            If Not m.Success Then Return Nothing
            Dim ref As New Reference
            If m.Groups("q").Success Then
                Dim q = m.Groups("q").Value
                ref.Sheet = q.Substring(1, q.Length - 2).Replace("''", "'")
            ElseIf m.Groups("u").Success Then
                ref.Sheet = m.Groups("u").Value
            End If
            ref.C1 = ColumnNumber(m.Groups("c1").Value) : ref.R1 = CInt(m.Groups("r1").Value)
            ref.C2 = ref.C1 : ref.R2 = ref.R1
            If m.Groups("c2").Success Then
                ref.C2 = ColumnNumber(m.Groups("c2").Value) : ref.R2 = CInt(m.Groups("r2").Value)
            End If
            If ref.R2 < ref.R1 Then Dim t = ref.R1 : ref.R1 = ref.R2 : ref.R2 = t
            If ref.C2 < ref.C1 Then Dim t = ref.C1 : ref.C1 = ref.C2 : ref.C2 = t
            Return ref
        End Function

        Friend Shared Function ColumnNumber(ByVal letters As String) As Integer
            Dim n = 0
            For Each ch In letters.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function

        Private Shared Function Arith(ByVal a As Object, ByVal b As Object, ByVal op As Char) As Object
            For Each v In {a, b}
                If TypeOf v Is Reference Then Return ErrValue
                If TypeOf v Is String AndAlso CStr(v).StartsWith("#") Then Return v
            Next
            Dim x, y As Double
            If Not TryNumber(a, x) OrElse Not TryNumber(b, y) Then Return ErrValue
            Select Case op
                Case "+"c : Return x + y
                Case "-"c : Return x - y
                Case "*"c : Return x * y
                Case Else
                    If y = 0 Then Return ErrDiv
                    Return x / y
            End Select
        End Function

        Private Shared Function TryNumber(ByVal v As Object, ByRef d As Double) As Boolean
            If v Is Nothing Then d = 0 : Return True
            If TypeOf v Is Date Then d = CDate(v).ToOADate() : Return True
            If TypeOf v Is Boolean Then d = If(CBool(v), 1, 0) : Return True
            If TypeOf v Is String Then Return Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d)
            d = CDbl(v)
            Return True
        End Function

        Friend Shared Function ToNumber(ByVal v As Object) As Double
            Dim d As Double
            TryNumber(v, d)
            Return d
        End Function

        Friend Shared Function NeedsQuotes(ByVal name As String) As Boolean
            Return Not Regex.IsMatch(name, "^[^\d\s'!:+\-*/()=<>&^,;""%\[\]{}~?.][^\s'!:+\-*/()=<>&^,;""%\[\]{}~?]*$") OrElse Regex.IsMatch(name, "^[A-Za-z]{1,3}\d+$")
        End Function

        ''' <summary>A formula as Excel shows it: sheet names quoted only where they need it.</summary>
        Friend Shared Function DisplayFormula(ByVal f As String) As String
            Return Regex.Replace(f, "'((?:[^']|'')+)'!", Function(m)
                                                             Dim name = m.Groups(1).Value.Replace("''", "'")
                                                             Return If(NeedsQuotes(name), m.Value, name & "!")
                                                         End Function)
        End Function

        Friend Shared Function FormulaText(ByVal v As Object) As String
            If v Is Nothing Then Return ""
            If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
            If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            Return v.ToString()
        End Function
    End Class

    ''' <summary>Excel's number formats, as far as a cell's display needs them.</summary>
    Friend Module NumberFormats
        Public Function Format(ByVal v As Object, ByVal fmt As String) As String
            If v Is Nothing Then Return ""
            If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
            If TypeOf v Is String Then Return CStr(v)
            Dim ci = CultureInfo.InvariantCulture
            If fmt Is Nothing OrElse fmt = "General" OrElse fmt = "" Then
                If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd", ci)
                Return CDbl(v).ToString("0.##########", ci)
            End If
            If Regex.IsMatch(fmt, "[dmy]", RegexOptions.IgnoreCase) AndAlso Not fmt.Contains("#") Then
                Dim dt = If(TypeOf v Is Date, CDate(v), Date.FromOADate(CDbl(v)))
                ' Every m becomes a month here, even in a format such as h:mm. Excel reads m right
                ' after h, or just before s, as minutes.
                Return dt.ToString(fmt.Replace("m", "M").Replace("D", "d").Replace("Y", "y"), ci)
            End If
            Dim d = If(TypeOf v Is Date, CDate(v).ToOADate(), CDbl(v))
            Dim sections = fmt.Split(";"c)
            ' Only the first two sections are used. A third section, which Excel applies to zero,
            ' is ignored here.
            Dim section = sections(0)
            If d < 0 AndAlso sections.Length > 1 Then
                section = sections(1)
                d = -d
            End If
            Return d.ToString(section.Replace("""", ""), ci)
        End Function
    End Module
End Namespace
