' Stand-in for GrapeCity ActiveReports (a report renderer, which can't be had here): SectionReport
' loads a layout file (.rpx XML: sections holding labels and fields), binds a DataTable and runs it
' into pages of text; the document prints on the printer stand-in; the viewer shows the pages.
'
' Layout read: <Section Type="PageHeader|GroupHeader|Detail|GroupFooter|PageFooter"> holding
' <Control Type="AR.Label|AR.Field" Text DataField OutputFormat Left Top Width Style="text-align: right">.
' Left, Top and Width are twips; a text column is 144 twips, a line 288. A GroupHeader with a
' DataField and NewPage="Before" starts a new page when that field's value changes. Header
' sections show the values of the page's first row, footers those of its last row.
Namespace GrapeCity.ActiveReports

    Public Class SectionReport
        Implements IDisposable

        Private ReadOnly PobjSections As New List(Of System.Xml.XmlElement)

        Public Property DataSource As Object
        Public ReadOnly Property Document As New Global.GrapeCity.ActiveReports.Document.SectionDocument

        Public Sub LoadLayout(ByVal reader As System.Xml.XmlReader)
            Dim xdoc As New System.Xml.XmlDocument
            xdoc.Load(reader)
            PobjSections.Clear()
            PobjSections.AddRange(xdoc.GetElementsByTagName("Section").Cast(Of System.Xml.XmlElement)())
        End Sub

        ''' <summary>
        ''' データの行を、レイアウトのセクションに流してページを作る。
        ''' </summary>
        Public Sub Run(Optional ByVal syncDocument As Boolean = False)
            Document.Pages.Clear()
            ' Only a DataTable is read here, and any other DataSource fails this cast;
            ' ActiveReports also binds sources such as a DataSet or a DataView.
            Dim rows As DataRow() = CType(DataSource, DataTable).Rows.Cast(Of DataRow)().ToArray()
            ' Only the first GroupHeader with NewPage="Before" starts new pages, and no other
            ' NewPage value is read. ActiveReports honours NewPage on every group header,
            ' including its After and BeforeAfter settings.
            Dim secGroup = PobjSections.FirstOrDefault(Function(s) s.GetAttribute("Type") = "GroupHeader" AndAlso s.GetAttribute("NewPage") = "Before")
            Dim intStart As Integer = 0
            For i As Integer = 1 To rows.Length
                If i = rows.Length OrElse (secGroup IsNot Nothing AndAlso Not Equals(rows(i)(secGroup.GetAttribute("DataField")), rows(i - 1)(secGroup.GetAttribute("DataField")))) Then
                    AddPage(rows.Skip(intStart).Take(i - intStart).ToArray())
                    intStart = i
                End If
            Next
        End Sub

        Private Sub AddPage(ByVal rows As DataRow())
            Dim objPage As New Global.GrapeCity.ActiveReports.Document.Page
            For Each strType In {"PageHeader", "GroupHeader"}
                RenderSections(strType, rows.First(), objPage.Lines)
            Next
            For Each row In rows
                RenderSections("Detail", row, objPage.Lines)
            Next
            For Each strType In {"GroupFooter", "PageFooter"}
                RenderSections(strType, rows.Last(), objPage.Lines)
            Next
            Document.Pages.Add(objPage)
        End Sub

        Private Sub RenderSections(ByVal strType As String, ByVal row As DataRow, ByVal lines As List(Of String))
            For Each sec In PobjSections.Where(Function(s) s.GetAttribute("Type") = strType)
                For Each grpLine In sec.GetElementsByTagName("Control").Cast(Of System.Xml.XmlElement)().GroupBy(Function(c) Twips(c.GetAttribute("Top")) \ 288).OrderBy(Function(g) g.Key)
                    Dim sb As New System.Text.StringBuilder
                    For Each ctl In grpLine.OrderBy(Function(c) Twips(c.GetAttribute("Left")))
                        Dim strText As String = ControlText(ctl, row)
                        Dim intWidth As Integer = Twips(ctl.GetAttribute("Width")) \ 144
                        Dim intPad As Integer = Math.Max(intWidth - TextWidth(strText), 0)
                        If ctl.GetAttribute("Style") Like "*text-align: right*" Then strText = New String(" "c, intPad) & strText Else strText &= New String(" "c, intPad)
                        Dim intCol As Integer = Twips(ctl.GetAttribute("Left")) \ 144
                        If TextWidth(sb.ToString()) < intCol Then sb.Append(" "c, intCol - TextWidth(sb.ToString()))
                        sb.Append(strText)
                    Next
                    lines.Add(sb.ToString().TrimEnd())
                Next
            Next
        End Sub

        Private Shared Function ControlText(ByVal ctl As System.Xml.XmlElement, ByVal row As DataRow) As String
            Dim strField As String = ctl.GetAttribute("DataField")
            If String.IsNullOrEmpty(strField) Then Return ctl.GetAttribute("Text")
            Dim objValue As Object = row(strField)
            If IsDBNull(objValue) Then Return ""
            Return String.Format("{0:" & ctl.GetAttribute("OutputFormat") & "}", objValue)
        End Function

        Private Shared Function Twips(ByVal strValue As String) As Integer
            Return If(String.IsNullOrEmpty(strValue), 0, CInt(Val(strValue)))
        End Function

        ''' <summary>全角は2桁に数える。</summary>
        Private Shared Function TextWidth(ByVal strText As String) As Integer
            Return strText.Sum(Function(c) If(AscW(c) > &HFF AndAlso Not (AscW(c) >= &HFF61 AndAlso AscW(c) <= &HFF9F), 2, 1))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Document.Pages.Clear()
        End Sub

    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Document

    Public Class Page
        Public ReadOnly Property Lines As New List(Of String)

        Public Overrides Function ToString() As String
            Return String.Join(vbCrLf, Lines)
        End Function
    End Class

    Public Class SectionDocument
        Public Property Name As String = ""
        Public ReadOnly Property Pages As New List(Of Page)

        ''' <summary>既定のプリンタに印刷する（ここではプリンタの代わりが受け取る）。ダイアログは出さない。</summary>
        Public Sub Print(ByVal showPrintDialog As Boolean, ByVal showPrintProgressDialog As Boolean)
            Printer.Print(Name, Pages.Select(Function(p) p.ToString()))
        End Sub
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Viewer.Win

    ''' <summary>
    ''' ページを1枚ずつ表示する。前・次のボタンでページを送る。
    ''' </summary>
    Public Class Viewer
        Inherits UserControl

        Private ReadOnly PobjText As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Font(MonospaceFamily(), 10)}
        Private ReadOnly PobjBar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Private ReadOnly PobjPrev As New Button With {.Text = "◀"}
        Private ReadOnly PobjNext As New Button With {.Text = "▶"}
        Private ReadOnly PobjPageNo As New Label With {.AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}
        Private PobjDocument As Global.GrapeCity.ActiveReports.Document.SectionDocument
        Private PintPage As Integer

        Public Sub New()
            PobjBar.Controls.AddRange({PobjPrev, PobjPageNo, PobjNext})
            Controls.Add(PobjText)
            Controls.Add(PobjBar)
            AddHandler PobjPrev.Click, Sub() ShowPage(PintPage - 1)
            AddHandler PobjNext.Click, Sub() ShowPage(PintPage + 1)
        End Sub

        Public Property Document As Global.GrapeCity.ActiveReports.Document.SectionDocument
            Get
                Return PobjDocument
            End Get
            Set(value As Global.GrapeCity.ActiveReports.Document.SectionDocument)
                PobjDocument = value
                ShowPage(0)
            End Set
        End Property

        ''' <summary>半角が全角の半分の幅の等幅フォント（無ければ既定の等幅）。</summary>
        Private Shared Function MonospaceFamily() As FontFamily
            Return If(FontFamily.Families.FirstOrDefault(Function(f) f.Name = "MS Gothic" OrElse f.Name = "IPAGothic"), FontFamily.GenericMonospace)
        End Function

        Private Sub ShowPage(ByVal intPage As Integer)
            Dim intCount As Integer = If(PobjDocument Is Nothing, 0, PobjDocument.Pages.Count)
            PintPage = Math.Max(Math.Min(intPage, intCount - 1), 0)
            PobjText.Text = If(intCount = 0, "", PobjDocument.Pages(PintPage).ToString())
            PobjText.Select(0, 0)
            PobjPageNo.Text = If(intCount = 0, "0 / 0", (PintPage + 1) & " / " & intCount)
        End Sub

    End Class

End Namespace
