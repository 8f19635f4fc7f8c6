Public Class CommandTests

    <Fact>
    Public Sub TheScaleKeysChangeTheNextReadings()
        Driver.RunOnScale(0.5, 0, Sub(scale, form)
                       Assert.True(form.WaitFor(Function() form.Text("lblNet") = "0.500kg"))
                       form.Click("btnZero")
                       scale.SetInputs(1.5)
                       Assert.True(form.WaitFor(Function() form.Text("lblNet") = "1.000kg"))
                       form.Click("btnTare")
                       ' Tare takes the current net of 1.000 as tare, leaving 0.000 net.
                       Assert.True(form.WaitFor(Function() form.Text("lblTare") = "1.000kg" And form.Text("lblNet") = "0.000kg"))
                       form.Click("btnCe")
                       Assert.True(form.WaitFor(Function() form.Text("lblTare") = "0.000kg" And form.Text("lblNet") = "1.000kg"))
                       form.Click("btnUnit")
                       ' 1.000 kg times 2.20462 is shown to three places as 2.205 lb.
                       Assert.True(form.WaitFor(Function() form.Text("lblNet") = "2.205lb"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub SettingTheCodesStoresThemAndAMissingOkShowsTheError()
        Driver.RunOnScale(0, 0, Sub(scale, form)
                       form.Find(Of TextBox)("customerCodeData").Text = "ab c"
                       Assert.Equal("", form.Dialog(Sub() form.Click("setCustomerCodeBtn"), "OK"))
                       form.Find(Of TextBox)("productCodeData").Text = "P-1/2"
                       Assert.Equal("", form.Dialog(Sub() form.Click("setProductCodeBtn"), "OK"))
                       Assert.Equal("", form.Text("customerCodeData") & form.Text("productCodeData"))
                       Assert.True(form.WaitFor(Function() form.Text("lblCustomerCode") = "ab c" And form.Text("lblProductCode") = "P-1/2"))
                   End Sub)
        ' A device that echoes the command instead of answering gives no OK.
        Driver.RunOnScale(0, 0, Sub(echo, form)
                       form.Find(Of TextBox)("customerCodeData").Text = "x"
                       ' The echoed command is not "OK", so the box opens with caption "Error" and
                       ' text "NetWork".
                       Assert.Equal("Error: NetWork", form.Dialog(Sub() form.Click("setCustomerCodeBtn"), "OK"))
                   End Sub, device:="cat")
    End Sub

    <Fact>
    Public Sub PresetTareSetsTheTare()
        Driver.RunOnScale(1, 0, Sub(scale, form)
                       form.Find(Of TextBox)("presetTareData").Text = "0.2"
                       form.Click("setPresetTareBtn")
                       Assert.Equal("", form.Text("presetTareData"))
                       ' "0.2" is padded to "000000.2", and that tare leaves 1 - 0.2 = 0.800 net.
                       Assert.True(form.WaitFor(Function() form.Text("lblTare") = "0.200kg"))
                       Assert.Equal({"0.800kg", "1.000kg"}, {form.Text("lblNet"), form.Text("lblGross")})
                   End Sub)
    End Sub

    <Fact>
    Public Sub ReadFillsTheAddOnDataOnce()
        Driver.RunOnScale(0, 0, Sub(scale, form)
                       FillAddOn(form, 3, "9", "9", "9", "9", "9")
                       form.Click("readAqDataBtn")
                       Assert.True(form.WaitFor(Function() form.Text("txtAq2") = "0"))
                       Assert.Equal({"A", "0", "0", "0", "0"}, {form.Text("cmbAq1"), form.Text("txtAq3"), form.Text("txtAq4"), form.Text("txtAq5"), form.Text("txtAq6")})
                       FillAddOn(form, 3, "9", "9", "9", "9", "9")
                       ' With no new click, four seconds of polling must leave the 9s in place.
                       form.Pump(4)
                       Assert.Equal("9", form.Text("txtAq2"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub SendStoresTheAddOnDataPadded()
        Driver.RunOnScale(0, 0, Sub(scale, form)
                       FillAddOn(form, 2, "1", "22", "333", "4.5", "")
                       form.Click("btnSq")
                       FillAddOn(form, 0, "", "", "", "", "")
                       form.Click("readAqDataBtn")
                       Assert.True(form.WaitFor(Function() form.Text("txtAq2") <> ""))
                       ' Index 2 comes back as "C", and each field comes back padded to eight
                       ' characters, an empty one as 00000000.
                       Assert.Equal({"C", "00000001", "00000022", "00000333", "000004.5", "00000000"},
                                    {form.Text("cmbAq1"), form.Text("txtAq2"), form.Text("txtAq3"), form.Text("txtAq4"), form.Text("txtAq5"), form.Text("txtAq6")})
                   End Sub)
    End Sub

    ''' <summary>
    ''' Expects exactly five values, one each for txtAq2 to txtAq6.
    ''' </summary>
    Sub FillAddOn(form As Driver, index As Integer, ParamArray values As String())
        form.Find(Of ComboBox)("cmbAq1").SelectedIndex = index
        For i As Integer = 0 To 4
            form.Find(Of TextBox)("txtAq" & (i + 2)).Text = values(i)
        Next
    End Sub
End Class
