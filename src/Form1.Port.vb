Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' The part of strdata that Timer2 has already shown and handled while GetACKTimer still reads it.
    Private strParsed As String = ""

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        info = My.Application.Info.Version.ToString
        Me.Text = "GPS Viewer " + info
        ' Windows keeps the bias in minutes, UTC = local time + Bias.
        tzi.Bias = -TimeZoneInfo.Local.GetUtcOffset(Date.UtcNow).TotalMinutes
        ' GPStoUTC subtracts this many seconds from the GPS second count.
        intUTCcor = 18 'GPS time runs ahead of UTC by the leap seconds

        ' Each literal carries its NMEA checksum after "*", the XOR of the characters between "$"
        ' and "*", so editing a field also needs a new checksum.
        ChkEPO = "$PMTK607*33"
        CmdQueryFWversion = "$PMTK605*31"
        CmdStandbyMode = "$PMTK161,0*28"
        CmdALModeStandby = "$PMTK225,8*23"
        CmdALModeGoback = "$PMTK225,0*2B"
        CmdColdStart = "$PMTK103*30"
        CmdWarmStart = "$PMTK102*31"
        CmdHotStart = "$PMTK101*32"
        CmdFactoryReset = "$PMTK104*37"
        CmdAICEnable = "$PMTK286,1*23"
        CmdAICDisable = "$PMTK286,0*22"
        CmdEASyEnable = "$PMTK869,1,1*35"
        CmdEASyDisable = "$PMTK869,1,0*34"
        CmdEASyQuery = "$PMTK869,0*29"
        CmdLOXQuery_status = "$PMTK183*38"
        CmdLOXEraseFlash = "$PMTK184,1*22"
        CmdLOXStartLogger = "$PMTK185,0*22"
        CmdLOXStopLogger = "$PMTK185,1*23"
        CmdLOXDonwloadData = "$PMTK622,1*29"

        ' The radar is sized to the picture box width, and the box shows the radar's own Image,
        ' repainting whenever the radar raises ImageUpdate.
        _radar = New Blaney.Radar(PictureBox1.Width)
        PictureBox1.Image = _radar.Image
        AddHandler _radar.ImageUpdate, Sub() PictureBox1.Invalidate()

        ' The port list is read once at load, so a port plugged in later does not appear.
        CbBComPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        CbBBaudrate.Items.AddRange(New String() {"4800", "9600", "14400", "19200", "38400", "57600", "115200"})
        CbBBaudrate.Text = "9600"
    End Sub

    ''' <summary>
    ''' A failed open, or baud text that cannot be converted, is caught here and returns before any
    ''' timer starts.
    ''' </summary>
    Private Sub btnConnect_Click(sender As System.Object, e As System.EventArgs) Handles btnConnect.Click
        Try
            SerialPort1.PortName = CbBComPort.Text
            SerialPort1.BaudRate = CbBBaudrate.Text
            SerialPort1.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        ' Clearing strdata drops text left from an earlier session so it is not parsed again.
        strdata = ""
        Timer1.Enabled = True
        Timer2.Enabled = True
        GetACKTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' strdata is left as it is; the next Connect clears it.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Timer1.Enabled = False
        Timer2.Enabled = False
        GetACKTimer.Enabled = False
        SerialPort1.Close()
    End Sub

    'Mono's SerialPort raises no DataReceived, so the port is read here.
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' ReadExisting returns whatever is buffered, which can end in the middle of a sentence;
        ' Timer2 only takes text up to the last line feed.
        If SerialPort1.IsOpen = True Then
            strdata += SerialPort1.ReadExisting()
        End If
    End Sub

    ''' <summary>
    ''' Takes the complete lines received since the last tick, shows and logs each one, and hands it
    ''' to the parser for its sentence ID.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        On Error Resume Next
        ' A command that clears strdata drops what had been parsed of it too.
        If Microsoft.VisualBasic.Left(strdata, Len(strParsed)) <> strParsed Then strParsed = ""
        ' Text after the last line feed is an incomplete sentence left for a later tick. For "$A"
        ' LF "$B" LF "$C", pos is 6, the lines are "$A", "$B" and an empty one that is skipped,
        ' and "$C" waits.
        Dim pos As Integer = InStrRev(strdata, vbLf)
        ' No complete line has arrived beyond what was already handled.
        If pos <= Len(strParsed) Then Exit Sub
        Dim strLines() As String = Split(Mid(strdata, Len(strParsed) + 1, pos - Len(strParsed)), vbLf)
        ' GetACKTimer looks for its replies in strdata, so the whole sentences leave it only once
        ' it is done.
        If GetACKTimer.Enabled Then
            strParsed = Microsoft.VisualBasic.Left(strdata, pos)
        Else
            ' Only the partial sentence after the last line feed stays.
            strdata = Mid(strdata, pos + 1)
            strParsed = ""
        End If

        For Each strLine As String In strLines
            ' This removes the CR of CR LF line endings.
            strLine = Trim(Replace(strLine, vbCr, ""))
            If strLine = "" Then Continue For
            RichTextBox1.AppendText(strLine + vbLf)
            If blLogNEMA Then LogNMEA(strLine, strFilePath)
            ' The checksum is split off first, so the last field compares without "*xx".
            Dim arrFields() As String = Split(Split(strLine, "*")(0), ",")
            Select Case arrFields(0)
                Case "$GPGGA", "$GNGGA"
                    PhraseGGA(strLine)
                Case "$GPGSA"
                    PhraseGSA(strLine)
                Case "$GNGSA"
                    PhraseGNGSA(strLine)
                Case "$GLGSA"
                    PhraseGLGSA(strLine)
                Case "$BDGSA"
                    PhraseBDGSA(strLine)
                Case "$GPGSV", "$GLGSV", "$BDGSV"
                    ' The first GSV after a GGA starts the epoch's bars and radar anew.
                    If flagGGA Then
                        InitSNR()
                        _radar.ClearItem()
                        flagGGA = False
                    End If
                    PhraseGPGSV(strLine)
                Case "$PMTK869"
                    ' Only a reply whose first field is "2" updates the labels. Field 3 works as a
                    ' level: a value of 2 enables lbJ2 and lbJ3 but not lbJ4.
                    If arrFields(1) = "2" Then
                        lbJ1.Enabled = (arrFields(2) = "1")
                        lbJ2.Enabled = (Val(arrFields(3)) >= 1)
                        lbJ3.Enabled = (Val(arrFields(3)) >= 2)
                        lbJ4.Enabled = (Val(arrFields(3)) >= 3)
                    End If
                Case "$PMTKLOG"
                    lbSerial.Text = arrFields(1)
                    lbType.Text = IIf(arrFields(2) = "0", "Overlap", "FullStop")
                    ' Mode is a bit mask. For example, 10 = 8 + 2 checks cbInterval and cbFix.
                    Dim intMode As Integer = Val(arrFields(3))
                    cbAL.Checked = CBool(intMode And 1)
                    cbFix.Checked = CBool(intMode And 2)
                    cbNormal.Checked = CBool(intMode And 4)
                    cbInterval.Checked = CBool(intMode And 8)
                    cbDistance.Checked = CBool(intMode And 16)
                    cbSpeed.Checked = CBool(intMode And 32)
                    Dim intContent As Integer = Val(arrFields(4))
                    cbUTC.Checked = CBool(intContent And Form2.LOCUS_CONTENT_UTC)
                    cbValid.Checked = CBool(intContent And Form2.LOCUS_CONTENT_VALID)
                    cbLAT.Checked = CBool(intContent And Form2.LOCUS_CONTENT_LAT)
                    cbLON.Checked = CBool(intContent And Form2.LOCUS_CONTENT_LON)
                    cbHGT.Checked = CBool(intContent And Form2.LOCUS_CONTENT_HGT)
                    cbSPD.Checked = CBool(intContent And Form2.LOCUS_CONTENT_SPD)
                    cbTRK.Checked = CBool(intContent And Form2.LOCUS_CONTENT_TRK)
                    ' HDOP and NSAT are tested after shifting the content right by 8, so their
                    ' Form2 masks apply to its second byte.
                    cbHDOP.Checked = CBool((intContent >> 8) And Form2.LOCUS_CONTENT_HDOP)
                    cbNSAT.Checked = CBool((intContent >> 8) And Form2.LOCUS_CONTENT_NSAT)
                    lbInterval.Text = arrFields(5) + " s"
                    ' In this code, field 8 equal to "0" means logging, and both the status label
                    ' and the button text follow it.
                    lbStatus.Text = IIf(arrFields(8) = "0", "Logging", "Stopped")
                    lbNumber.Text = arrFields(9)
                    btnLOXStatus.Text = IIf(arrFields(8) = "0", "Stop Log", "Start Log")
                    btnLOXStatus.Enabled = True
                Case "$PMTK001"
                    ' The logger's erase, start and stop are done: ask for its new status.
                    If arrFields(1) = "184" Or arrFields(1) = "185" Then btnLOXQuery_Click(Me, EventArgs.Empty)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The GPS second count is weeks times intSecsInWeek plus the time of week. It is added to 1970
    ''' plus the intDiff_GPS_C_time offset, less the leap seconds in intUTCcor.
    ''' </summary>
    Public Sub GPStoUTC(ByVal week As Integer, ByVal tow As Integer)
        intGPSsecond = week * intSecsInWeek + tow
        tDate = #1/1/1970#.AddSeconds(intDiff_GPS_C_time).AddSeconds(intGPSsecond - intUTCcor)
        lblExpDate.Text = Format(tDate, "yyyy/MM/dd HH:mm") + " UTC"
    End Sub

    ''' <summary>
    ''' AllDisp_Sat_Num must return to 0 with the points, because PhraseGPGSV indexes each newly
    ''' added point by it.
    ''' </summary>
    Public Sub InitSNR()
        Chart1.Series(0).Points.Clear()
        AllDisp_Sat_Num = 0
        Disp_Sat_Num = 0
        GDisp_Sat_Num = 0
    End Sub

End Class

''' <summary>The Windows time zone information that PhraseGGA reads: Bias in minutes, UTC = local time + Bias.</summary>
Public Structure TimeZoneInformation
    ''' <summary>
    ''' Form1_Load sets this to the negative of the local UTC offset in minutes.
    ''' </summary>
    Public Bias As Integer
End Structure
