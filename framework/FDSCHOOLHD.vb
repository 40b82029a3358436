Namespace ItsEntity

    ''' <summary>学校</summary>
    Public Class FDSCHOOLHD
        Inherits EntityBase
        ''' <summary>
        ''' Filled by Master.GetFDSCHOOLHD, whose code argument is sent as the key.
        ''' </summary>
        Public Property SCHCODE As Integer
        Public Property SCHSCHNM As String = ""
    End Class

End Namespace
