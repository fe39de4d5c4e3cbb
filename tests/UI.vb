' Test helpers: every test body runs on one dedicated UI thread, so that the program's default form
' instances (which are per thread) and MyModule's globals are shared as in the program; message
' boxes that the code shows are answered and recorded.
Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

Module UI
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Thread As Thread = StartThread()

    Private Function StartThread() As Thread
        Dim t As New Thread(Sub()
                                For Each a As Action In Work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ' The forms are disposed on this thread before the process ends, not by the finalizer.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(sender, e) DisposeForms()
        Return t
    End Function

    Private Sub DisposeForms()
        Try
            Run(Sub()
                    Dim forms As Object = Coancestry.My.MyProject.Forms
                    For Each field As FieldInfo In forms.GetType.GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
                        Dim f As Form = TryCast(field.GetValue(forms), Form)
                        If f IsNot Nothing Then f.Dispose()
                    Next
                End Sub)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Runs the body on the UI thread and rethrows what it threw.</summary>
    Public Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("the test did not end")
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>The texts of the message boxes answered since the last Answer call.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private Answers As New Queue(Of Object)
    Private WithEvents Closer As Windows.Forms.Timer

    ''' <summary>
    ''' From now on answers each message box (and any modal dialog) as it appears: with the next of
    ''' the next answer given: a button's text to click, or an Action(Of Form) to run on it; else
    ''' by closing it.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray answersGiven() As Object)
        Messages.Clear()
        Answers = New Queue(Of Object)(answersGiven)
        If Closer Is Nothing Then Closer = New Windows.Forms.Timer With {.Interval = 100}
        Closer.Start()
    End Sub

    ' Answers the topmost modal window. An action that clicks should post the click (BeginInvoke),
    ' so that a message box it raises is answered on a later tick.
    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
        If f Is Nothing Then Exit Sub
        Dim field As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Messages.Add(If(field IsNot Nothing, CStr(field.GetValue(f)), f.Text))
        Dim wanted As Object = If(Answers.Count > 0, Answers.Dequeue, Nothing)
        If TypeOf wanted Is Action(Of Form) Then CType(wanted, Action(Of Form))(f) : Exit Sub
        Dim button As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) TypeOf wanted Is String AndAlso b.Text.Replace("&", "") = CStr(wanted))
        If button IsNot Nothing Then button.PerformClick() Else f.Close()
    End Sub

    ''' <summary>Clicks the button once the current event is over.</summary>
    Public Sub ClickLater(ByVal button As Button)
        button.BeginInvoke(New Action(AddressOf button.PerformClick))
    End Sub

    ''' <summary>A new empty folder for a test.</summary>
    Public Function NewFolder() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, "coancestry-tests", Guid.NewGuid.ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(path)
        Return path
    End Function

    ''' <summary>The program's folder: where the engine stand-in lies.</summary>
    Public ReadOnly Property ProgramFolder As String
        Get
            Return IO.Path.GetDirectoryName(GetType(Coancestry.Form1).Assembly.Location)
        End Get
    End Property

    ''' <summary>The program's default form instances (of the UI thread).</summary>
    Friend Function Forms() As Coancestry.My.MyProject.MyForms
        Return Coancestry.My.MyProject.Forms
    End Function

    ''' <summary>Form1 as the program holds it, with its recent-project list in a test folder.</summary>
    Public Function MainForm() As Coancestry.Form1
        Dim f As Coancestry.Form1 = Coancestry.My.MyProject.Forms.Form1
        ' Shown once, as the program shows it (after the five-second about box).
        If Not f.Visible Then f.Show()
        Coancestry.CurrentDir = ProgramFolder
        Return f
    End Function
End Module
