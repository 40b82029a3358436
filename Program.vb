''' <summary>
''' 起動。第1引数のプログラムIDの画面を開く（例: mono App.exe NGSNA010）。
''' </summary>
Public Module Program

    ''' <summary>
    ''' The IDs accepted on the command line; CreateScreen rejects any ID not listed here, and the
    ''' startup error message shows this list.
    ''' </summary>
    Public ReadOnly ProgramIDs As String() = {"NGSNA010", "NGSNA110", "SKYHI020", "SKYM170"}

    <STAThread>
    Public Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        ' 画面と帳票の曜日・日付は日本語で出す
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ja-JP")
        ' A missing first argument becomes an empty ID, which CreateScreen turns into Nothing; the
        ' whole argument array is still handed to the screen.
        Dim frm As Form = CreateScreen(If(args.Length > 0, args(0), ""), args)
        If frm Is Nothing Then
            MessageBox.Show("プログラムIDを指定してください: " & String.Join(", ", ProgramIDs), "起動", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Application.Run(frm)
    End Sub

    ''' <summary>
    ''' プログラムIDの設定を Common に入れ、その画面を作る。知らないIDは Nothing。
    ''' </summary>
    Public Function CreateScreen(ByVal strProgramID As String, ByVal args As String()) As Form
        ' Upper-casing lets "skyhi020" match, and the list check runs before SetCommon, so Common
        ' is left untouched for an unknown ID.
        strProgramID = strProgramID.ToUpper()
        If Array.IndexOf(ProgramIDs, strProgramID) < 0 Then Return Nothing
        SetCommon(strProgramID)
        Select Case strProgramID
            Case "NGSNA010" : Return New NGSNA010F0 With {.コマンドライン引数 = args}
            Case "NGSNA110" : Return New NGSNA110F0 With {.コマンドライン引数 = args}
            Case "SKYHI020" : Return New SKYHI020F0 With {.コマンドライン引数 = args}
            Case "SKYM170" : Return New SKYM170F0 With {.コマンドライン引数 = args}
        End Select
        ' Reached only if ProgramIDs gains an ID that has no Case above.
        Return Nothing
    End Function

    ''' <summary>
    ''' 設定ファイルからプログラムの名前、フォルダ、Excel の名前を Common に入れる。
    ''' フォルダの既定はプログラムの隣。
    ''' </summary>
    Public Sub SetCommon(ByVal strProgramID As String)
        Dim objSettings = System.Configuration.ConfigurationManager.AppSettings
        Dim strBase As String = AppDomain.CurrentDomain.BaseDirectory
        ' Each folder setting is combined with the program directory, and a missing key uses the
        ' default name, e.g. no "LogPath" gives BaseDirectory\log; Path.Combine keeps an absolute
        ' setting unchanged.
        Dim fncFolder = Function(strKey As String, strDefault As String) System.IO.Path.Combine(strBase, If(objSettings(strKey), strDefault))
        Common.ProgramID = strProgramID
        Common.ProgramName = objSettings(strProgramID & ".ProgramName")
        Common.FormTitle = objSettings(strProgramID & ".FormTitle")
        Common.FilePath = fncFolder("FilePath", "templates")
        Common.KONPath = fncFolder("KONPath", "output")
        Common.ReportFilePath = fncFolder("ReportFilePath", "reports")
        Common.LogPath = fncFolder("LogPath", "log")
        Printer.PrintPath = fncFolder("PrintPath", "print")
        Common.v8ExcelOrgName = objSettings(strProgramID & ".ExcelOrgName")
        Common.v8ExcelName = objSettings(strProgramID & ".ExcelName")
        ' Sheet names are comma-separated and stored from index 1, so "A,B" sets
        ' v8ExcelSheetName(1) to "A" and (2) to "B"; a missing setting stores one empty name at
        ' index 1.
        Dim strSheets As String() = If(objSettings(strProgramID & ".ExcelSheetName"), "").Split(","c)
        For i As Integer = 0 To strSheets.Length - 1
            Common.v8ExcelSheetName(i + 1) = strSheets(i)
        Next
    End Sub

End Module
