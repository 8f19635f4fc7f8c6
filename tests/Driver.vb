Imports System.Collections.Concurrent
Imports System.Threading
Imports _190_END_USER_20150620

' Form1 as the program builds it, shown and driven on the one thread that owns every form.
Public Class Driver
    Implements IDisposable

    Shared ReadOnly work As New BlockingCollection(Of Action)()
    Shared ReadOnly uiThread As Thread = StartUiThread()
    Public ReadOnly Form As New Form1()

    Shared Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                For Each body As Action In work.GetConsumingEnumerable()
                                    body()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ' Runs a test's body on the UI thread and rethrows what it threw.
    Public Shared Sub Run(body As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ' Runs a test's body against Form1 started on the stand-in's port, or on another device's.
    Public Shared Sub RunOnScale(load As Double, mode As Integer, body As Action(Of ScaleLink, Driver), Optional device As String = Nothing)
        Run(Sub()
                Using scale As New ScaleLink(load, mode, device), form As New Driver()
                    form.Start(ScaleLink.Port)
                    body(scale, form)
                End Using
            End Sub)
    End Sub

    Public Sub New()
        Form.Show()
        Pump(0.2)
    End Sub

    Public Function Find(Of T As Control)(name As String) As T
        Return CType(Form.Controls.Find(name, True)(0), T)
    End Function

    Public Function Text(name As String) As String
        Return Find(Of Control)(name).Text
    End Function

    Public Sub Click(name As String)
        Find(Of Button)(name).PerformClick()
        Pump(0.05)
    End Sub

    Public Sub Pump(seconds As Double)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Date.Now < deadline
    End Sub

    ' Pumps until the condition holds, for at most 15 seconds (several polling cycles).
    Public Function WaitFor(condition As Func(Of Boolean)) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(15)
        While Not condition() And Date.Now < deadline
            Pump(0.05)
        End While
        Return condition()
    End Function

    ' Chooses "refresh" and then the port in cmbcom, as a user does, and clicks Start.
    Public Sub Start(port As String)
        Dim ports As ComboBox = Find(Of ComboBox)("cmbcom")
        ports.SelectedIndex = 0
        ports.SelectedItem = port
        Click("btnStartStop")
    End Sub

    ' Runs an action that opens a modal dialog, and presses the dialog's button named by press
    ' once it shows. Returns the dialog's caption and message, or "" when none showed.
    Public Function Dialog(action As Action, press As String) As String
        Dim seen As String = ""
        Using watch As New Windows.Forms.Timer()
            watch.Interval = 200
            AddHandler watch.Tick, Sub()
                                       For Each open As Form In Application.OpenForms
                                           If open Is Form OrElse Not open.Visible Then Continue For
                                           Dim message As Reflection.FieldInfo = open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           seen = open.Text & ": " & If(message Is Nothing, "", message.GetValue(open))
                                           watch.Stop()
                                           For Each button As Button In open.Controls.OfType(Of Button)()
                                               If button.Text.Replace("&", "") = press Then button.PerformClick()
                                           Next
                                           Exit For
                                       Next
                                   End Sub
            watch.Start()
            action()
        End Using
        Return seen
    End Function

    ' Stops polling and hides the form; Form1 is never closed, since closing it ends the process.
    Public Sub Dispose() Implements IDisposable.Dispose
        If Text("btnStartStop") = "Stop" Then Click("btnStartStop")
        Form.Hide()
    End Sub
End Class
