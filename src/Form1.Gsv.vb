Imports System.Timers
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '//Variables Definitions
    '/////////////////////////////////////////////////////////////////////////////////////////////

    Public Sub PhraseGPGSV(ByVal strGSV As Object)      'GPGSV - GPS Satellites in View: Syntax $GPGSV, no. of msg, voted. No, prn no. of satellites in view, elevation in deg, azimuth in deg, SNR(C/No), ...
        ' A failing statement is skipped and the next one still runs, so a bad field can leave a
        ' bar without a label or colour.
        On Error Resume Next
        Dim arrGSV As Array = Split(strGSV, ",")
        Dim i As Integer
        Dim radaritem As Blaney.RadarItem
        ' This strips the "*xx" checksum from the last field. If there is no "*", Substring
        ' throws, and On Error Resume Next leaves the field unchanged.
        arrGSV(arrGSV.Length - 1) = arrGSV(arrGSV.Length - 1).ToString.Substring(0, arrGSV(arrGSV.Length - 1).ToString.IndexOf("*", 0))         'Remove check sum "*xx"
        For i = 1 To 4
            ' Satellite blocks take four fields each: PRN at i*4, elevation at i*4+1, azimuth at
            ' i*4+2 and SNR at i*4+3. For example, i = 2 reads fields 8 to 11. Short final
            ' messages hold fewer blocks, so the loop stops early.
            If arrGSV.Length - 1 < (i * 4) + 3 Then
                Exit For
            End If
            ' A satellite with an empty SNR gets no bar, no radar dot and no count.
            If arrGSV(i * 4 + 3) <> "" Then
                ' The point is added before it is indexed by AllDisp_Sat_Num, so AllDisp_Sat_Num
                ' must always equal the new point's index. Reset it whenever Series(0) is cleared.
                Chart1.Series(0).Points.Add(Val(arrGSV(i * 4 + 3)))     'SNR
                'Insert the text of satellite ID instead of Numerical Value:
                If Val(arrGSV(i * 4)) > 0 And (Val(arrGSV(i * 4)) < 33 Or InStr(arrGSV(0), "BDGSV") <> 0) Then      'It is the GPS satellites (prn no. 00 - 32), or BeiDou
                    ' BeiDou PRNs overlap the GPS and SBAS ranges, so only the "BDGSV" talker
                    ' tells them apart.
                    If InStr(arrGSV(0), "BDGSV") <> 0 Then
                        Chart1.Series(0).Points(AllDisp_Sat_Num).AxisLabel = "B" & arrGSV(i * 4)            'Change the axis label text into satellite no.
                        If InStr("," & strActBDSat, "," & arrGSV(i * 4) & ",") > 0 Then
                            ' The key is PRN + 100, so BeiDou 5 becomes 105 and does not collide
                            ' with GPS 5 on the radar. The azimuth field is passed before
                            ' elevation.
                            radaritem = New Blaney.CircleRadarItem(arrGSV(i * 4) + 100, arrGSV(i * 4), 24, Val(arrGSV(i * 4 + 2)), Val(arrGSV(i * 4 + 1)), Brushes.White, Brushes.Red) 'Add Red Dots to represent satellites locating on radar.
                            _radar.AddItem(radaritem)
                            Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.Red
                        Else
                            Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.FromArgb(255, 192, 192)
                        End If
                    Else
                        Chart1.Series(0).Points(AllDisp_Sat_Num).AxisLabel = "G" & arrGSV(i * 4)            'Change the axis label text into satellite no.
                        If InStr("," & strActSat, "," & arrGSV(i * 4) & ",") > 0 Then
                            radaritem = New Blaney.CircleRadarItem(arrGSV(i * 4), arrGSV(i * 4), 24, Val(arrGSV(i * 4 + 2)), Val(arrGSV(i * 4 + 1)), Brushes.White, Brushes.Blue) 'Add Blue Dots to represent satellites locating on radar.
                            _radar.AddItem(radaritem)
                            Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.Blue
                        Else
                            Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.LightBlue
                        End If
                    End If
                    Disp_Sat_Num = Disp_Sat_Num + 1         'Add satellite number
                ElseIf Val(arrGSV(i * 4)) >= 33 And Val(arrGSV(i * 4)) <= 52 Then
                    Chart1.Series(0).Points(AllDisp_Sat_Num).AxisLabel = "S" & arrGSV(i * 4)            'Change the axis label text into satellite no.
                    If InStr("," & strActSat, "," & arrGSV(i * 4) & ",") > 0 Then
                        radaritem = New Blaney.CircleRadarItem(arrGSV(i * 4), arrGSV(i * 4), 24, Val(arrGSV(i * 4 + 2)), Val(arrGSV(i * 4 + 1)), Brushes.White, Brushes.Blue) 'Add Blue Dots to represent satellites locating on radar.
                        _radar.AddItem(radaritem)
                        Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.Blue
                    Else
                        Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.LightBlue
                    End If
                Else        'GLONASS: based on NMEA Spec
                    If Val(arrGSV(i * 4)) >= 65 And Val(arrGSV(i * 4)) <= 96 Then
                        Chart1.Series(0).Points(AllDisp_Sat_Num).AxisLabel = "R" & arrGSV(i * 4)            'Change the axis label text into satellite no.
                        If InStr("," & strActGLOSat, "," & arrGSV(i * 4) & ",") > 0 Then
                            radaritem = New Blaney.CircleRadarItem(arrGSV(i * 4), arrGSV(i * 4), 24, Val(arrGSV(i * 4 + 2)), Val(arrGSV(i * 4 + 1)), Brushes.White, Brushes.Green) 'Add Green Dots to represent satellites locating on radar.
                            _radar.AddItem(radaritem)
                            Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.Green
                        Else
                            Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.LightGreen
                        End If
                        GDisp_Sat_Num = GDisp_Sat_Num + 1
                    ElseIf Val(arrGSV(i * 4)) >= 193 And Val(arrGSV(i * 4)) <= 197 Then      'QZSS satellites (prn no. 193 - 197)
                        Chart1.Series(0).Points(AllDisp_Sat_Num).AxisLabel = "Q" & arrGSV(i * 4)            'Change the axis label text into satellite no.
                        If InStr("," & strActSat, "," & arrGSV(i * 4) & ",") > 0 Then
                            radaritem = New Blaney.CircleRadarItem(arrGSV(i * 4), arrGSV(i * 4), 24, Val(arrGSV(i * 4 + 2)), Val(arrGSV(i * 4 + 1)), Brushes.White, Brushes.Blue) 'Add Blue Dots to represent satellites locating on radar.
                            _radar.AddItem(radaritem)
                            Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.Blue
                        Else
                            Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.LightBlue
                        End If
                    Else        'Other Value
                        ' Unknown PRNs, including non-numeric ones that Val reads as 0, get a grey
                        ' bar with no label but are still counted.
                        Chart1.Series(0).Points(AllDisp_Sat_Num).Color = Color.LightGray
                    End If
                End If
                AllDisp_Sat_Num = AllDisp_Sat_Num + 1
            End If
        Next
    End Sub
End Class
