Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test's window work on a thread of its own, so that My.Forms gives it a new frmMain and
''' new dialogs, and answers the dialogs that open on the way from a WinForms timer, as a user
''' would: message boxes are read into Messages and answered from Replies (else No, or OK where
''' that is the only button); every other dialog goes to the next handler given to Answer.
''' </summary>
Public Class Ui
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Replies As New Queue(Of DialogResult)
    Private ReadOnly m_answers As New Queue(Of Action(Of Form))
    Private ReadOnly m_handled As New HashSet(Of Form)
    Private m_failure As Exception

    Public Shared Sub Run(ByVal body As Action(Of Ui))
        Dim failure As Exception = Nothing
        Dim ui As New Ui()
        Dim t As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer() With {.Interval = 50}
                AddHandler timer.Tick, AddressOf ui.Tick
                timer.Start()
                Try
                    body(ui)
                    failure = ui.m_failure
                Catch ex As Exception
                    failure = If(ui.m_failure, ex)
                Finally
                    timer.Dispose()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not x.InvokeRequired).ToList()
                        f.Dispose()
                    Next
                End Try
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("Still running; messages so far: " & String.Join(" | ", ui.Messages))
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ''' <summary>The handler for the next dialog that is not a message box.</summary>
    Public Sub Answer(ByVal handler As Action(Of Form))
        m_answers.Enqueue(handler)
    End Sub

    ''' <summary>A program's main window, shown as the start shows it.</summary>
    Public Function Main() As ElvaFen.frmMain
        Dim frm As ElvaFen.frmMain = ElvaFen.My.MyProject.Forms.frmMain
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) Not f.InvokeRequired AndAlso f.Visible AndAlso f.Modal AndAlso Not m_handled.Contains(f))
        If dialog Is Nothing Then Exit Sub
        ' Answered once each time it is shown: a dialog can be shown again before the next tick.
        m_handled.Add(dialog)
        Dim hidden As EventHandler = Nothing
        hidden = Sub(s, ev)
                     If dialog.Visible Then Exit Sub
                     m_handled.Remove(dialog)
                     RemoveHandler dialog.VisibleChanged, hidden
                 End Sub
        AddHandler dialog.VisibleChanged, hidden
        Dim text As String = CStr(Field(dialog, "msgbox_text"))
        If text IsNot Nothing Then
            Messages.Add(text)
            Dim reply As DialogResult = DialogResult.No
            If Replies.Count > 0 Then
                reply = Replies.Dequeue()
            ElseIf CType(Field(dialog, "msgbox_buttons"), MessageBoxButtons) = MessageBoxButtons.OK Then
                reply = DialogResult.OK
            End If
            dialog.DialogResult = reply
        ElseIf m_answers.Count > 0 Then
            ' Run outside the tick, so that a dialog the handler opens is answered in turn.
            ' A handler's failure ends its dialog and fails the test once the body is done.
            Dim handler As Action(Of Form) = m_answers.Dequeue()
            dialog.BeginInvoke(Sub()
                                   Try
                                       handler(dialog)
                                   Catch ex As Exception
                                       If m_failure Is Nothing Then m_failure = ex
                                       dialog.DialogResult = DialogResult.Cancel
                                   End Try
                               End Sub)
        End If
    End Sub

    ''' <summary>A field of the object, public or not, looked up in its class and the bases.</summary>
    Public Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        Do While t IsNot Nothing
            Dim fi As FieldInfo = t.GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            If fi IsNot Nothing Then Return fi.GetValue(target)
            t = t.BaseType
        Loop
        Return Nothing
    End Function

    Public Shared Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(target, value)
    End Sub

    ''' <summary>Calls a method of the object, public or not.</summary>
    Public Shared Function Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim mi As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Return mi.Invoke(target, args)
    End Function

    ''' <summary>Types a file name into a file dialog and presses its Open or Save button.</summary>
    Public Shared Sub ChooseFile(ByVal dialog As FileDialog, ByVal path As String)
        CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = path
        CType(Field(dialog, "openSaveButton"), Button).PerformClick()
    End Sub
End Class
