' Stand-in for the SpPerfChart performance chart control, which no package registry serves.
' GPS Viewer only declares fields of this type; no job calls a member of it.
Namespace SpPerfChart

    Public Class PerfChart
        Inherits UserControl
    End Class

End Namespace
