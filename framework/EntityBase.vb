Namespace ItsEntity

    ''' <summary>
    ''' エンティティの基底。同じ名前の列の値を持つ。
    ''' </summary>
    Public MustInherit Class EntityBase
        Implements IDisposable

        ''' <summary>
        ''' Has nothing to release, so entities can sit in Using blocks at no cost.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
