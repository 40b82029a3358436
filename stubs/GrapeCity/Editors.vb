' Stand-in for the GrapeCity InputMan / PlusPak editor controls and components (outside code that
' can't be had here). Written from what the callers in this repository set and call: GcNumber is
' a real numeric text box (nullable Decimal kept within MinValue..MaxValue), GcTextBox a text box
' with a byte-counted MaxLength, GcShortcut raises ShortcutKeyDown for its keys on the form that
' hosts it and runs the per-control actions given with SetShortcuts, GcIme does nothing (no IME).

Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports GrapeCity.Win.Editors.Fields

Namespace GrapeCity.Win.Editors

#Region "Enums"

    ''' <summary>How CR/LF in entered text is treated. The designer files spell the first member
    ''' both Disable and Disabled, so both names are kept.</summary>
    Public Enum CrLfMode
        Disable = 0
        Disabled = 0
        Cut = 1
        CtrlEnter = 2
    End Enum

    ''' <summary>What GcNumber does with an entered value outside MinValue..MaxValue.</summary>
    Public Enum MaxMinBehavior
        ''' <summary>Keystrokes that would pass MaxValue (or MinValue below zero) are refused;
        ''' other out-of-range text is put back to the last valid value when focus leaves.</summary>
        Constraint = 0
        ''' <summary>The value is moved to the nearest bound.</summary>
        Auto = 1
    End Enum

    ''' <summary>Which signs GcNumber accepts.</summary>
    Public Enum ValueSignControl
        ''' <summary>Positive by default; the sign can be switched when MinValue is below zero.</summary>
        Positive = 0
        ''' <summary>Never negative.</summary>
        PositiveOnly = 1
        ''' <summary>No sign at all; never negative.</summary>
        Unsigned = 2
    End Enum

    Public Enum WrapMode
        None = 0
    End Enum

    ''' <summary>Unit of GcTextBox.MaxLength: characters, or bytes as Shift_JIS counts them.</summary>
    Public Enum LengthUnit
        [Char] = 0
        [Byte] = 1
    End Enum

    Public Enum ImeSentenceMode
        [On] = 0
        Dynamic = 1
    End Enum

#End Region

#Region "Small settings objects"

    ''' <summary>Drop-down part of an editor (only whether it may open).</summary>
    Public Class DropDownSettings
        Public Property AllowDrop As Boolean
    End Class

    ''' <summary>Spin part of GcNumber: when allowed, Up/Down add or take one.</summary>
    Public Class SpinSettings
        Public Property AllowSpin As Boolean
    End Class

#End Region

    ''' <summary>Common base of the editors: a single-line TextBox with the shared designer
    ''' properties and ISupportInitialize (the designer wraps its settings in BeginInit/EndInit).</summary>
    Public Class EditBase
        Inherits TextBox
        Implements ISupportInitialize

        Private _initCount As Integer

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Protected ReadOnly Property Initializing As Boolean
            Get
                Return _initCount > 0
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then OnEndInit()
        End Sub

        Protected Overridable Sub OnEndInit()
        End Sub

        Public Property AcceptsCrLf As CrLfMode = CrLfMode.Disable

        ''' <summary>Text placement; only the horizontal part applies to a single-line box.</summary>
        Public Property ContentAlignment As Global.System.Drawing.ContentAlignment
            Get
                Select Case TextAlign
                    Case HorizontalAlignment.Right
                        Return Global.System.Drawing.ContentAlignment.MiddleRight
                    Case HorizontalAlignment.Center
                        Return Global.System.Drawing.ContentAlignment.MiddleCenter
                    Case Else
                        Return Global.System.Drawing.ContentAlignment.MiddleLeft
                End Select
            End Get
            Set(value As Global.System.Drawing.ContentAlignment)
                Select Case value
                    Case Global.System.Drawing.ContentAlignment.TopRight, Global.System.Drawing.ContentAlignment.MiddleRight, Global.System.Drawing.ContentAlignment.BottomRight
                        TextAlign = HorizontalAlignment.Right
                    Case Global.System.Drawing.ContentAlignment.TopCenter, Global.System.Drawing.ContentAlignment.MiddleCenter, Global.System.Drawing.ContentAlignment.BottomCenter
                        TextAlign = HorizontalAlignment.Center
                    Case Else
                        TextAlign = HorizontalAlignment.Left
                End Select
            End Set
        End Property

        ''' <summary>Colours while disabled (appearance only here).</summary>
        Public Property DisabledBackColor As Color = SystemColors.Control
        Public Property DisabledForeColor As Color = SystemColors.GrayText
        ''' <summary>Border colour (appearance only here).</summary>
        Public Property SingleBorderColor As Color = SystemColors.WindowFrame

        Public ReadOnly Property DropDown As New DropDownSettings()

        ''' <summary>When True, the whole text is selected when the editor gets focus.</summary>
        Public Property HighlightText As Boolean

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If HighlightText Then
                SelectAll()
                ' A mouse click that gave the focus places the caret afterwards; select again then.
                If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf SelectAllIfFocused))
            End If
        End Sub

        Private Sub SelectAllIfFocused()
            If Focused AndAlso Not IsDisposed Then SelectAll()
        End Sub

        ' DoubleClick must reach the forms' handlers. Where the text box itself does not raise it,
        ' it is raised once after the mouse-up of a second click.
        Private _doubleClickRaised As Boolean
        Private _doubleClickPending As Boolean

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            _doubleClickRaised = True
            MyBase.OnDoubleClick(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left AndAlso e.Clicks >= 2 Then
                _doubleClickRaised = False
                _doubleClickPending = True
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _doubleClickPending AndAlso IsHandleCreated Then
                _doubleClickPending = False
                BeginInvoke(New MethodInvoker(AddressOf RaiseDoubleClickIfMissing))
            End If
        End Sub

        Private Sub RaiseDoubleClickIfMissing()
            If Not _doubleClickRaised AndAlso Not IsDisposed Then OnDoubleClick(EventArgs.Empty)
            _doubleClickRaised = False
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            ' Single-line editors: Enter (handled by the forms' KeyDown) must not insert or beep.
            If e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ControlChars.Lf Then e.Handled = True
        End Sub
    End Class

    ''' <summary>Numeric editor. Value is a nullable Decimal (Nothing when the box is empty) kept
    ''' within MinValue..MaxValue; typing edits it, limited by Fields.IntegerPart.MaxDigits and
    ''' Fields.DecimalPart.MaxDigits. While it has focus the plain number is shown; otherwise the
    ''' number is shown as DisplayFields (or Fields) format it.</summary>
    Public Class GcNumber
        Inherits EditBase

        Private _value As Decimal?
        Private _min As Decimal = Decimal.MinValue
        Private _max As Decimal = Decimal.MaxValue
        Private _editing As Boolean
        Private _settingText As Boolean
        Private _lastGoodText As String = ""

        Public Sub New()
            MyBase.New()
            TextAlign = HorizontalAlignment.Right
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Fields As New NumberFields()
        Public ReadOnly Property DisplayFields As New NumberDisplayFieldCollection()
        Public ReadOnly Property Spin As New SpinSettings()
        Public Property MaxMinBehavior As MaxMinBehavior = Global.GrapeCity.Win.Editors.MaxMinBehavior.Constraint
        Public Property ValueSign As ValueSignControl = ValueSignControl.Positive
        ''' <summary>Colour for negative values (appearance only here).</summary>
        Public Property NegativeColor As Color = Color.Red
        ''' <summary>Value put in by the ApplyRecommendedValue shortcut action; Nothing = none.</summary>
        Public Property RecommendedValue As Decimal?

        ''' <summary>The number, or Nothing when empty. Setting a value outside MinValue..MaxValue
        ''' throws ArgumentOutOfRangeException.</summary>
        <Browsable(False)>
        Public Property Value As Decimal?
            Get
                Return _value
            End Get
            Set(value As Decimal?)
                If value.HasValue Then
                    Dim d As Decimal = RoundToDecimals(value.Value)
                    If Not Initializing AndAlso (d < _min OrElse d > _max) Then
                        Throw New ArgumentOutOfRangeException("value", d,
                            String.Format(CultureInfo.InvariantCulture, "Value must be between {0} and {1}.", _min, _max))
                    End If
                    _value = d
                Else
                    _value = Nothing
                End If
                RefreshText()
            End Set
        End Property

        Public Property MinValue As Decimal
            Get
                Return _min
            End Get
            Set(value As Decimal)
                _min = value
                If _max < _min Then _max = _min
                KeepValueInRange()
            End Set
        End Property

        Public Property MaxValue As Decimal
            Get
                Return _max
            End Get
            Set(value As Decimal)
                _max = value
                If _min > _max Then _min = _max
                KeepValueInRange()
            End Set
        End Property

        Private Sub KeepValueInRange()
            If Initializing OrElse Not _value.HasValue Then Return
            If _value.Value < _min Then
                _value = _min
                RefreshText()
            ElseIf _value.Value > _max Then
                _value = _max
                RefreshText()
            End If
        End Sub

        Protected Overrides Sub OnEndInit()
            If _value.HasValue Then
                _value = Math.Min(Math.Max(_value.Value, _min), _max)
            End If
            RefreshText()
        End Sub

#Region "Shortcut actions (named in the designer's SetShortcuts lines)"

        Public Sub SetZero()
            If [ReadOnly] OrElse Not Enabled Then Return
            If 0D >= _min AndAlso 0D <= _max Then Value = 0D
            If _editing Then SelectAll()
        End Sub

        Public Sub SwitchSign()
            If [ReadOnly] OrElse Not Enabled OrElse Not _value.HasValue OrElse _value.Value = 0D Then Return
            Dim n As Decimal = -_value.Value
            If n < 0D AndAlso Not NegativeAllowed() Then Return
            If n >= _min AndAlso n <= _max Then Value = n
        End Sub

        Public Sub ApplyRecommendedValue()
            If [ReadOnly] OrElse Not Enabled OrElse Not RecommendedValue.HasValue Then Return
            Value = Math.Min(Math.Max(RoundToDecimals(RecommendedValue.Value), _min), _max)
            If _editing Then SelectAll()
        End Sub

#End Region

#Region "Text shown"

        Private Function DecimalDigits() As Integer
            Return Math.Max(0, Fields.DecimalPart.MaxDigits)
        End Function

        Private Function RoundToDecimals(d As Decimal) As Decimal
            Return Decimal.Round(d, Math.Min(28, DecimalDigits()), MidpointRounding.AwayFromZero)
        End Function

        Private Function NegativeAllowed() As Boolean
            Return ValueSign = ValueSignControl.Positive AndAlso _min < 0D
        End Function

        ''' <summary>Puts the text for the current value in the box (plain while editing).</summary>
        Private Sub RefreshText()
            Dim s As String = If(_editing, EditText(), DisplayText())
            _settingText = True
            Try
                If Text <> s Then Text = s
                _lastGoodText = EditText()
            Finally
                _settingText = False
            End Try
        End Sub

        Private Function EditText() As String
            If Not _value.HasValue Then Return ""
            Return _value.Value.ToString("0.############################", CultureInfo.InvariantCulture)
        End Function

        Private Function DisplayText() As String
            If Not _value.HasValue Then Return ""
            Dim v As Decimal = _value.Value
            Dim a As Decimal = Math.Abs(v)
            Dim minDigits As Integer = Fields.IntegerPart.MinDigits
            Dim groups As Integer() = Fields.IntegerPart.GroupSizes
            Dim showSign As Boolean = True
            If DisplayFields.Count > 0 Then
                showSign = False
                For Each f As NumberDisplayField In DisplayFields
                    Dim ip = TryCast(f, NumberIntegerPartDisplayField)
                    If ip IsNot Nothing Then
                        minDigits = ip.MinDigits
                        groups = ip.GroupSizes
                    End If
                    If TypeOf f Is NumberSignDisplayField Then showSign = True
                Next
            End If

            Dim intPart As Decimal = Decimal.Truncate(a)
            Dim intText As String = intPart.ToString("0", CultureInfo.InvariantCulture)
            If intText.Length < minDigits Then intText = intText.PadLeft(minDigits, "0"c)
            intText = Group(intText, groups)

            Dim s As String = intText
            Dim decs As Integer = DecimalDigits()
            If decs > 0 Then
                Dim frac As String = (a - intPart).ToString("0." & New String("0"c, decs), CultureInfo.InvariantCulture)
                s &= frac.Substring(1)
            End If
            If v < 0D AndAlso showSign Then s = Fields.SignPrefix.NegativePattern & s
            Return s
        End Function

        Private Shared Function Group(digits As String, sizes As Integer()) As String
            If sizes Is Nothing OrElse sizes.Length = 0 OrElse sizes(0) <= 0 Then Return digits
            Dim parts As New List(Of String)
            Dim rest As String = digits
            Dim i As Integer = 0
            Do
                Dim size As Integer = sizes(Math.Min(i, sizes.Length - 1))
                If size <= 0 OrElse rest.Length <= size Then Exit Do
                parts.Insert(0, rest.Substring(rest.Length - size))
                rest = rest.Substring(0, rest.Length - size)
                i += 1
            Loop
            parts.Insert(0, rest)
            Return String.Join(",", parts)
        End Function

#End Region

#Region "Editing"

        Protected Overrides Sub OnEnter(e As EventArgs)
            _editing = True
            RefreshText()
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            Commit(True)
            _editing = False
            RefreshText()
            MyBase.OnLeave(e)
        End Sub

        ''' <summary>Reads the typed text into Value. Text outside the range leaves Value as it
        ''' was (Constraint) or moves it to the nearest bound (Auto).</summary>
        Private Sub Commit(leaving As Boolean)
            Dim parsed As Decimal?
            If Not TryParseText(Text, parsed) Then Return
            If Not parsed.HasValue Then
                _value = Nothing
            ElseIf parsed.Value >= _min AndAlso parsed.Value <= _max Then
                _value = RoundToDecimals(parsed.Value)
            ElseIf MaxMinBehavior = Global.GrapeCity.Win.Editors.MaxMinBehavior.Auto Then
                _value = Math.Min(Math.Max(RoundToDecimals(parsed.Value), _min), _max)
            End If
        End Sub

        Private Function TryParseText(s As String, ByRef result As Decimal?) As Boolean
            result = Nothing
            Dim t As String = s.Replace(",", "").Trim()
            If t = "" OrElse t = "-" OrElse t = "." OrElse t = "-." Then Return True
            Dim d As Decimal
            If Decimal.TryParse(t, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint,
                                CultureInfo.InvariantCulture, d) Then
                result = d
                Return True
            End If
            Return False
        End Function

        ''' <summary>Whether text the user is about to produce may stand in the box.</summary>
        Private Function Acceptable(s As String) As Boolean
            Dim t As String = s
            If t.StartsWith("-") Then
                If Not NegativeAllowed() Then Return False
                t = t.Substring(1)
            End If
            Dim dot As Integer = t.IndexOf("."c)
            Dim intDigits As String = If(dot < 0, t, t.Substring(0, dot))
            Dim decDigits As String = If(dot < 0, "", t.Substring(dot + 1))
            If dot >= 0 AndAlso DecimalDigits() = 0 Then Return False
            For Each c As Char In intDigits & decDigits
                If c < "0"c OrElse c > "9"c Then Return False
            Next
            If intDigits.Length > Math.Max(1, Fields.IntegerPart.MaxDigits) Then Return False
            If decDigits.Length > DecimalDigits() Then Return False
            If MaxMinBehavior = Global.GrapeCity.Win.Editors.MaxMinBehavior.Constraint Then
                Dim parsed As Decimal?
                If Not TryParseText(s, parsed) Then Return False
                ' More typing can only move a number away from zero, so these cannot be fixed.
                If parsed.HasValue AndAlso parsed.Value >= 0D AndAlso parsed.Value > _max Then Return False
                If parsed.HasValue AndAlso parsed.Value < 0D AndAlso parsed.Value < _min Then Return False
            End If
            Return True
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse [ReadOnly] OrElse Not Spin.AllowSpin Then Return
            If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                Dim n As Decimal = If(_value.HasValue, _value.Value, 0D) + If(e.KeyCode = Keys.Up, 1D, -1D)
                If n >= _min AndAlso n <= _max AndAlso (n >= 0D OrElse NegativeAllowed()) Then Value = n
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse [ReadOnly] Then Return
            Dim c As Char = e.KeyChar
            If Char.IsControl(c) Then Return ' Backspace, copy/paste/cut/select-all keys
            ' Full-width digits and signs count as the ASCII ones.
            If c >= ChrW(&HFF10) AndAlso c <= ChrW(&HFF19) Then c = ChrW(AscW(c) - &HFF10 + AscW("0"c))
            If c = ChrW(&HFF0D) OrElse c = ChrW(&H2212) Then c = "-"c
            If c = ChrW(&HFF0E) Then c = "."c
            e.Handled = True

            Dim start As Integer = SelectionStart
            Dim cur As String = Text
            If c = "-"c Then
                ' A minus switches the sign of what is typed.
                Dim flipped As String = If(cur.StartsWith("-"), cur.Substring(1), "-" & cur)
                If Acceptable(flipped) Then
                    Text = flipped
                    SelectionStart = Math.Max(0, start + (flipped.Length - cur.Length))
                End If
                Return
            End If
            If (c >= "0"c AndAlso c <= "9"c) OrElse c = "."c Then
                Dim proposed As String = cur.Substring(0, start) & c & cur.Substring(start + SelectionLength)
                If Acceptable(proposed) Then
                    Text = proposed
                    SelectionStart = start + 1
                End If
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not _settingText AndAlso _editing Then
                Dim parsed As Decimal?
                ' Deleting is always allowed; longer text (a paste) must fit the digit limits.
                If TryParseText(Text, parsed) AndAlso
                   (Text.Length < _lastGoodText.Length OrElse Acceptable(Text.Replace(",", ""))) Then
                    Commit(False)
                    _lastGoodText = Text
                Else
                    ' Pasted text that is no number or too long: put back what was there.
                    _settingText = True
                    Try
                        Text = _lastGoodText
                    Finally
                        _settingText = False
                    End Try
                    Return
                End If
            End If
            MyBase.OnTextChanged(e)
        End Sub

#End Region

    End Class

    ''' <summary>Text editor. With MaxLengthUnit = Byte, MaxLength counts bytes as Shift_JIS does
    ''' (one for ASCII and half-width katakana, two for other characters).</summary>
    Public Class GcTextBox
        Inherits EditBase

        Private _maxLength As Integer = 32767
        Private _unit As LengthUnit = LengthUnit.Char
        Private _trimming As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property WrapMode As WrapMode = Global.GrapeCity.Win.Editors.WrapMode.None

        Public Overrides Property MaxLength As Integer
            Get
                Return _maxLength
            End Get
            Set(value As Integer)
                _maxLength = value
                ' In bytes the limit is never more characters than bytes, so the base limit holds too.
                MyBase.MaxLength = If(value > 0, value, 32767)
            End Set
        End Property

        Public Property MaxLengthUnit As LengthUnit
            Get
                Return _unit
            End Get
            Set(value As LengthUnit)
                _unit = value
            End Set
        End Property

        Private Function LimitedByBytes() As Boolean
            Return _unit = LengthUnit.Byte AndAlso _maxLength > 0
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse [ReadOnly] OrElse Char.IsControl(e.KeyChar) OrElse Not LimitedByBytes() Then Return
            Dim start As Integer = SelectionStart
            Dim proposed As String = Text.Substring(0, start) & e.KeyChar & Text.Substring(start + SelectionLength)
            If Global.ItsAppBase.StrLenB(proposed) > _maxLength Then e.Handled = True
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            ' Text typed or pasted by the user is cut to the byte limit; text set by the program is kept.
            If Not _trimming AndAlso Focused AndAlso LimitedByBytes() AndAlso Global.ItsAppBase.StrLenB(Text) > _maxLength Then
                Dim s As String = Text
                Do While s.Length > 0 AndAlso Global.ItsAppBase.StrLenB(s) > _maxLength
                    s = s.Substring(0, s.Length - 1)
                Loop
                _trimming = True
                Try
                    Text = s
                    SelectionStart = s.Length
                Finally
                    _trimming = False
                End Try
                Return
            End If
            MyBase.OnTextChanged(e)
        End Sub
    End Class

    ''' <summary>IME helper. There is no IME here, so setting the sentence mode does nothing.</summary>
    Public Class GcIme
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Sub SetImeSentenceMode(control As Control, mode As ImeSentenceMode)
        End Sub
    End Class

    ''' <summary>Keys bound to actions for one control: for each key, the object and the name of
    ''' its method to run.</summary>
    Public Class ShortcutCollection
        Private ReadOnly _keys As New List(Of Keys)
        Private ReadOnly _targets As New List(Of Object)
        Private ReadOnly _actions As New List(Of String)

        Public Sub New()
        End Sub

        Public Sub New(keys As Keys(), targets As Object(), actions As String())
            If keys Is Nothing Then Return
            For i As Integer = 0 To keys.Length - 1
                _keys.Add(keys(i))
                _targets.Add(If(targets IsNot Nothing AndAlso i < targets.Length, targets(i), Nothing))
                _actions.Add(If(actions IsNot Nothing AndAlso i < actions.Length, actions(i), Nothing))
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _keys.Count
            End Get
        End Property

        ''' <summary>Runs the action bound to keyData; False when no action is bound to it.</summary>
        Friend Function Run(keyData As Keys) As Boolean
            Dim found As Boolean = False
            For i As Integer = 0 To _keys.Count - 1
                If _keys(i) <> keyData Then Continue For
                found = True
                Dim target As Object = _targets(i)
                Dim action As String = _actions(i)
                If target Is Nothing OrElse String.IsNullOrEmpty(action) Then Continue For
                Dim m As MethodInfo = target.GetType().GetMethod(action, BindingFlags.Public Or BindingFlags.Instance, Nothing, Type.EmptyTypes, Nothing)
                If m IsNot Nothing Then m.Invoke(target, Nothing)
            Next
            Return found
        End Function
    End Class

    ''' <summary>Shortcut keys for a form. For a key in ShortcutKeys pressed while the form hosting
    ''' this component has the keyboard, ShortcutKeyDown is raised; the key goes no further when a
    ''' handler sets Handled. Keys given to a control with SetShortcuts run their actions while that
    ''' control has the focus. Keys are seen through an application message filter.</summary>
    Public Class GcShortcut
        Inherits Component
        Implements IMessageFilter

        Private Const WM_KEYDOWN As Integer = &H100
        Private Const WM_SYSKEYDOWN As Integer = &H104

        Private ReadOnly _perControl As New Dictionary(Of Control, ShortcutCollection)
        Private _host As WeakReference
        Private _filtering As Boolean

        Public Event ShortcutKeyDown As KeyEventHandler

        Public Sub New()
            Application.AddMessageFilter(Me)
            _filtering = True
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property ShortcutKeys As New List(Of Keys)

        Public Sub SetShortcuts(control As Control, shortcuts As ShortcutCollection)
            If control Is Nothing Then Return
            If shortcuts Is Nothing OrElse shortcuts.Count = 0 Then
                _perControl.Remove(control)
            Else
                _perControl(control) = shortcuts
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If _filtering Then
                Application.RemoveMessageFilter(Me)
                _filtering = False
            End If
            _perControl.Clear()
            MyBase.Dispose(disposing)
        End Sub

        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
            If Not _filtering Then Return False
            Dim target As Control = Control.FromChildHandle(m.HWnd)
            If target Is Nothing OrElse Not target.Enabled Then Return False
            Dim form As Form = target.FindForm()
            If form Is Nothing OrElse Not IsHost(form) Then Return False

            Dim keyData As Keys = CType(CInt(m.WParam.ToInt64() And &HFFFFL), Keys) Or Control.ModifierKeys

            For Each pair In _perControl.ToArray()
                If pair.Key.IsDisposed Then Continue For
                If (pair.Key Is target OrElse pair.Key.Contains(target)) AndAlso pair.Value.Run(keyData) Then
                    Return True
                End If
            Next

            If ShortcutKeys.Contains(keyData) Then
                Dim e As New KeyEventArgs(keyData)
                RaiseEvent ShortcutKeyDown(Me, e)
                Return e.Handled
            End If
            Return False
        End Function

        ''' <summary>Whether form is the one this component belongs to: the form keeps it in one of
        ''' its fields or in its components container, or one of its controls has shortcuts here.</summary>
        Private Function IsHost(form As Form) As Boolean
            If _host IsNot Nothing Then
                Dim known = TryCast(_host.Target, Form)
                If known Is form Then Return True
                If known IsNot Nothing AndAlso Not known.IsDisposed Then Return False
            End If
            Dim found As Boolean = False
            For Each c As Control In _perControl.Keys
                If Not c.IsDisposed AndAlso c.FindForm() Is form Then found = True : Exit For
            Next
            Dim t As Type = form.GetType()
            Do While Not found AndAlso t IsNot Nothing AndAlso t IsNot GetType(Form)
                For Each f As FieldInfo In t.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
                    Dim v As Object = f.GetValue(form)
                    If v Is Me Then found = True : Exit For
                    Dim container = TryCast(v, IContainer)
                    If container IsNot Nothing AndAlso container.Components IsNot Nothing Then
                        For Each comp As IComponent In container.Components
                            If comp Is Me Then found = True : Exit For
                        Next
                        If found Then Exit For
                    End If
                Next
                t = t.BaseType
            Loop
            If found Then _host = New WeakReference(form)
            Return found
        End Function
    End Class

End Namespace

Namespace GrapeCity.Win.Editors.Fields

    ''' <summary>Edit-format parts of GcNumber.</summary>
    Public Class NumberFields
        Public ReadOnly Property IntegerPart As New NumberIntegerPartField()
        Public ReadOnly Property DecimalPart As New NumberDecimalPartField()
        Public ReadOnly Property SignPrefix As New NumberSignField()
    End Class

    Public Class NumberIntegerPartField
        ''' <summary>Most integer digits that may be typed.</summary>
        Public Property MaxDigits As Integer = 9
        ''' <summary>Fewest digits shown (zero-padded).</summary>
        Public Property MinDigits As Integer
        ''' <summary>Digits per thousands group; {0} or empty means no grouping.</summary>
        Public Property GroupSizes As Integer() = New Integer() {3}
    End Class

    Public Class NumberDecimalPartField
        ''' <summary>Most decimal digits that may be typed; values are rounded to it.</summary>
        Public Property MaxDigits As Integer = 2
    End Class

    Public Class NumberSignField
        ''' <summary>Text put before a negative number.</summary>
        Public Property NegativePattern As String = "-"
    End Class

    ''' <summary>One part of the format GcNumber shows while it does not have the focus.</summary>
    Public MustInherit Class NumberDisplayField
    End Class

    Public Class NumberIntegerPartDisplayField
        Inherits NumberDisplayField
        Public Property MinDigits As Integer
        Public Property GroupSizes As Integer() = New Integer() {3}
    End Class

    ''' <summary>Shows the sign of a negative number (as Fields.SignPrefix gives it).</summary>
    Public Class NumberSignDisplayField
        Inherits NumberDisplayField
    End Class

    Public Class NumberDisplayFieldCollection
        Inherits List(Of NumberDisplayField)
    End Class

End Namespace
