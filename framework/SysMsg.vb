Namespace ItsAppBase

    ''' <summary>
    ''' メッセージ表示。文言はメッセージテーブル（SYSMSG）から読む。
    ''' </summary>
    Public Class SysMsg

        ''' <summary>
        ''' メッセージID。画面ごとの呼び名が異なるため、同じ文言は同じ値を持つ。
        ''' </summary>
        Public Enum ID As Integer
            ''' <summary>
            ''' Several names share one number, so each of them fetches the same SYSMSG row.
            ''' </summary>
            ID1002 = 1002
            FILE_NOT_FOUND = 1002
            ExcelErr = 1002
            ParamError = 1002
            該当データなし = 1002
            ID1007 = 1007
            EXCEPTION_ERR = 1007
            ExpKnown = 1007
            CommSysError = 1007
            ｼｽﾃﾑｴﾗｰ = 1007
            I_1902 = 1902
            I_1903 = 1903
            I_1904 = 1904
            MSG_DATA_NOT_ACCORD_WITH_CONDITION = 1913
            ID2014 = 2014
            I_3905 = 3905
            I_5901 = 5901
        End Enum

        ''' <summary>
        ''' These are shared state: a caller sets MessageID and the items, then calls MessageDsp.
        ''' There is one pending message per process, and MessageID is not cleared after display.
        ''' </summary>
        Public Shared Property MessageID As Integer
        Public Shared Property MessageItem1 As String = ""
        Public Shared Property MessageItem2 As String = ""

        ''' <summary>
        ''' MessageID の文言に MessageItem1 を入れ、MessageItem2 を見出しにして表示する。
        ''' 表示後、項目は空に戻す。
        ''' </summary>
        Public Shared Function MessageDsp() As DialogResult
            ' This is the fallback when the lookup fails or throws: the ID number with a {0} slot,
            ' so MessageItem1 still appears. Buttons and icon stay 0 (OK only, no icon).
            Dim strText As String = "メッセージID:" & MessageID & " {0}"
            Dim intButton As Integer = 0
            Dim intIcon As Integer = 0
            Try
                Using objDA As New DataAccess(), objParam As New DataParam_SQLServer, dtt As New DataTable
                    objParam.Add_In("@iMSGID", MessageID)
                    ' Only the first returned row is read. Any result other than Success keeps the
                    ' fallback text.
                    If objDA.SP_GetData("SysMsgGetMessage", objParam, dtt) = SysConst.Returns.Success Then
                        strText = SysValope.ObjToStr(dtt.Rows(0)("MSGTEXT"))
                        intButton = SysValope.ObjToInt(dtt.Rows(0)("MSGBUTTON"))
                        intIcon = SysValope.ObjToInt(dtt.Rows(0)("MSGICON"))
                    End If
                End Using
            Catch ex As Exception
                ' Lookup exceptions are logged and not rethrown, so the box is still shown.
                Common.OutAppLog(ex)
            End Try
            ' Only "{0}" is replaced. Text without it drops MessageItem1, and both items are
            ' cleared before the box appears, even when display fails later.
            Dim strMsg As String = strText.Replace("{0}", MessageItem1)
            Dim strCaption As String = MessageItem2
            MessageItem1 = ""
            MessageItem2 = ""
            ' MSGBUTTON 1 gives OK and Cancel, and any other value gives OK only. MSGICON is cast
            ' straight to MessageBoxIcon, for example 16 Error, 32 Question, 48 Warning, 64
            ' Information.
            Return MessageBox.Show(Form.ActiveForm, strMsg, strCaption,
                                   If(intButton = 1, MessageBoxButtons.OKCancel, MessageBoxButtons.OK),
                                   CType(intIcon, MessageBoxIcon))
        End Function

    End Class

End Namespace
