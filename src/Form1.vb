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

    ''' <summary>
    ''' These controls are declared WithEvents so that Handles clauses can bind to them. Assigning a
    ''' new instance to one of these fields moves every Handles-bound handler from the old object to
    ''' the new one.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbbrate As System.Windows.Forms.Label
    Friend WithEvents lbcomport As System.Windows.Forms.Label
    Friend WithEvents CbBComPort As System.Windows.Forms.ComboBox
    Friend WithEvents CbBBaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbLon As System.Windows.Forms.Label
    Friend WithEvents lbLat As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lbFixtype As System.Windows.Forms.Label
    Friend WithEvents lbTime As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lbDate As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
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
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbStandyMode As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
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
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PBar1 As ProgBar.ProgBarPlus
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblExpDate As System.Windows.Forms.Label
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GetACKTimer As System.Windows.Forms.Timer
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
    Friend WithEvents btnLOXStatus As System.Windows.Forms.Button
    Friend WithEvents btnLOXErase As System.Windows.Forms.Button
    Friend WithEvents btnLOXQuery As System.Windows.Forms.Button
    Friend WithEvents btnLOXParse As System.Windows.Forms.Button
    Friend WithEvents btnLOXSave As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lbSpeed As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lbDistance As System.Windows.Forms.Label
    Friend WithEvents cbAL As System.Windows.Forms.CheckBox
    Friend WithEvents cbInterval As System.Windows.Forms.CheckBox
    Friend WithEvents cbNormal As System.Windows.Forms.CheckBox
    Friend WithEvents cbFix As System.Windows.Forms.CheckBox
    Friend WithEvents cbSpeed As System.Windows.Forms.CheckBox
    Friend WithEvents cbDistance As System.Windows.Forms.CheckBox
    Friend WithEvents cbSPD As System.Windows.Forms.CheckBox
    Friend WithEvents cbHGT As System.Windows.Forms.CheckBox
    Friend WithEvents cbLON As System.Windows.Forms.CheckBox
    Friend WithEvents cbLAT As System.Windows.Forms.CheckBox
    Friend WithEvents cbValid As System.Windows.Forms.CheckBox
    Friend WithEvents cbUTC As System.Windows.Forms.CheckBox
    Friend WithEvents cbNSAT As System.Windows.Forms.CheckBox
    Friend WithEvents cbHDOP As System.Windows.Forms.CheckBox
    Friend WithEvents cbTRK As System.Windows.Forms.CheckBox
    Friend WithEvents btnConnectComport As System.Windows.Forms.Button
    Friend WithEvents Pbar2 As ProgBar.ProgBarPlus
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lbCmd5 As System.Windows.Forms.Label
    Friend WithEvents lbCmd1 As System.Windows.Forms.Label
    Friend WithEvents lbCmd2 As System.Windows.Forms.Label
    Friend WithEvents lbCmd3 As System.Windows.Forms.Label
    Friend WithEvents lbCmd4 As System.Windows.Forms.Label
    Friend WithEvents lbCmd6 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PerfChart2 As SpPerfChart.PerfChart
    Friend WithEvents num1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnPeriodicSet As System.Windows.Forms.Button
    Friend WithEvents num3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents num4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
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
    Friend WithEvents lbSec As System.Windows.Forms.Label
    Friend WithEvents btnAIC As System.Windows.Forms.Button
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents PerfChart4 As SpPerfChart.PerfChart
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents lbJ4 As System.Windows.Forms.Label
    Friend WithEvents lbJ3 As System.Windows.Forms.Label
    Friend WithEvents btnEASY As System.Windows.Forms.Button
    Friend WithEvents lbJ2 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents lbJ1 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents btnEASYQuery As System.Windows.Forms.Button
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lbContent As System.Windows.Forms.Label
    Friend WithEvents CheckTimer As System.Windows.Forms.Timer
    Friend WithEvents HZtimer As System.Windows.Forms.Timer
    Friend WithEvents NMATimer As System.Windows.Forms.Timer
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cbchip As System.Windows.Forms.ComboBox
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
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ACK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lbAlt As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents lbSpd As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents lbTrack As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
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

    Public strComport As String
    Public intBaudrate As Integer
    Public FailCount As Integer
    Public AckCount As Integer
    Public CountFlag As Boolean

    Public lenfile As Integer
    Public Binary_Mode As Object

    Public EPOpacket As Byte()
    Public EPOtemp As Byte()
    Public EPOcnt As Integer
    Public totEPOcnt As Integer
    Public gpsmode As Integer
    Public flagAGPS As Boolean
    Public flagFinal As Boolean
    Public flagStop As Boolean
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
    Public DisSec As Single

    Public strActSat As String
    Public strActGLOSat As String
    Public strActBDSat As String

    'define command
    Public CmdColdStart As String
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
    Public arySatCN() As Double
    Public intSatType As Integer
    Public intGPSCount As Integer
    Public intGLOCount As Integer
    Public blGLGSV As Boolean

    ''' <summary>
    ''' ArrayList returns its items as Object, so each read needs a cast back to the stored type.
    ''' </summary>
    Dim SavePages As ArrayList
    Dim flaghide As Boolean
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
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Long)

    Public info As String
    Dim m_date As String
    Dim PFI As Integer ' pointer for serial port buffer index

    Dim CompanyInfo As String

End Class
