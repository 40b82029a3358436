' Stand-in for the Excel host program (which can't be had here): the Workbooks collection and
' the Workbook object. A workbook is loaded into memory with ClosedXML and written back as an
' .xlsx file by Save/SaveAs.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace ExcelStandIn

    ' Application.Workbooks: the workbooks open in this Application.
    <ComVisible(True)>
    Public Class Workbooks

        Private ReadOnly _app As Application
        Private ReadOnly _open As New List(Of Workbook)

        Friend Sub New(app As Application)
            _app = app
        End Sub

        ' Opens an existing workbook file. Only the file name is used; the other parameters of
        ' Excel's Open are accepted and ignored. The file is read whole into memory, so it is
        ' not kept locked and SaveAs can write back to the same path.
        Public Function Open(Filename As Object,
                             Optional UpdateLinks As Object = Nothing,
                             Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing,
                             Optional Password As Object = Nothing,
                             Optional WriteResPassword As Object = Nothing,
                             Optional IgnoreReadOnlyRecommended As Object = Nothing,
                             Optional Origin As Object = Nothing,
                             Optional Delimiter As Object = Nothing,
                             Optional Editable As Object = Nothing,
                             Optional Notify As Object = Nothing,
                             Optional Converter As Object = Nothing,
                             Optional AddToMru As Object = Nothing,
                             Optional Local As Object = Nothing,
                             Optional CorruptLoad As Object = Nothing) As Workbook
            Dim path As String = Convert.ToString(Filename)
            If String.IsNullOrEmpty(path) Then Throw New ArgumentException("Workbooks.Open: no file name given.")
            If Not File.Exists(path) Then Throw New FileNotFoundException("Workbooks.Open: file not found.", path)
            ' ClosedXML reads parts of the package again when saving, so the stream stays open
            ' until the workbook is closed.
            Dim ms As New MemoryStream(File.ReadAllBytes(path), False)
            Dim xl As XLWorkbook
            Try
                xl = New XLWorkbook(ms)
            Catch
                ms.Dispose()
                Throw
            End Try
            Dim book As New Workbook(_app, Me, xl, ms, System.IO.Path.GetFullPath(path))
            _open.Add(book)
            Return book
        End Function


        Friend Sub Forget(book As Workbook)
            _open.Remove(book)
        End Sub

        Friend Sub CloseAll()
            For Each book In _open.ToArray()
                book.Close(False)
            Next
        End Sub

    End Class

    ' One open workbook.
    <ComVisible(True)>
    Public Class Workbook

        Friend ReadOnly App As Application
        Private ReadOnly _books As Workbooks
        Friend Xl As XLWorkbook
        Private _source As Stream
        Private _fullName As String
        Private ReadOnly _wrappers As New Dictionary(Of IXLWorksheet, Worksheet)
        Private ReadOnly _worksheets As Worksheets

        Friend Sub New(app As Application, books As Workbooks, xl As XLWorkbook, source As Stream, fullName As String)
            Me.App = app
            _books = books
            Me.Xl = xl
            _source = source
            _fullName = fullName
            _worksheets = New Worksheets(Me)
        End Sub

        ' The worksheets of this workbook (1-based, in tab order).
        Public ReadOnly Property Worksheets As Worksheets
            Get
                CheckOpen()
                Return _worksheets
            End Get
        End Property

        ' Saves to the file the workbook was opened from (or last saved as).
        Public Sub Save()
            CheckOpen()
            WriteTo(_fullName)
        End Sub

        ' Saves under a new file name; later Save calls go to that file. The parameters after
        ' Filename are Excel's and are accepted: the content is always written in the .xlsx
        ' (Open XML) format, the only one ClosedXML writes, whatever FileFormat or the file
        ' name's extension says. An existing file is overwritten without asking.
        Public Sub SaveAs(Optional Filename As Object = Nothing,
                          Optional FileFormat As Object = Nothing,
                          Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing,
                          Optional ReadOnlyRecommended As Object = Nothing,
                          Optional CreateBackup As Object = Nothing,
                          Optional AccessMode As Object = Nothing,
                          Optional ConflictResolution As Object = Nothing,
                          Optional AddToMru As Object = Nothing,
                          Optional TextCodepage As Object = Nothing,
                          Optional TextVisualLayout As Object = Nothing,
                          Optional Local As Object = Nothing)
            CheckOpen()
            Dim path As String = If(XlHelp.IsOmitted(Filename), "", Convert.ToString(Filename))
            If String.IsNullOrEmpty(path) Then path = _fullName
            path = System.IO.Path.GetFullPath(path)
            WriteTo(path)
            _fullName = path
        End Sub

        ' Closes the workbook. With SaveChanges:=True it is saved first (to Filename when
        ' given); otherwise unsaved changes are dropped without a prompt.
        Public Sub Close(Optional SaveChanges As Object = Nothing,
                         Optional Filename As Object = Nothing,
                         Optional RouteWorkbook As Object = Nothing)
            If Xl Is Nothing Then Return
            If Not XlHelp.IsOmitted(SaveChanges) AndAlso Convert.ToBoolean(SaveChanges) Then
                If Not XlHelp.IsOmitted(Filename) Then
                    SaveAs(Filename)
                Else
                    Save()
                End If
            End If
            If App.Clipboard IsNot Nothing AndAlso App.Clipboard.Sheet.Book Is Me Then App.Clipboard = Nothing
            Xl.Dispose()
            Xl = Nothing
            _source.Dispose()
            _source = Nothing
            _wrappers.Clear()
            _books.Forget(Me)
        End Sub

        Private Sub WriteTo(path As String)
            EnsureActiveSheet()
            Dim dir As String = System.IO.Path.GetDirectoryName(path)
            If Not String.IsNullOrEmpty(dir) AndAlso Not Directory.Exists(dir) Then
                Throw New DirectoryNotFoundException("Workbook.SaveAs: folder not found: " & dir)
            End If
            Using ms As New MemoryStream()
                Xl.SaveAs(ms)
                File.WriteAllBytes(path, ms.ToArray())
            End Using
        End Sub

        ' A saved book needs exactly one active tab; a deleted sheet may have been the active one.
        Friend Sub EnsureActiveSheet()
            Dim sheets = Xl.Worksheets.ToList()
            If sheets.Count = 0 Then Return
            Dim active = sheets.Where(Function(s) s.TabActive).ToList()
            If active.Count = 1 Then Return
            Dim keep As IXLWorksheet = If(active.Count > 0, active(0), sheets.OrderBy(Function(s) s.Position).First())
            For Each s In sheets
                s.TabActive = (s Is keep)
            Next
            keep.TabSelected = True
        End Sub

        Friend Sub CheckOpen()
            If Xl Is Nothing Then Throw New COMException("The workbook has been closed.", &H800A03EC)
        End Sub

        ' The same Worksheet object for the same sheet each time.
        Friend Function Wrap(ws As IXLWorksheet) As Worksheet
            Dim w As Worksheet = Nothing
            If Not _wrappers.TryGetValue(ws, w) Then
                w = New Worksheet(Me, ws)
                _wrappers.Add(ws, w)
            End If
            Return w
        End Function

        Friend Sub Unwrap(ws As IXLWorksheet)
            _wrappers.Remove(ws)
        End Sub

    End Class

End Namespace
