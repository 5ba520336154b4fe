Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays a person at the dialogs: a Windows Forms timer, started before the call that opens a
''' dialog, answers each message box with No (or OK where that is its only button) and records
''' "caption: text", and runs the queued steps in turn, each on the form it names.
''' </summary>
Friend Class Ui
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Errors As New List(Of Exception)
    Private ReadOnly Steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly Started As Date = Now
    Private WithEvents Clock As New Timer With {.Interval = 100}
    Private Seen As Form

    Public Sub New()
        Clock.Start()
    End Sub

    Public Function [On](ByVal strForm As String, ByVal stepAction As Action(Of Form)) As Ui
        Steps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(strForm, stepAction))
        Return Me
    End Function

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        Dim forms As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList
        Dim box As Form = forms.FirstOrDefault(Function(f) f.GetType.FullName.Contains("MessageBox"))
        If Now - Started > TimeSpan.FromSeconds(60) AndAlso forms.Count > 0 Then
            Errors.Add(New TimeoutException("Still open: " & String.Join(", ", forms.Select(Function(f) f.Name))))
            forms.Last.Dispose()
        ElseIf box IsNot Nothing Then
            Messages.Add(box.Text & ": " & CStr(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
            box.DialogResult = DialogResult.No
        ElseIf Steps.Count > 0 Then
            Dim target As Form = forms.LastOrDefault(Function(f) f.Name = Steps.Peek.Key AndAlso f.Visible)
            If target Is Nothing OrElse target IsNot Seen Then
                ' A form's first tick lets its Shown handler run before any step.
                Seen = target
                Return
            End If
            Try
                Steps.Dequeue().Value.Invoke(target)
            Catch ex As Exception
                Errors.Add(ex)
                target.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs the message loop until every step has run, or for the given time at most.
    ''' </summary>
    Public Sub Pump(ByVal nSeconds As Integer)
        Dim dtEnd As Date = Now.AddSeconds(nSeconds)
        Do While Steps.Count > 0 AndAlso Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Shared Function All(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    Public Shared Function Find(Of T As Control)(ByVal f As Form, ByVal strName As String) As T
        Return CType(f.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary>
    ''' Posts the click, so that a dialog it opens runs in the form's own message loop, where the
    ''' timer goes on ticking. Whatever follows a click goes in a step of its own.
    ''' </summary>
    Public Shared Sub Click(ByVal f As Form, ByVal strName As String)
        Dim btn As Button = Find(Of Button)(f, strName)
        btn.Visible = True
        f.BeginInvoke(New MethodInvoker(AddressOf btn.PerformClick))
    End Sub

    Public Shared Sub Type(ByVal f As Form, ByVal strName As String, ByVal strText As String)
        Find(Of Control)(f, strName).Text = strText
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Dispose()
        Assert.Empty(Errors)
        Assert.Empty(Steps)
    End Sub
End Class
