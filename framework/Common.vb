Namespace ItsAppBase

    ''' <summary>
    ''' 実行中のプログラムの設定と、例外の表示・ログ出力
    ''' </summary>
    Public Module Common

        ''' <summary>
        ''' Written into each log line by OutAppLog.
        ''' </summary>
        Public Property ProgramID As String = ""
        Public Property ProgramName As String = ""
        ''' <summary>
        ''' Used as every form's caption by ControlSettings.SetIniForm.
        ''' </summary>
        Public Property FormTitle As String = ""
        ''' <summary>Excel原本のフォルダ</summary>
        Public Property FilePath As String = ""
        ''' <summary>出力先フォルダ</summary>
        Public Property KONPath As String = ""
        ''' <summary>帳票レイアウトのフォルダ</summary>
        Public Property ReportFilePath As String = ""
        ''' <summary>
        ''' When empty, OutAppLog writes under a log folder beside the application.
        ''' </summary>
        Public Property LogPath As String = ""
        Public Property v8ExcelOrgName As String = ""
        Public Property v8ExcelName As String = ""

        ''' <summary>
        ''' Backing array for v8ExcelSheetName; it starts with one empty slot, so index 0 or 1 reads
        ''' "" before any set.
        ''' </summary>
        Private PstrSheetNames As String() = {""}

        ''' <summary>
        ''' シート名。添字なし（0）は1枚目、1以上はその枚目。
        ''' </summary>
        Public Property v8ExcelSheetName(Optional ByVal index As Integer = 0) As String
            Get
                ' Index 0 and 1 both map to slot 0, and index 3 reads slot 2; an index past the
                ' array's end raises IndexOutOfRangeException.
                Return PstrSheetNames(Math.Max(index - 1, 0))
            End Get
            Set(value As String)
                Dim i As Integer = Math.Max(index - 1, 0)
                ' Grows the array to the needed size and keeps earlier names; setting index 3 on
                ' one slot gives slots 0–2, with slot 1 left Nothing.
                If i >= PstrSheetNames.Length Then ReDim Preserve PstrSheetNames(i)
                PstrSheetNames(i) = value
            End Set
        End Property

        Public Sub ErrMsgDsp(ByVal ex As Exception)
            ' Logs before showing the box, so the exception is recorded even while the modal
            ' dialog waits.
            OutAppLog(ex)
            MessageBox.Show(Form.ActiveForm, ex.Message & vbCrLf & ex.StackTrace, "例外発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Public Sub OutAppLog(ByVal ex As Exception)
            ' Any error while logging is swallowed, so callers in Catch blocks never get a second
            ' exception from here.
            Try
                Dim strDir As String = If(LogPath = "", System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "log"), LogPath)
                ' Creates the folder on first use; it does nothing when the folder exists.
                System.IO.Directory.CreateDirectory(strDir)
                ' Each call appends one line: timestamp, ProgramID, then the full exception text
                ' with its stack trace.
                System.IO.File.AppendAllText(System.IO.Path.Combine(strDir, "App.log"),
                                             Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & ProgramID & " " & ex.ToString() & vbCrLf)
            Catch
            End Try
        End Sub

    End Module

End Namespace
