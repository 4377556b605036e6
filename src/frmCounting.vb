''' <summary>
''' Shows an endless marquee progress bar, set up on load, for work whose length is not measured.
''' </summary>
Public Class frmCounting

    Private Sub frmCounting_Load(ByVal sender As Object, _
                           ByVal e As System.EventArgs) _
                           Handles MyBase.Load

        ProgressBar1.Style = ProgressBarStyle.Marquee
        ProgressBar1.MarqueeAnimationSpeed = 80
    End Sub


End Class
