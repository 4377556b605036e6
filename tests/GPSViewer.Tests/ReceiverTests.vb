Imports _GPS_Viewer

''' <summary>Connecting to the receiver and showing what it sends.</summary>
Public Class ReceiverTests

    <Fact>
    Public Sub ConnectOpensThePortAndTextFlows_DisconnectClosesIt()
        ' The default scenario is used, and its GGA time starts with 22.
        Using h As New Harness()
            h.Connect()
            Assert.True(Harness.Ui(Function() F.SerialPort1.IsOpen))
            Harness.WaitFor(Function() F.RichTextBox1.Text.Contains("$GPGGA,22"), "the received text is shown")
            ' btnCancel is the disconnect; the port must already be closed once its click returns.
            Harness.Ui(Sub() F.btnCancel.PerformClick())
            Assert.False(Harness.Ui(Function() F.SerialPort1.IsOpen))
        End Using
    End Sub

    <Fact>
    Public Sub APortThatCannotBeOpenedGivesAMessage_AndTheProgramGoesOn()
        Using h As New Harness()
            ' A path in the test folder that does not exist cannot be opened as a port, and the
            ' message box this causes is answered with OK.
            Harness.Ui(Sub() F.CbBComPort.Text = Path.Combine(Harness.Folder, "no-such-port"))
            Harness.Answer(F.btnConnect, DialogResult.OK)
            ' Neither the port nor Timer1 may be left on after the failure, and a normal connect
            ' right afterwards must still succeed.
            Assert.False(Harness.Ui(Function() F.SerialPort1.IsOpen Or F.Timer1.Enabled))
            h.Connect()
        End Using
    End Sub

    <Fact>
    Public Sub LogNMEAWritesEachSentenceUntilStopped()
        Dim logPath As String = Path.Combine(Harness.Folder, "nmea.txt")
        File.Delete(logPath)
        Using h As New Harness()
            h.Connect()
            Harness.Ui(Sub() F.SaveFileDialog1.FileName = logPath)
            ' Choosing the file starts logging; the wait requires a GLGSV sentence so that more
            ' than the first sentence has been written.
            Harness.Answer(F.btnLog, fileDialog:=F.SaveFileDialog1)
            Harness.WaitFor(Function() File.Exists(logPath) AndAlso File.ReadAllText(logPath).Contains("$GLGSV"), "the log file fills")
            Assert.Equal("Logging...", Harness.Ui(Function() F.btnLog.Text))
            Harness.Ui(Sub() F.btnLog.PerformClick())
            Dim logged As String = File.ReadAllText(logPath)
            Assert.Contains("$GPGGA,", logged)
            ' After the second click stops logging, 2.5 seconds of incoming data must add nothing
            ' to the file.
            Threading.Thread.Sleep(2500)
            Assert.Equal(logged, File.ReadAllText(logPath))
            Assert.Equal("Log NMEA", Harness.Ui(Function() F.btnLog.Text))
        End Using
    End Sub

    <Fact>
    Public Sub GGAAndGSAShowPositionLocalTimeFixAndDOP()
        Using h As New Harness()
            ' Local time is UTC minus Bias in minutes, so -480 is UTC+8 and the 300 in a later
            ' test is UTC-5.
            Harness.Ui(Sub() F.tzi.Bias = -480)
            h.Connect()
            Harness.Ui(Sub()
                           ' 22:30 UTC is 06:30 the next day at UTC+8.
                           Assert.StartsWith("06:30:", F.lbTime.Text)
                           ' Date_Acc is 1 after the rollover past midnight, and 0 in the same-day
                           ' cases of the later test.
                           Assert.Equal(1, F.Date_Acc)
                           ' 2307.12248 N is 23 + 7.12248 / 60 = 23.118708 degrees.
                           Assert.Equal("N 23.118708°", F.lbLat.Text)
                           Assert.Equal("E 120.274017°", F.lbLon.Text)
                           Assert.Equal("52.300 m", F.lbAlt.Text)
                           Assert.Equal(Color.Green, F.lbFixtype.ForeColor)
                           ' PDOP, HDOP and VDOP in that order.
                           Assert.Equal({"1.8", "1.0", "1.5"}, {F.lbPD.Text, F.lbHD.Text, F.lbVD.Text})
                           Assert.StartsWith("05,", F.strActSat)
                           Assert.StartsWith("65,", F.strActGLOSat)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub GSVShowsABarPerSatelliteAndTheUsedOnesOnTheRadar()
        Using h As New Harness()
            h.Connect()
            ' Only satellites that report an SNR get a bar, five in this scenario.
            Harness.WaitFor(Function() F.Chart1.Series(0).Points.Count = 5, "a bar for each satellite with an SNR")
            Harness.Ui(Sub()
                           Dim bars = F.Chart1.Series(0).Points.Select(Function(p) p.AxisLabel & " " & p.Color.Name & " " & p.YValues(0))
                           ' The letter follows the PRN range (G, S, R); satellites in use take
                           ' the full colour of their system, the others its light shade.
                           Assert.Equal({"G05 Blue 42", "G24 LightBlue 18", "S40 LightBlue 33", "R65 Green 40", "R80 LightGreen 22"}, bars)
                           ' Satellites in use are drawn on the radar in their system colour,
                           ' while a point with no such satellite stays black.
                           Assert.Equal(Color.Blue.ToArgb(), RadarPixel(45, 120).ToArgb())
                           Assert.Equal(Color.Green.ToArgb(), RadarPixel(50, 80).ToArgb())
                           Assert.Equal(Color.Black.ToArgb(), RadarPixel(20, 200).ToArgb())
                       End Sub)
        End Using
    End Sub

    ''' <summary>The radar image's pixel at an elevation and azimuth: the zenith in the middle, north up.</summary>
    Friend Shared Function RadarPixel(ByVal elevation As Double, ByVal azimuth As Double) As Color
        Dim image As Bitmap = F._radar.Image
        ' The radius goes linearly from a ring 14 pixels inside the edge at elevation 0 to the
        ' centre at 90; on a 200-pixel-wide image, elevation 45 gives (100 - 14) × 45 / 90 = 43.
        Dim r As Double = (image.Width / 2 - 14) * (90 - elevation) / 90
        ' Below the item's text, inside its circle.
        Return image.GetPixel(CInt(image.Width / 2 + r * Math.Sin(azimuth * Math.PI / 180)), CInt(image.Height / 2 - r * Math.Cos(azimuth * Math.PI / 180)) + 9)
    End Function

    <Theory>
    <InlineData("$PMTK705,GV_TEST_1.0,0007,GPS-SIM,1.0", "GV_TEST_1.0 0007")>
    <InlineData("@GVI\r\n0102030A00050607080B [GVI] Done\r\n", "1.2.3.10_5.6.7.8")>
    <InlineData("@GVI\r\n0102030A00050607080B[GVI] Done\r\n", "1.2.3.10_5.6.7.8")>
    <InlineData("$PSTMVER,GNSSLIB_8.4.18.25_ARM", "8.4.18.25")>
    Public Sub TheFirmwareReplyGoesIntoTheTitle_AndTheEPOEndDateIsShown(ByVal reply As String, ByVal firmware As String)
        Using h As New Harness(Harness.Scenario.Replace("$PMTK705,GV_TEST_1.0,0007,GPS-SIM,1.0", reply))
            h.Connect()
            Dim title As String = "GPS Viewer " & GetType(Form1).Assembly.GetName().Version.ToString() & " - FW: " & firmware
            Harness.WaitFor(Function() F.Text = title, "the title shows the firmware")
            Harness.WaitFor(Function() F.lblExpDate.Text <> "", "the EPO date is shown")
            ' The last set starts at week 2449 + 345600 s and lasts 6 hours; UTC is 18 s behind GPS time.
            Assert.Equal("2026/12/17 05:59 UTC", Harness.Ui(Function() F.lblExpDate.Text))
            ' The acknowledgement timer must have stopped once the reply has been handled.
            Assert.False(Harness.Ui(Function() F.GetACKTimer.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub TheEPOFileFollowsTheChosenPeriod()
        Using h As New Harness(Nothing)
            ' Both the download path and the temporary path switch file name with the chosen radio
            ' button.
            Harness.Ui(Sub() F.RadioButton2.Checked = True)
            Assert.EndsWith("MTK14.EPO", Harness.Ui(Function() F.strFTPPath))
            Assert.EndsWith("MTK14.EPO", Harness.Ui(Function() F.strTempPath))
            Harness.Ui(Sub() F.RadioButton1.Checked = True)
            Assert.EndsWith("MTK7d.EPO", Harness.Ui(Function() F.strFTPPath))
            Assert.EndsWith("MTK7d.EPO", Harness.Ui(Function() F.strTempPath))
        End Using
    End Sub

    <Fact>
    Public Sub GGA_LocalTimeStaysOnTheSameDayWestOfUTC_AndAnEmptyPositionShowsZero()
        Using h As New Harness(Nothing)
            Harness.Ui(Sub()
                           ' At UTC-5, 22:30 becomes 17:30 without crossing midnight.
                           F.tzi.Bias = 300
                           F.PhraseGGA("$GPGGA,223000.000,,,,,0,00,,,M,,M,,*4F")
                           Assert.Equal("17:30:00", F.lbTime.Text)
                           Assert.Equal(0, F.Date_Acc)
                           ' Empty latitude and longitude fields show 0.0° without a hemisphere
                           ' letter.
                           Assert.Equal("0.0°", F.lbLat.Text)
                           Assert.Equal("0.0°", F.lbLon.Text)
                           ' 18:10 UTC is 23:40 the same day at UTC+5:30.
                           F.tzi.Bias = -330
                           F.PhraseGGA("$GPGGA,181000.000,,,,,0,00,,,M,,M,,*4F")
                           Assert.Equal("23:40:00", F.lbTime.Text)
                           Assert.Equal(0, F.Date_Acc)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub GSA_FixKindsAndTheActiveSatelliteLists()
        Using h As New Harness(Nothing)
            Harness.Ui(Sub()
                           F.PhraseGGA("$GPGGA,223000.000,2307.1225,N,12016.4410,E,2,03,1.0,35.2,M,17.1,M,,*00")
                           ' Mode 1 means no fix: red text and blFix false; mode 2 gives 2D, and
                           ' mode 3 after the GGA quality of 2 above reads 3D DGPS.
                           F.PhraseGSA("$GPGSA,A,1,,,,,,,,,,,,,9.9,9.9,9.9*00")
                           Assert.Equal("No Fix", F.lbFixtype.Text)
                           Assert.Equal(Color.Red, F.lbFixtype.ForeColor)
                           Assert.False(F.blFix)
                           F.PhraseGLGSA("$GLGSA,A,2,70,,,,,,,,,,,,2.0,1.5,1.2*00")
                           Assert.Equal("2D", F.lbFixtype.Text)
                           Assert.True(F.blFix)
                           F.PhraseGNGSA("$GNGSA,A,3,66,67,68,,,,,,,,,,1.4,0.9,1.1*00")
                           Assert.Equal("3D DGPS", F.lbFixtype.Text)
                           ' PRNs 66 to 68 from GNGSA go to the GLONASS list, each followed by a
                           ' comma.
                           Assert.Equal("66,67,68,", F.strActGLOSat)
                           F.PhraseBDGSA("$BDGSA,A,3,03,11,,,,,,,,,,,1.4,0.9,1.1*00")
                           Assert.Equal("03,11,,", F.strActBDSat)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub GSV_PRNRangesGiveTheirLettersAndColours()
        Using h As New Harness(Nothing)
            Harness.Ui(Sub()
                           ' Only 193 and BeiDou 03 are marked in use before InitSNR clears the
                           ' chart for the two GSV sentences.
                           F.strActSat = "193,"
                           F.strActBDSat = "03,"
                           F.InitSNR()
                           F.PhraseGPGSV("$GPGSV,1,1,04,193,40,90,35,33,20,100,30,100,10,10,20,07,30,30,*00")
                           F.PhraseGPGSV("$BDGSV,1,1,02,03,60,180,44,20,30,90,38*00")
                           Dim bars = F.Chart1.Series(0).Points.Select(Function(p) p.AxisLabel & " " & p.Color.Name)
                           ' 193 gets Q, 33 gets S, 100 gets no letter and grey, and 07 with no
                           ' SNR gets no bar; unused BeiDou 20 is ARGB ffffc0c0.
                           Assert.Equal({"Q193 Blue", "S33 LightBlue", " LightGray", "B03 Red", "B20 ffffc0c0"}, bars)
                           ' BeiDou 03, being in use, is drawn red at elevation 60, azimuth 180.
                           Assert.Equal(Color.Red.ToArgb(), RadarPixel(60, 180).ToArgb())
                           Assert.Equal(5, F.AllDisp_Sat_Num)
                       End Sub)
        End Using
    End Sub

End Class
