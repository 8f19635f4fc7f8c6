Public Class ReadingTests

    <Fact>
    Public Sub WeighingShowsTheGrossNetAndOverloadReadings()
        Driver.RunOnScale(1.5, 0, Sub(scale, form)
                       Assert.True(form.WaitFor(Function() form.Text("lblStatus") = "Stable" And form.Text("lblResult") = "GO"))
                       Assert.Equal("Weighing", form.Text("lblOperationMode"))
                       ' The date label is compared with today's date in invariant slash form, so
                       ' a run that crosses midnight between the read and the check can fail.
                       Assert.Equal(Date.Now.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture), form.Text("lblDate"))
                       Assert.Matches("^\d\d:\d\d:\d\d$", form.Text("lblTime"))
                       Assert.Equal({"1", "1", "1"}, {form.Text("lblMachineId"), form.Text("lblGroup"), form.Text("lblOperatorNo")})
                       Assert.Equal({"1.500kg", "0.000kg", "1.500kg", "1.500kg"}, {form.Text("lblGross"), form.Text("lblTare"), form.Text("lblNet"), form.Text("lblMain")})
                       Assert.Equal({"20.000", "1.000"}, {form.Text("lblHiLimit"), form.Text("lblLoLimit")})

                       ' Tared, on a machine whose culture writes a decimal comma: gross is still net plus tare.
                       Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                       Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                       Try
                           form.Click("btnTare")
                           scale.SetInputs(2)
                           ' Tared at 1.5 and then loaded to 2, net is 2.000 minus 1.500, which is
                           ' 0.500, and it must still be written with a point under the German
                           ' culture.
                           Assert.True(form.WaitFor(Function() form.Text("lblNet") = "0.500kg"))
                           Assert.Equal({"2.000kg", "1.500kg", "0.500kg"}, {form.Text("lblGross"), form.Text("lblTare"), form.Text("lblMain")})
                       Finally
                           ' The old culture is restored in Finally, so a failed assertion does
                           ' not leave the German culture on the thread for the steps after it.
                           Threading.Thread.CurrentThread.CurrentCulture = culture
                       End Try

                       scale.SetInputs(31)
                       Assert.True(form.WaitFor(Function() form.Text("lblGross") = "Error"))
                       Assert.Equal({"Error", "Error", "Error", "Error"}, {form.Text("lblStatus"), form.Text("lblNet"), form.Text("lblTare"), form.Text("lblMain")})
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheOtherModesFillTheMainDisplay()
        Driver.RunOnScale(0.25, 1, Sub(scale, form)
                       ' A load of 0.25 in mode 1 shows as a count of 25, which matches the
                       ' per-piece value of 0.010 that the record test reads back from the saved
                       ' file.
                       Assert.True(form.WaitFor(Function() form.Text("lblOperationMode") = "Piece Count" And form.Text("lblMain") = "25"))
                       Assert.True(form.WaitFor(Function() form.Text("lblResult") = "LO"))
                       Assert.True(form.Find(Of Label)("lblAPW").Visible And form.Find(Of Label)("lblAPWText").Visible)

                       ' ATM drops the limit commands: the result stays as it was while the load passes the low limit.
                       scale.SetInputs(1.5, 2)
                       Assert.True(form.WaitFor(Function() form.Text("lblOperationMode") = "ATM" And form.Text("lblMain") = "1.500"))
                       Assert.Equal("LO", form.Text("lblResult"))
                       Assert.False(form.Find(Of Label)("lblAPW").Visible)

                       scale.SetInputs(0.5, 4)
                       Assert.True(form.WaitFor(Function() form.Text("lblOperationMode") = "Animal" And form.Text("lblMain") = "0.500"))
                   End Sub)
    End Sub
End Class
