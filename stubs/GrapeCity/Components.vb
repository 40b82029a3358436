' Stand-in for the GrapeCity InputMan / PlusPak helper components (outside code that can't be
' had here). Written from what the callers in this repository set and call.

Namespace GrapeCity.Win.Components

    ''' <summary>Form-wide style component. The designer creates it and the form hands it to the
    ''' shared form set-up; it carries no settings of its own here.</summary>
    Public Class GcStylePlus
        Inherits System.ComponentModel.Component

        Public Sub New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    ''' <summary>Mouse helper component bound to a form; only its target form is set by the callers.</summary>
    Public Class GcMouse
        Inherits System.ComponentModel.Component

        Public Sub New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property TargetForm As Form
    End Class

End Namespace
