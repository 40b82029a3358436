' Stand-in for the printer (a device, which can't be had here): each printed document becomes a text
' file in PrintPath (App.config key PrintPath, by default the folder "print" beside the program),
' named after the document and the time, its pages separated by a form feed.
Public Class Printer

    ''' <summary>印刷したファイルを置くフォルダ</summary>
    Public Shared Property PrintPath As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "print")

    ''' <summary>ページを印刷し、できたファイルのパスを返す。</summary>
    Public Shared Function Print(ByVal strDocumentName As String, ByVal pages As IEnumerable(Of String)) As String
        System.IO.Directory.CreateDirectory(PrintPath)
        Dim strFile As String = System.IO.Path.Combine(PrintPath, strDocumentName & "_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".txt")
        System.IO.File.WriteAllText(strFile, String.Join(vbCrLf & vbFormFeed & vbCrLf, pages) & vbCrLf)
        Return strFile
    End Function

End Class
