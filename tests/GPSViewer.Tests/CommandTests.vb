Imports _GPS_Viewer

''' <summary>The PMTK commands that the buttons send, and what the replies show.</summary>
Public Class CommandTests

    <Fact>
    Public Sub PowerSavingCommandsReachTheReceiverAndAreShown()
        Using h As New Harness()
            h.Connect()
            Harness.Click(F.btnStandby)
            Assert.EndsWith("(checksum ok)", h.Received("$PMTK161,0*28"))
            Assert.Equal("Standby Mode Cmd: $PMTK161,0*28", Harness.Ui(Function() F.lbCmd1.Text))
            ' The value set here has to appear as the last field of the PMTK225 command checked
            ' two steps below.
            Harness.Ui(Sub() F.num4.Value = 20000)
            Harness.Click(F.btnPeriodicSet)
            Assert.EndsWith("(checksum ok)", h.Received("$PMTK225,1,1000,9000,0,20000*"))
            Assert.StartsWith("Periodic Mode Cmd: $PMTK225,1,1000,9000,0,20000*", Harness.Ui(Function() F.lbCmd2.Text))
            Harness.Click(F.btnPeriodicEPH)
            Assert.EndsWith("(checksum ok)", h.Received("$PMTK223,1,1,30,180000,60000*"))
            Harness.Ui(Sub() F.RadioButton3.Checked = True)
            Harness.Click(F.btnALSet)
            ' Received fails only by timing out, so this step checks that the command arrived and
            ' says nothing about its checksum.
            h.Received("$PMTK225,8*23")
            Assert.Equal("AlwaysLocate Mode On Cmd: $PMTK225,8*23", Harness.Ui(Function() F.lbCmd3.Text))
            Harness.Ui(Sub() F.RadioButton4.Checked = True)
            Harness.Click(F.btnALSet)
            h.Received("$PMTK225,0*2B")
        End Using
    End Sub

    <Fact>
    Public Sub RestartsReachTheReceiver_AndOnceTheFixIsLostTheBarsAndRadarAreCleared()
        Using h As New Harness()
            h.Connect()
            ' Waiting for bars first means the clearing checked at the end is a real change from a
            ' drawn state.
            Harness.WaitFor(Function() F.Chart1.Series(0).Points.Count > 0, "the bars are drawn")
            ' This label is given a value here so that the empty text expected later shows the
            ' form cleared it.
            Harness.Ui(Sub() F.lbSec.Text = "12")
            For Each button As Button In {F.btnHot, F.btnWarm, F.btnFR, F.btnCold}
                Harness.Click(button)
            Next
            h.Received("$PMTK101*32")
            h.Received("$PMTK102*31")
            h.Received("$PMTK104*37")
            h.Received("$PMTK103*30")
            Harness.WaitFor(Function() Not F.CheckTimer.Enabled, "CheckTimer sees the fix lost")
            ' All three checks run in one call on the UI thread, so they see the form at the same
            ' moment.
            Harness.Ui(Sub()
                           Assert.Equal(0, F.Chart1.Series(0).Points.Count)
                           Assert.Equal("", F.lbSec.Text)
                           ' Satellite 05 sits at elevation 45 and azimuth 120 in the scenario. A
                           ' black pixel there means the radar was redrawn without it, because
                           ' black is the radar's background.
                           Assert.Equal(Color.Black.ToArgb(), ReceiverTests.RadarPixel(45, 120).ToArgb())
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub CheckTimer_KeepsRunningWhileTheFixHolds()
        Using h As New Harness()
            h.Connect()
            ' The fix is never lost in this test, so the timer is switched on by hand.
            Harness.Ui(Sub() F.CheckTimer.Enabled = True)
            ' Sleeping one full interval plus a second lets at least one tick run while the fix
            ' holds.
            Threading.Thread.Sleep(F.CheckTimer.Interval + 1000)
            Assert.True(Harness.Ui(Function() F.CheckTimer.Enabled And F.Chart1.Series(0).Points.Count > 0))
        End Using
    End Sub

    <Fact>
    Public Sub AICAndEASYCommands_AndTheEASYQueryLightsItsLabels()
        Using h As New Harness()
            h.Connect()
            Harness.Ui(Sub() F.RadioButton5.Checked = True)
            Harness.Click(F.btnAIC)
            h.Received("$PMTK286,1*23")
            Assert.Equal("Enable AIC function Cmd: $PMTK286,1*23", Harness.Ui(Function() F.lbCmd4.Text))
            Harness.Ui(Sub() F.RadioButton8.Checked = True)
            Harness.Click(F.btnEASY)
            h.Received("$PMTK869,1,0*34")
            ' lbJ1 is lit by hand so that its expected False in the final check shows the reply
            ' turned it off.
            Harness.Ui(Sub() F.lbJ1.Enabled = True)
            Harness.Click(F.btnEASYQuery)
            ' The command label is checked straight after the click, before any reply can arrive.
            Assert.Equal("Query EASY Status Cmd: $PMTK869,0*29", Harness.Ui(Function() F.lbCmd6.Text))
            ' EASY is off now and has two days: the reply lights lbJ2 and lbJ3 only.
            Harness.WaitFor(Function() F.lbJ2.Enabled, "the EASY reply is shown")
            Assert.Equal({False, True, True, False}, Harness.Ui(Function() {F.lbJ1.Enabled, F.lbJ2.Enabled, F.lbJ3.Enabled, F.lbJ4.Enabled}))
        End Using
    End Sub

    <Fact>
    Public Sub LOCUSStatusStartStopAndErase()
        Using h As New Harness()
            h.Connect()
            Harness.Click(F.btnLOXQuery)
            Harness.WaitFor(Function() F.btnLOXStatus.Enabled, "the logger status is shown")
            Harness.Ui(Sub()
                           ' From the scenario's logger line "7,1,12,4103,15,0,0,1,3,1": serial 7,
                           ' type 1, interval 15 and 3 records, with status 1 shown as Stopped.
                           ' Because logging is stopped, the button offers Start Log.
                           Assert.Equal({"7", "FullStop", "15 s", "Stopped", "3", "Start Log"}, {F.lbSerial.Text, F.lbType.Text, F.lbInterval.Text, F.lbStatus.Text, F.lbNumber.Text, F.btnLOXStatus.Text})
                           ' Mode 12: normal and interval. Content 0x1007: UTC, valid, latitude and, in the second byte, NSAT.
                           Assert.Equal({False, False, True, True, False, False}, {F.cbAL.Checked, F.cbFix.Checked, F.cbNormal.Checked, F.cbInterval.Checked, F.cbDistance.Checked, F.cbSpeed.Checked})
                           Assert.Equal({True, True, True, False, False, False, False, False, True}, {F.cbUTC.Checked, F.cbValid.Checked, F.cbLAT.Checked, F.cbLON.Checked, F.cbHGT.Checked, F.cbSPD.Checked, F.cbTRK.Checked, F.cbHDOP.Checked, F.cbNSAT.Checked})
                       End Sub)
            Harness.Click(F.btnLOXStatus)
            ' The button stays disabled from the click until a status reply comes back.
            Assert.False(Harness.Ui(Function() F.btnLOXStatus.Enabled))
            h.Received("$PMTK185,0*22")
            Harness.WaitFor(Function() F.btnLOXStatus.Enabled AndAlso F.btnLOXStatus.Text = "Stop Log", "the ACK brings the new status")
            Assert.Equal("Logging", Harness.Ui(Function() F.lbStatus.Text))
            Harness.Answer(F.btnLOXErase, DialogResult.Yes)
            h.Received("$PMTK184,1*22")
            Harness.WaitFor(Function() F.lbNumber.Text = "0", "the erased logger's status")
        End Using
    End Sub

    <Fact>
    Public Sub CheckSum_IsAlwaysTwoHexDigits()
        ' Passing Nothing starts no receiver and only shows Form1.
        Using h As New Harness(Nothing)
            ' P, M, T and K (0x50, 0x4D, 0x54, 0x4B) XOR to 0x02. The expected "02" keeps the
            ' leading zero. Adding 6, 0 and 5 gives 0x31.
            Assert.Equal("02", Harness.Ui(Function() _GPS_Viewer.My.MyProject.Forms.Form2.CheckSum("PMTK")))
            Assert.Equal("31", Harness.Ui(Function() _GPS_Viewer.My.MyProject.Forms.Form2.CheckSum("PMTK605")))
        End Using
    End Sub

End Class
