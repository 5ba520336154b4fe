Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays a person at the dialogs: a Windows Forms timer, started before the call that opens a
''' dialog, answers each message box with No (or OK where that is its only button) and records
''' "caption: text", and runs the queued steps in turn, each once its form is on top.
''' </summary>
Friend Class Ui
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Errors As New List(Of Exception)
    Private ReadOnly Steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly Started As Date = Now
    Private WithEvents Clock As New Timer With {.Interval = 100}
    Private Seen As Form
    Private Busy As Boolean

    Public Sub New()
        Clock.Start()
    End Sub

    Public Function [On](ByVal strForm As String, ByVal stepAction As Action(Of Form)) As Ui
        Steps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(strForm, stepAction))
        Return Me
    End Function

    Public ReadOnly Property Done As Boolean
        Get
            Return Steps.Count = 0 AndAlso Not Busy
        End Get
    End Property

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault
        If top Is Nothing Then Return
        If Now - Started > TimeSpan.FromSeconds(60) Then
            Errors.Add(New TimeoutException("Still open: " & top.Name & " " & top.Text))
            top.Dispose()
        ElseIf top.GetType.FullName.Contains("MessageBox") Then
            Messages.Add(top.Text & ": " & CStr(top.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(top)))
            top.DialogResult = DialogResult.No
        ElseIf top IsNot Seen Then
            ' A form's first tick on top lets its Shown handler run before any step.
            Seen = top
        ElseIf Not Busy AndAlso Steps.Count > 0 AndAlso Steps.Peek.Key = top.Name Then
            Busy = True
            Try
                Steps.Dequeue().Value.Invoke(top)
            Catch ex As Exception
                Errors.Add(ex)
                top.Dispose()
            Finally
                Busy = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs the message loop until every step has run, or for the given time at most.
    ''' </summary>
    Public Sub Pump(ByVal nSeconds As Integer)
        Dim dtEnd As Date = Now.AddSeconds(nSeconds)
        Do While Not Done AndAlso Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal f As Form, ByVal strName As String) As T
        Return CType(f.Controls.Find(strName, True)(0), T)
    End Function

    Public Shared Sub Click(ByVal f As Form, ByVal strName As String)
        Dim btn As Button = Find(Of Button)(f, strName)
        btn.Visible = True
        btn.PerformClick()
    End Sub

    Public Shared Sub Type(ByVal f As Form, ByVal strName As String, ByVal strText As String)
        Find(Of Control)(f, strName).Text = strText
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Dispose()
        Assert.Empty(Errors)
        Assert.True(Done, "steps left")
    End Sub
End Class
