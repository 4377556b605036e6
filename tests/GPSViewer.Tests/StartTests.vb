''' <summary>
''' Starts the program through Harness and checks that Form1 comes up with its seven tab pages in
''' order and a title made of the product name and assembly version. It then shows the default Form2
''' and frmCounting instances and checks frmCounting's borderless marquee and Form2's READ button.
''' Both forms are closed again before the Harness is disposed.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Form1LoadsWithItsPagesAndTitle_AndForm2AndFrmCountingLoad()
        Using h As New Harness()
            Dim pages As String() = Harness.Ui(Function() Harness.Form1.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
            Assert.Equal({"GPS Status", "NMEA", "EPO", "Power Saving", "Restart", "AIC / EASY", "LOCUS"}, pages)
            Assert.Equal("GPS Viewer " & GetType(_GPS_Viewer.Form1).Assembly.GetName().Version.ToString(), Harness.Ui(Function() Harness.Form1.Text))
            Harness.Ui(Sub()
                           _GPS_Viewer.My.MyProject.Forms.Form2.Show()
                           _GPS_Viewer.My.MyProject.Forms.frmCounting.Show()
                       End Sub)
            Assert.Equal(ProgressBarStyle.Marquee, Harness.Ui(Function() _GPS_Viewer.My.MyProject.Forms.frmCounting.ProgressBar1.Style))
            Assert.Equal(FormBorderStyle.None, Harness.Ui(Function() _GPS_Viewer.My.MyProject.Forms.frmCounting.FormBorderStyle))
            Assert.Equal("READ", Harness.Ui(Function() _GPS_Viewer.My.MyProject.Forms.Form2.btnOK.Text))
            Harness.Ui(Sub()
                           _GPS_Viewer.My.MyProject.Forms.Form2.Close()
                           _GPS_Viewer.My.MyProject.Forms.frmCounting.Close()
                       End Sub)
        End Using
    End Sub

End Class
