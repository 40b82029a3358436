Namespace ItsEntity

    ''' <summary>
    ''' エンティティの基底。同じ名前の列の値を持つ。
    ''' </summary>
    Public MustInherit Class EntityBase
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    ''' <summary>パラメータ（管理情報）</summary>
    Public Class FDPARAF
        Inherits EntityBase
        Public Property PARYY1 As Integer
        Public Property PARMM1 As Integer
        Public Property PARYY2 As Integer
        Public Property PARMM2 As Integer
        ''' <summary>発注対象区分 1:学校 2:グループ 3:全校</summary>
        Public Property PARHACPTN As Integer
        ''' <summary>グループ献立区分</summary>
        Public Property PARCTL As String = ""
        ''' <summary>県給食会コード</summary>
        Public Property PARKENKYUCD As Integer
        Public Property PARCNAME As String = ""
        ''' <summary>職員量区分</summary>
        Public Property PARCKUBUN As Integer
        ''' <summary>運用パターン</summary>
        Public Property PARTAISYOKBN As Integer
        Public Property PARSZEIRITU As Decimal
        Public Property PARTAISYORYAK1 As String = ""
        Public Property PARTAISYORYAK2 As String = ""
        Public Property PARTAISYORYAK3 As String = ""
        Public Property PARTAISYORYAK4 As String = ""
    End Class

    ''' <summary>学校</summary>
    Public Class FDSCHOOLHD
        Inherits EntityBase
        Public Property SCHCODE As Integer
        Public Property SCHSCHNM As String = ""
    End Class

    ''' <summary>報告書区分（グループ）</summary>
    Public Class FDHOUKOK
        Inherits EntityBase
        Public Property HOUKBN As Integer
        Public Property HOUCODE As Integer
        Public Property HOUNAME As String = ""
    End Class

    ''' <summary>仕入先</summary>
    Public Class FDSIRMST
        Inherits EntityBase
        Public Property SIRCODE As Integer
        Public Property SIRSIRNM As String = ""
    End Class

    ''' <summary>帳票管理</summary>
    Public Class AppC帳票管理
        Inherits EntityBase
        Public Property レポートファイル As String = ""
    End Class

    ''' <summary>印刷設定（呼出し元が渡す。起動時は無し）</summary>
    Public Class W印刷設定
        Inherits EntityBase
    End Class

End Namespace
