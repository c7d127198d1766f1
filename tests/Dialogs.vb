Imports System.Reflection

''' <summary>
''' Answers the program's modal windows from inside their modal loops (../shared/NOTES.md): a
''' timer looks through the open forms, answers message boxes from Replies (else OK, or Yes where
''' there is no OK), hands every other modal form to OnDialog, and runs the actions given to After
''' and Once when they fall due.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Replies As New Queue(Of DialogResult)
    Public OnDialog As Action(Of Form) = Sub(f) f.Close()

    Private ReadOnly Clock As New Timer With {.Interval = 50}
    ' Actions run from the message loop, not inside Tick, so that a modal window they open is answered too.
    Private ReadOnly Poster As New Control
    Private ReadOnly Seen As New HashSet(Of Form)
    Private ReadOnly Pending As New List(Of KeyValuePair(Of Func(Of Boolean), Action))

    Public Sub New()
        AddHandler Clock.Tick, AddressOf Tick
        Poster.CreateControl()
        Clock.Start()
    End Sub

    Public Sub After(ByVal ms As Integer, ByVal action As Action)
        Dim due As Date = Now.AddMilliseconds(ms)
        Once(Function() Now >= due, action)
    End Sub

    Public Sub Once(ByVal condition As Func(Of Boolean), ByVal action As Action)
        Pending.Add(New KeyValuePair(Of Func(Of Boolean), Action)(condition, action))
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Seen.Contains(f) Then Continue For
            Seen.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(Field(f, "msgbox_text")))
                Dim buttons As MessageBoxButtons = CType(Field(f, "msgbox_buttons"), MessageBoxButtons)
                Dim reply As DialogResult = If(buttons = MessageBoxButtons.OK OrElse buttons = MessageBoxButtons.OKCancel,
                                               DialogResult.OK, DialogResult.Yes)
                If Replies.Count > 0 Then reply = Replies.Dequeue()
                f.DialogResult = reply
            Else
                Dim form As Form = f
                Poster.BeginInvoke(Sub() OnDialog(form))
            End If
        Next
        For Each due In Pending.Where(Function(p) p.Key.Invoke()).ToList()
            Pending.Remove(due)
            Poster.BeginInvoke(due.Value)
        Next
    End Sub

    Private Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = target.GetType()
        Do Until type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) IsNot Nothing
            type = type.BaseType
        Loop
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    ''' <summary>Raises Click on a control that has no PerformClick, such as a Label.</summary>
    Public Shared Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Answers a file dialog's form with a file name, or cancels it for Nothing.</summary>
    Public Shared Sub AnswerFileDialog(ByVal f As Form, ByVal fileName As String)
        Dim dialog As Object = Field(f, "owner")
        If fileName Is Nothing Then
            CType(Field(dialog, "cancelButton"), Button).PerformClick()
        Else
            CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = fileName
            CType(Field(dialog, "openSaveButton"), Button).PerformClick()
        End If
    End Sub

    ''' <summary>Whether f is the form of a file dialog.</summary>
    Public Shared Function IsFileDialog(ByVal f As Form) As Boolean
        Return f.GetType().Name = "DialogForm"
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Stop()
        Clock.Dispose()
        Poster.Dispose()
    End Sub

End Class
