Namespace ItsEntity

    ''' <summary>印刷設定（呼出し元が渡す。起動時は無し）</summary>
    Public Class W印刷設定
        Inherits EntityBase
    End Class

End Namespace
