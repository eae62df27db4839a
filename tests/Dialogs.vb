Imports System.Reflection

''' <summary>
''' Answers the modal dialogs that the program opens during a test, in their order, from a Windows Forms
''' timer (under Mono a message box and a file dialog are forms in Application.OpenForms): a message box
''' by the text of its button ("OK", "Yes", "No"), a file dialog with a path ("" cancels it). An Action
''' runs when no dialog is open, such as a click on 中止 during a check. A dialog that no answer is left
''' for is closed, so a fault shows in Messages instead of hanging the run.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    ''' <summary>The texts of the message boxes, in the order they were shown.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As Queue(Of Object)
    Private WithEvents timer As New Timer With {.Interval = 20}

    Public Sub New(ByVal ParamArray answers() As Object)
        Me.answers = New Queue(Of Object)(answers)
        timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().IsNested)
        If dialog Is Nothing Then
            If answers.Count > 0 AndAlso TypeOf answers.Peek() Is Action Then CType(answers.Dequeue(), Action)()
            Exit Sub
        End If

        Dim isMessage As Boolean = dialog.GetType().Name = "MessageBoxForm"
        If isMessage Then Messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
        If answers.Count = 0 OrElse Not TypeOf answers.Peek() Is String Then
            Messages.Add("(unexpected, closed: " & dialog.Text & ")")
            dialog.Close()
            Exit Sub
        End If

        Dim answer As String = CStr(answers.Dequeue())
        Dim buttons As IEnumerable(Of Button) = dialog.Controls.OfType(Of Button)()
        If isMessage Then
            buttons.First(Function(b) b.Text = answer).PerformClick()
        ElseIf answer = "" Then
            buttons.First(Function(b) b.Text = "Cancel").PerformClick()
        Else
            dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = answer
            buttons.First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

End Class
