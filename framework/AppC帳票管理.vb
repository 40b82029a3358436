Namespace ItsEntity

    ''' <summary>帳票管理</summary>
    Public Class AppC帳票管理
        Inherits EntityBase
        ''' <summary>
        ''' Filled by Master.getC帳票管理 from the result column of the same name; it stays empty when
        ''' that column is null.
        ''' </summary>
        Public Property レポートファイル As String = ""
    End Class

End Namespace
