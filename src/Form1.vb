' Polls a serial-connected device by sending short text commands one at a time and shows the
' fields of each reply on the form's labels. The Start button opens the port and enables the
' Timer. On each tick with no reply pending, getCommandList rebuilds the list for the current
' operation mode, getNextCommand picks the entry at commandCount and sendCommand writes it;
' otherwise received text is added to dataString until a line feed arrives. selectProcessingMethod
' then cleans and splits that reply and hands it to the matching process method. Shared form-level
' state (command, commandCount, receiving, dataString, splitedData, operationMode) ties each reply
' to the command last sent.
Imports System.IO.Ports


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtAq3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAq2 As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Public WithEvents cmbAq1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents btnSq As System.Windows.Forms.Button
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents setProductCodeBtn As System.Windows.Forms.Button
    Friend WithEvents productCodeData As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents readAqDataBtn As System.Windows.Forms.Button
    Friend WithEvents setPresetTareBtn As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblDbCustomerCode As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents presetTareData As System.Windows.Forms.TextBox
    Friend WithEvents lblOperationMode As System.Windows.Forms.Label


    ''' <summary>
    ''' End stops the whole process at once, so closing the form also ends any open port and the
    ''' running Timer.
    ''' </summary>
    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        End
    End Sub

    ''' <summary>
    ''' Buttons stay disabled until the port is opened by Start, because their handlers write
    ''' straight to comport.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        load_comport()

        disableButton()

    End Sub

    ''' <summary>
    ''' The "refresh" entry acts as a command, not a port: choosing it rebuilds the port list.
    ''' </summary>
    Private Sub cmbcom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbcom.SelectedIndexChanged
        If cmbcom.SelectedItem.ToString = "refresh" Then
            load_comport()

        End If
    End Sub

    ''' <summary>
    ''' Fills the port combo with "refresh" first and then every port name the system reports.
    ''' </summary>
    Private Sub load_comport()
        Dim portName As String


        cmbcom.Items.Clear()
        cmbcom.Items.Add("refresh")
        For Each portName In SerialPort.GetPortNames
            cmbcom.Items.Add(portName)
        Next
        ' Turning sorting off keeps insertion order, so "refresh" stays the first item.
        cmbcom.Sorted = False

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        End
    End Sub
    ''' <summary>
    ''' The button's caption holds the polling state: "Start" means the port is closed and the Timer
    ''' is off, "Stop" means polling is running.
    ''' </summary>
    Private Sub btnStartStop_Click(sender As Object, e As EventArgs) Handles btnStartStop.Click

        If btnStartStop.Text = "Start" Then

            Try
                ' A non-numeric baud text makes Val return 0, which SerialPort rejects when it is
                ' set, so a bad setting ends in the Catch just like a failed Open.
                getInformationOfPort()
                comport.Open()

            Catch ex As Exception
                MessageBox.Show("Please check com port setting", "Error")

                If comport.IsOpen Then
                    comport.Close()
                End If

                ' Leaving here keeps the Timer off and the caption "Start", so a failed open
                ' changes nothing else on the form.
                Exit Sub 'not executing the rest statement

            End Try

            Timer.Enabled = True
            btnStartStop.ForeColor = Color.Red
            btnStartStop.Text = "Stop"


            ' Clearing both buffers means the first reply read belongs to the first command sent,
            ' not to leftover bytes.
            comport.DiscardInBuffer()  ' clear all received data
            comport.DiscardOutBuffer()  ' clear all pending data no be send out

            enableButton()

        Else
            Timer.Enabled = False
            btnStartStop.ForeColor = Color.Green
            btnStartStop.Text = "Start"

            ' Resetting these flags means the next Start begins with a fresh send instead of
            ' waiting for a reply that never comes; commandCount is not reset, so the cycle
            ' resumes where it stopped.
            receiving = False
            blinking = False

            comport.Close()

            disableButton()
        End If

    End Sub

    Private Sub getInformationOfPort()
        comport.PortName = cmbcom.Text
        ' Val reads the leading number of the text, so "9600" gives 9600 and text with no leading
        ' digits gives 0.
        comport.BaudRate = Val(cmbbaud.Text)

    End Sub


    ''' <summary>
    ''' Each tick does one of two things: send the next command, or collect reply bytes. Every
    ''' command therefore takes at least two ticks, one to send and one or more to read.
    ''' </summary>
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick

        ' blinking flips on every tick, so it alternates true and false while polling runs.
        If blinking = True Then
            blinking = False
        Else
            blinking = True

        End If

        ' getCommandList runs before every send, so a change of operationMode from the last At
        ' reply takes effect on the very next command.
        If receiving = False Then
            getCommandList()
            getNextCommand()

            count = count + 1
            sendCommand()


            receiving = True
        Else
            ' ReadExisting returns only what has arrived so far, so one reply can be built up over
            ' several ticks.
            dataString += comport.ReadExisting

            ' A line feed marks the end of a reply. After processing, receiving goes back to False
            ' and dataString is emptied even if processing threw, because selectProcessingMethod
            ' swallows exceptions.
            If dataString.IndexOf(vbLf) <> -1 Then
                selectProcessingMethod()

                receiving = False
                dataString = ""

            End If

        End If
    End Sub

    ''' <summary>
    ''' Chooses the field separator by the command that was sent: ";" for At, Aw and Aq, no
    ''' splitting for AA and AB, and "," for all others.
    ''' </summary>
    Private Sub splitData()
        If command = "At" Or command = "Aw" Or command = "Aq" Then 'The command is At
            splitedData = Split(dataString, ";")
        ElseIf command = "AB" Or command = "AA" Then
            ' Customer and product codes are kept as one field, so any commas inside them are not
            ' treated as separators.
            splitedData = {dataString}


        Else

            splitedData = Split(dataString, ",") 'if it is not that command, than split with the comma
        End If

    End Sub
    ''' <summary>
    ''' Builds the command cycle for the current mode and sets MainDisplayWeighing and the APW
    ''' labels to match. Modes 0, 3 and 5 get only the common commands plus h (12 entries), mode 1
    ''' adds U (13), and modes 2 and 4 drop R, S and T and add a or Y (10).
    ''' </summary>
    Private Sub getCommandList()
        Dim isOnApwMode As Boolean = False
        MainDisplayWeighing = True

        ' The list is rebuilt from scratch each time, so removing R, S and T for one mode does not
        ' carry over when the mode changes back.
        commandList.Clear()

        commandList.Add("At")
        commandList.Add("Aw")
        commandList.Add("AA")
        commandList.Add("AB")
        commandList.Add("K")
        commandList.Add("L")
        commandList.Add("J")
        commandList.Add("R")
        commandList.Add("S")
        commandList.Add("T")
        commandList.Add("Ax")

        ' While readAqData is True, Aq sits before the mode commands and h. Because getNextCommand
        ' wraps after Aq, those later commands are not reached until an Aq reply clears the flag.
        If readAqData = True Then
            commandList.Add("Aq")
        End If

        Select Case operationMode 'decide if U, a or Y is added according to the current operation mode
            'add the next command, but general command which common among the operating mode , and of that command need to display bcoz it involve variables that depend on the current operation ,
            ' these variables must not change according to the command
            Case 0 'weighing
                MainDisplayWeighing = True

            Case 1 'piece count

                MainDisplayWeighing = False
                isOnApwMode = True
                commandList.Add("U")

            Case 2 'atm
                MainDisplayWeighing = False
                commandList.Remove("R") ' for limit high
                commandList.Remove("S") ' for limit low
                commandList.Remove("T") ' for result

                commandList.Add("a")

            Case 4 'animal'
                MainDisplayWeighing = False
                commandList.Remove("R") ' for limit high
                commandList.Remove("S") ' for limit low
                commandList.Remove("T") ' for result
                commandList.Add("Y")


            Case 5 'Cp code

        End Select
        ' h is always added last, and reaching it sends getNextCommand back to the start of the
        ' list.
        commandList.Add("h")

        If isOnApwMode = True Then
            showApw()
        Else
            hideApw()

        End If

    End Sub

    Private Sub showApw()
        lblAPWText.Visible = True
        lblAPW.Visible = True

    End Sub

    Private Sub hideApw()
        lblAPWText.Visible = False
        lblAPW.Visible = False

    End Sub

    ''' <summary>
    ''' Walks commandList by index. When commandCount is not below the list count, both command and
    ''' commandCount are left unchanged.
    ''' </summary>
    Private Sub getNextCommand()

        If commandCount < commandList.Count Then

            command = commandList(commandCount)
            ' Wrapping after h or Aq makes those two entries the end of a cycle; any other command
            ' moves the index one step on.
            If command = "h" Or command = "Aq" Then
                commandCount = 0
            Else
                commandCount = commandCount + 1

            End If

        End If

    End Sub
    ''' <summary>
    ''' Each command goes out as CR LF, the command letters and a trailing space, for example "\r\nJ
    ''' ".
    ''' </summary>
    Private Sub sendCommand()
        comport.Write(vbNewLine & command & " ")

    End Sub

    ''' <summary>
    ''' Strips line breaks, every "OK" and every space, so a reply such as "ST, GS 5.0,0.0,g"
    ''' followed by CR LF OK becomes "ST,GS5.0,0.0,g".
    ''' </summary>
    Private Sub deleteUnusedChar()
        dataString = dataString.Replace(vbCr, "")
        dataString = dataString.Replace(vbLf, "")
        dataString = dataString.Replace("OK", "")
        dataString = dataString.Replace(" ", "")
    End Sub


    Private Sub selectProcessingMethod()

        ' Any error in parsing or indexing (a short reply, non-numeric text for Convert.ToInt32)
        ' is caught and dropped, so one bad reply only skips that update.
        Try
            Select Case command
                Case "At"
                    deleteUnusedChar()
                    splitData()
                    processAtData()

                Case "K"
                    deleteUnusedChar()
                    splitData()
                    processKData() 'update date

                Case "L"
                    deleteUnusedChar()
                    splitData()
                    processLData() 'update time

                Case "J"
                    deleteUnusedChar()
                    splitData()

                    If splitedData(0) = "OL" Then
                        lblStatus.Text = "Error"
                        lblGross.Text = "Error"
                        lblNet.Text = "Error"
                        lblTare.Text = "Error"
                        lblMain.Text = "Error"
                    Else
                        processJdata()

                    End If


                Case "R"

                    deleteUnusedChar()

                    splitData()

                    processRdata() 'limit high

                Case "S"

                    deleteUnusedChar()

                    splitData()

                    processSdata() 'limit low

                Case "T"

                    deleteUnusedChar()

                    splitData()

                    processTdata() 'result


                Case "N"

                    deleteUnusedChar()

                    splitData()

                    processNdata() 'accumulation total


                Case "M"

                    deleteUnusedChar()

                    splitData()

                    processMdata() 'accumulation no

                Case "U"

                    deleteUnusedChar()

                    splitData()

                    processUdata() 'piece count current main

                Case "V"
                    deleteUnusedChar()

                    splitData()

                    processVdata() 'piece count apw

                Case "c"
                    deleteUnusedChar()

                    splitData()

                    processcData() 'piece count total

                Case "a"
                    deleteUnusedChar()

                    splitData()

                    processadata() 'ATM reading

                Case "Y"
                    deleteUnusedChar()

                    splitData()

                    processYdata() 'animal reading

                Case "Aw"
                    deleteUnusedChar()

                    splitData()

                    processAwdata() 'machine id and group



                Case "AA"
                    ' AA and AB skip deleteUnusedChar, so spaces inside customer and product codes
                    ' are kept while line breaks and "OK" are still removed.
                    dataString = dataString.Replace(vbCr, "")
                    dataString = dataString.Replace(vbLf, "")
                    dataString = dataString.Replace("OK", "")


                    splitData()

                    processAAdata() 'customer code

                Case "Ax"
                    deleteUnusedChar()

                    splitData()

                    processAxdata() 'operation number

                Case "AB"
                    dataString = dataString.Replace(vbCr, "")
                    dataString = dataString.Replace(vbLf, "")
                    dataString = dataString.Replace("OK", "")


                    splitData()

                    processABdata() 'product code


                Case "Aq"

                    deleteUnusedChar()

                    splitData()

                    ' With the flag cleared, the next getCommandList leaves Aq out, so Aq is sent
                    ' once per request.
                    readAqData = False 'command Aq only for the keyin data, update automatically one,dont allow keyin automatically
                    processAqdata() 'Add-On code

                Case "h"


                    deleteUnusedChar()
                    ' h is split by ";" directly rather than through splitData, whose default for
                    ' h would be ",".
                    splitedData = dataString.Split(";")
                    processhData()

            End Select

        Catch ex As Exception


        End Try
    End Sub
    Private Sub processcData()
        totalPieceCount = splitedData(0)

    End Sub

    Private Sub processAtData()
        ' Field 1 of the ";"-split At reply is the mode number. Text that is not an integer throws
        ' here, and the old mode and label are kept.
        operationMode = Convert.ToInt32(splitedData(1))

        Select Case operationMode
            Case 0
                lblOperationMode.Text = "Weighing"
            Case 1
                lblOperationMode.Text = "Piece Count"
            Case 2
                lblOperationMode.Text = "ATM"
            Case 3
                lblOperationMode.Text = "Peak Hold"
            Case 4
                lblOperationMode.Text = "Animal"
            Case 5
                lblOperationMode.Text = "CP Code"

        End Select


    End Sub

    Private Sub processKData()
        lblDate.Text = splitedData(0)
    End Sub

    Private Sub processLData()
        lblTime.Text = splitedData(0)
    End Sub

    ''' <summary>
    ''' Reads a J reply as status, value with a GS or NT marker, tare and unit. For example
    ''' "US,GS5.0,0.0,g" shows Unstable, 5.0g as both gross and net, and 0.0g as tare.
    ''' </summary>
    Private Sub processJdata()
        Dim decimalCount As Integer
        unit = splitedData(3)

        Dim isGrossReading As Boolean
        Dim gross As Double

        ' The marker is found before it is removed, because the value field must be plain digits
        ' for the labels and for Double.Parse.
        If splitedData(1).IndexOf("GS") = -1 Then

            isGrossReading = False
        Else
            isGrossReading = True
        End If

        splitedData(1) = splitedData(1).Replace("GS", "")
        splitedData(1) = splitedData(1).Replace("NT", "")

        ' Only the exact status text "ST" counts as stable; any other status shows Unstable.
        If splitedData(0) = "ST" Then
            lblStatus.Text = "Stable"

        Else
            lblStatus.Text = "Unstable"
        End If
        If isGrossReading = True Then

            lblGross.Text = splitedData(1) & unit
            lblNet.Text = splitedData(1) & unit
            lblTare.Text = splitedData(2) & unit
        Else

            ' A NT reading is net, so gross is net plus tare. For example, 12.50 + 0.30 = 12.8
            ' is shown as "12.80" using the two decimals of the net field. The scale writes a
            ' decimal point whatever the PC's culture, so parsing and formatting are invariant.
            gross = Double.Parse(splitedData(1), Globalization.CultureInfo.InvariantCulture) + Double.Parse(splitedData(2), Globalization.CultureInfo.InvariantCulture)

            decimalCount = calculateDecimal() 'user input decimal count only

            lblGross.Text = gross.ToString("F" & decimalCount, Globalization.CultureInfo.InvariantCulture) & unit
            lblNet.Text = splitedData(1) & unit
            lblTare.Text = splitedData(2) & unit

        End If

        ' The main label shows the net reading only in modes where getCommandList left
        ' MainDisplayWeighing True; otherwise U, a or Y replies fill it.
        If MainDisplayWeighing = True Then
            lblMain.Text = lblNet.Text

        End If

    End Sub

    ''' <summary>
    ''' Counts digits after the first "." or "," in the value field, so "12.50" gives 2 and "125"
    ''' gives 0, which formats gross as "F0".
    ''' </summary>
    Private Function calculateDecimal() As Integer
        Dim decimalCount As Integer = 0

        If splitedData(1).IndexOf(".") <> -1 Then
            decimalCount = splitedData(1).Split("."c)(1).Length
        ElseIf splitedData(1).IndexOf(",") <> -1 Then
            decimalCount = splitedData(1).Split(","c)(1).Length
        End If

        Return decimalCount

    End Function

    Private Sub processRdata()

        lblHiLimit.Text = splitedData(0)

    End Sub
    Private Sub processSdata()
        lblLoLimit.Text = splitedData(0)

    End Sub
    Private Sub processTdata()
        lblResult.Text = splitedData(0)


    End Sub
    Private Sub processABdata()
        lblProductCode.Text = splitedData(0)


    End Sub
    Private Sub processNdata()
        lblAccumulatedTotal.Text = splitedData(0)


    End Sub
    Private Sub processAAdata()
        lblCustomerCode.Text = splitedData(0)

    End Sub

    Private Sub processMdata()
        Static dbNo As String = "0"

        If splitedData(0) <> "" And splitedData(0) <> dbNo Then

        End If

    End Sub

    Private Sub processAwdata()
        lblMachineId.Text = splitedData(0)
        lblGroup.Text = splitedData(1)

    End Sub

    ''' <summary>
    ''' Copies the current reading labels into the record labels. The piece count is copied only in
    ''' mode 1; in other modes the pieces field and the APW label are blanked.
    ''' </summary>
    Private Sub putDataInLabel()

        lblDbNo.Text = lblAccumulatedNo.Text
        lblDbCustomerCode.Text = lblCustomerCode.Text
        lblDbProductCode.Text = lblProductCode.Text
        lblDbGross.Text = lblGross.Text
        lblDbTare.Text = lblTare.Text
        lblDbNet.Text = lblNet.Text
        lblDbAPW.Text = lblAPW.Text

        If operationMode = 1 Then
            lblDbPieces.Text = lblMain.Text
        Else
            lblDbPieces.Text = ""
            lblAPW.Text = ""
        End If

        lblDbResult.Text = lblResult.Text
    End Sub

    ''' <summary>
    ''' Appends one record as a new line: a "Weighing;" tag, the cleaned h reply, then
    ''' weighingSemicolon. The other three putDataInto methods do the same with their own tag and
    ''' suffix.
    ''' </summary>
    Private Sub putDataIntoWeighingDatabase(ByVal s As String)
        weighingDatabase = weighingDatabase & vbNewLine
        weighingDatabase = weighingDatabase & "Weighing;"
        weighingDatabase = weighingDatabase & s
        weighingDatabase = weighingDatabase & weighingSemicolon


    End Sub

    Private Sub putDataIntoPieceCountDatabase(ByVal s As String)
        pieceCountDatabase = pieceCountDatabase & vbNewLine
        pieceCountDatabase = pieceCountDatabase & "Piece Count;"
        pieceCountDatabase = pieceCountDatabase & s
        pieceCountDatabase = pieceCountDatabase & pieceCountSemicolon


    End Sub

    Private Sub putDataIntoAtmDatabase(ByVal s As String)
        atmDatabase = atmDatabase & vbNewLine
        atmDatabase = atmDatabase & "ATM;"
        atmDatabase = atmDatabase & s
        atmDatabase = atmDatabase & atmSemicolon


    End Sub

    Private Sub putDataIntoAnimalDatabase(ByVal s As String)
        animalDatabase = animalDatabase & vbNewLine
        animalDatabase = animalDatabase & "Animal;"
        animalDatabase = animalDatabase & s
        animalDatabase = animalDatabase & animalSemicolon


    End Sub

    Private Sub processUdata()

        lblMain.Text = splitedData(0)


    End Sub

    Private Sub processVdata()
        lblAPW.Text = splitedData(0)

    End Sub

    Private Sub processadata()

        lblMain.Text = splitedData(0)


    End Sub

    Private Sub processYdata()

        lblMain.Text = splitedData(0)


    End Sub

    Private Sub processAxdata()
        lblOperatorNo.Text = splitedData(0)


    End Sub


    ''' <summary>
    ''' Reads an h reply as ";"-separated fields, with field 1 the record number and field 2 the
    ''' mode, and stores it only when it is new.
    ''' </summary>
    Private Sub processhData()
        ' Because dataString was already stripped of spaces, CR, LF and "OK", the record stored
        ' below is that cleaned text, not the raw reply.
        Dim mode As Integer = Convert.ToInt32(splitedData(2))

        Dim num As Integer = Convert.ToInt32(splitedData(1))

        ' Static locals keep the last stored number per mode across calls, so each mode's records
        ' are de-duplicated separately.
        Static dbNo_weighing As Integer = 0
        Static dbNo_pieceCount As Integer = 0
        Static dbNo_atm As Integer = 0
        Static dbNo_animal As Integer = 0

        Select Case mode
            Case 0 'weighing
                ' A repeated number (the same record polled again) or 0 is ignored. For example,
                ' replies numbered 3, 3, 4 store records 3 and 4 once each.
                If num <> dbNo_weighing And num <> 0 Then
                    putDataIntoWeighingDatabase(dataString)
                    updateDbLabelByWeighing()
                    dbNo_weighing = num
                End If

            Case 1 'piece count
                If num <> dbNo_pieceCount And num <> 0 Then
                    putDataIntoPieceCountDatabase(dataString)
                    updateDbLabelByPieceCount()
                    dbNo_pieceCount = num
                End If


            Case 2 'atm
                If num <> dbNo_atm And num <> 0 Then
                    putDataIntoAtmDatabase(dataString)
                    updateDbLabelByAtm()
                    dbNo_atm = num
                End If

            ' Modes 3 and 5 have no accumulator, so their h replies are read and dropped.
            Case 3

            Case 4 'animal
                If num <> dbNo_animal And num <> 0 Then
                    putDataIntoAnimalDatabase(dataString)
                    updateDbLabelByAnimal()
                    dbNo_animal = num
                End If

            Case 5 'cpCode
        End Select


    End Sub

    ''' <summary>
    ''' Sends E straight away, outside the polling cycle.
    ''' </summary>
    Private Sub btnCe_Click(sender As Object, e As EventArgs) Handles btnCe.Click
        comport.Write(vbNewLine & "E ")

        receiving = False
        blinking = False
        commandCount = 0


        dataString = ""



    End Sub

    Private Sub btnMPlus_Click(sender As Object, e As EventArgs) Handles btnMPlus.Click
        comport.Write(vbNewLine & "I ")

        receiving = False
        blinking = False
        commandCount = 0


        dataString = ""


    End Sub

    Private Sub btnUnit_Click(sender As Object, e As EventArgs) Handles btnUnit.Click
        comport.Write(vbNewLine & "F ")

        receiving = False
        blinking = False
        commandCount = 0


        dataString = ""
    End Sub


End Class
