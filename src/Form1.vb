Imports System.IO.Ports
Imports System.IO
Imports System.Threading
Imports System.Math
Imports ProgBar
Imports System.Runtime.InteropServices
Imports SpPerfChart
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports Blaney.Radar
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Windows Form 設計工具所需的
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose still runs even if disposing the container
        ' throws. That call releases the form's window and its child controls.
        Try
            ' disposing is False when the call comes from the finalizer, where other managed
            ' objects may already have been finalized, so the container is touched only on an
            ' explicit Dispose. The Nothing check covers a form whose InitializeComponent never
            ' ran.
            If disposing AndAlso components IsNot Nothing Then
                ' The container owns each component that InitializeComponent builds with
                ' Me.components: Timer1, Timer2, GetACKTimer, CheckTimer, NMATimer and
                ' SerialPort1. Disposing it stops those timers and disposes the serial port, which
                ' closes the port if it is open.
                components.Dispose()
            End If
        Finally
            ' The base Form disposes the controls in its Controls collection. Through them it
            ' reaches TabControl1, its seven pages and every control nested inside them.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbcomport = New System.Windows.Forms.Label
        Me.CbBComPort = New System.Windows.Forms.ComboBox
        Me.lbbrate = New System.Windows.Forms.Label
        Me.CbBBaudrate = New System.Windows.Forms.ComboBox
        Me.btnConnect = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.lbTime = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lbLat = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lbLon = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lbAlt = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lbFixtype = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.lbPD = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.lbHD = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.lbVD = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.btnLog = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblExpDate = New System.Windows.Forms.Label
        Me.PBar1 = New ProgBar.ProgBarPlus
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnStandby = New System.Windows.Forms.Button
        Me.lbCmd1 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.num1 = New System.Windows.Forms.NumericUpDown
        Me.Label30 = New System.Windows.Forms.Label
        Me.num2 = New System.Windows.Forms.NumericUpDown
        Me.Label31 = New System.Windows.Forms.Label
        Me.num3 = New System.Windows.Forms.NumericUpDown
        Me.Label32 = New System.Windows.Forms.Label
        Me.num4 = New System.Windows.Forms.NumericUpDown
        Me.btnPeriodicSet = New System.Windows.Forms.Button
        Me.Label33 = New System.Windows.Forms.Label
        Me.num5 = New System.Windows.Forms.NumericUpDown
        Me.Label34 = New System.Windows.Forms.Label
        Me.num6 = New System.Windows.Forms.NumericUpDown
        Me.Label37 = New System.Windows.Forms.Label
        Me.num7 = New System.Windows.Forms.NumericUpDown
        Me.Label38 = New System.Windows.Forms.Label
        Me.num8 = New System.Windows.Forms.NumericUpDown
        Me.btnPeriodicEPH = New System.Windows.Forms.Button
        Me.lbCmd2 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.btnALSet = New System.Windows.Forms.Button
        Me.lbCmd3 = New System.Windows.Forms.Label
        Me.btnHot = New System.Windows.Forms.Button
        Me.btnWarm = New System.Windows.Forms.Button
        Me.btnCold = New System.Windows.Forms.Button
        Me.btnFR = New System.Windows.Forms.Button
        Me.lbSec = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.btnAIC = New System.Windows.Forms.Button
        Me.lbCmd4 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.btnEASY = New System.Windows.Forms.Button
        Me.btnEASYQuery = New System.Windows.Forms.Button
        Me.Label39 = New System.Windows.Forms.Label
        Me.lbJ1 = New System.Windows.Forms.Label
        Me.lbJ2 = New System.Windows.Forms.Label
        Me.lbJ3 = New System.Windows.Forms.Label
        Me.lbJ4 = New System.Windows.Forms.Label
        Me.lbCmd6 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.lbSerial = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lbType = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lbInterval = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lbStatus = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lbNumber = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.cbAL = New System.Windows.Forms.CheckBox
        Me.cbFix = New System.Windows.Forms.CheckBox
        Me.cbNormal = New System.Windows.Forms.CheckBox
        Me.cbInterval = New System.Windows.Forms.CheckBox
        Me.cbDistance = New System.Windows.Forms.CheckBox
        Me.cbSpeed = New System.Windows.Forms.CheckBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cbUTC = New System.Windows.Forms.CheckBox
        Me.cbValid = New System.Windows.Forms.CheckBox
        Me.cbLAT = New System.Windows.Forms.CheckBox
        Me.cbLON = New System.Windows.Forms.CheckBox
        Me.cbHGT = New System.Windows.Forms.CheckBox
        Me.cbSPD = New System.Windows.Forms.CheckBox
        Me.cbTRK = New System.Windows.Forms.CheckBox
        Me.cbHDOP = New System.Windows.Forms.CheckBox
        Me.cbNSAT = New System.Windows.Forms.CheckBox
        Me.btnLOXQuery = New System.Windows.Forms.Button
        Me.btnLOXStatus = New System.Windows.Forms.Button
        Me.btnLOXErase = New System.Windows.Forms.Button
        Me.btnLOXSave = New System.Windows.Forms.Button
        Me.btnLOXParse = New System.Windows.Forms.Button
        Me.btnLOXShowLog = New System.Windows.Forms.Button
        Me.lbCmd5 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.GetACKTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CheckTimer = New System.Windows.Forms.Timer(Me.components)
        Me.NMATimer = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.lbTime)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.lbLat)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.lbLon)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.lbAlt)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.lbFixtype)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.lbPD)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.lbHD)
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.lbVD)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.Chart1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "GPS Status"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.RichTextBox1)
        Me.TabPage2.Controls.Add(Me.btnLog)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "NMEA"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "EPO"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Power Saving"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btnHot)
        Me.TabPage5.Controls.Add(Me.btnWarm)
        Me.TabPage5.Controls.Add(Me.btnCold)
        Me.TabPage5.Controls.Add(Me.btnFR)
        Me.TabPage5.Controls.Add(Me.lbSec)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Restart"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox8)
        Me.TabPage6.Controls.Add(Me.GroupBox9)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "AIC / EASY"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox4)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Text = "LOCUS"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbcomport)
        Me.GroupBox1.Controls.Add(Me.CbBComPort)
        Me.GroupBox1.Controls.Add(Me.lbbrate)
        Me.GroupBox1.Controls.Add(Me.CbBBaudrate)
        Me.GroupBox1.Controls.Add(Me.btnConnect)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 115)
        Me.GroupBox1.Text = "COM Port"
        '
        'lbcomport
        '
        Me.lbcomport.AutoSize = True
        Me.lbcomport.Location = New System.Drawing.Point(12, 26)
        Me.lbcomport.Name = "lbcomport"
        Me.lbcomport.Text = "Port:"
        '
        'CbBComPort
        '
        Me.CbBComPort.Location = New System.Drawing.Point(80, 22)
        Me.CbBComPort.Name = "CbBComPort"
        Me.CbBComPort.Size = New System.Drawing.Size(165, 21)
        '
        'lbbrate
        '
        Me.lbbrate.AutoSize = True
        Me.lbbrate.Location = New System.Drawing.Point(12, 54)
        Me.lbbrate.Name = "lbbrate"
        Me.lbbrate.Text = "Baud rate:"
        '
        'CbBBaudrate
        '
        Me.CbBBaudrate.Location = New System.Drawing.Point(80, 50)
        Me.CbBBaudrate.Name = "CbBBaudrate"
        Me.CbBBaudrate.Size = New System.Drawing.Size(165, 21)
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(12, 80)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(110, 27)
        Me.btnConnect.Text = "Connect"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(135, 80)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 27)
        Me.btnCancel.Text = "Disconnect"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 135)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Local time:"
        '
        'lbTime
        '
        Me.lbTime.AutoSize = True
        Me.lbTime.Location = New System.Drawing.Point(110, 135)
        Me.lbTime.Name = "lbTime"
        Me.lbTime.Text = "-"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 161)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Latitude:"
        '
        'lbLat
        '
        Me.lbLat.AutoSize = True
        Me.lbLat.Location = New System.Drawing.Point(110, 161)
        Me.lbLat.Name = "lbLat"
        Me.lbLat.Text = "-"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 187)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Longitude:"
        '
        'lbLon
        '
        Me.lbLon.AutoSize = True
        Me.lbLon.Location = New System.Drawing.Point(110, 187)
        Me.lbLon.Name = "lbLon"
        Me.lbLon.Text = "-"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 213)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Altitude:"
        '
        'lbAlt
        '
        Me.lbAlt.AutoSize = True
        Me.lbAlt.Location = New System.Drawing.Point(110, 213)
        Me.lbAlt.Name = "lbAlt"
        Me.lbAlt.Text = "-"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 239)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Fix:"
        '
        'lbFixtype
        '
        Me.lbFixtype.AutoSize = True
        Me.lbFixtype.Location = New System.Drawing.Point(110, 239)
        Me.lbFixtype.Name = "lbFixtype"
        Me.lbFixtype.Text = "-"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(16, 265)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "PDOP:"
        '
        'lbPD
        '
        Me.lbPD.AutoSize = True
        Me.lbPD.Location = New System.Drawing.Point(110, 265)
        Me.lbPD.Name = "lbPD"
        Me.lbPD.Text = "-"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(16, 291)
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "HDOP:"
        '
        'lbHD
        '
        Me.lbHD.AutoSize = True
        Me.lbHD.Location = New System.Drawing.Point(110, 291)
        Me.lbHD.Name = "lbHD"
        Me.lbHD.Text = "-"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(16, 317)
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "VDOP:"
        '
        'lbVD
        '
        Me.lbVD.AutoSize = True
        Me.lbVD.Location = New System.Drawing.Point(110, 317)
        Me.lbVD.Name = "lbVD"
        Me.lbVD.Text = "-"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(300, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(330, 330)
        '
        'Chart1
        '
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.BackColor = System.Drawing.Color.White
        Me.Chart1.Location = New System.Drawing.Point(8, 345)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(770, 200)
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(8, 8)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(770, 500)
        '
        'btnLog
        '
        Me.btnLog.Location = New System.Drawing.Point(8, 520)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(110, 27)
        Me.btnLog.Text = "Log NMEA"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.lblExpDate)
        Me.GroupBox3.Controls.Add(Me.PBar1)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(400, 140)
        Me.GroupBox3.Text = "EPO"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(12, 24)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(100, 22)
        Me.RadioButton1.Text = "7 days"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(12, 48)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(100, 22)
        Me.RadioButton2.Text = "14 days"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "EPO valid until:"
        '
        'lblExpDate
        '
        Me.lblExpDate.AutoSize = True
        Me.lblExpDate.Visible = False
        Me.lblExpDate.Location = New System.Drawing.Point(120, 80)
        Me.lblExpDate.Name = "lblExpDate"
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(12, 105)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(375, 24)
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnStandby)
        Me.GroupBox5.Controls.Add(Me.lbCmd1)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(560, 80)
        Me.GroupBox5.Text = "Standby"
        '
        'btnStandby
        '
        Me.btnStandby.Location = New System.Drawing.Point(12, 22)
        Me.btnStandby.Name = "btnStandby"
        Me.btnStandby.Size = New System.Drawing.Size(110, 27)
        Me.btnStandby.Text = "Standby"
        '
        'lbCmd1
        '
        Me.lbCmd1.AutoSize = True
        Me.lbCmd1.Location = New System.Drawing.Point(12, 55)
        Me.lbCmd1.Name = "lbCmd1"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.num1)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.num2)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.num3)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.num4)
        Me.GroupBox6.Controls.Add(Me.btnPeriodicSet)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.num5)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Controls.Add(Me.num6)
        Me.GroupBox6.Controls.Add(Me.Label37)
        Me.GroupBox6.Controls.Add(Me.num7)
        Me.GroupBox6.Controls.Add(Me.Label38)
        Me.GroupBox6.Controls.Add(Me.num8)
        Me.GroupBox6.Controls.Add(Me.btnPeriodicEPH)
        Me.GroupBox6.Controls.Add(Me.lbCmd2)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 95)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(560, 170)
        Me.GroupBox6.Text = "Periodic"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Run (ms)"
        '
        'num1
        '
        Me.num1.Location = New System.Drawing.Point(12, 42)
        Me.num1.Maximum = New Decimal(New Integer() {518400000, 0, 0, 0})
        Me.num1.Name = "num1"
        Me.num1.Size = New System.Drawing.Size(100, 21)
        Me.num1.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(125, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Sleep (ms)"
        '
        'num2
        '
        Me.num2.Location = New System.Drawing.Point(125, 42)
        Me.num2.Maximum = New Decimal(New Integer() {518400000, 0, 0, 0})
        Me.num2.Name = "num2"
        Me.num2.Size = New System.Drawing.Size(100, 21)
        Me.num2.Value = New Decimal(New Integer() {9000, 0, 0, 0})
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(238, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "2nd run (ms)"
        '
        'num3
        '
        Me.num3.Location = New System.Drawing.Point(238, 42)
        Me.num3.Maximum = New Decimal(New Integer() {518400000, 0, 0, 0})
        Me.num3.Name = "num3"
        Me.num3.Size = New System.Drawing.Size(100, 21)
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(351, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "2nd sleep (ms)"
        '
        'num4
        '
        Me.num4.Location = New System.Drawing.Point(351, 42)
        Me.num4.Maximum = New Decimal(New Integer() {518400000, 0, 0, 0})
        Me.num4.Name = "num4"
        Me.num4.Size = New System.Drawing.Size(100, 21)
        '
        'btnPeriodicSet
        '
        Me.btnPeriodicSet.Location = New System.Drawing.Point(464, 40)
        Me.btnPeriodicSet.Name = "btnPeriodicSet"
        Me.btnPeriodicSet.Size = New System.Drawing.Size(85, 27)
        Me.btnPeriodicSet.Text = "Set Periodic"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 80)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "SV"
        '
        'num5
        '
        Me.num5.Location = New System.Drawing.Point(12, 98)
        Me.num5.Maximum = New Decimal(New Integer() {518400000, 0, 0, 0})
        Me.num5.Name = "num5"
        Me.num5.Size = New System.Drawing.Size(100, 21)
        Me.num5.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(125, 80)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "SNR"
        '
        'num6
        '
        Me.num6.Location = New System.Drawing.Point(125, 98)
        Me.num6.Maximum = New Decimal(New Integer() {518400000, 0, 0, 0})
        Me.num6.Name = "num6"
        Me.num6.Size = New System.Drawing.Size(100, 21)
        Me.num6.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(238, 80)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "Ext. threshold (ms)"
        '
        'num7
        '
        Me.num7.Location = New System.Drawing.Point(238, 98)
        Me.num7.Maximum = New Decimal(New Integer() {518400000, 0, 0, 0})
        Me.num7.Name = "num7"
        Me.num7.Size = New System.Drawing.Size(100, 21)
        Me.num7.Value = New Decimal(New Integer() {180000, 0, 0, 0})
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(351, 80)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "Ext. gap (ms)"
        '
        'num8
        '
        Me.num8.Location = New System.Drawing.Point(351, 98)
        Me.num8.Maximum = New Decimal(New Integer() {518400000, 0, 0, 0})
        Me.num8.Name = "num8"
        Me.num8.Size = New System.Drawing.Size(100, 21)
        Me.num8.Value = New Decimal(New Integer() {60000, 0, 0, 0})
        '
        'btnPeriodicEPH
        '
        Me.btnPeriodicEPH.Location = New System.Drawing.Point(464, 96)
        Me.btnPeriodicEPH.Name = "btnPeriodicEPH"
        Me.btnPeriodicEPH.Size = New System.Drawing.Size(85, 27)
        Me.btnPeriodicEPH.Text = "Set EPH"
        '
        'lbCmd2
        '
        Me.lbCmd2.AutoSize = True
        Me.lbCmd2.Location = New System.Drawing.Point(12, 140)
        Me.lbCmd2.Name = "lbCmd2"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.RadioButton3)
        Me.GroupBox7.Controls.Add(Me.RadioButton4)
        Me.GroupBox7.Controls.Add(Me.btnALSet)
        Me.GroupBox7.Controls.Add(Me.lbCmd3)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(560, 85)
        Me.GroupBox7.Text = "AlwaysLocate"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(12, 22)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(60, 22)
        Me.RadioButton3.Text = "On"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(80, 22)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(60, 22)
        Me.RadioButton4.Text = "Off"
        '
        'btnALSet
        '
        Me.btnALSet.Location = New System.Drawing.Point(150, 20)
        Me.btnALSet.Name = "btnALSet"
        Me.btnALSet.Size = New System.Drawing.Size(85, 27)
        Me.btnALSet.Text = "Set"
        '
        'lbCmd3
        '
        Me.lbCmd3.AutoSize = True
        Me.lbCmd3.Location = New System.Drawing.Point(12, 55)
        Me.lbCmd3.Name = "lbCmd3"
        '
        'btnHot
        '
        Me.btnHot.Location = New System.Drawing.Point(8, 8)
        Me.btnHot.Name = "btnHot"
        Me.btnHot.Size = New System.Drawing.Size(110, 27)
        Me.btnHot.Text = "Hot Start"
        '
        'btnWarm
        '
        Me.btnWarm.Location = New System.Drawing.Point(125, 8)
        Me.btnWarm.Name = "btnWarm"
        Me.btnWarm.Size = New System.Drawing.Size(110, 27)
        Me.btnWarm.Text = "Warm Start"
        '
        'btnCold
        '
        Me.btnCold.Location = New System.Drawing.Point(242, 8)
        Me.btnCold.Name = "btnCold"
        Me.btnCold.Size = New System.Drawing.Size(110, 27)
        Me.btnCold.Text = "Cold Start"
        '
        'btnFR
        '
        Me.btnFR.Location = New System.Drawing.Point(359, 8)
        Me.btnFR.Name = "btnFR"
        Me.btnFR.Size = New System.Drawing.Size(110, 27)
        Me.btnFR.Text = "Full Cold Start"
        '
        'lbSec
        '
        Me.lbSec.AutoSize = True
        Me.lbSec.Location = New System.Drawing.Point(8, 45)
        Me.lbSec.Name = "lbSec"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.RadioButton5)
        Me.GroupBox8.Controls.Add(Me.RadioButton6)
        Me.GroupBox8.Controls.Add(Me.btnAIC)
        Me.GroupBox8.Controls.Add(Me.lbCmd4)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(560, 85)
        Me.GroupBox8.Text = "AIC"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(12, 22)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(80, 22)
        Me.RadioButton5.Text = "Enable"
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(100, 22)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(80, 22)
        Me.RadioButton6.Text = "Disable"
        '
        'btnAIC
        '
        Me.btnAIC.Location = New System.Drawing.Point(200, 20)
        Me.btnAIC.Name = "btnAIC"
        Me.btnAIC.Size = New System.Drawing.Size(85, 27)
        Me.btnAIC.Text = "Set"
        '
        'lbCmd4
        '
        Me.lbCmd4.AutoSize = True
        Me.lbCmd4.Location = New System.Drawing.Point(12, 58)
        Me.lbCmd4.Name = "lbCmd4"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioButton7)
        Me.GroupBox9.Controls.Add(Me.RadioButton8)
        Me.GroupBox9.Controls.Add(Me.btnEASY)
        Me.GroupBox9.Controls.Add(Me.btnEASYQuery)
        Me.GroupBox9.Controls.Add(Me.Label39)
        Me.GroupBox9.Controls.Add(Me.lbJ1)
        Me.GroupBox9.Controls.Add(Me.lbJ2)
        Me.GroupBox9.Controls.Add(Me.lbJ3)
        Me.GroupBox9.Controls.Add(Me.lbJ4)
        Me.GroupBox9.Controls.Add(Me.lbCmd6)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 100)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(560, 120)
        Me.GroupBox9.Text = "EASY"
        '
        'RadioButton7
        '
        Me.RadioButton7.Location = New System.Drawing.Point(12, 22)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(80, 22)
        Me.RadioButton7.Text = "Enable"
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(100, 22)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(80, 22)
        Me.RadioButton8.Text = "Disable"
        '
        'btnEASY
        '
        Me.btnEASY.Location = New System.Drawing.Point(200, 20)
        Me.btnEASY.Name = "btnEASY"
        Me.btnEASY.Size = New System.Drawing.Size(85, 27)
        Me.btnEASY.Text = "Set"
        '
        'btnEASYQuery
        '
        Me.btnEASYQuery.Location = New System.Drawing.Point(295, 20)
        Me.btnEASYQuery.Name = "btnEASYQuery"
        Me.btnEASYQuery.Size = New System.Drawing.Size(85, 27)
        Me.btnEASYQuery.Text = "Query"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(12, 60)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Status:"
        '
        'lbJ1
        '
        Me.lbJ1.AutoSize = True
        Me.lbJ1.Enabled = False
        Me.lbJ1.Location = New System.Drawing.Point(80, 60)
        Me.lbJ1.Name = "lbJ1"
        Me.lbJ1.Text = "EASY"
        '
        'lbJ2
        '
        Me.lbJ2.AutoSize = True
        Me.lbJ2.Enabled = False
        Me.lbJ2.Location = New System.Drawing.Point(140, 60)
        Me.lbJ2.Name = "lbJ2"
        Me.lbJ2.Text = "Day 1"
        '
        'lbJ3
        '
        Me.lbJ3.AutoSize = True
        Me.lbJ3.Enabled = False
        Me.lbJ3.Location = New System.Drawing.Point(200, 60)
        Me.lbJ3.Name = "lbJ3"
        Me.lbJ3.Text = "Day 2"
        '
        'lbJ4
        '
        Me.lbJ4.AutoSize = True
        Me.lbJ4.Enabled = False
        Me.lbJ4.Location = New System.Drawing.Point(260, 60)
        Me.lbJ4.Name = "lbJ4"
        Me.lbJ4.Text = "Day 3"
        '
        'lbCmd6
        '
        Me.lbCmd6.AutoSize = True
        Me.lbCmd6.Location = New System.Drawing.Point(12, 90)
        Me.lbCmd6.Name = "lbCmd6"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.lbSerial)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.lbType)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.lbInterval)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.lbStatus)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.lbNumber)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.cbAL)
        Me.GroupBox4.Controls.Add(Me.cbFix)
        Me.GroupBox4.Controls.Add(Me.cbNormal)
        Me.GroupBox4.Controls.Add(Me.cbInterval)
        Me.GroupBox4.Controls.Add(Me.cbDistance)
        Me.GroupBox4.Controls.Add(Me.cbSpeed)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.cbUTC)
        Me.GroupBox4.Controls.Add(Me.cbValid)
        Me.GroupBox4.Controls.Add(Me.cbLAT)
        Me.GroupBox4.Controls.Add(Me.cbLON)
        Me.GroupBox4.Controls.Add(Me.cbHGT)
        Me.GroupBox4.Controls.Add(Me.cbSPD)
        Me.GroupBox4.Controls.Add(Me.cbTRK)
        Me.GroupBox4.Controls.Add(Me.cbHDOP)
        Me.GroupBox4.Controls.Add(Me.cbNSAT)
        Me.GroupBox4.Controls.Add(Me.btnLOXQuery)
        Me.GroupBox4.Controls.Add(Me.btnLOXStatus)
        Me.GroupBox4.Controls.Add(Me.btnLOXErase)
        Me.GroupBox4.Controls.Add(Me.btnLOXSave)
        Me.GroupBox4.Controls.Add(Me.btnLOXParse)
        Me.GroupBox4.Controls.Add(Me.btnLOXShowLog)
        Me.GroupBox4.Controls.Add(Me.lbCmd5)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(770, 250)
        Me.GroupBox4.Text = "LOCUS logger"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Serial:"
        '
        'lbSerial
        '
        Me.lbSerial.AutoSize = True
        Me.lbSerial.Location = New System.Drawing.Point(100, 24)
        Me.lbSerial.Name = "lbSerial"
        Me.lbSerial.Text = "-"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Type:"
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Location = New System.Drawing.Point(100, 48)
        Me.lbType.Name = "lbType"
        Me.lbType.Text = "-"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 72)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Interval:"
        '
        'lbInterval
        '
        Me.lbInterval.AutoSize = True
        Me.lbInterval.Location = New System.Drawing.Point(100, 72)
        Me.lbInterval.Name = "lbInterval"
        Me.lbInterval.Text = "-"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 96)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Status:"
        '
        'lbStatus
        '
        Me.lbStatus.AutoSize = True
        Me.lbStatus.Location = New System.Drawing.Point(100, 96)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Text = "-"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(12, 120)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Records:"
        '
        'lbNumber
        '
        Me.lbNumber.AutoSize = True
        Me.lbNumber.Location = New System.Drawing.Point(100, 120)
        Me.lbNumber.Name = "lbNumber"
        Me.lbNumber.Text = "-"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(260, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Mode:"
        '
        'cbAL
        '
        Me.cbAL.Location = New System.Drawing.Point(330, 22)
        Me.cbAL.Name = "cbAL"
        Me.cbAL.Size = New System.Drawing.Size(110, 20)
        Me.cbAL.Text = "AlwaysLocate"
        '
        'cbFix
        '
        Me.cbFix.Location = New System.Drawing.Point(330, 44)
        Me.cbFix.Name = "cbFix"
        Me.cbFix.Size = New System.Drawing.Size(110, 20)
        Me.cbFix.Text = "Fix only"
        '
        'cbNormal
        '
        Me.cbNormal.Location = New System.Drawing.Point(330, 66)
        Me.cbNormal.Name = "cbNormal"
        Me.cbNormal.Size = New System.Drawing.Size(110, 20)
        Me.cbNormal.Text = "Normal"
        '
        'cbInterval
        '
        Me.cbInterval.Location = New System.Drawing.Point(330, 88)
        Me.cbInterval.Name = "cbInterval"
        Me.cbInterval.Size = New System.Drawing.Size(110, 20)
        Me.cbInterval.Text = "Interval"
        '
        'cbDistance
        '
        Me.cbDistance.Location = New System.Drawing.Point(330, 110)
        Me.cbDistance.Name = "cbDistance"
        Me.cbDistance.Size = New System.Drawing.Size(110, 20)
        Me.cbDistance.Text = "Distance"
        '
        'cbSpeed
        '
        Me.cbSpeed.Location = New System.Drawing.Point(330, 132)
        Me.cbSpeed.Name = "cbSpeed"
        Me.cbSpeed.Size = New System.Drawing.Size(110, 20)
        Me.cbSpeed.Text = "Speed"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(460, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Content:"
        '
        'cbUTC
        '
        Me.cbUTC.Location = New System.Drawing.Point(530, 22)
        Me.cbUTC.Name = "cbUTC"
        Me.cbUTC.Size = New System.Drawing.Size(100, 20)
        Me.cbUTC.Text = "UTC"
        '
        'cbValid
        '
        Me.cbValid.Location = New System.Drawing.Point(530, 44)
        Me.cbValid.Name = "cbValid"
        Me.cbValid.Size = New System.Drawing.Size(100, 20)
        Me.cbValid.Text = "Valid"
        '
        'cbLAT
        '
        Me.cbLAT.Location = New System.Drawing.Point(530, 66)
        Me.cbLAT.Name = "cbLAT"
        Me.cbLAT.Size = New System.Drawing.Size(100, 20)
        Me.cbLAT.Text = "Latitude"
        '
        'cbLON
        '
        Me.cbLON.Location = New System.Drawing.Point(530, 88)
        Me.cbLON.Name = "cbLON"
        Me.cbLON.Size = New System.Drawing.Size(100, 20)
        Me.cbLON.Text = "Longitude"
        '
        'cbHGT
        '
        Me.cbHGT.Location = New System.Drawing.Point(530, 110)
        Me.cbHGT.Name = "cbHGT"
        Me.cbHGT.Size = New System.Drawing.Size(100, 20)
        Me.cbHGT.Text = "Height"
        '
        'cbSPD
        '
        Me.cbSPD.Location = New System.Drawing.Point(530, 132)
        Me.cbSPD.Name = "cbSPD"
        Me.cbSPD.Size = New System.Drawing.Size(100, 20)
        Me.cbSPD.Text = "Speed"
        '
        'cbTRK
        '
        Me.cbTRK.Location = New System.Drawing.Point(640, 22)
        Me.cbTRK.Name = "cbTRK"
        Me.cbTRK.Size = New System.Drawing.Size(100, 20)
        Me.cbTRK.Text = "Track"
        '
        'cbHDOP
        '
        Me.cbHDOP.Location = New System.Drawing.Point(640, 44)
        Me.cbHDOP.Name = "cbHDOP"
        Me.cbHDOP.Size = New System.Drawing.Size(100, 20)
        Me.cbHDOP.Text = "HDOP"
        '
        'cbNSAT
        '
        Me.cbNSAT.Location = New System.Drawing.Point(640, 66)
        Me.cbNSAT.Name = "cbNSAT"
        Me.cbNSAT.Size = New System.Drawing.Size(100, 20)
        Me.cbNSAT.Text = "Satellites"
        '
        'btnLOXQuery
        '
        Me.btnLOXQuery.Location = New System.Drawing.Point(12, 175)
        Me.btnLOXQuery.Name = "btnLOXQuery"
        Me.btnLOXQuery.Size = New System.Drawing.Size(105, 27)
        Me.btnLOXQuery.Text = "Query"
        '
        'btnLOXStatus
        '
        Me.btnLOXStatus.Enabled = False
        Me.btnLOXStatus.Location = New System.Drawing.Point(125, 175)
        Me.btnLOXStatus.Name = "btnLOXStatus"
        Me.btnLOXStatus.Size = New System.Drawing.Size(105, 27)
        Me.btnLOXStatus.Text = "Start Log"
        '
        'btnLOXErase
        '
        Me.btnLOXErase.Location = New System.Drawing.Point(238, 175)
        Me.btnLOXErase.Name = "btnLOXErase"
        Me.btnLOXErase.Size = New System.Drawing.Size(105, 27)
        Me.btnLOXErase.Text = "Erase"
        '
        'btnLOXSave
        '
        Me.btnLOXSave.Location = New System.Drawing.Point(351, 175)
        Me.btnLOXSave.Name = "btnLOXSave"
        Me.btnLOXSave.Size = New System.Drawing.Size(105, 27)
        Me.btnLOXSave.Text = "Download"
        '
        'btnLOXParse
        '
        Me.btnLOXParse.Location = New System.Drawing.Point(464, 175)
        Me.btnLOXParse.Name = "btnLOXParse"
        Me.btnLOXParse.Size = New System.Drawing.Size(105, 27)
        Me.btnLOXParse.Text = "Parse"
        '
        'btnLOXShowLog
        '
        Me.btnLOXShowLog.Location = New System.Drawing.Point(577, 175)
        Me.btnLOXShowLog.Name = "btnLOXShowLog"
        Me.btnLOXShowLog.Size = New System.Drawing.Size(105, 27)
        Me.btnLOXShowLog.Text = "Show Log"
        '
        'lbCmd5
        '
        Me.lbCmd5.AutoSize = True
        Me.lbCmd5.Location = New System.Drawing.Point(12, 215)
        Me.lbCmd5.Name = "lbCmd5"
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'Timer2
        '
        Me.Timer2.Interval = 200
        '
        'GetACKTimer
        '
        Me.GetACKTimer.Interval = 1000
        '
        'CheckTimer
        '
        Me.CheckTimer.Interval = 3000
        '
        'NMATimer
        '
        Me.NMATimer.Interval = 1000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "(*.bin)|*.bin"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.Filter = "(*.xml)|*.xml"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "NMEA"
        Me.SaveFileDialog1.Filter = "(*.txt)|*.txt"
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Form1"
        Me.Text = "GPS Viewer"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


    ''' <summary>
    ''' These controls are declared WithEvents so that Handles clauses can bind to them. Assigning a
    ''' new instance to one of these fields moves every Handles-bound handler from the old object to
    ''' the new one.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' The GPS Status page holds the COM port group, seven caption and value label pairs,
    ''' PictureBox1 at (300, 8) and Chart1 across the bottom.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The NMEA page, where RichTextBox1 fills most of the area and btnLog sits below it at y 520.
    ''' </summary>
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Groups the port and baud rate pickers with the Connect and Disconnect buttons in a 260 × 115
    ''' box at (8, 8).
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbbrate As System.Windows.Forms.Label
    Friend WithEvents lbcomport As System.Windows.Forms.Label
    ''' <summary>
    ''' InitializeComponent adds no items and sets no DropDownStyle. The list therefore starts
    ''' empty, and the default DropDown style lets the user type a name that is not in the list.
    ''' </summary>
    Friend WithEvents CbBComPort As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Like CbBComPort, it starts with no items and accepts typed text, so its Text may hold
    ''' something that is not a number. CInt on such text throws InvalidCastException unless the
    ''' text is checked first.
    ''' </summary>
    Friend WithEvents CbBBaudrate As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Despite its name, its caption is Disconnect.
    ''' </summary>
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' Every value label on this page starts with the text "-" and keeps it until something
    ''' overwrites it.
    ''' </summary>
    Friend WithEvents lbLon As System.Windows.Forms.Label
    Friend WithEvents lbLat As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lbFixtype As System.Windows.Forms.Label
    ''' <summary>
    ''' Sits beside Label15, whose caption is "Local time:", at y 135, the first row of the value
    ''' column at x 110.
    ''' </summary>
    Friend WithEvents lbTime As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' InitializeComponent never creates this label, so the field is Nothing after construction,
    ''' and any member access throws NullReferenceException until an instance is assigned. The same
    ''' holds for many fields below, for example Label17, btnClear, TabPage8, bkWork, Timer3,
    ''' DataGridView1, PerfChart1 to PerfChart4 and Button1 to Button20.
    ''' </summary>
    Friend WithEvents lbDate As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' Caption "Latitude:" at (16, 161), paired with lbLat on the same row.
    ''' </summary>
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' SerialPort raises DataReceived, ErrorReceived and PinChanged on a thread-pool thread, not
    ''' the UI thread, so a handler must reach the form's controls through Invoke or BeginInvoke.
    ''' Bytes from one line of output can also arrive split across several DataReceived events, so a
    ''' handler cannot assume that one event holds one whole sentence.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    ''' <summary>
    ''' Windows Forms timers tick on the UI thread, and a tick that falls due while its handler is
    ''' still running does not run a second copy beside it. A slow Tick handler therefore lowers the
    ''' effective rate instead of overlapping itself. Any field that is touched both here and in a
    ''' SerialPort event handler is used from two threads.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Ticks every 200 ms once started. InitializeComponent leaves Enabled at its default False, so
    ''' none of the five timers it creates ticks until Start is called or Enabled is set to True.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnClear As System.Windows.Forms.Button
    ''' <summary>
    ''' A 770 × 500 box on the NMEA page. A RichTextBox keeps everything appended to it, so text
    ''' added for each incoming sentence keeps growing until it is trimmed or cleared.
    ''' </summary>
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbStandyMode As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The Power Saving page stacks the Standby, Periodic and AlwaysLocate groups at y 8, 95 and
    ''' 272.
    ''' </summary>
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The Restart page holds the four restart buttons in a row at x 8, 125, 242 and 359, with
    ''' lbSec below them at y 45.
    ''' </summary>
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' TabControl1 receives only TabPage1 to TabPage7, so TabPage8 to TabPage11 never show as tabs
    ''' unless they are created and added to it.
    ''' </summary>
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' BackgroundWorker runs DoWork on a thread-pool thread. Only ProgressChanged and
    ''' RunWorkerCompleted come back on the UI thread, so controls may be touched only there.
    ''' Calling RunWorkerAsync while the worker is still busy throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents bkWork As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Caption "EPO valid until:". The label beside it, lblExpDate, starts hidden, so this caption
    ''' shows alone at first.
    ''' </summary>
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PBar1 As ProgBar.ProgBarPlus
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts with Visible set to False and no text. It appears only after both are changed.
    ''' </summary>
    Friend WithEvents lblExpDate As System.Windows.Forms.Label
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    ''' <summary>
    ''' Shares GroupBox3 with RadioButton1, so checking one clears the other. RadioButton1 starts
    ''' checked, which makes 7 days the initial choice.
    ''' </summary>
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Ticks every 1000 ms once started.
    ''' </summary>
    Friend WithEvents GetACKTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' The 770 × 250 LOCUS group holds five caption and value label pairs, a Mode column of six
    ''' checkboxes, a Content area of nine checkboxes in two columns, six action buttons in a row at
    ''' y 175, and lbCmd5 below them.
    ''' </summary>
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lbSerial As System.Windows.Forms.Label
    Friend WithEvents lbInterval As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lbNumber As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lbStatus As System.Windows.Forms.Label
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnLOXShowLog As System.Windows.Forms.Button
    ''' <summary>
    ''' The only LOCUS button that starts disabled. Its caption is Start Log.
    ''' </summary>
    Friend WithEvents btnLOXStatus As System.Windows.Forms.Button
    Friend WithEvents btnLOXErase As System.Windows.Forms.Button
    Friend WithEvents btnLOXQuery As System.Windows.Forms.Button
    Friend WithEvents btnLOXParse As System.Windows.Forms.Button
    Friend WithEvents btnLOXSave As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lbSpeed As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lbDistance As System.Windows.Forms.Label
    ''' <summary>
    ''' The Mode options are independent CheckBoxes, not radio buttons, so any combination of them
    ''' can be checked at once, including none. All start unchecked.
    ''' </summary>
    Friend WithEvents cbAL As System.Windows.Forms.CheckBox
    Friend WithEvents cbInterval As System.Windows.Forms.CheckBox
    Friend WithEvents cbNormal As System.Windows.Forms.CheckBox
    Friend WithEvents cbFix As System.Windows.Forms.CheckBox
    Friend WithEvents cbSpeed As System.Windows.Forms.CheckBox
    Friend WithEvents cbDistance As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Its caption is Speed, the same as cbSpeed in the Mode column, but the two are separate
    ''' controls with separate Checked states.
    ''' </summary>
    Friend WithEvents cbSPD As System.Windows.Forms.CheckBox
    Friend WithEvents cbHGT As System.Windows.Forms.CheckBox
    Friend WithEvents cbLON As System.Windows.Forms.CheckBox
    Friend WithEvents cbLAT As System.Windows.Forms.CheckBox
    Friend WithEvents cbValid As System.Windows.Forms.CheckBox
    Friend WithEvents cbUTC As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The last of the nine Content checkboxes, which all start unchecked.
    ''' </summary>
    Friend WithEvents cbNSAT As System.Windows.Forms.CheckBox
    Friend WithEvents cbHDOP As System.Windows.Forms.CheckBox
    Friend WithEvents cbTRK As System.Windows.Forms.CheckBox
    Friend WithEvents btnConnectComport As System.Windows.Forms.Button
    Friend WithEvents Pbar2 As ProgBar.ProgBarPlus
    ''' <summary>
    ''' The filter lists only *.bin files.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' lbCmd1 to lbCmd6 are created with no text, so they show nothing until text is assigned.
    ''' </summary>
    Friend WithEvents lbCmd5 As System.Windows.Forms.Label
    Friend WithEvents lbCmd1 As System.Windows.Forms.Label
    Friend WithEvents lbCmd2 As System.Windows.Forms.Label
    Friend WithEvents lbCmd3 As System.Windows.Forms.Label
    Friend WithEvents lbCmd4 As System.Windows.Forms.Label
    Friend WithEvents lbCmd6 As System.Windows.Forms.Label
    ''' <summary>
    ''' The filter lists only *.xml files.
    ''' </summary>
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PerfChart2 As SpPerfChart.PerfChart
    ''' <summary>
    ''' InitializeComponent raises Maximum before it sets Value. The default Maximum of 100 would
    ''' reject the starting value 1000 with ArgumentOutOfRangeException, so that order has to stay.
    ''' </summary>
    Friend WithEvents num1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnPeriodicSet As System.Windows.Forms.Button
    ''' <summary>
    ''' num3 and num4 keep the default Value 0. The other six boxes start at 1000, 9000, 1, 30,
    ''' 180000 and 60000.
    ''' </summary>
    Friend WithEvents num3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents num4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    ''' <summary>
    ''' All eight boxes share a Maximum of 518,400,000, with the default Minimum 0 and no decimal
    ''' places. Each Value is therefore a whole number below Integer.MaxValue, 2,147,483,647, and
    ''' CInt on it cannot overflow.
    ''' </summary>
    Friend WithEvents num8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnPeriodicEPH As System.Windows.Forms.Button
    Friend WithEvents btnStandby As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents PerfChart1 As SpPerfChart.PerfChart
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents PerfChart3 As SpPerfChart.PerfChart
    ''' <summary>
    ''' RadioButton3 and RadioButton4 share GroupBox7 and neither starts checked, so code that reads
    ''' them sees both as False until the user picks one.
    ''' </summary>
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnALSet As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnFR As System.Windows.Forms.Button
    Friend WithEvents btnHot As System.Windows.Forms.Button
    Friend WithEvents btnWarm As System.Windows.Forms.Button
    Friend WithEvents btnCold As System.Windows.Forms.Button
    ''' <summary>
    ''' Created with no text, so it shows nothing until text is assigned.
    ''' </summary>
    Friend WithEvents lbSec As System.Windows.Forms.Label
    Friend WithEvents btnAIC As System.Windows.Forms.Button
    ''' <summary>
    ''' RadioButton5 and RadioButton6 share GroupBox8 with neither checked at first, so both read
    ''' False until one is chosen.
    ''' </summary>
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents PerfChart4 As SpPerfChart.PerfChart
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' lbJ1 to lbJ4 start disabled, so they are drawn greyed out until Enabled is set to True.
    ''' Their captions are EASY, Day 1, Day 2 and Day 3.
    ''' </summary>
    Friend WithEvents lbJ4 As System.Windows.Forms.Label
    Friend WithEvents lbJ3 As System.Windows.Forms.Label
    Friend WithEvents btnEASY As System.Windows.Forms.Button
    Friend WithEvents lbJ2 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents lbJ1 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButton7 and RadioButton8 share GroupBox9 and also both start unchecked.
    ''' </summary>
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents btnEASYQuery As System.Windows.Forms.Button
    Friend WithEvents btnLog As System.Windows.Forms.Button
    ''' <summary>
    ''' Suggests the file name NMEA and offers only the *.txt filter.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lbContent As System.Windows.Forms.Label
    ''' <summary>
    ''' Ticks every 3000 ms once started, the longest interval of the five timers that
    ''' InitializeComponent creates.
    ''' </summary>
    Friend WithEvents CheckTimer As System.Windows.Forms.Timer
    Friend WithEvents HZtimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Ticks every 1000 ms once started, the same rate as GetACKTimer.
    ''' </summary>
    Friend WithEvents NMATimer As System.Windows.Forms.Timer
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cbchip As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' InitializeComponent creates no instance, so this timer stays Nothing. Unlike the five timers
    ''' it does create, it is not in components.
    ''' </summary>
    Friend WithEvents WaitNoFixTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' The same thread rules as for bkWork apply to this worker.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ContinueTimer As System.Windows.Forms.Timer
    Friend WithEvents rbreset As System.Windows.Forms.RadioButton
    Friend WithEvents rbwarm As System.Windows.Forms.RadioButton
    Friend WithEvents rbhot As System.Windows.Forms.RadioButton
    Friend WithEvents rbcold As System.Windows.Forms.RadioButton
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnClearTable As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    ''' <summary>
    ''' A 330 × 330 square at (300, 8) with no image set at construction.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ACK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Neither the grid nor its columns ACK and Column1 to Column5 are created by
    ''' InitializeComponent.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lbAlt As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents lbSpd As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents lbTrack As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' lbPD, lbHD and lbVD sit at y 265, 291 and 317, keeping the 26-pixel row spacing that starts
    ''' with lbTime at y 135.
    ''' </summary>
    Friend WithEvents lbVD As System.Windows.Forms.Label
    Friend WithEvents lbHD As System.Windows.Forms.Label
    Friend WithEvents lbPD As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtdefine As System.Windows.Forms.TextBox
    Friend WithEvents rb100 As System.Windows.Forms.RadioButton
    Friend WithEvents rb50 As System.Windows.Forms.RadioButton
    Friend WithEvents rb20 As System.Windows.Forms.RadioButton
    Friend WithEvents rbdefine As System.Windows.Forms.RadioButton
    Friend WithEvents rb10 As System.Windows.Forms.RadioButton
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents MaxlinearTimer As System.Windows.Forms.Timer
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents SETACKTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Holds a single series, Series1, which is created as a local in InitializeComponent and is
    ''' reachable afterwards only through Chart1.Series. The chart is 770 × 200 at (8, 345), below
    ''' the status labels.
    ''' </summary>
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog3 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Pbar3 As ProgBar.ProgBarPlus
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lbCEP As System.Windows.Forms.Label
    Friend WithEvents lbR95 As System.Windows.Forms.Label
    Friend WithEvents lbR99 As System.Windows.Forms.Label
    Friend WithEvents lbDRMS As System.Windows.Forms.Label
    Friend WithEvents lb2DRMS As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents btnConfirm As System.Windows.Forms.Button
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents cbMCHN As System.Windows.Forms.ComboBox
    Friend WithEvents cbGSV As System.Windows.Forms.ComboBox
    Friend WithEvents cbGGA As System.Windows.Forms.ComboBox
    Friend WithEvents cbVTG As System.Windows.Forms.ComboBox
    Friend WithEvents cbRMC As System.Windows.Forms.ComboBox
    Friend WithEvents cbZDA As System.Windows.Forms.ComboBox
    Friend WithEvents lbHZ As System.Windows.Forms.Label
    Friend WithEvents cbGSA As System.Windows.Forms.ComboBox
    Friend WithEvents cbGLL As System.Windows.Forms.ComboBox
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label

    ''' <summary>
    ''' String fields here start as Nothing, not as an empty string. The = operator treats Nothing
    ''' and "" as equal, but calling a member such as Length or Trim on Nothing throws
    ''' NullReferenceException.
    ''' </summary>
    Public strComport As String
    ''' <summary>
    ''' Integer fields start at 0. SerialPort rejects a BaudRate of 0 or less with
    ''' ArgumentOutOfRangeException, so this field needs a positive value before it is copied to the
    ''' port.
    ''' </summary>
    Public intBaudrate As Integer
    Public FailCount As Integer
    Public AckCount As Integer
    ''' <summary>
    ''' Boolean fields start as False.
    ''' </summary>
    Public CountFlag As Boolean

    ''' <summary>
    ''' As an Integer it can hold a byte count of at most 2,147,483,647.
    ''' </summary>
    Public lenfile As Integer
    ''' <summary>
    ''' Declared As Object, it can hold a value of any type. Using the value needs a conversion, and
    ''' a conversion that does not match the stored type throws InvalidCastException at run time.
    ''' </summary>
    Public Binary_Mode As Object

    ''' <summary>
    ''' Byte arrays start as Nothing. Reading Length or an element before an array is assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Public EPOpacket As Byte()
    Public EPOtemp As Byte()
    Public EPOcnt As Integer
    Public totEPOcnt As Integer
    Public gpsmode As Integer
    Public flagAGPS As Boolean
    Public flagFinal As Boolean
    Public flagStop As Boolean
    ''' <summary>
    ''' A Byte holds 0 to 255. With integer overflow checks on, assigning a value outside that range
    ''' throws OverflowException.
    ''' </summary>
    Public prechr As Byte
    Public strName As String
    Public strPWD As String
    Public strFTPPath As String
    Public strTempPath As String

    ''' <summary>
    ''' A BinaryReader keeps its file open until it is closed or disposed. Assigning a new reader to
    ''' this field without closing the old one leaves the old file open.
    ''' </summary>
    Public binFile As BinaryReader
    ' Auto Scan com port
    Public intComIndex As Integer
    Public intBaudrateindex As Integer
    ''' <summary>
    ''' Nothing until an array is assigned. Code that loops over it must handle that case as well as
    ''' an empty array.
    ''' </summary>
    Public aryComPorts() As String
    Public ScanCount As Integer
    'utc
    Public tDate As DateTime
    Public intGPSWeek As Integer
    Public intGPSTow As Integer
    Public intUTCcor As Integer
    ''' <summary>
    ''' A week count multiplied by this constant in Integer arithmetic overflows after week 3550.
    ''' 3550 × 604800 = 2,147,040,000 still fits, but 3551 × 604800 = 2,147,644,800 is above
    ''' Integer.MaxValue and throws OverflowException unless integer overflow checks are turned off.
    ''' </summary>
    Const intSecsInWeek As Integer = 604800  '7 * 24 * 3600
    ''' <summary>
    ''' Adding intDiff_GPS_C_time to this value stays inside Integer only while the value is at most
    ''' 1,831,518,847, which is 2,147,483,647 − 315,964,800.
    ''' </summary>
    Public intGPSsecond As Integer
    ''' <summary>
    ''' The value is 3,657 days of 86,400 seconds each (3,657 × 86,400 = 315,964,800). Being a whole
    ''' number of days, it carries no leap-second offset.
    ''' </summary>
    Const intDiff_GPS_C_time As Integer = 315964800  '10 Years + 7 leap-year days (in seconds)
    Public ExpireFlag As Boolean
    Public ChkEPO As String
    Public ErrMode As Integer
    Public AutoScan As Integer
    Public strdata As String  'String for showing serialport data.
    Public Act_Sat_Num As Integer
    Public Disp_Sat_Num As Integer
    Public GDisp_Sat_Num As Integer
    Public BDisp_Sat_Num As Integer
    Public AllDisp_Sat_Num As Integer
    Public FixType As Integer
    Public Date_Acc As Integer
    ''' <summary>
    ''' A Single carries about seven significant digits, so whole numbers are exact only up to
    ''' 16,777,216. Past that, adding 1 can leave the value unchanged.
    ''' </summary>
    Public DisSec As Single

    Public strActSat As String
    Public strActGLOSat As String
    Public strActBDSat As String

    'define command
    Public CmdColdStart As String
    ''' <summary>
    ''' Each command string starts as Nothing. SerialPort.Write(String) throws ArgumentNullException
    ''' for Nothing, so each command must be assigned before it is sent.
    ''' </summary>
    Public CmdHotStart As String
    Public CmdWarmStart As String
    Public CmdFactoryReset As String
    Public CmdQueryFWversion As String
    Public CmdQueryNMAformat As String
    Public CmdHZ As String
    Public Cmd400 As String
    Public CmdSet1Hz As String
    Public CmdSetNMADeafault As String
    Public CmdQueryDatum As String
    Public CmdQueryDGPS As String

    Public flagConn As Boolean
    Public disConnSec As Integer
    Public ReadSec As Integer
    Public tempCNsec As Integer

    Public flagWait As Boolean
    Public intWaitSec As Integer

    Public CaseMsg As Integer

    Public blFix As Boolean
    Public tempversion As String
    Public intWaitFixType As Integer
    Public aryLabels() As String
    ''' <summary>
    ''' Nothing until it is sized with ReDim or assigned. ReDim without Preserve throws away any
    ''' values it held.
    ''' </summary>
    Public arySatCN() As Double
    Public intSatType As Integer
    Public intGPSCount As Integer
    Public intGLOCount As Integer
    Public blGLGSV As Boolean

    ''' <summary>
    ''' ArrayList returns its items as Object, so each read needs a cast back to the stored type.
    ''' </summary>
    Dim SavePages As ArrayList
    ''' <summary>
    ''' A class-level Dim declares a Private field, visible only inside Form1, unlike the Public
    ''' fields around it.
    ''' </summary>
    Dim flaghide As Boolean
    ''' <summary>
    ''' Like the other Cmd strings, it is Nothing until assigned, and sending it before then throws.
    ''' </summary>
    Public CmdStandbyMode As String
    Public CmdLOXQuery_status As String
    Public CmdLOXEraseFlash As String
    Public CmdLOXStopLogger As String
    Public CmdLOXStartLogger As String
    Public CmdLOXLogNow As String
    Public CmdLOXDonwloadFullData As String
    Public CmdLOXDonwloadData As String
    Public CmdALModeGoback As String
    Public CmdALModeStandby As String

    Public CmdAICEnable As String
    Public CmdAICDisable As String

    Public CmdEASyQuery As String
    Public CmdEASyEnable As String
    Public CmdEASyDisable As String

    Public PowerSavingMode As Integer
    Public AICMode As Integer

    Public _radar As Blaney.Radar

    Public blLogNEMA As Boolean
    Public strFilePath As String
    ''' <summary>
    ''' Until Flush, Close or Dispose is called, written bytes may still sit in the FileStream's
    ''' buffer rather than in the file on disk.
    ''' </summary>
    Public logFile As FileStream

    Public flagGSA As Boolean
    Public flagGGA As Boolean
    Public intModulekind As Integer
    Public intTTFF As Integer
    Public intTTFFcount As Integer
    Public intRuncount As Integer

    Public blStop As Boolean
    Public intDelaySec As Integer
    Public intWaitNofix As Integer
    Public intWaitSendCmd As Integer

    Public strACK As String

    Private intMaxlinear As Integer
    ''' <summary>
    ''' easting and northing start at 0.0. A zero value alone cannot tell an unset coordinate from a
    ''' real zero.
    ''' </summary>
    Private easting As Double
    Private northing As Double
    Private isize As Integer
    Private itemp As Integer
    Private pointsize As Integer
    ''' <summary>
    ''' Image, Graphics and Pen each hold a GDI+ handle. A Graphics obtained from an image must be
    ''' disposed before that image is. Each object should be disposed before its field is given a
    ''' new instance, or the old handle stays held until finalization.
    ''' </summary>
    Private ima As System.Drawing.Image
    Private g As System.Drawing.Graphics
    Private p As System.Drawing.Pen

    Public tzi As TimeZoneInformation

    ''' <summary>
    ''' Sleep blocks the thread that calls it. Called on the UI thread, it stops the form from
    ''' painting and stops the Windows Forms timers on this form from ticking until it returns.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Public info As String
    ''' <summary>
    ''' Private like flaghide, so only code in Form1 can read or set it.
    ''' </summary>
    Dim m_date As String
    Dim PFI As Integer ' position fix indicator of the last GGA (2 = DGPS)

    Dim CompanyInfo As String

End Class
