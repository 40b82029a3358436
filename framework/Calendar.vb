Namespace ItsCustom

    ''' <summary>
    ''' 暦
    ''' </summary>
    Public Class Calendar

        ''' <summary>
        ''' 和暦情報（元号、元号の頭文字、和暦年、干支）
        ''' </summary>
        Public Shared Function Get和暦情報(ByVal dtm As Date, ByRef str元号 As String, ByRef str元号頭文字 As String, ByRef int年 As Integer, ByRef str干支 As String) As ItsAppBase.SysConst.Returns
            ' Any failure is logged and returned as Err; ByRef outputs assigned before the failure
            ' keep their new values.
            Try
                Dim objCulture As New System.Globalization.CultureInfo("ja-JP")
                Dim objCalendar As New System.Globalization.JapaneseCalendar
                ' Giving the culture the Japanese calendar makes GetEraName and
                ' GetAbbreviatedEraName resolve the era number from GetEra.
                objCulture.DateTimeFormat.Calendar = objCalendar
                ' JapaneseCalendar throws for dates before its supported range, which then ends in
                ' the Catch.
                Dim intEra As Integer = objCalendar.GetEra(dtm)
                str元号 = objCulture.DateTimeFormat.GetEraName(intEra)
                str元号頭文字 = objCulture.DateTimeFormat.GetAbbreviatedEraName(intEra)
                ' Year counted within the era, so the first year of an era gives 1.
                int年 = objCalendar.GetYear(dtm)
                ' Uses the Gregorian year: for 2024, (2024+6) Mod 10 = 0 gives 甲 and (2024+8) Mod
                ' 12 = 4 gives 辰, so 甲辰.
                str干支 = "甲乙丙丁戊己庚辛壬癸".Substring((dtm.Year + 6) Mod 10, 1) & "子丑寅卯辰巳午未申酉戌亥".Substring((dtm.Year + 8) Mod 12, 1)
                Return ItsAppBase.SysConst.Returns.Success
            Catch ex As Exception
                ItsAppBase.Common.OutAppLog(ex)
                Return ItsAppBase.SysConst.Returns.Err
            End Try
        End Function

    End Class

End Namespace
