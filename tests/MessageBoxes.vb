Imports System.Reflection

''' <summary>
''' While a test runs the program's windows, answers each message box it shows (Mono's own
''' message box form) and keeps its text.
''' </summary>
Friend NotInheritable Class MessageBoxes
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly answer As DialogResult
    Private WithEvents timer As New Timer With {.Interval = 50, .Enabled = True}

    Public Sub New(Optional answer As DialogResult = DialogResult.OK)
        Me.answer = answer
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(form) form.GetType().Name = "MessageBoxForm" AndAlso form.Visible).ToList()
            Texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
            box.DialogResult = answer
        Next
    End Sub

    ''' <summary>
    ''' Runs the message loop until done holds, for ten seconds at most.
    ''' </summary>
    Public Sub WaitFor(done As Func(Of Boolean))
        Dim limit As Date = Date.Now.AddSeconds(10)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
