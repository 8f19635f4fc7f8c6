' Drives a serial-connected scale and exports its records. Button handlers write short text
' commands to the port, each starting with CR LF and ending with one space: "B" tare, "A" zero,
' "SB"/"SA" codes, "St" preset tare, "Sq" settings. After tare, zero and code commands, the
' receive fields (receiving, blinking, commandCount, dataString) are reset so the next reading
' starts from scratch. The values in splitedData fill the settings boxes or the record labels,
' with one label method per operation mode. Each mode has its own record text, which is written to
' a CSV file under that mode's header.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim receiving As Boolean ' a data receive flag
    Dim comport As IO.Ports.SerialPort
    Dim dataString As String ' store weight data from scale
    Dim splitedData() As String ' store splited data 
    Dim blinking As Boolean ' Scale wait tare or zero
    Dim weighingDatabase As String
    ''' <summary>
    ''' Semicolon-separated column names; getDatabaseString writes the stored record text right
    ''' after this header, so any line break between them has to come from the stored text.
    ''' </summary>
    Dim weighingHeader As String = "Mode;Operator;Record No;Mode No;Machine ID;Group;Date;Time;Customer Code;Product Code;Gross;Tare;Net;Low;High;Result;Accumulated Total;Unit"
    Dim pieceCountDatabase As String
    Dim pieceCountHeader As String = "Mode;Operator;Record No;Mode No;Machine ID;Group;Date;Time;Customer Code;Product Code;Gross;Tare;Net;Accumulated Total;;Pieces;APW;;;;Result"
    Dim atmDatabase As String
    Dim atmHeader As String = "Mode;Operator;Record No;Mode No;Machine ID;Group;Date;Time;Customer Code;Product Code;Gross;Tare;Net;Low;High;Result;Accumulated Total;Unit"
    Dim animalDatabase As String
    Dim animalHeader As String = "Mode;Operator;Record No;Mode No;Machine ID;Group;Date;Time;Customer Code;Product Code;Gross;Tare;Net;Accumulated Total"
    Dim readAqData As Boolean
    Dim readAnData As Boolean
    Dim commandCount As Integer
    Dim count As Integer
    Dim command As String
    Dim commandList As New List(Of String)
    Dim MainDisplayWeighing As Boolean
    Dim operationMode As Integer
    Dim unit As String
    Dim totalPieceCount As String
    Dim weighingSemicolon As String = ";"
    Dim pieceCountSemicolon As String = ";"
    Dim atmSemicolon As String = ";"
    Dim animalSemicolon As String = ";"

    Private Sub btnTare_Click(sender As System.Object, e As System.EventArgs) Handles btnTare.Click
        ' Tare command; after sending it, the buffered reading and flags are cleared so a
        ' half-received value is not used.
        comport.Write(vbCrLf & "B" & " ")
        receiving = False
        blinking = False
        commandCount = 0
        dataString = ""

    End Sub

    Private Sub btnZero_Click(sender As System.Object, e As System.EventArgs) Handles btnZero.Click
        comport.Write(vbCrLf & "A" & " ")
        receiving = False
        blinking = False
        commandCount = 0
        dataString = ""
    End Sub

    ''' <summary>
    ''' Builds the export text in a fixed order: weighing, piece count, ATM, animal. Each non-empty
    ''' section becomes header + records + CR LF, and an empty section is left out with its header.
    ''' An unset String field compares equal to "" in VB, so it is skipped too. If no section holds
    ''' data, the result is "".
    ''' </summary>
    Private Function getDatabaseString()
        Dim databaseString As String = ""

        If Not (weighingDatabase = "") Then
            databaseString = databaseString + weighingHeader + weighingDatabase + vbCrLf
        End If

        If Not (pieceCountDatabase = "") Then
            databaseString = databaseString + pieceCountHeader + pieceCountDatabase + vbCrLf
        End If

        If Not (atmDatabase = "") Then
            databaseString = databaseString + atmHeader + atmDatabase + vbCrLf
        End If

        If Not (animalDatabase = "") Then
            databaseString = databaseString + animalHeader + animalDatabase + vbCrLf
        End If

        ' Every comma becomes a period in the whole text, headers included, so "12,5" is exported
        ' as "12.5".
        Return databaseString.Replace(",", ".")
    End Function

    ''' <summary>
    ''' Runs only when the user confirms the save dialog; StreamWriter with a path overwrites an
    ''' existing file, and Using flushes and closes it.
    ''' </summary>
    Private Sub SaveFile_FileOk(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles SaveFile.FileOk
        Using writer As New StreamWriter(SaveFile.FileName)
            writer.Write(getDatabaseString())
        End Using
    End Sub

    ''' <summary>
    ''' The Static counter keeps its value between calls on this form, giving test0.csv, test1.csv
    ''' and so on. It starts again at 0 on the next run, so files from an earlier run get
    ''' overwritten.
    ''' </summary>
    Private Sub saveEveryOutputFile()
        Static i As Integer = 0
        Dim fileName As String
        fileName = "\\Mac\Home\Desktop\test" + i.ToString() + ".csv"
        i = i + 1
        Using writer As New StreamWriter(fileName)
            writer.Write(getDatabaseString())
        End Using
    End Sub

    ''' <summary>
    ''' ReleaseComObject throws for an object that is not a COM wrapper; that exception is
    ''' swallowed. Setting obj to Nothing clears only this ByVal parameter, not the caller's
    ''' variable, and GC.Collect runs in every case.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' ShowDialog is modal, so the FileOk handler has already written the file before the
    ''' one-second sleep starts.
    ''' </summary>
    Private Sub btnSaveAs_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveAs.Click
        SaveFile.ShowDialog()
        System.Threading.Thread.Sleep(1000)

    End Sub

    ''' <summary>
    ''' Sends the combo box index and then five values, each zero-padded to eight characters and
    ''' separated by semicolons. For example, index 2 with txtAq2 = "1.5" starts "Sq2;000001.5;".
    ''' With nothing selected, the index is sent as -1.
    ''' </summary>
    Private Sub btnSq_Click(sender As System.Object, e As System.EventArgs) Handles btnSq.Click
        'send setAq command
        comport.Write(vbCrLf & "Sq" + cmbAq1.SelectedIndex.ToString() + ";" + adjustLengthOfStringToEight(txtAq2.Text) + ";" + adjustLengthOfStringToEight(txtAq3.Text) + ";" _
                      + adjustLengthOfStringToEight(txtAq4.Text) + ";" + adjustLengthOfStringToEight(txtAq5.Text) + ";" + adjustLengthOfStringToEight(txtAq6.Text) + " ")
        System.Threading.Thread.Sleep(1000)
    End Sub

    ''' <summary>
    ''' Left-pads with zeros to exactly eight characters, so "12.5" becomes "000012.5". Text longer
    ''' than eight characters matches no case and comes back as "".
    ''' </summary>
    Private Function adjustLengthOfStringToEight(originalString As String)
        Dim returnString As String = ""

        Select Case Len(originalString)
            Case 0
                returnString = "00000000"
            Case 1
                returnString = "0000000" + originalString
            Case 2
                returnString = "000000" + originalString
            Case 3
                returnString = "00000" + originalString
            Case 4
                returnString = "0000" + originalString
            Case 5
                returnString = "000" + originalString
            Case 6
                returnString = "00" + originalString
            Case 7
                returnString = "0" + originalString
            Case 8
                returnString = originalString
        End Select

        Return returnString
    End Function

    Private Sub setProductCodeBtn_Click(sender As System.Object, e As System.EventArgs) Handles setProductCodeBtn.Click
        'set product code
        System.Threading.Thread.Sleep(1000)
        ' Discards whatever is already buffered, so the reply check that follows sees only the
        ' answer to this command. Under Mono, ReadExisting would wait while nothing is buffered.
        comport.DiscardInBuffer()
        Dim commandString As String
        commandString = productCodeData.Text
        ' Each space typed in the code becomes character 31, so the only space sent is the one
        ' that ends the command.
        commandString = commandString.Replace(" ", Convert.ToChar(31))
        commandString = vbCrLf & "SB" + commandString + " "
        comport.Write(commandString)
        ' The box is cleared before the reply is checked, so the text is gone even if the scale
        ' reports an error.
        productCodeData.Text = ""
        checkSetCodeReply()

    End Sub

    Private Sub setCustomerCodeBtn_Click(sender As System.Object, e As System.EventArgs) Handles setCustomerCodeBtn.Click
        System.Threading.Thread.Sleep(1000)
        comport.DiscardInBuffer()
        Dim commandString As String
        commandString = customerCodeData.Text
        commandString = commandString.Replace(" ", Convert.ToChar(31))
        commandString = vbCrLf & "SA" + commandString + " "
        comport.Write(commandString)
        customerCodeData.Text = ""
        checkSetCodeReply()

    End Sub

    ''' <summary>
    ''' Waits one second, takes whatever has arrived and drops all CR and LF characters. Success
    ''' needs the remainder to be exactly "OK"; an empty buffer or any extra text brings up the
    ''' error box. The receive state is reset in both cases.
    ''' </summary>
    Private Sub checkSetCodeReply()
        'check reply 
        System.Threading.Thread.Sleep(1000)
        Dim replyString As String
        replyString = comport.ReadExisting()
        replyString = replyString.Replace(vbCr, "")
        replyString = replyString.Replace(vbLf, "")

        If Not (replyString = "OK") Then
            MessageBox.Show("NetWork", "Error")
        End If

        receiving = False
        blinking = False
        commandCount = 0
        dataString = ""
    End Sub

    ''' <summary>
    ''' Only raises the flag; no data is read or sent here.
    ''' </summary>
    Private Sub readAqDataBtn_Click(sender As System.Object, e As System.EventArgs) Handles readAqDataBtn.Click
        readAqData = True

    End Sub

    ''' <summary>
    ''' Expects at least six fields, the same layout btnSq sends. Field 0 is used as an item index
    ''' into cmbAq1, so a non-numeric or out-of-range value throws.
    ''' </summary>
    Private Sub processAqdata()
        cmbAq1.Text = cmbAq1.Items(splitedData(0)).ToString()
        txtAq2.Text = splitedData(1)
        txtAq3.Text = splitedData(2)
        txtAq4.Text = splitedData(3)
        txtAq5.Text = splitedData(4)
        txtAq6.Text = splitedData(5)
    End Sub

    Private Sub readAnDataBtn_Click(sender As System.Object, e As System.EventArgs)
        readAnData = True
    End Sub

    ''' <summary>
    ''' Sends the preset tare as "St" plus the value padded to eight characters, for example
    ''' "St000002.5 ".
    ''' </summary>
    Private Sub setPresetTareBtn_Click(sender As System.Object, e As System.EventArgs) Handles setPresetTareBtn.Click
        comport.Write(vbCrLf & "St" + adjustLengthOfStringToEight(presetTareData.Text) + " ")
        System.Threading.Thread.Sleep(1000)
        presetTareData.Text = ""
    End Sub

    ''' <summary>
    ''' Lets through digits, '.' (46) and backspace (8) and blocks every other key. The number of
    ''' dots is not limited, so "1.2.3" can be typed. txtAq3–txtAq6 and presetTareData use the same
    ''' rule.
    ''' </summary>
    Private Sub txtAq2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAq2.KeyPress

        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 8) Then
            e.Handled = False
        Else

            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then

                e.Handled = True

            End If

        End If

    End Sub

    Private Sub txtAq3_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAq3.KeyPress
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 8) Then
            e.Handled = False
        Else

            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then

                e.Handled = True

            End If

        End If
    End Sub

    Private Sub txtAq4_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAq4.KeyPress
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 8) Then
            e.Handled = False
        Else

            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then

                e.Handled = True

            End If

        End If
    End Sub

    Private Sub txtAq5_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAq5.KeyPress
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 8) Then
            e.Handled = False
        Else

            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then

                e.Handled = True

            End If

        End If
    End Sub

    Private Sub txtAq6_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAq6.KeyPress
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 8) Then
            e.Handled = False
        Else

            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then

                e.Handled = True

            End If

        End If
    End Sub

    Private Sub presetTareData_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 8) Then
            e.Handled = False
        Else

            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then

                e.Handled = True

            End If

        End If
    End Sub

    ''' <summary>
    ''' This is the handler attached to presetTareData.KeyPress through its Handles clause;
    ''' presetTareData_KeyPress above has none.
    ''' </summary>
    Private Sub presetTareData_KeyPress1(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles presetTareData.KeyPress
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 8) Then
            e.Handled = False
        Else

            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then

                e.Handled = True

            End If

        End If
    End Sub

    ''' <summary>
    ''' Turns off the same eleven controls that enableButton turns on, so a control added to one
    ''' list must be added to the other.
    ''' </summary>
    Private Sub disableButton()
        btnCe.Enabled = False
        btnMPlus.Enabled = False
        btnUnit.Enabled = False
        btnTare.Enabled = False
        btnZero.Enabled = False
        btnSaveAs.Enabled = False
        setCustomerCodeBtn.Enabled = False
        setProductCodeBtn.Enabled = False
        setPresetTareBtn.Enabled = False
        btnSq.Enabled = False
        readAqDataBtn.Enabled = False
    End Sub

    Private Sub enableButton()
        btnCe.Enabled = True
        btnMPlus.Enabled = True
        btnUnit.Enabled = True
        btnTare.Enabled = True
        btnZero.Enabled = True
        btnSaveAs.Enabled = True
        setCustomerCodeBtn.Enabled = True
        setProductCodeBtn.Enabled = True
        setPresetTareBtn.Enabled = True
        btnSq.Enabled = True
        readAqDataBtn.Enabled = True
    End Sub

    ''' <summary>
    ''' Spaces are accepted here and turned into character 31 when the code is sent.
    ''' </summary>
    Private Sub customerCodeData_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles customerCodeData.KeyPress
        'only allow a~z A~Z 0~9 _ - / blank
        If (Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 47 Or Asc(e.KeyChar) = 95 Or Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 32) Then
            e.Handled = False
        Else
            If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Then
                e.Handled = False
            Else
                If (Asc(e.KeyChar) >= 65 And Asc(e.KeyChar) <= 90) Then
                    e.Handled = False
                Else
                    If (Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122) Then
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub productCodeData_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles productCodeData.KeyPress
        'only allow a~z A~Z 0~9 _ - / blank
        If (Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 47 Or Asc(e.KeyChar) = 95 Or Asc(e.KeyChar) = 45 Or Asc(e.KeyChar) = 32) Then
            e.Handled = False
        Else
            If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Then
                e.Handled = False
            Else
                If (Asc(e.KeyChar) >= 65 And Asc(e.KeyChar) <= 90) Then
                    e.Handled = False
                Else
                    If (Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122) Then
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs at least 16 fields. Field 1 fills both record-number labels, 7 and 8 are the codes,
    ''' 9–11 are gross, tare and net, 14 is the result and 15 the accumulated total. Piece and APW
    ''' labels are cleared so values from an earlier piece-count record do not stay on screen.
    ''' </summary>
    Private Sub updateDbLabelByWeighing()
        
        lblDbNo.Text = splitedData(1)
        lblAccumulatedNo.Text = splitedData(1)
        lblDbCustomerCode.Text = splitedData(7)
        lblDbProductCode.Text = splitedData(8)
        lblDbGross.Text = splitedData(9)
        lblDbTare.Text = splitedData(10)
        lblDbNet.Text = splitedData(11)
        lblDbAPW.Text = ""
        lblDbPieces.Text = ""
        lblAPW.Text = ""
        lblDbResult.Text = splitedData(14)
        lblAccumulatedTotal.Text = splitedData(15)

    End Sub

    ''' <summary>
    ''' Needs at least 20 fields. Unlike the weighing layout, the accumulated total is at 12, pieces
    ''' at 14, APW at 15 (shown in both APW labels) and the result at 19.
    ''' </summary>
    Private Sub updateDbLabelByPieceCount()
        
        lblDbNo.Text = splitedData(1)
        lblAccumulatedNo.Text = splitedData(1)
        lblDbCustomerCode.Text = splitedData(7)
        lblDbProductCode.Text = splitedData(8)
        lblDbGross.Text = splitedData(9)
        lblDbTare.Text = splitedData(10)
        lblDbNet.Text = splitedData(11)
        lblAccumulatedTotal.Text = splitedData(12)
        lblDbPieces.Text = splitedData(14)
        lblDbAPW.Text = splitedData(15)
        lblAPW.Text = splitedData(15)
        lblDbResult.Text = splitedData(19)
        
    End Sub

    ''' <summary>
    ''' Uses the same field positions as updateDbLabelByWeighing, so it also needs at least 16
    ''' fields.
    ''' </summary>
    Private Sub updateDbLabelByAtm()
        lblDbNo.Text = splitedData(1)
        lblAccumulatedNo.Text = splitedData(1)
        lblDbCustomerCode.Text = splitedData(7)
        lblDbProductCode.Text = splitedData(8)
        lblDbGross.Text = splitedData(9)
        lblDbTare.Text = splitedData(10)
        lblDbNet.Text = splitedData(11)
        lblDbResult.Text = splitedData(14)
        lblAccumulatedTotal.Text = splitedData(15)
        lblDbPieces.Text = ""
        lblDbAPW.Text = ""
        lblAPW.Text = ""
    End Sub

    ''' <summary>
    ''' Needs at least 13 fields, with the accumulated total at 12. The animal layout has no result,
    ''' pieces or APW, so those labels are cleared.
    ''' </summary>
    Private Sub updateDbLabelByAnimal()
        lblDbNo.Text = splitedData(1)
        lblAccumulatedNo.Text = splitedData(1)
        lblDbCustomerCode.Text = splitedData(7)
        lblDbProductCode.Text = splitedData(8)
        lblDbGross.Text = splitedData(9)
        lblDbTare.Text = splitedData(10)
        lblDbNet.Text = splitedData(11)
        lblAccumulatedTotal.Text = splitedData(12)
        lblDbResult.Text = ""
        lblDbPieces.Text = ""
        lblDbAPW.Text = ""
        lblAPW.Text = ""
    End Sub

End Class
