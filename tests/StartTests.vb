Imports System.IO.Ports

Public Class StartTests

    ''' <summary>
    ''' These are the buttons that must stay disabled until the port is started and must be enabled
    ''' only while polling runs.
    ''' </summary>
    ReadOnly commandButtons As String() = {"btnZero", "btnTare", "btnCe", "btnMPlus", "btnUnit", "btnSaveAs",
        "setCustomerCodeBtn", "setProductCodeBtn", "setPresetTareBtn", "btnSq", "readAqDataBtn"}

    <Fact>
    Public Sub StartListsThePortsAndDisablesTheCommands()
        Driver.Run(Sub()
                       Using form As New Driver()
                           Dim ports As ComboBox = form.Find(Of ComboBox)("cmbcom")
                           ' The port list starts with the refresh entry, followed by the system's
                           ' port names in the order they are returned.
                           Assert.Equal({"refresh"}.Concat(SerialPort.GetPortNames()), ports.Items.Cast(Of String)())
                           Assert.Contains("9600", form.Find(Of ComboBox)("cmbbaud").Items.Cast(Of String)())
                           ' Each check passes the button name as its message, so a failure shows
                           ' which button was in the wrong state.
                           Assert.All(commandButtons, Sub(name) Assert.False(form.Find(Of Button)(name).Enabled, name))
                           Assert.True(form.Find(Of Button)("btnStartStop").Enabled)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub RefreshRescansThePorts()
        Driver.Run(Sub()
                       Using form As New Driver()
                           Dim ports As ComboBox = form.Find(Of ComboBox)("cmbcom")
                           ' The pseudo-terminal does not exist yet, so the list built at startup
                           ' cannot hold it.
                           Assert.DoesNotContain(ScaleLink.Port, ports.Items.Cast(Of String)())
                           Using scale As New ScaleLink(0)
                               ' Choosing index 0, the refresh entry, rescans the ports, so the
                               ' link created after the form now appears and refresh stays first.
                               ports.SelectedIndex = 0
                               Assert.Contains(ScaleLink.Port, ports.Items.Cast(Of String)())
                               Assert.Equal("refresh", ports.Items(0))
                           End Using
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub StartPollsTheScaleAndStopEndsIt()
        Driver.RunOnScale(1.5, 0, Sub(scale, form)
                       ' After a successful start the button reads Stop and every command is
                       ' enabled; a second click reverses both.
                       Assert.Equal("Stop", form.Text("btnStartStop"))
                       Assert.All(commandButtons, Sub(name) Assert.True(form.Find(Of Button)(name).Enabled, name))
                       Assert.True(form.WaitFor(Function() form.Text("lblNet") = "1.500kg"))
                       form.Click("btnStartStop")
                       Assert.Equal("Start", form.Text("btnStartStop"))
                       Assert.All(commandButtons, Sub(name) Assert.False(form.Find(Of Button)(name).Enabled, name))
                   End Sub)
    End Sub

    <Fact>
    Public Sub APortThatCannotBeOpenedShowsTheErrorAndStartsNothing()
        Driver.Run(Sub()
                       Using form As New Driver()
                           ' No port chosen yet: the same message, not an unhandled error.
                           Assert.Equal("Error: Please check com port setting", form.Dialog(Sub() form.Click("btnStartStop"), "OK"))
                           ' This device path does not exist, so opening the port fails.
                           form.Find(Of ComboBox)("cmbcom").Text = "/dev/ttyUSB99"
                           Dim shown As String = form.Dialog(Sub() form.Click("btnStartStop"), "OK")
                           Assert.Equal("Error: Please check com port setting", shown)
                           ' A failed open leaves the button at Start and the commands disabled.
                           Assert.Equal("Start", form.Text("btnStartStop"))
                           Assert.False(form.Find(Of Button)("btnZero").Enabled)
                       End Using
                   End Sub)
    End Sub

    ' The numeric boxes take digits, the point and backspace; the code boxes take letters,
    ' digits, _ - / space and backspace. Each key goes through the box's own KeyPress handler.
    <Theory>
    <InlineData("txtAq2", "0189." & vbBack, "a-/ ;")>
    <InlineData("presetTareData", "0189." & vbBack, "a-/ ;")>
    <InlineData("customerCodeData", "azAZ09_-/ " & vbBack, ".;@[`{")>
    <InlineData("productCodeData", "azAZ09_-/ " & vbBack, ".;@[`{")>
    Public Sub InputFiltersTakeOnlyTheirKeys(box As String, accepted As String, rejected As String)
        Driver.Run(Sub()
                       Using form As New Driver()
                           Dim target As TextBox = form.Find(Of TextBox)(box)
                           ' OnKeyPress is protected on Control, so it is invoked through
                           ' reflection; it raises KeyPress, which runs the box's own handler.
                           Dim onKeyPress As Reflection.MethodInfo = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                           For Each key As Char In accepted & rejected
                               ' Each key gets fresh event args, so one key's Handled value cannot
                               ' carry over to the next.
                               Dim press As New KeyPressEventArgs(key)
                               onKeyPress.Invoke(target, {press})
                               ' Handled must be true for exactly the rejected keys; the failure
                               ' message names the box and the key's character code.
                               Assert.True(press.Handled = rejected.Contains(key), box & " key " & AscW(key))
                           Next
                       End Using
                   End Sub)
    End Sub
End Class
