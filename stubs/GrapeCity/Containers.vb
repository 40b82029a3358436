' Stand-in for the GrapeCity InputMan / PlusPak container control (outside code that can't be
' had here). Written from what the callers in this repository set and call. GcContainer is a
' Panel (not a ContainerControl), so Form.ActiveControl still names the focused editor inside it.

Imports GrapeCity.Win.Common

Namespace GrapeCity.Win.Containers

    ''' <summary>Which children a container's caption format is applied to.</summary>
    Public Enum ApplyToChild
        No = 0
        Yes = 1
        All = 2
    End Enum

    Public Enum CaptionOrientation
        [Default] = 0
        Horizontal = 1
        Top = 2
    End Enum

    ''' <summary>The look of captions in a container, as the designer lines build it with eleven
    ''' values. Kept as data; the stand-in container does not restyle its children.</summary>
    Public Class CaptionFormat
        Public Sub New(width As Integer, height As Integer, backColor As Color, foreColor As Color,
                       disabledForeColor As Color, font As Font, textHAlign As TextHAlign,
                       textVAlign As TextVAlign, textEffect As TextEffect,
                       orientation As CaptionOrientation, wrapMode As TextWrapMode)
            Me.Width = width
            Me.Height = height
            Me.BackColor = backColor
            Me.ForeColor = foreColor
            Me.DisabledForeColor = disabledForeColor
            Me.Font = font
            Me.TextHAlign = textHAlign
            Me.TextVAlign = textVAlign
            Me.TextEffect = textEffect
            Me.Orientation = orientation
            Me.WrapMode = wrapMode
        End Sub

        Public ReadOnly Property Width As Integer
        Public ReadOnly Property Height As Integer
        Public ReadOnly Property BackColor As Color
        Public ReadOnly Property ForeColor As Color
        Public ReadOnly Property DisabledForeColor As Color
        Public ReadOnly Property Font As Font
        Public ReadOnly Property TextHAlign As TextHAlign
        Public ReadOnly Property TextVAlign As TextVAlign
        Public ReadOnly Property TextEffect As TextEffect
        Public ReadOnly Property Orientation As CaptionOrientation
        Public ReadOnly Property WrapMode As TextWrapMode
    End Class

    ''' <summary>A Panel holding a form's controls.</summary>
    Public Class GcContainer
        Inherits Panel

        Public Property ApplyCaptionFormat As ApplyToChild = ApplyToChild.No
        Public Property CaptionFormat As CaptionFormat
        ''' <summary>Border colour (appearance only here).</summary>
        Public Property SingleBorderColor As Color = SystemColors.WindowFrame
    End Class

End Namespace
