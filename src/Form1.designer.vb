<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.comport = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.grpConnection = New System.Windows.Forms.GroupBox()
        Me.grpReadings = New System.Windows.Forms.GroupBox()
        Me.grpRecord = New System.Windows.Forms.GroupBox()
        Me.grpCodes = New System.Windows.Forms.GroupBox()
        Me.grpAddOn = New System.Windows.Forms.GroupBox()
        Me.grpKeys = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbcom = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbbaud = New System.Windows.Forms.ComboBox()
        Me.btnStartStop = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblOperationMode = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblMachineId = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblCustomerCode = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblProductCode = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblOperatorNo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblAccumulatedNo = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblAccumulatedTotal = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblMain = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblGross = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTare = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblNet = New System.Windows.Forms.Label()
        Me.lblAPWText = New System.Windows.Forms.Label()
        Me.lblAPW = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblHiLimit = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblLoLimit = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblDbNo = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblDbCustomerCode = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblDbProductCode = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblDbGross = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblDbTare = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblDbNet = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblDbAPW = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblDbPieces = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblDbResult = New System.Windows.Forms.Label()
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.customerCodeData = New System.Windows.Forms.TextBox()
        Me.setCustomerCodeBtn = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.productCodeData = New System.Windows.Forms.TextBox()
        Me.setProductCodeBtn = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.presetTareData = New System.Windows.Forms.TextBox()
        Me.setPresetTareBtn = New System.Windows.Forms.Button()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.cmbAq1 = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtAq2 = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtAq3 = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtAq4 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtAq5 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtAq6 = New System.Windows.Forms.TextBox()
        Me.readAqDataBtn = New System.Windows.Forms.Button()
        Me.btnSq = New System.Windows.Forms.Button()
        Me.btnZero = New System.Windows.Forms.Button()
        Me.btnTare = New System.Windows.Forms.Button()
        Me.btnCe = New System.Windows.Forms.Button()
        Me.btnMPlus = New System.Windows.Forms.Button()
        Me.btnUnit = New System.Windows.Forms.Button()
        Me.grpConnection.SuspendLayout()
        Me.grpReadings.SuspendLayout()
        Me.grpRecord.SuspendLayout()
        Me.grpCodes.SuspendLayout()
        Me.grpAddOn.SuspendLayout()
        Me.grpKeys.SuspendLayout()
        Me.SuspendLayout()
        'Timer
        Me.Timer.Interval = 100
        'SaveFile
        Me.SaveFile.DefaultExt = "csv"
        Me.SaveFile.Filter = "CSV files (*.csv)|*.csv"
        'grpConnection
        Me.grpConnection.Controls.Add(Me.Label4)
        Me.grpConnection.Controls.Add(Me.cmbcom)
        Me.grpConnection.Controls.Add(Me.Label13)
        Me.grpConnection.Controls.Add(Me.cmbbaud)
        Me.grpConnection.Controls.Add(Me.btnStartStop)
        Me.grpConnection.Controls.Add(Me.btnExit)
        Me.grpConnection.Controls.Add(Me.PictureBox1)
        Me.grpConnection.Location = New System.Drawing.Point(8, 8)
        Me.grpConnection.Name = "grpConnection"
        Me.grpConnection.Size = New System.Drawing.Size(880, 56)
        Me.grpConnection.Text = "Connection"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Port"
        'cmbcom
        Me.cmbcom.Location = New System.Drawing.Point(50, 19)
        Me.cmbcom.Name = "cmbcom"
        Me.cmbcom.Size = New System.Drawing.Size(140, 21)
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(200, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Baud"
        'cmbbaud
        Me.cmbbaud.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.cmbbaud.Text = "9600"
        Me.cmbbaud.Location = New System.Drawing.Point(245, 19)
        Me.cmbbaud.Name = "cmbbaud"
        Me.cmbbaud.Size = New System.Drawing.Size(90, 21)
        'btnStartStop
        Me.btnStartStop.ForeColor = System.Drawing.Color.Green
        Me.btnStartStop.Location = New System.Drawing.Point(350, 17)
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(75, 25)
        Me.btnStartStop.Text = "Start"
        'btnExit
        Me.btnExit.Location = New System.Drawing.Point(435, 17)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 25)
        Me.btnExit.Text = "Exit"
        'PictureBox1
        Me.PictureBox1.Location = New System.Drawing.Point(750, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 38)
        'grpReadings
        Me.grpReadings.Controls.Add(Me.lblOperationMode)
        Me.grpReadings.Controls.Add(Me.Label1)
        Me.grpReadings.Controls.Add(Me.lblDate)
        Me.grpReadings.Controls.Add(Me.Label5)
        Me.grpReadings.Controls.Add(Me.lblTime)
        Me.grpReadings.Controls.Add(Me.Label6)
        Me.grpReadings.Controls.Add(Me.lblMachineId)
        Me.grpReadings.Controls.Add(Me.Label19)
        Me.grpReadings.Controls.Add(Me.lblGroup)
        Me.grpReadings.Controls.Add(Me.Label16)
        Me.grpReadings.Controls.Add(Me.lblCustomerCode)
        Me.grpReadings.Controls.Add(Me.Label14)
        Me.grpReadings.Controls.Add(Me.lblProductCode)
        Me.grpReadings.Controls.Add(Me.Label21)
        Me.grpReadings.Controls.Add(Me.lblOperatorNo)
        Me.grpReadings.Controls.Add(Me.Label3)
        Me.grpReadings.Controls.Add(Me.lblStatus)
        Me.grpReadings.Controls.Add(Me.Label10)
        Me.grpReadings.Controls.Add(Me.lblAccumulatedNo)
        Me.grpReadings.Controls.Add(Me.Label18)
        Me.grpReadings.Controls.Add(Me.lblAccumulatedTotal)
        Me.grpReadings.Controls.Add(Me.Label17)
        Me.grpReadings.Controls.Add(Me.lblMain)
        Me.grpReadings.Controls.Add(Me.Label7)
        Me.grpReadings.Controls.Add(Me.lblGross)
        Me.grpReadings.Controls.Add(Me.Label9)
        Me.grpReadings.Controls.Add(Me.lblTare)
        Me.grpReadings.Controls.Add(Me.Label11)
        Me.grpReadings.Controls.Add(Me.lblNet)
        Me.grpReadings.Controls.Add(Me.lblAPWText)
        Me.grpReadings.Controls.Add(Me.lblAPW)
        Me.grpReadings.Controls.Add(Me.Label8)
        Me.grpReadings.Controls.Add(Me.lblHiLimit)
        Me.grpReadings.Controls.Add(Me.Label12)
        Me.grpReadings.Controls.Add(Me.lblLoLimit)
        Me.grpReadings.Controls.Add(Me.Label15)
        Me.grpReadings.Controls.Add(Me.lblResult)
        Me.grpReadings.Location = New System.Drawing.Point(8, 70)
        Me.grpReadings.Name = "grpReadings"
        Me.grpReadings.Size = New System.Drawing.Size(430, 300)
        Me.grpReadings.Text = "Live readings"
        'lblOperationMode
        Me.lblOperationMode.Location = New System.Drawing.Point(10, 20)
        Me.lblOperationMode.Name = "lblOperationMode"
        Me.lblOperationMode.Size = New System.Drawing.Size(200, 18)
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Date"
        'lblDate
        Me.lblDate.Location = New System.Drawing.Point(115, 44)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(100, 18)
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Time"
        'lblTime
        Me.lblTime.Location = New System.Drawing.Point(115, 68)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(100, 18)
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Machine ID"
        'lblMachineId
        Me.lblMachineId.Location = New System.Drawing.Point(115, 92)
        Me.lblMachineId.Name = "lblMachineId"
        Me.lblMachineId.Size = New System.Drawing.Size(100, 18)
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 116)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Group"
        'lblGroup
        Me.lblGroup.Location = New System.Drawing.Point(115, 116)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(100, 18)
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 140)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Customer code"
        'lblCustomerCode
        Me.lblCustomerCode.Location = New System.Drawing.Point(115, 140)
        Me.lblCustomerCode.Name = "lblCustomerCode"
        Me.lblCustomerCode.Size = New System.Drawing.Size(100, 18)
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 164)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Product code"
        'lblProductCode
        Me.lblProductCode.Location = New System.Drawing.Point(115, 164)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(100, 18)
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 188)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Operator no."
        'lblOperatorNo
        Me.lblOperatorNo.Location = New System.Drawing.Point(115, 188)
        Me.lblOperatorNo.Name = "lblOperatorNo"
        Me.lblOperatorNo.Size = New System.Drawing.Size(100, 18)
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 212)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Status"
        'lblStatus
        Me.lblStatus.Location = New System.Drawing.Point(115, 212)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(100, 18)
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 236)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Accumulated no."
        'lblAccumulatedNo
        Me.lblAccumulatedNo.Location = New System.Drawing.Point(115, 236)
        Me.lblAccumulatedNo.Name = "lblAccumulatedNo"
        Me.lblAccumulatedNo.Size = New System.Drawing.Size(100, 18)
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 260)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Accumulated total"
        'lblAccumulatedTotal
        Me.lblAccumulatedTotal.Location = New System.Drawing.Point(115, 260)
        Me.lblAccumulatedTotal.Name = "lblAccumulatedTotal"
        Me.lblAccumulatedTotal.Size = New System.Drawing.Size(100, 18)
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(222, 44)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Main display"
        'lblMain
        Me.lblMain.Location = New System.Drawing.Point(315, 44)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(100, 18)
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(222, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Gross"
        'lblGross
        Me.lblGross.Location = New System.Drawing.Point(315, 68)
        Me.lblGross.Name = "lblGross"
        Me.lblGross.Size = New System.Drawing.Size(100, 18)
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(222, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Tare"
        'lblTare
        Me.lblTare.Location = New System.Drawing.Point(315, 92)
        Me.lblTare.Name = "lblTare"
        Me.lblTare.Size = New System.Drawing.Size(100, 18)
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(222, 116)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Net"
        'lblNet
        Me.lblNet.Location = New System.Drawing.Point(315, 116)
        Me.lblNet.Name = "lblNet"
        Me.lblNet.Size = New System.Drawing.Size(100, 18)
        'lblAPWText
        Me.lblAPWText.AutoSize = True
        Me.lblAPWText.Location = New System.Drawing.Point(222, 140)
        Me.lblAPWText.Name = "lblAPWText"
        Me.lblAPWText.Text = "APW"
        'lblAPW
        Me.lblAPW.Location = New System.Drawing.Point(315, 140)
        Me.lblAPW.Name = "lblAPW"
        Me.lblAPW.Size = New System.Drawing.Size(100, 18)
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(222, 164)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "High limit"
        'lblHiLimit
        Me.lblHiLimit.Location = New System.Drawing.Point(315, 164)
        Me.lblHiLimit.Name = "lblHiLimit"
        Me.lblHiLimit.Size = New System.Drawing.Size(100, 18)
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(222, 188)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Low limit"
        'lblLoLimit
        Me.lblLoLimit.Location = New System.Drawing.Point(315, 188)
        Me.lblLoLimit.Name = "lblLoLimit"
        Me.lblLoLimit.Size = New System.Drawing.Size(100, 18)
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(222, 212)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Result"
        'lblResult
        Me.lblResult.Location = New System.Drawing.Point(315, 212)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(100, 18)
        'grpRecord
        Me.grpRecord.Controls.Add(Me.Label23)
        Me.grpRecord.Controls.Add(Me.lblDbNo)
        Me.grpRecord.Controls.Add(Me.Label24)
        Me.grpRecord.Controls.Add(Me.lblDbCustomerCode)
        Me.grpRecord.Controls.Add(Me.Label25)
        Me.grpRecord.Controls.Add(Me.lblDbProductCode)
        Me.grpRecord.Controls.Add(Me.Label26)
        Me.grpRecord.Controls.Add(Me.lblDbGross)
        Me.grpRecord.Controls.Add(Me.Label27)
        Me.grpRecord.Controls.Add(Me.lblDbTare)
        Me.grpRecord.Controls.Add(Me.Label28)
        Me.grpRecord.Controls.Add(Me.lblDbNet)
        Me.grpRecord.Controls.Add(Me.Label29)
        Me.grpRecord.Controls.Add(Me.lblDbAPW)
        Me.grpRecord.Controls.Add(Me.Label40)
        Me.grpRecord.Controls.Add(Me.lblDbPieces)
        Me.grpRecord.Controls.Add(Me.Label31)
        Me.grpRecord.Controls.Add(Me.lblDbResult)
        Me.grpRecord.Controls.Add(Me.btnSaveAs)
        Me.grpRecord.Location = New System.Drawing.Point(444, 70)
        Me.grpRecord.Name = "grpRecord"
        Me.grpRecord.Size = New System.Drawing.Size(444, 300)
        Me.grpRecord.Text = "Last stored record"
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Record no."
        'lblDbNo
        Me.lblDbNo.Location = New System.Drawing.Point(115, 22)
        Me.lblDbNo.Name = "lblDbNo"
        Me.lblDbNo.Size = New System.Drawing.Size(150, 18)
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 46)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Customer code"
        'lblDbCustomerCode
        Me.lblDbCustomerCode.Location = New System.Drawing.Point(115, 46)
        Me.lblDbCustomerCode.Name = "lblDbCustomerCode"
        Me.lblDbCustomerCode.Size = New System.Drawing.Size(150, 18)
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 70)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Product code"
        'lblDbProductCode
        Me.lblDbProductCode.Location = New System.Drawing.Point(115, 70)
        Me.lblDbProductCode.Name = "lblDbProductCode"
        Me.lblDbProductCode.Size = New System.Drawing.Size(150, 18)
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 94)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Gross"
        'lblDbGross
        Me.lblDbGross.Location = New System.Drawing.Point(115, 94)
        Me.lblDbGross.Name = "lblDbGross"
        Me.lblDbGross.Size = New System.Drawing.Size(150, 18)
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 118)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Tare"
        'lblDbTare
        Me.lblDbTare.Location = New System.Drawing.Point(115, 118)
        Me.lblDbTare.Name = "lblDbTare"
        Me.lblDbTare.Size = New System.Drawing.Size(150, 18)
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 142)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Net"
        'lblDbNet
        Me.lblDbNet.Location = New System.Drawing.Point(115, 142)
        Me.lblDbNet.Name = "lblDbNet"
        Me.lblDbNet.Size = New System.Drawing.Size(150, 18)
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 166)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "APW"
        'lblDbAPW
        Me.lblDbAPW.Location = New System.Drawing.Point(115, 166)
        Me.lblDbAPW.Name = "lblDbAPW"
        Me.lblDbAPW.Size = New System.Drawing.Size(150, 18)
        'Label40
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(10, 190)
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "Pieces"
        'lblDbPieces
        Me.lblDbPieces.Location = New System.Drawing.Point(115, 190)
        Me.lblDbPieces.Name = "lblDbPieces"
        Me.lblDbPieces.Size = New System.Drawing.Size(150, 18)
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 214)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Result"
        'lblDbResult
        Me.lblDbResult.Location = New System.Drawing.Point(115, 214)
        Me.lblDbResult.Name = "lblDbResult"
        Me.lblDbResult.Size = New System.Drawing.Size(150, 18)
        'btnSaveAs
        Me.btnSaveAs.Location = New System.Drawing.Point(10, 250)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(75, 25)
        Me.btnSaveAs.Text = "Save As"
        'grpCodes
        Me.grpCodes.Controls.Add(Me.Label2)
        Me.grpCodes.Controls.Add(Me.customerCodeData)
        Me.grpCodes.Controls.Add(Me.setCustomerCodeBtn)
        Me.grpCodes.Controls.Add(Me.Label20)
        Me.grpCodes.Controls.Add(Me.productCodeData)
        Me.grpCodes.Controls.Add(Me.setProductCodeBtn)
        Me.grpCodes.Controls.Add(Me.Label22)
        Me.grpCodes.Controls.Add(Me.presetTareData)
        Me.grpCodes.Controls.Add(Me.setPresetTareBtn)
        Me.grpCodes.Location = New System.Drawing.Point(8, 376)
        Me.grpCodes.Name = "grpCodes"
        Me.grpCodes.Size = New System.Drawing.Size(430, 110)
        Me.grpCodes.Text = "Codes and preset tare"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Customer code"
        'customerCodeData
        Me.customerCodeData.Location = New System.Drawing.Point(115, 20)
        Me.customerCodeData.Name = "customerCodeData"
        Me.customerCodeData.Size = New System.Drawing.Size(150, 20)
        'setCustomerCodeBtn
        Me.setCustomerCodeBtn.Location = New System.Drawing.Point(275, 18)
        Me.setCustomerCodeBtn.Name = "setCustomerCodeBtn"
        Me.setCustomerCodeBtn.Size = New System.Drawing.Size(75, 25)
        Me.setCustomerCodeBtn.Text = "Set"
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 51)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Product code"
        'productCodeData
        Me.productCodeData.Location = New System.Drawing.Point(115, 48)
        Me.productCodeData.Name = "productCodeData"
        Me.productCodeData.Size = New System.Drawing.Size(150, 20)
        'setProductCodeBtn
        Me.setProductCodeBtn.Location = New System.Drawing.Point(275, 46)
        Me.setProductCodeBtn.Name = "setProductCodeBtn"
        Me.setProductCodeBtn.Size = New System.Drawing.Size(75, 25)
        Me.setProductCodeBtn.Text = "Set"
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 79)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Preset tare"
        'presetTareData
        Me.presetTareData.Location = New System.Drawing.Point(115, 76)
        Me.presetTareData.Name = "presetTareData"
        Me.presetTareData.Size = New System.Drawing.Size(150, 20)
        'setPresetTareBtn
        Me.setPresetTareBtn.Location = New System.Drawing.Point(275, 74)
        Me.setPresetTareBtn.Name = "setPresetTareBtn"
        Me.setPresetTareBtn.Size = New System.Drawing.Size(75, 25)
        Me.setPresetTareBtn.Text = "Set"
        'grpAddOn
        Me.grpAddOn.Controls.Add(Me.Label51)
        Me.grpAddOn.Controls.Add(Me.cmbAq1)
        Me.grpAddOn.Controls.Add(Me.Label52)
        Me.grpAddOn.Controls.Add(Me.txtAq2)
        Me.grpAddOn.Controls.Add(Me.Label53)
        Me.grpAddOn.Controls.Add(Me.txtAq3)
        Me.grpAddOn.Controls.Add(Me.Label55)
        Me.grpAddOn.Controls.Add(Me.txtAq4)
        Me.grpAddOn.Controls.Add(Me.Label56)
        Me.grpAddOn.Controls.Add(Me.txtAq5)
        Me.grpAddOn.Controls.Add(Me.Label57)
        Me.grpAddOn.Controls.Add(Me.txtAq6)
        Me.grpAddOn.Controls.Add(Me.readAqDataBtn)
        Me.grpAddOn.Controls.Add(Me.btnSq)
        Me.grpAddOn.Location = New System.Drawing.Point(444, 376)
        Me.grpAddOn.Name = "grpAddOn"
        Me.grpAddOn.Size = New System.Drawing.Size(444, 110)
        Me.grpAddOn.Text = "Add-on data"
        'Label51
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(10, 23)
        Me.Label51.Name = "Label51"
        Me.Label51.Text = "Add-on 1"
        'cmbAq1
        Me.cmbAq1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAq1.Items.AddRange(New Object() {"A", "B", "C", "D"})
        Me.cmbAq1.SelectedIndex = 0
        Me.cmbAq1.Location = New System.Drawing.Point(70, 20)
        Me.cmbAq1.Name = "cmbAq1"
        Me.cmbAq1.Size = New System.Drawing.Size(70, 21)
        'Label52
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(155, 23)
        Me.Label52.Name = "Label52"
        Me.Label52.Text = "Add-on 2"
        'txtAq2
        Me.txtAq2.Location = New System.Drawing.Point(215, 20)
        Me.txtAq2.Name = "txtAq2"
        Me.txtAq2.Size = New System.Drawing.Size(70, 20)
        'Label53
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(300, 23)
        Me.Label53.Name = "Label53"
        Me.Label53.Text = "Add-on 3"
        'txtAq3
        Me.txtAq3.Location = New System.Drawing.Point(360, 20)
        Me.txtAq3.Name = "txtAq3"
        Me.txtAq3.Size = New System.Drawing.Size(70, 20)
        'Label55
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(10, 53)
        Me.Label55.Name = "Label55"
        Me.Label55.Text = "Add-on 4"
        'txtAq4
        Me.txtAq4.Location = New System.Drawing.Point(70, 50)
        Me.txtAq4.Name = "txtAq4"
        Me.txtAq4.Size = New System.Drawing.Size(70, 20)
        'Label56
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(155, 53)
        Me.Label56.Name = "Label56"
        Me.Label56.Text = "Add-on 5"
        'txtAq5
        Me.txtAq5.Location = New System.Drawing.Point(215, 50)
        Me.txtAq5.Name = "txtAq5"
        Me.txtAq5.Size = New System.Drawing.Size(70, 20)
        'Label57
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(300, 53)
        Me.Label57.Name = "Label57"
        Me.Label57.Text = "Add-on 6"
        'txtAq6
        Me.txtAq6.Location = New System.Drawing.Point(360, 50)
        Me.txtAq6.Name = "txtAq6"
        Me.txtAq6.Size = New System.Drawing.Size(70, 20)
        'readAqDataBtn
        Me.readAqDataBtn.Location = New System.Drawing.Point(10, 80)
        Me.readAqDataBtn.Name = "readAqDataBtn"
        Me.readAqDataBtn.Size = New System.Drawing.Size(75, 25)
        Me.readAqDataBtn.Text = "Read"
        'btnSq
        Me.btnSq.Location = New System.Drawing.Point(95, 80)
        Me.btnSq.Name = "btnSq"
        Me.btnSq.Size = New System.Drawing.Size(75, 25)
        Me.btnSq.Text = "Send"
        'grpKeys
        Me.grpKeys.Controls.Add(Me.btnZero)
        Me.grpKeys.Controls.Add(Me.btnTare)
        Me.grpKeys.Controls.Add(Me.btnCe)
        Me.grpKeys.Controls.Add(Me.btnMPlus)
        Me.grpKeys.Controls.Add(Me.btnUnit)
        Me.grpKeys.Location = New System.Drawing.Point(8, 492)
        Me.grpKeys.Name = "grpKeys"
        Me.grpKeys.Size = New System.Drawing.Size(880, 54)
        Me.grpKeys.Text = "Scale keys"
        'btnZero
        Me.btnZero.Location = New System.Drawing.Point(10, 18)
        Me.btnZero.Name = "btnZero"
        Me.btnZero.Size = New System.Drawing.Size(75, 25)
        Me.btnZero.Text = "Zero"
        'btnTare
        Me.btnTare.Location = New System.Drawing.Point(95, 18)
        Me.btnTare.Name = "btnTare"
        Me.btnTare.Size = New System.Drawing.Size(75, 25)
        Me.btnTare.Text = "Tare"
        'btnCe
        Me.btnCe.Location = New System.Drawing.Point(180, 18)
        Me.btnCe.Name = "btnCe"
        Me.btnCe.Size = New System.Drawing.Size(75, 25)
        Me.btnCe.Text = "CE"
        'btnMPlus
        Me.btnMPlus.Location = New System.Drawing.Point(265, 18)
        Me.btnMPlus.Name = "btnMPlus"
        Me.btnMPlus.Size = New System.Drawing.Size(75, 25)
        Me.btnMPlus.Text = "M+"
        'btnUnit
        Me.btnUnit.Location = New System.Drawing.Point(350, 18)
        Me.btnUnit.Name = "btnUnit"
        Me.btnUnit.Size = New System.Drawing.Size(75, 25)
        Me.btnUnit.Text = "Unit"
        'Form1
        Me.ClientSize = New System.Drawing.Size(896, 554)
        Me.Controls.Add(Me.grpConnection)
        Me.Controls.Add(Me.grpReadings)
        Me.Controls.Add(Me.grpRecord)
        Me.Controls.Add(Me.grpCodes)
        Me.Controls.Add(Me.grpAddOn)
        Me.Controls.Add(Me.grpKeys)
        Me.Name = "Form1"
        Me.Text = "Weighing indicator"
        Me.grpConnection.ResumeLayout(False)
        Me.grpReadings.ResumeLayout(False)
        Me.grpRecord.ResumeLayout(False)
        Me.grpCodes.ResumeLayout(False)
        Me.grpAddOn.ResumeLayout(False)
        Me.grpKeys.ResumeLayout(False)
        Me.grpConnection.PerformLayout()
        Me.grpReadings.PerformLayout()
        Me.grpRecord.PerformLayout()
        Me.grpCodes.PerformLayout()
        Me.grpAddOn.PerformLayout()
        Me.grpKeys.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents grpConnection As System.Windows.Forms.GroupBox
    Friend WithEvents grpReadings As System.Windows.Forms.GroupBox
    Friend WithEvents grpRecord As System.Windows.Forms.GroupBox
    Friend WithEvents grpCodes As System.Windows.Forms.GroupBox
    Friend WithEvents grpAddOn As System.Windows.Forms.GroupBox
    Friend WithEvents grpKeys As System.Windows.Forms.GroupBox
    Friend WithEvents btnStartStop As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbbaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents cmbcom As System.Windows.Forms.ComboBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblGross As System.Windows.Forms.Label
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents lblAPWText As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblHiLimit As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblLoLimit As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents lblTare As System.Windows.Forms.Label
    Friend WithEvents lblAPW As System.Windows.Forms.Label
    Friend WithEvents lblNet As System.Windows.Forms.Label
    Friend WithEvents lblAccumulatedNo As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblAccumulatedTotal As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblDbNo As System.Windows.Forms.Label
    Friend WithEvents lblDbProductCode As System.Windows.Forms.Label
    Friend WithEvents lblDbGross As System.Windows.Forms.Label
    Friend WithEvents lblDbTare As System.Windows.Forms.Label
    Friend WithEvents lblDbNet As System.Windows.Forms.Label
    Friend WithEvents lblDbAPW As System.Windows.Forms.Label
    Friend WithEvents lblDbPieces As System.Windows.Forms.Label
    Friend WithEvents btnCe As System.Windows.Forms.Button
    Friend WithEvents btnMPlus As System.Windows.Forms.Button
    Friend WithEvents btnUnit As System.Windows.Forms.Button
    Friend WithEvents btnTare As System.Windows.Forms.Button
    Friend WithEvents btnZero As System.Windows.Forms.Button
    Friend WithEvents lblDbResult As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents lblProductCode As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMachineId As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblCustomerCode As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents customerCodeData As System.Windows.Forms.TextBox
    Friend WithEvents setCustomerCodeBtn As System.Windows.Forms.Button
    Friend WithEvents lblOperatorNo As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtAq6 As System.Windows.Forms.TextBox
    Friend WithEvents txtAq5 As System.Windows.Forms.TextBox
    Friend WithEvents txtAq4 As System.Windows.Forms.TextBox

End Class
