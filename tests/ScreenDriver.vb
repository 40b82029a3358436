Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens a screen as the start does, presses its keys, and answers the dialogs it raises
''' (message boxes and search lists) in the order queued.
''' </summary>
Public Class ScreenDriver
    Implements IDisposable

    Public ReadOnly Form As Form
    ''' <summary>Caption and text of each dialog answered: "caption|text".</summary>
    Public ReadOnly Dialogs As New List(Of String)
    Private ReadOnly PobjAnswers As New Queue(Of Action(Of Form))
    Private WithEvents PobjTimer As New Timer With {.Interval = 50}

    Public Sub New(ByVal strProgramID As String)
        Form = Program.CreateScreen(strProgramID, {strProgramID})
        PobjTimer.Start()
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Queues what is done with the next dialog (read it, then set its DialogResult).</summary>
    Public Sub Handle(ByVal action As Action(Of Form))
        PobjAnswers.Enqueue(action)
    End Sub

    ''' <summary>Queues the answer to the next dialog.</summary>
    Public Sub Answer(ByVal enmResult As DialogResult)
        Handle(Sub(dlg) dlg.DialogResult = enmResult)
    End Sub

    ''' <summary>Queues a pick in the next search list: the row whose first cell is strKey.</summary>
    Public Sub Pick(ByVal strKey As String)
        Handle(Sub(dlg)
                   Dim grd = dlg.Controls.OfType(Of DataGridView)().First()
                   Dim row = grd.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(0).Value.ToString() = strKey)
                   grd.CurrentCell = row.Cells(0)
                   dlg.DialogResult = DialogResult.OK
               End Sub)
    End Sub

    ''' <summary>The screen's control of that name (late-bound, as the screens' own controls are).</summary>
    Public Function Control(ByVal strName As String) As Object
        Return Form.Controls.Find(strName, True).First()
    End Function

    ''' <summary>Presses a key as the message loop would: the form's message filters (GcShortcut) first, then the focused control.</summary>
    Public Sub Press(ByVal key As Keys)
        Activate()
        Dim ctl As Control = If(FocusedControl(), Form)
        Dim m As Message = Message.Create(ctl.Handle, &H100, New IntPtr(CInt(key)), IntPtr.Zero)
        For Each fld In Form.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            Dim objFilter = TryCast(fld.GetValue(Form), IMessageFilter)
            If objFilter IsNot Nothing AndAlso objFilter.PreFilterMessage(m) Then
                Application.DoEvents()
                Return
            End If
        Next
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {New KeyEventArgs(key)})
        Application.DoEvents()
    End Sub

    ''' <summary>Makes the screen the active form, as a user's click on it would (the window manager may be slow,
    ''' or leave no window active after a dialog).</summary>
    Public Sub Activate()
        If Form.ActiveForm IsNot Form Then Form.Activate()
        Dim t0 = Now
        Do While Form.ActiveForm IsNot Form AndAlso (Now - t0).TotalSeconds < 5
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>Double-clicks a control, as the mouse would.</summary>
    Public Sub DoubleClick(ByVal strName As String)
        Dim ctl As Control = Control(strName)
        ctl.Focus()
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Public Function FocusedControl() As Control
        Dim ctl As Control = Form.ActiveControl
        While TypeOf ctl Is ContainerControl AndAlso DirectCast(ctl, ContainerControl).ActiveControl IsNot Nothing
            ctl = DirectCast(ctl, ContainerControl).ActiveControl
        End While
        Return ctl
    End Function

    Private Sub PobjTimer_Tick(sender As Object, e As EventArgs) Handles PobjTimer.Tick
        For Each dlg As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If dlg Is Form OrElse Not dlg.Modal OrElse Not dlg.Visible Then Continue For
            Dim fldText = dlg.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dialogs.Add(dlg.Text & "|" & If(fldText Is Nothing, "", CStr(fldText.GetValue(dlg))))
            If PobjAnswers.Count > 0 Then PobjAnswers.Dequeue()(dlg) Else dlg.DialogResult = DialogResult.OK
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Form.IsDisposed Then
            Answer(DialogResult.OK)
            Form.Close()
            Application.DoEvents()
            Form.Dispose()
        End If
        PobjTimer.Stop()
        PobjTimer.Dispose()
    End Sub

End Class
