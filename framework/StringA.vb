Namespace ItsAppBase

    ''' <summary>
    ''' 文字列操作
    ''' </summary>
    Public Module StringA

        ''' <summary>
        ''' Shift_JIS でのバイト数（全角2、半角1）
        ''' </summary>
        Public Function StrLenB(ByVal str As String) As Integer
            If str Is Nothing Then Return 0
            ' GetByteCount counts full-width characters as 2 and ASCII and half-width kana as 1.
            ' For example "ABあ" gives 4 and "ｱｲ" gives 2.
            Return System.Text.Encoding.GetEncoding("shift_jis").GetByteCount(str)
        End Function

    End Module

End Namespace
