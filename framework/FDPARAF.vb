Namespace ItsEntity

    ''' <summary>パラメータ（管理情報）</summary>
    Public Class FDPARAF
        Inherits EntityBase
        ''' <summary>
        ''' Filled by Master.GetFDPARAF through Convert.ChangeType; a column value that cannot
        ''' convert to Integer makes that call throw.
        ''' </summary>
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
        ''' <summary>
        ''' String properties start as "" so a null column leaves "" rather than Nothing.
        ''' </summary>
        Public Property PARCNAME As String = ""
        ''' <summary>職員量区分</summary>
        Public Property PARCKUBUN As Integer
        ''' <summary>運用パターン</summary>
        Public Property PARTAISYOKBN As Integer
        ''' <summary>
        ''' Takes the column's decimal value as the procedure returns it, with the same scale.
        ''' </summary>
        Public Property PARSZEIRITU As Decimal
        ''' <summary>
        ''' Four short labels, each filled only when its column comes back non-null.
        ''' </summary>
        Public Property PARTAISYORYAK1 As String = ""
        Public Property PARTAISYORYAK2 As String = ""
        Public Property PARTAISYORYAK3 As String = ""
        Public Property PARTAISYORYAK4 As String = ""
    End Class

End Namespace
