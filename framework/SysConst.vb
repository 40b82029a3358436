Namespace ItsAppBase

    ''' <summary>
    ''' 共通定数
    ''' </summary>
    Public Class SysConst

        ''' <summary>
        ''' 処理結果。各画面の呼び名が異なるため、同じ結果は同じ値を持つ。
        ''' 0:正常 1:該当なし -1:エラー
        ''' </summary>
        Public Enum Returns As Integer
            ''' <summary>
            ''' Names with equal values are aliases: comparing with any of them is the same test.
            ''' ToString of a value may give any of its names, so the names are not for display.
            ''' </summary>
            Success = 0
            RetNormal = 0
            RetSuccess = 0
            R_OK = 0
            OK = 0
            SYS_OK = 0
            正常終了 = 0
            RTN_NORMAL = 0
            cSUCCESS = 0

            NotFound = 1
            DataEOF = 1
            RetNoData = 1
            R_NOTFOUND = 1
            印刷データ無し = 1

            ''' <summary>
            ''' R_CANCEL is 2 here but 1 in Returns_Search, so values must not be cast between the
            ''' two enums.
            ''' </summary>
            R_CANCEL = 2

            '3:ファイル存在エラー（出力無し）
            RetFileNotFoundWarning = 3

            Err = -1
            RetBatError = -1
            RetFailure = -1
            R_FAIL = -1
            NG = -1
            RTN_ERROR = -1
            RTN_FATALERR = -1
            cFAIL = -1
            cERROR = -1
            errSysError = -1
            TermCheck_NG = -1
            入力エラー = -1
            ExcelErr = -1
            ParamErr = -1
        End Enum

        ''' <summary>
        ''' 検索画面の結果
        ''' </summary>
        Public Enum Returns_Search As Integer
            ''' <summary>
            ''' In this enum 1 means cancel, not "not found", and データ無し is 2. ShowList maps Returns
            ''' results onto these values.
            ''' </summary>
            Success = 0
            R_OK = 0
            正常終了 = 0
            UserCancel = 1
            R_CANCEL = 1
            データ無し = 2
            Err = -1
        End Enum

        ''' <summary>
        ''' 学校コード（集計用の特別なコード）
        ''' </summary>
        Public Enum 学校コード As Integer
            センター = 0
            小学校 = 100000
            中学校 = 200000
        End Enum

        ''' <summary>
        ''' 学校タイプ（学校コードの先頭桁。給食センターは 5、SKYM170_EC0 の学校区分 5 と同じ）
        ''' </summary>
        Public Enum 学校タイプ As Integer
            給食センター = 5
            小学校 = 1
            中学校 = 2
        End Enum

        ''' <summary>
        ''' vbCrLf is two characters, carriage return then line feed.
        ''' </summary>
        Public Class Chars
            Public Const CrLf As String = vbCrLf
        End Class

    End Class

End Namespace
