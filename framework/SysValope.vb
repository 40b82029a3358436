Namespace ItsAppBase

    ''' <summary>
    ''' 値変換
    ''' </summary>
    Public Class SysValope

        Public Shared Function ObjToStr(ByVal obj As Object) As String
            If obj Is Nothing OrElse IsDBNull(obj) Then Return ""
            Return obj.ToString()
        End Function

        Public Shared Function ObjToDec(ByVal obj As Object) As Decimal
            Dim dec As Decimal
            If obj Is Nothing OrElse IsDBNull(obj) Then Return 0
            ' Text is trimmed and parsed in the current culture, so " 1,234.5 " gives 1234.5.
            ' Unparsable text, Nothing and DBNull all give 0, so 0 does not show which case
            ' occurred.
            If Decimal.TryParse(obj.ToString().Trim(), dec) Then Return dec
            Return 0
        End Function

        Public Shared Function ObjToInt(ByVal obj As Object) As Integer
            ' Math.Truncate rounds toward zero: 3.9 gives 3 and -3.9 gives -3. CInt throws
            ' OverflowException beyond the Integer range, for example for 3000000000.
            Return CInt(Math.Truncate(ObjToDec(obj)))
        End Function

        Public Shared Function ObjTryToDate(ByVal obj As Object, ByRef dtm As Date) As SysConst.Returns
            If obj Is Nothing OrElse IsDBNull(obj) Then Return SysConst.Returns.Err
            ' A Date is taken as it stands. Anything else goes through ToString and
            ' current-culture Date.TryParse, which sets dtm to Date.MinValue when it fails; on
            ' Nothing or DBNull, dtm is left untouched.
            If TypeOf obj Is Date Then
                dtm = CDate(obj)
                Return SysConst.Returns.Success
            End If
            If Date.TryParse(obj.ToString(), dtm) Then Return SysConst.Returns.Success
            Return SysConst.Returns.Err
        End Function

        Public Shared Function V8IntTryToDate(ByVal intYear As Integer, ByVal intMonth As Integer, ByRef dtm As Date) As SysConst.Returns
            ' Day defaults to 1, so a year and month alone give the first of that month.
            Return V8IntTryToDate(intYear, intMonth, 1, dtm)
        End Function

        Public Shared Function V8IntTryToDate(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intDay As Integer, ByRef dtm As Date) As SysConst.Returns
            If intYear < 1 OrElse intYear > 9999 OrElse intMonth < 1 OrElse intMonth > 12 Then Return SysConst.Returns.Err
            ' Year and month are checked first so DaysInMonth cannot throw. Then the day is
            ' checked against the real month length: in a leap year February 29 passes and 30
            ' returns Err. On Err, dtm is unchanged.
            If intDay < 1 OrElse intDay > Date.DaysInMonth(intYear, intMonth) Then Return SysConst.Returns.Err
            dtm = New Date(intYear, intMonth, intDay)
            Return SysConst.Returns.Success
        End Function

        Public Shared Function DateGetFirstOfMonth(ByVal dtm As Date) As Date
            Return New Date(dtm.Year, dtm.Month, 1)
        End Function

        Public Shared Function DateGetEndOfMonth(ByVal dtm As Date) As Date
            ' First of the next month minus one day: a 15 January input gives 31 January, and
            ' February in a leap year gives the 29th.
            Return DateGetFirstOfMonth(dtm).AddMonths(1).AddDays(-1)
        End Function

    End Class

End Namespace
