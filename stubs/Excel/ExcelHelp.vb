' Stand-in for the Excel host program (which can't be had here): shared helpers of the
' stand-in: A1 addresses, Excel's constants, moving values between Excel's Variant form and
' ClosedXML cells, and border style mapping.
Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace ExcelStandIn

    Friend Module XlHelp

        Friend Const MaxRows As Integer = XLHelper.MaxRowNumber
        Friend Const MaxColumns As Integer = XLHelper.MaxColumnNumber

        ' Excel constants used by the stand-in.
        Friend Const xlContinuous As Integer = 1
        Friend Const xlDash As Integer = -4115
        Friend Const xlDot As Integer = -4118
        Friend Const xlDouble As Integer = -4119
        Friend Const xlDashDot As Integer = 4
        Friend Const xlDashDotDot As Integer = 5
        Friend Const xlSlantDashDot As Integer = 13
        Friend Const xlLineStyleNone As Integer = -4142
        Friend Const xlHairline As Integer = 1
        Friend Const xlThin As Integer = 2
        Friend Const xlMedium As Integer = -4138
        Friend Const xlThick As Integer = 4

        ' An optional argument that the caller left out.
        Friend Function IsOmitted(o As Object) As Boolean
            Return o Is Nothing OrElse TypeOf o Is Missing
        End Function

        ' "A" -> 1, "AD" -> 30.
        Friend Function ColumnNumber(letters As String) As Integer
            Dim s As String = letters.Trim().ToUpperInvariant()
            If s.Length = 0 OrElse s.Length > 3 Then Throw New ArgumentException("Bad column letters: " & letters)
            Dim n As Integer = 0
            For Each ch As Char In s
                If ch < "A"c OrElse ch > "Z"c Then Throw New ArgumentException("Bad column letters: " & letters)
                n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            ' A bad or too-large column, for example "XFE" (24×676+6×26+5 = 16385), throws
            ' ArgumentException here, whereas Excel's Range raises the COM error 0x800A03EC for a
            ' bad address.
            If n > MaxColumns Then Throw New ArgumentException("Column out of range: " & letters)
            Return n
        End Function

        ''' <summary>
        ''' Only A1-style parts are read. Defined names and comma-separated unions such as "A1,C3",
        ''' which Excel's Range accepts, make TryParseAddress return False here.
        ''' </summary>
        Private ReadOnly PartPattern As New Regex("^([A-Z]{0,3})([0-9]{0,7})$", RegexOptions.CultureInvariant)

        ' Parses "A1", "B8:M25", "1:5", "A:C" (with or without $, optionally "Sheet!..." whose
        ' sheet part is ignored) into a block.
        Friend Function TryParseAddress(address As String, ByRef r1 As Integer, ByRef c1 As Integer,
                                        ByRef r2 As Integer, ByRef c2 As Integer) As Boolean
            Dim s As String = address.Replace("$", "").Trim().ToUpperInvariant()
            Dim bang As Integer = s.LastIndexOf("!"c)
            If bang >= 0 Then s = s.Substring(bang + 1)
            Dim parts() As String = s.Split(":"c)
            If parts.Length < 1 OrElse parts.Length > 2 Then Return False
            Dim rows(1) As Integer, cols(1) As Integer
            For i As Integer = 0 To parts.Length - 1
                Dim m As Match = PartPattern.Match(parts(i).Trim())
                If Not m.Success OrElse (m.Groups(1).Value = "" AndAlso m.Groups(2).Value = "") Then Return False
                cols(i) = If(m.Groups(1).Value = "", 0, ColumnNumber(m.Groups(1).Value))
                rows(i) = If(m.Groups(2).Value = "", 0, Integer.Parse(m.Groups(2).Value, CultureInfo.InvariantCulture))
                If rows(i) > MaxRows Then Return False
            Next
            If parts.Length = 1 Then
                If rows(0) = 0 OrElse cols(0) = 0 Then Return False
                rows(1) = rows(0)
                cols(1) = cols(0)
            End If
            If rows(0) = 0 AndAlso rows(1) = 0 AndAlso cols(0) > 0 AndAlso cols(1) > 0 Then
                ' Whole columns.
                rows(0) = 1
                rows(1) = MaxRows
            ElseIf cols(0) = 0 AndAlso cols(1) = 0 AndAlso rows(0) > 0 AndAlso rows(1) > 0 Then
                ' Whole rows.
                cols(0) = 1
                cols(1) = MaxColumns
            ElseIf rows(0) = 0 OrElse rows(1) = 0 OrElse cols(0) = 0 OrElse cols(1) = 0 Then
                Return False
            End If
            r1 = Math.Min(rows(0), rows(1))
            r2 = Math.Max(rows(0), rows(1))
            c1 = Math.Min(cols(0), cols(1))
            c2 = Math.Max(cols(0), cols(1))
            Return True
        End Function

        ' Last row / column that holds a value, a format or a merge (0 for an empty sheet).
        Friend Function LastUsedRow(ws As IXLWorksheet) As Integer
            Dim row = ws.LastRowUsed(XLCellsUsedOptions.All)
            Dim n As Integer = If(row Is Nothing, 0, row.RowNumber())
            For Each m In ws.MergedRanges
                n = Math.Max(n, m.RangeAddress.LastAddress.RowNumber)
            Next
            Return n
        End Function

        Friend Function LastUsedColumn(ws As IXLWorksheet) As Integer
            Dim col = ws.LastColumnUsed(XLCellsUsedOptions.All)
            Dim n As Integer = If(col Is Nothing, 0, col.ColumnNumber())
            For Each m In ws.MergedRanges
                n = Math.Max(n, m.RangeAddress.LastAddress.ColumnNumber)
            Next
            Return n
        End Function

        ' The style of a block; whole rows, whole columns and the whole sheet use the row,
        ' column or sheet style so that no cell records are made for empty cells.
        Friend Function StyleOf(ws As IXLWorksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As IXLStyle
            Dim allCols As Boolean = c1 = 1 AndAlso c2 = MaxColumns
            Dim allRows As Boolean = r1 = 1 AndAlso r2 = MaxRows
            If allCols AndAlso allRows Then Return ws.Style
            If allCols Then Return ws.Rows(r1, r2).Style
            If allRows Then Return ws.Columns(c1, c2).Style
            Return ws.Range(r1, c1, r2, c2).Style
        End Function

        ' A sheet name not in use, for a scratch sheet.
        Friend Function ScratchSheetName(book As XLWorkbook) As String
            Dim n As Integer = 1
            Dim existing As IXLWorksheet = Nothing
            Do While book.TryGetWorksheet("~copy" & n, existing)
                n += 1
            Loop
            Return "~copy" & n
        End Function

        Private ReadOnly NumberPattern As New Regex("^[+-]?(?:[0-9]{1,3}(?:,[0-9]{3})+|[0-9]+)?(?:\.[0-9]*)?(?:[eE][+-]?[0-9]+)?$", RegexOptions.CultureInvariant)
        Private ReadOnly DatePattern As New Regex("^([0-9]{4})[/-]([0-9]{1,2})[/-]([0-9]{1,2})(?: +([0-9]{1,2}):([0-9]{2})(?::([0-9]{2}))?)?$", RegexOptions.CultureInvariant)

        ' Puts a value, as a late-bound caller hands it to Range.Value, into one cell.
        Friend Sub SetCell(cell As IXLCell, v As Object)
            Dim quote As Boolean = False
            If IsOmitted(v) OrElse TypeOf v Is DBNull Then
                cell.Value = Blank.Value
            ElseIf TypeOf v Is XLError Then
                cell.Value = DirectCast(v, XLError)
            ElseIf TypeOf v Is String OrElse TypeOf v Is Char Then
                Dim s As String = Convert.ToString(v, CultureInfo.InvariantCulture)
                If s.StartsWith("'", StringComparison.Ordinal) Then
                    ' Leading apostrophe: text as it stands; the apostrophe becomes the cell's
                    ' quote prefix.
                    cell.Value = s.Substring(1)
                    quote = True
                ElseIf s.Length = 0 Then
                    cell.Value = Blank.Value
                ElseIf s.Length > 1 AndAlso s.StartsWith("=", StringComparison.Ordinal) Then
                    cell.FormulaA1 = s
                Else
                    cell.Value = TypedEntry(s)
                End If
            ElseIf TypeOf v Is Boolean Then
                cell.Value = CBool(v)
            ElseIf TypeOf v Is Date Then
                cell.Value = CDate(v)
            ElseIf TypeOf v Is TimeSpan Then
                cell.Value = DirectCast(v, TimeSpan)
            ElseIf TypeOf v Is Byte OrElse TypeOf v Is SByte OrElse TypeOf v Is Short OrElse TypeOf v Is UShort OrElse
                   TypeOf v Is Integer OrElse TypeOf v Is UInteger OrElse TypeOf v Is Long OrElse TypeOf v Is ULong OrElse
                   TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is [Enum] Then
                Dim d As Double = Convert.ToDouble(v, CultureInfo.InvariantCulture)
                If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then
                    cell.Value = XLError.NumberInvalid
                Else
                    cell.Value = d
                End If
            Else
                cell.Value = Convert.ToString(v, CultureInfo.InvariantCulture)
            End If
            If quote OrElse cell.Style.IncludeQuotePrefix Then cell.Style.IncludeQuotePrefix = quote
        End Sub

        ' A string as Excel takes typed text: numbers (1,234.5 / -12 / 1E3) and yyyy/m/d dates
        ' are converted, anything else is text.
        Private Function TypedEntry(s As String) As XLCellValue
            Dim t As String = s.Trim()
            ' Excel also converts typed text such as "10%" (to 0.1), currency amounts and dates
            ' written in other orders. Here such strings stay text unless they match one of the
            ' two patterns.
            If t.Length > 0 AndAlso t.Any(Function(ch) Char.IsDigit(ch)) AndAlso NumberPattern.IsMatch(t) Then
                Dim d As Double
                If Double.TryParse(t.Replace(",", ""), NumberStyles.Float, CultureInfo.InvariantCulture, d) AndAlso
                   Not Double.IsInfinity(d) Then
                    Return d
                End If
            End If
            Dim m As Match = DatePattern.Match(t)
            If m.Success Then
                Try
                    Dim dt As New DateTime(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value), CInt(m.Groups(3).Value))
                    If m.Groups(4).Success Then
                        dt = dt.Add(New TimeSpan(CInt(m.Groups(4).Value), CInt(m.Groups(5).Value),
                                                 If(m.Groups(6).Success, CInt(m.Groups(6).Value), 0)))
                    End If
                    Return dt
                Catch ex As ArgumentOutOfRangeException
                    ' Not a real date: stays text.
                End Try
            End If
            Return s
        End Function

        ' A cell's value as Excel's Range.Value gives it: Nothing for blank, Double for numbers,
        ' String, Boolean, Date, or an Excel error code (as COM passes CVErr values) for errors.
        Friend Function GetCell(cell As IXLCell) As Object
            Dim v As XLCellValue
            If cell.HasFormula Then
                Try
                    v = cell.Value
                Catch ex As Exception
                    v = cell.CachedValue
                End Try
            Else
                v = cell.Value
            End If
            Select Case v.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Boolean : Return v.GetBoolean()
                Case XLDataType.Number : Return v.GetNumber()
                Case XLDataType.Text : Return v.GetText()
                Case XLDataType.DateTime : Return v.GetDateTime()
                Case XLDataType.TimeSpan : Return DateTime.FromOADate(v.GetTimeSpan().TotalDays)
                Case XLDataType.Error
                    Dim code As Integer
                    Select Case v.GetError()
                        Case XLError.NullValue : code = 2000
                        Case XLError.DivisionByZero : code = 2007
                        Case XLError.IncompatibleValue : code = 2015
                        Case XLError.CellReference : code = 2023
                        Case XLError.NameNotRecognized : code = 2029
                        Case XLError.NumberInvalid : code = 2036
                        Case Else : code = 2042
                    End Select
                    Return CInt(&H800A0000) + code
            End Select
            Return Nothing
        End Function

        ' Excel's LineStyle and Weight to one ClosedXML border style.
        Friend Function BorderStyle(lineStyle As Integer, weight As Integer) As XLBorderStyleValues
            Dim heavy As Boolean = (weight = xlMedium OrElse weight = xlThick)
            Select Case lineStyle
                Case xlLineStyleNone, 0 : Return XLBorderStyleValues.None
                Case xlContinuous
                    Select Case weight
                        Case xlHairline : Return XLBorderStyleValues.Hair
                        Case xlMedium : Return XLBorderStyleValues.Medium
                        Case xlThick : Return XLBorderStyleValues.Thick
                        Case Else : Return XLBorderStyleValues.Thin
                    End Select
                Case xlDash : Return If(heavy, XLBorderStyleValues.MediumDashed, XLBorderStyleValues.Dashed)
                Case xlDot : Return XLBorderStyleValues.Dotted
                Case xlDouble : Return XLBorderStyleValues.Double
                Case xlDashDot : Return If(heavy, XLBorderStyleValues.MediumDashDot, XLBorderStyleValues.DashDot)
                Case xlDashDotDot : Return If(heavy, XLBorderStyleValues.MediumDashDotDot, XLBorderStyleValues.DashDotDot)
                Case xlSlantDashDot : Return XLBorderStyleValues.SlantDashDot
                Case Else : Throw New System.Runtime.InteropServices.COMException("Border: unknown LineStyle " & lineStyle & ".", &H800A03EC)
            End Select
        End Function

        Friend Function LineStyleOf(style As XLBorderStyleValues) As Integer
            Select Case style
                Case XLBorderStyleValues.None : Return xlLineStyleNone
                Case XLBorderStyleValues.Dashed, XLBorderStyleValues.MediumDashed : Return xlDash
                Case XLBorderStyleValues.Dotted : Return xlDot
                Case XLBorderStyleValues.Double : Return xlDouble
                Case XLBorderStyleValues.DashDot, XLBorderStyleValues.MediumDashDot : Return xlDashDot
                Case XLBorderStyleValues.DashDotDot, XLBorderStyleValues.MediumDashDotDot : Return xlDashDotDot
                Case XLBorderStyleValues.SlantDashDot : Return xlSlantDashDot
                Case Else : Return xlContinuous
            End Select
        End Function

        Friend Function WeightOf(style As XLBorderStyleValues) As Integer
            Select Case style
                Case XLBorderStyleValues.Hair : Return xlHairline
                Case XLBorderStyleValues.Medium, XLBorderStyleValues.MediumDashed, XLBorderStyleValues.MediumDashDot,
                     XLBorderStyleValues.MediumDashDotDot, XLBorderStyleValues.SlantDashDot
                    Return xlMedium
                Case XLBorderStyleValues.Thick, XLBorderStyleValues.Double : Return xlThick
                Case Else : Return xlThin
            End Select
        End Function

    End Module

End Namespace
