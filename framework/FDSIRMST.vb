Namespace ItsEntity

    ''' <summary>仕入先</summary>
    Public Class FDSIRMST
        Inherits EntityBase
        ''' <summary>
        ''' Filled by Master.GetFDSIRMST, whose code argument is sent as the key.
        ''' </summary>
        Public Property SIRCODE As Integer
        Public Property SIRSIRNM As String = ""
    End Class

End Namespace
