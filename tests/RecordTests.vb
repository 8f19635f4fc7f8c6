Imports _190_END_USER_20150620

''' <summary>
''' Checks the records that btnMPlus captures, reading them both from the form's private record text
''' and from a saved CSV file.
''' </summary>
Public Class RecordTests

    ''' <summary>
    ''' Reads a private instance field of Form1 by name through reflection and converts it to a
    ''' string; with a wrong name, GetField returns Nothing and the call throws.
    ''' </summary>
    Shared Function Records(form As Driver, name As String) As String
        Return CStr(GetType(Form1).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form.Form))
    End Function

    <Fact>
    Public Sub MPlusCapturesOneRecordPerNewNumber()
        Driver.RunOnScale(1.5, 0, Sub(scale, form)
                       Assert.True(form.WaitFor(Function() form.Text("lblResult") = "GO"))
                       form.Pump(3)
                       ' Joining the two texts checks both at once: before any click, neither the
                       ' record number label nor the stored records may hold anything.
                       Assert.Equal("", form.Text("lblDbNo") & Records(form, "weighingDatabase"))

                       form.Click("btnMPlus")
                       Assert.True(form.WaitFor(Function() form.Text("lblDbNo") = "1"))
                       Assert.Equal({"1.500", "0.000", "1.500", "GO", "1", "1.500"},
                                    {form.Text("lblDbGross"), form.Text("lblDbTare"), form.Text("lblDbNet"), form.Text("lblDbResult"), form.Text("lblAccumulatedNo"), form.Text("lblAccumulatedTotal")})
                       form.Pump(3)
                       ' After more pumping, the stored text still splits into exactly one
                       ' non-empty line, so the same reading is not recorded again without a new
                       ' click.
                       Assert.Single(Records(form, "weighingDatabase").Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
                   End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsWritesEachModesRecordsUnderItsHeader()
        Dim file As String = Path.Combine(Path.GetTempPath(), "records-" & Guid.NewGuid().ToString() & ".csv")
        Driver.RunOnScale(1.5, 0, Sub(scale, form)
                       ' A pasted code can hold a comma, which the key filter never sees.
                       form.Find(Of TextBox)("productCodeData").Text = "P,1"
                       Assert.Equal("", form.Dialog(Sub() form.Click("setProductCodeBtn"), "OK"))
                       Assert.True(form.WaitFor(Function() form.Text("lblProductCode") = "P,1"))
                       form.Click("btnMPlus")
                       Assert.True(form.WaitFor(Function() form.Text("lblDbNo") = "1"))
                       scale.SetInputs(0.25, 1)
                       Assert.True(form.WaitFor(Function() form.Text("lblOperationMode") = "Piece Count"))
                       form.Click("btnMPlus")
                       Assert.True(form.WaitFor(Function() form.Text("lblDbPieces") = "25"))

                       ' SaveFile is a non-public Form1 property; setting its FileName before the
                       ' click sends the export to the temporary path.
                       Dim dialog As SaveFileDialog = CType(GetType(Form1).GetProperty("SaveFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form.Form), SaveFileDialog)
                       dialog.FileName = file
                       Assert.NotEqual("", form.Dialog(Sub() form.Click("btnSaveAs"), "Save"))
                   End Sub)
        Dim lines As String() = IO.File.ReadAllLines(file)
        IO.File.Delete(file)
        ' No comma may survive anywhere in the file: the product code comes out as P.1, and the
        ' fields are separated by semicolons.
        Assert.DoesNotContain(",", String.Join("", lines))
        Assert.Equal("Mode;Operator;Record No;Mode No;Machine ID;Group;Date;Time;Customer Code;Product Code;Gross;Tare;Net;Low;High;Result;Accumulated Total;Unit", lines(0))
        Assert.Matches("^Weighing;1;1;0;1;1;[0-9/]+;[0-9:]+;;P\.1;1\.500;0\.000;1\.500;1\.000;20\.000;GO;1\.500;kg;$", lines(1))
        Assert.Equal("Mode;Operator;Record No;Mode No;Machine ID;Group;Date;Time;Customer Code;Product Code;Gross;Tare;Net;Accumulated Total;;Pieces;APW;;;;Result", lines(2))
        ' Record numbers run on across modes, so this one is 2, while the mode number is 1; a
        ' count of 25 at 0.250 gives 0.010 per piece.
        Assert.Matches("^Piece Count;1;2;1;.*;P\.1;0\.250;0\.000;0\.250;25;kg;25;0\.010;.*;LO;$", lines(3))
    End Sub
End Class
