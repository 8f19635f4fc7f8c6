Imports System.Globalization

' The scale stand-in of stubs/ joined by socat to a pseudo-terminal that Form1 lists as a
' serial port; the test sets its load and mode through the stand-in's input file.
Public Class ScaleLink
    Implements IDisposable

    Public Const Port As String = "/dev/ttyUSB9"
    ReadOnly inputFile As String = Path.GetTempFileName()
    ReadOnly socat As Process

    ' device: another program on the line in place of the stand-in, such as "cat" that echoes.
    Public Sub New(load As Double, Optional mode As Integer = 0, Optional device As String = Nothing)
        SetInputs(load, mode)
        Dim stub As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ScaleStub.exe")
        socat = Process.Start("socat", "PTY,link=" & Port & ",raw,echo=0 EXEC:""" & If(device, "mono " & stub & " " & inputFile) & """")
        Dim deadline As Date = Date.Now.AddSeconds(10)
        While Not File.Exists(Port) And Date.Now < deadline
            Threading.Thread.Sleep(50)
        End While
    End Sub

    Public Sub SetInputs(load As Double, Optional mode As Integer = 0)
        File.WriteAllText(inputFile, "load=" & load.ToString(CultureInfo.InvariantCulture) & vbLf & "mode=" & mode & vbLf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", socat.Id.ToString()).WaitForExit()
        socat.WaitForExit()
        File.Delete(inputFile)
    End Sub
End Class
