''' <summary>
''' SKYHI020 週間献立予定表 EXCEL編集クラス
''' </summary>
Public Class SKYHI020_EC0
    Implements IDisposable

    Public Function Export(ByVal objヘッダー As clsヘッダー, ByVal dttData As DataTable, ByVal dttData_詳細 As DataTable) As ItsAppBase.SysConst.Returns
        Throw New NotImplementedException()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

    Public Class clsヘッダー
        Public Property 作成年 As Integer
        Public Property 作成月 As Integer
        Public Property 試案コード As Integer
        Public Property 対象区分 As Integer
        Public Property 購入先印字 As Boolean
        Public Property 漢字表示 As Boolean
        Public Property 食品名表示区分 As Integer
    End Class

End Class
