' Stand-in for the weighing-scale indicator, a device that is not rebuilt here. A console
' program that answers Form1's serial commands (../shared/SCALE.md) on its standard input and
' output, which socat joins to a pseudo-terminal. Its replies come from its own state: zero,
' tare, unit, codes, add-on data and stored records. The load on the platform (kg) and the
' operating mode (0 to 5) are its inputs from outside: lines "load=<kg>" and "mode=<n>" of the
' text file named on its command line, read again at each command.
Imports System.Globalization
Imports System.IO

Module ScaleStub
    Const Capacity As Double = 30       ' kg: a larger load reports OL
    Const PieceWeight As Double = 0.01  ' kg: the average piece weight of piece count
    Const LowLimit As Double = 1        ' kg
    Const HighLimit As Double = 20      ' kg
    Const PoundsPerKilogram As Double = 2.20462
    Const MachineId As String = "1"
    Const MachineGroup As String = "1"
    Const OperatorNo As String = "1"

    ReadOnly invariant As CultureInfo = CultureInfo.InvariantCulture
    Dim inputFile As String
    Dim load As Double
    Dim lastLoad As Double = Double.NaN
    Dim recentLoads As New Queue(Of Double)
    Dim mode As Integer
    Dim zeroOffset As Double
    Dim tare As Double
    Dim inPounds As Boolean
    Dim customerCode As String = ""
    Dim productCode As String = ""
    Dim addOn As String = "0;0;0;0;0;0"
    Dim recordNo As Integer
    Dim lastRecord As String = ""
    Dim totals(5) As Double
    Dim modeRecords(5) As Integer
    Dim output As Stream

    Sub Main(args As String())
        inputFile = args(0)
        output = Console.OpenStandardOutput()
        Dim input As Stream = Console.OpenStandardInput()
        Dim command As String = ""
        Do
            Dim b As Integer = input.ReadByte()
            If b = -1 Then Exit Do
            If b = 32 Then
                If command <> "" Then Answer(command)
                command = ""
            ElseIf b <> 13 And b <> 10 Then
                command &= ChrW(b)
            End If
        Loop
    End Sub

    Sub ReadInputs()
        For Each line As String In File.ReadAllLines(inputFile)
            Dim pair As String() = line.Split("="c)
            Dim value As Double
            ' A line caught half written is passed over until the next command.
            If pair.Length <> 2 OrElse Not Double.TryParse(pair(1), NumberStyles.Float, invariant, value) Then Continue For
            If pair(0).Trim() = "load" Then load = value
            If pair(0).Trim() = "mode" Then mode = CInt(value)
        Next
        recentLoads.Enqueue(load)
        If recentLoads.Count > 5 Then recentLoads.Dequeue()
    End Sub

    Sub Reply(message As String)
        Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes(message & vbCrLf)
        output.Write(bytes, 0, bytes.Length)
        output.Flush()
    End Sub

    ' A weight in kg as the display shows it, in the chosen unit.
    Function Shown(kg As Double) As String
        If inPounds Then kg *= PoundsPerKilogram
        Return kg.ToString("0.000", invariant)
    End Function

    Function UnitName() As String
        Return If(inPounds, "lb", "kg")
    End Function

    Function Net() As Double
        Return load - zeroOffset - tare
    End Function

    Function Pieces() As Integer
        Return CInt(Math.Round(Net() / PieceWeight))
    End Function

    Function Result() As String
        If Net() > HighLimit Then Return "HI"
        If Net() < LowLimit Then Return "LO"
        Return "GO"
    End Function

    Sub Answer(command As String)
        ReadInputs()
        Select Case command
            Case "At" : Reply("At;" & mode)
            Case "Aw" : Reply(MachineId & ";" & MachineGroup)
            Case "AA" : Reply(customerCode)
            Case "AB" : Reply(productCode)
            Case "K" : Reply(Date.Now.ToString("yyyy/MM/dd", invariant))
            Case "L" : Reply(Date.Now.ToString("HH:mm:ss", invariant))
            Case "J" : Reply(Reading())
            Case "R" : Reply(Shown(HighLimit))
            Case "S" : Reply(Shown(LowLimit))
            Case "T" : Reply(Result())
            Case "Ax" : Reply(OperatorNo)
            Case "U" : Reply(Pieces().ToString())
            Case "a" : Reply(Shown(Net()))
            Case "Y" : Reply(Shown(recentLoads.Average() - zeroOffset - tare))
            Case "Aq" : Reply(addOn)
            Case "h" : Reply(If(recordNo = 0, OperatorNo & ";0;" & mode, lastRecord))
            Case "A" : zeroOffset = load
            Case "B" : tare = Math.Max(load - zeroOffset, 0)
            Case "E" : tare = 0
            Case "F" : inPounds = Not inPounds
            Case "I" : StoreRecord()
            Case Else
                Dim code As String = Mid(command, 3).Replace(ChrW(31), " ")
                Select Case Left(command, 2)
                    Case "SA" : customerCode = code : Reply("OK")
                    Case "SB" : productCode = code : Reply("OK")
                    Case "St"
                        tare = Double.Parse(code, invariant)
                        If inPounds Then tare /= PoundsPerKilogram
                    Case "Sq" : addOn = code
                End Select
        End Select
    End Sub

    ' Stability, GS or NT with the weight, tare and unit; NT once something is tared.
    Function Reading() As String
        Dim stability As String = If(load = lastLoad, "ST", "US")
        lastLoad = load
        If load > Capacity Then Return "OL,GS" & Shown(0) & "," & Shown(0) & "," & UnitName()
        Return stability & "," & If(tare = 0, "GS", "NT") & Shown(Net()) & "," & Shown(tare) & "," & UnitName()
    End Function

    ' M+: a new record of the current reading in the current mode; its mode's total grows.
    Sub StoreRecord()
        recordNo += 1
        modeRecords(mode) += 1
        totals(mode) += If(mode = 1, Pieces(), Net())
        Dim fields As New List(Of String) From {OperatorNo, recordNo.ToString(), mode.ToString(), MachineId,
            MachineGroup, Date.Now.ToString("yyyy/MM/dd", invariant), Date.Now.ToString("HH:mm:ss", invariant),
            customerCode, productCode, Shown(load - zeroOffset), Shown(tare), Shown(Net())}
        Select Case mode
            Case 1
                fields.AddRange({totals(1).ToString(invariant), UnitName(), Pieces().ToString(), Shown(PieceWeight),
                    Shown(LowLimit), Shown(HighLimit), modeRecords(1).ToString(), Result()})
            Case 4
                fields.AddRange({Shown(totals(4)), UnitName()})
            Case Else
                fields.AddRange({Shown(LowLimit), Shown(HighLimit), Result(), Shown(totals(mode)), UnitName()})
        End Select
        lastRecord = String.Join(";", fields)
    End Sub
End Module
