Namespace ItsControls

    ''' <summary>
    ''' 画面の初期設定と入力補助
    ''' </summary>
    Public Class ControlSettings

        ''' <summary>
        ''' 画面の初期設定。タイトルと表示位置を決める。
        ''' </summary>
        Public Shared Sub SetIniForm(ByVal frm As Form, ByVal objStyle As GrapeCity.Win.Components.GcStylePlus)
            frm.Text = ItsAppBase.Common.FormTitle
            frm.StartPosition = FormStartPosition.CenterScreen
        End Sub

        ''' <summary>
        ''' フォーカスのある入力欄の文字を選択状態にする。
        ''' </summary>
        Public Shared Sub SelectText(ByVal frm As Form)
            Dim ctl As Control = frm.ActiveControl
            While TypeOf ctl Is ContainerControl AndAlso DirectCast(ctl, ContainerControl).ActiveControl IsNot Nothing
                ctl = DirectCast(ctl, ContainerControl).ActiveControl
            End While
            If TypeOf ctl Is TextBoxBase Then DirectCast(ctl, TextBoxBase).SelectAll()
            frm.Refresh()
        End Sub

    End Class

End Namespace
