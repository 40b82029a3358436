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
            ' Mono's Form.Close() marks the form closed even when FormClosing cancels the close, and
            ' Form.ActiveForm then never returns it again, so the screen's shortcut keys (which act
            ' only on the active form) stop working. A cancelled close clears that mark once Close()
            ' has returned. (No such field on .NET Framework: nothing is done there.)
            Dim fldClosed = GetType(Form).GetField("closed", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If fldClosed IsNot Nothing Then
                AddHandler frm.FormClosing, Sub(sender As Object, e As FormClosingEventArgs)
                                                If e.Cancel Then frm.BeginInvoke(Sub() fldClosed.SetValue(frm, False))
                                            End Sub
            End If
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
