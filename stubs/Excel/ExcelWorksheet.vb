' Stand-in for the Excel host program (which can't be had here): the Worksheets collection, the
' Worksheet object and its HPageBreaks collection, each working on a ClosedXML worksheet.
Option Strict On
Option Explicit On

Imports System.Reflection
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace ExcelStandIn

    ' Workbook.Worksheets. Item (the default member) takes a sheet name or a 1-based position.
    <ComVisible(True)>
    <DefaultMember("Item")>
    Public Class Worksheets

        Private ReadOnly _book As Workbook

        Friend Sub New(book As Workbook)
            _book = book
        End Sub

        ' A sheet by name (not case-sensitive) or by 1-based position in tab order.
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                _book.CheckOpen()
                Dim ws As IXLWorksheet = Nothing
                If TypeOf Index Is String Then
                    If Not _book.Xl.TryGetWorksheet(CStr(Index), ws) Then
                        Throw New COMException("Worksheets.Item: no sheet named """ & CStr(Index) & """.", &H8002000B)
                    End If
                ElseIf XlHelp.IsOmitted(Index) Then
                    Throw New COMException("Worksheets.Item: no index given.", &H8002000B)
                Else
                    Dim pos As Integer = Convert.ToInt32(Index)
                    ws = _book.Xl.Worksheets.FirstOrDefault(Function(s) s.Position = pos)
                    If ws Is Nothing Then
                        Throw New COMException("Worksheets.Item: no sheet at position " & pos & ".", &H8002000B)
                    End If
                End If
                Return _book.Wrap(ws)
            End Get
        End Property

        ' Number of sheets.
        Public ReadOnly Property Count As Integer
            Get
                _book.CheckOpen()
                Return _book.Xl.Worksheets.Count
            End Get
        End Property


    End Class

    ' One worksheet.
    <ComVisible(True)>
    Public Class Worksheet

        Friend ReadOnly Book As Workbook
        Friend Xl As IXLWorksheet

        Friend Sub New(book As Workbook, xl As IXLWorksheet)
            Me.Book = book
            Me.Xl = xl
        End Sub

        Friend ReadOnly Property App As Application
            Get
                Return Book.App
            End Get
        End Property

        ' The tab name.
        Public Property Name As String
            Get
                CheckAlive()
                Return Xl.Name
            End Get
            Set(value As String)
                CheckAlive()
                Xl.Name = value
            End Set
        End Property

        ' Range("A1"), Range("B8:M25"), Range("1:5"), Range("A:C"), or Range(cell1, cell2) with
        ' two Range objects or addresses: the smallest block holding both.
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                CheckAlive()
                Dim a As Range = ToRange(Cell1)
                If XlHelp.IsOmitted(Cell2) Then Return a
                Dim b As Range = ToRange(Cell2)
                Return New Range(Me, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
            End Get
        End Property

        ' Cells: every cell of the sheet (then indexed through the default member Item(row, col));
        ' Cells(row, col): one cell.
        Public ReadOnly Property Cells(Optional RowIndex As Object = Nothing, Optional ColumnIndex As Object = Nothing) As Range
            Get
                CheckAlive()
                Dim all As New Range(Me, 1, 1, XlHelp.MaxRows, XlHelp.MaxColumns)
                If XlHelp.IsOmitted(RowIndex) Then Return all
                Return all.Item(RowIndex, ColumnIndex)
            End Get
        End Property

        ' Rows: every row; Rows(n): row n; Rows("a:b"): rows a to b (whole rows).
        Public ReadOnly Property Rows(Optional RowIndex As Object = Nothing) As Range
            Get
                CheckAlive()
                If XlHelp.IsOmitted(RowIndex) Then Return New Range(Me, 1, 1, XlHelp.MaxRows, XlHelp.MaxColumns)
                If TypeOf RowIndex Is String Then
                    Dim s As String = CStr(RowIndex).Replace("$", "").Trim()
                    Dim parts() As String = s.Split(":"c)
                    Dim r1, r2 As Integer
                    If parts.Length = 1 OrElse parts.Length = 2 Then
                        If Integer.TryParse(parts(0), r1) AndAlso Integer.TryParse(parts(parts.Length - 1), r2) Then
                            Return New Range(Me, Math.Min(r1, r2), 1, Math.Max(r1, r2), XlHelp.MaxColumns)
                        End If
                    End If
                    Throw New COMException("Rows: bad row reference """ & s & """.", &H800A03EC)
                End If
                Dim r As Integer = Convert.ToInt32(RowIndex)
                Return New Range(Me, r, 1, r, XlHelp.MaxColumns)
            End Get
        End Property

        ' The manual page breaks between rows.
        Public ReadOnly Property HPageBreaks As HPageBreaks
            Get
                CheckAlive()
                Return New HPageBreaks(Me)
            End Get
        End Property

        ' Makes this the active sheet and the only selected one.
        Public Function [Select](Optional Replace As Object = Nothing) As Object
            CheckAlive()
            MakeActive()
            Return True
        End Function


        ' Copies the sheet (cells, styles, merges, row heights, column widths, page setup) into
        ' this workbook, before or after the given sheet. The copy is named "Name (2)" and
        ' becomes the active sheet, as in Excel. A copy into a new workbook (no argument) is
        ' not supported.
        Public Sub Copy(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            CheckAlive()
            Dim pos As Integer
            If Not XlHelp.IsOmitted(Before) Then
                pos = DirectCast(Before, Worksheet).Xl.Position
            ElseIf Not XlHelp.IsOmitted(After) Then
                pos = DirectCast(After, Worksheet).Xl.Position + 1
            Else
                Throw New NotSupportedException("Worksheet.Copy without Before or After (copy into a new workbook) is not supported.")
            End If
            Dim copy As IXLWorksheet = Xl.CopyTo(UniqueCopyName(Xl.Name), pos)
            Book.Wrap(copy).MakeActive()
        End Sub

        ' Deletes the sheet. No confirmation is asked (DisplayAlerts is irrelevant here).
        Public Function Delete() As Object
            CheckAlive()
            If Book.Xl.Worksheets.Count <= 1 Then
                Throw New COMException("Worksheet.Delete: a workbook must keep at least one sheet.", &H800A03EC)
            End If
            If App.Clipboard IsNot Nothing AndAlso App.Clipboard.Sheet Is Me Then App.Clipboard = Nothing
            Dim wasActive As Boolean = Xl.TabActive
            Dim pos As Integer = Xl.Position
            Dim ws As IXLWorksheet = Xl
            Book.Unwrap(ws)
            ws.Delete()
            Xl = Nothing
            If wasActive Then
                Dim others = Book.Xl.Worksheets.OrderBy(Function(s) s.Position).ToList()
                Dim nextWs As IXLWorksheet = others.FirstOrDefault(Function(s) s.Position >= pos)
                If nextWs Is Nothing Then nextWs = others.Last()
                Book.Wrap(nextWs).MakeActive()
            End If
            Return True
        End Function

        Friend Sub MakeActive()
            For Each s In Book.Xl.Worksheets
                If s IsNot Xl Then
                    s.TabActive = False
                    s.TabSelected = False
                End If
            Next
            Xl.TabActive = True
            Xl.TabSelected = True
        End Sub

        Friend Sub CheckAlive()
            Book.CheckOpen()
            If Xl Is Nothing Then Throw New COMException("The worksheet has been deleted.", &H800A01A8)
        End Sub

        Private Function ToRange(cell As Object) As Range
            Dim rg = TryCast(cell, Range)
            If rg IsNot Nothing Then Return rg
            If TypeOf cell Is String Then
                Dim r1, c1, r2, c2 As Integer
                If XlHelp.TryParseAddress(CStr(cell), r1, c1, r2, c2) Then Return New Range(Me, r1, c1, r2, c2)
                Throw New COMException("Range: bad cell reference """ & CStr(cell) & """.", &H800A03EC)
            End If
            Throw New COMException("Range: a cell reference must be a String or a Range.", &H800A03EC)
        End Function

        Private Function UniqueCopyName(baseName As String) As String
            Dim n As Integer = 2
            Do
                Dim suffix As String = " (" & n & ")"
                Dim stem As String = baseName
                If stem.Length + suffix.Length > 31 Then stem = stem.Substring(0, 31 - suffix.Length)
                Dim candidate As String = stem & suffix
                Dim existing As IXLWorksheet = Nothing
                If Not Book.Xl.TryGetWorksheet(candidate, existing) Then Return candidate
                n += 1
            Loop
        End Function

    End Class

    ' Worksheet.HPageBreaks: manual page breaks between rows.
    <ComVisible(True)>
    Public Class HPageBreaks

        Private ReadOnly _sheet As Worksheet

        Friend Sub New(sheet As Worksheet)
            _sheet = sheet
        End Sub

        ' Adds a page break just above the first row of the given range.
        Public Function Add(Before As Object) As Object
            _sheet.CheckAlive()
            Dim rg = TryCast(Before, Range)
            If rg Is Nothing Then Throw New COMException("HPageBreaks.Add: Before must be a Range.", &H800A03EC)
            If rg.R1 > 1 Then
                ' ClosedXML stores a break after a row: the break above row r is after row r-1.
                Dim breaks = _sheet.Xl.PageSetup.RowBreaks
                If Not breaks.Contains(rg.R1 - 1) Then _sheet.Xl.PageSetup.AddHorizontalPageBreak(rg.R1 - 1)
            End If
            Return Nothing
        End Function


    End Class

End Namespace
