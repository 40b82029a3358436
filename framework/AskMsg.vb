Namespace ItsCustom

    ''' <summary>
    ''' 確認メッセージ（OK/キャンセル）
    ''' </summary>
    Public Class AskMsg

        Public Enum 種別
            終了
            終了確認
            メニュー画面へ
            取消
        End Enum

        ''' <summary>
        ''' Picks the question text for the given kind and shows an OK/Cancel dialog owned by the
        ''' active form, returning DialogResult.OK or DialogResult.Cancel to the caller.
        ''' </summary>
        Public Shared Function MessageDsp(ByVal enm種別 As 種別, ByVal strCaption As String) As DialogResult
            Dim strText As String = ""
            ' 終了 and 終了確認 share one text; a value outside the four members leaves the text empty.
            Select Case enm種別
                Case 種別.終了, 種別.終了確認
                    strText = "終了します。よろしいですか？"
                Case 種別.メニュー画面へ
                    strText = "メニュー画面へ戻ります。よろしいですか？"
                Case 種別.取消
                    strText = "入力内容を取り消します。よろしいですか？"
            End Select
            Return MessageBox.Show(Form.ActiveForm, strText, strCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        End Function

    End Class

End Namespace
