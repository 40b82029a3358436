Namespace ItsEntity

    ''' <summary>報告書区分（グループ）</summary>
    Public Class FDHOUKOK
        Inherits EntityBase
        ''' <summary>
        ''' Filled by Master.GetFDHOUKOK, which also uses HOUKBN and HOUCODE as its lookup keys.
        ''' </summary>
        Public Property HOUKBN As Integer
        Public Property HOUCODE As Integer
        Public Property HOUNAME As String = ""
    End Class

End Namespace
