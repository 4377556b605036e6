Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub PhraseGGA(ByVal strGGA)
        'Phrase for GGA strings

        flagGGA = True

        ' A sentence with missing fields makes an index lookup fail. Resume Next skips only that
        ' statement, so its label keeps its previous text.
        On Error Resume Next
        Dim arrGGA As Array = Split(strGGA, ",")

        On Error Resume Next
        ' The GSA handlers read this count to size their satellite loops, so each cycle's GGA must
        ' be parsed before its GSA sentences.
        Act_Sat_Num = Val(arrGGA(7)) 'Actual satellits in fix

        ' The GSA handlers show "3D DGPS" only when this value is 2.
        PFI = Val(arrGGA(6)) 'Phase Quality Fix Indicator 2= DGPS  5=RTK float 4=RTK fix

        ' Bias is in minutes. Adding a day before Mod keeps the time at 0 or above. For UTC 22:30 and
        ' bias -330: 1350 + 330 + 1440 = 3120, and 3120 Mod 1440 = 240, giving "04:00".
        Dim intLocalMin As Integer = Val(Microsoft.VisualBasic.Left(arrGGA(1), 2)) * 60 + Val(Mid(arrGGA(1), 3, 2)) - tzi.Bias
        lbTime.Text = Format(((intLocalMin + 1440) Mod 1440) \ 60, "#00") + ":" + Format((intLocalMin + 1440) Mod 60, "00") + ":" + Mid(arrGGA(1), 5, 2) 'Kirjutame aja

        ' For the same input, 1680 \ 1440 = 1, so the local time has crossed midnight.
        If intLocalMin \ 1440 > 0 Then Date_Acc = 1 Else Date_Acc = 0
        'Collection date accumulate count. UTC time not incresisng when GPS time overlap. So I add 1 to day, base on time.

        If Val(arrGGA(2)) > 0 Then
            ' Two-digit degrees plus minutes over 60. "6207.4074" gives 62 + 7.4074 / 60 =
            ' 62.123457. An empty field gives Val 0 and the else branch.
            lbLat.Text = arrGGA(3) + " " + Format(Val(Microsoft.VisualBasic.Left(arrGGA(2), 2)) + Val(Mid(arrGGA(2), 3)) / 60, "#0.000000") + "°"
            'Latitude, longitude: Dddnn,nnnn. dd - degrees, nn,nnnn - minutes.
            'Real Lat - 62.1234567 -> to minutes 62*60 = 3720  + fraction 0.1234567*60=7.407402
            'Real Lon - 6.1234567 -> 360 + 7.40

        Else
            lbLat.Text = Format(0, "0.0°")

        End If

        'After calculating N - 3720+7.40 = 3727.407402 minutes. Real degree 62.123.. and minute 27.407402!

        If Val(arrGGA(4)) > 0 Then
            ' Longitude has three degree digits. "00607.4074" gives 6 + 7.4074 / 60 = 6.123457.
            lbLon.Text = arrGGA(5) + " " + Format(Val(Microsoft.VisualBasic.Left(arrGGA(4), 3)) + Val(Mid(arrGGA(4), 4)) / 60, "##0.000000") + "°"
        Else
            lbLon.Text = Format(0, "0.0°")

        End If

        lbAlt.Text = Format(Val(arrGGA(9)) + Val(arrGGA(11)), "##0.000") + " m" 'Ellipsoid height= Altitude + Delta Altitude

    End Sub

    Public Sub PhraseGSA(ByVal strGSA)

        'Phrase for GPS GSA strings

        On Error Resume Next
        strActSat = ""
        Dim arrGSA As Array = Split(strGSA, ",")
        ' Any mode other than 1, 2 or 3 leaves the fix label and flags unchanged.
        Select Case Val(arrGSA(2))
            Case 1
                lbFixtype.ForeColor = Color.Red
                lbFixtype.Text = "No Fix"
                FixType = 1
                blFix = False
            Case 2
                lbFixtype.ForeColor = Color.Green
                lbFixtype.Text = "2D"
                FixType = 2
                blFix = True
            Case 3
                lbFixtype.ForeColor = Color.Green
                If PFI = 2 Then
                    lbFixtype.Text = "3D DGPS"
                Else
                    lbFixtype.Text = "3D SPS"
                End If
                FixType = 3
                blFix = True
        End Select


        If Act_Sat_Num > 0 Then
            ' At most 12 satellite fields exist, 3 to 14. IDs from 65 to 96 are counted as
            ' GLONASS, and every other ID that is not empty as GPS.
            For i As Single = 0 To Act_Sat_Num - 1
                If i = 12 Then Exit For
                If Val(arrGSA(i + 3)) >= 65 And Val(arrGSA(i + 3)) <= 96 Then
                    intGLOCount = intGLOCount + 1
                    strActGLOSat += arrGSA(i + 3) + ","

                ElseIf arrGSA(i + 3) <> "" Then
                    intGPSCount = intGPSCount + 1
                    strActSat += arrGSA(i + 3) + ","

                End If

            Next

        End If

        ' Val stops at the first non-numeric character, so the checksum on the last field
        ' ("1.2*3C") still reads as 1.2.
        lbPD.Text = Format(Val(arrGSA(15)), "#0.0")
        lbHD.Text = Format(Val(arrGSA(16)), "#0.0")
        lbVD.Text = Format(Val(arrGSA(17)), "#0.0")

    End Sub

    Public Sub PhraseBDGSA(ByVal strGSA)

        'Phrase for Beidou GSA strings
        On Error Resume Next
        strActBDSat = ""

        Dim arrGSA As Array = Split(strGSA, ",")
        Select Case Val(arrGSA(2))
            Case 1
                lbFixtype.ForeColor = Color.Red
                lbFixtype.Text = "No Fix"
                FixType = 1
                blFix = False
            Case 2
                lbFixtype.ForeColor = Color.Green
                lbFixtype.Text = "2D"
                FixType = 2
                blFix = True
            Case 3
                lbFixtype.ForeColor = Color.Green
                If PFI = 2 Then
                    lbFixtype.Text = "3D DGPS"
                Else
                    lbFixtype.Text = "3D SPS"
                End If
                FixType = 3
                blFix = True
        End Select

        If Act_Sat_Num > 0 Then
            For i As Integer = 0 To Act_Sat_Num - 1
                If i = 12 Then Exit Sub
                strActBDSat += arrGSA(i + 3) + ","
            Next
        End If

    End Sub

    Public Sub PhraseGLGSA(ByVal strGSA)

        'Phrase for GLONASS GSA strings
        On Error Resume Next
        strActGLOSat = ""

        Dim arrGSA As Array = Split(strGSA, ",")
        Select Case Val(arrGSA(2))
            Case 1
                lbFixtype.ForeColor = Color.Red
                lbFixtype.Text = "No Fix"
                FixType = 1
                blFix = False
            Case 2
                lbFixtype.ForeColor = Color.Green
                lbFixtype.Text = "2D"
                FixType = 2
                blFix = True
            Case 3
                lbFixtype.ForeColor = Color.Green
                If PFI = 2 Then
                    lbFixtype.Text = "3D DGPS"
                Else
                    lbFixtype.Text = "3D SPS"
                End If
                FixType = 3
                blFix = True
        End Select

        If Act_Sat_Num > 0 Then
            For i As Integer = 0 To Act_Sat_Num - 1
                ' At most 12 satellite fields exist, 3 to 14.
                If i = 12 Then Exit For
                strActGLOSat += arrGSA(i + 3) + ","
            Next
        End If
        lbPD.Text = Format(Val(arrGSA(15)), "#0.0")
        lbHD.Text = Format(Val(arrGSA(16)), "#0.0")
        lbVD.Text = Format(Val(arrGSA(17)), "#0.0")

    End Sub
    Public Sub PhraseGNGSA(ByVal strGSA)

        'Phrase for GNSS GSA strings
        On Error Resume Next

        Dim arrGSA As Array = Split(strGSA, ",")
        Dim i As Integer

        Select Case Val(arrGSA(2))
            Case 1
                lbFixtype.ForeColor = Color.Red
                lbFixtype.Text = "No Fix"
                FixType = 1
                blFix = False
            Case 2
                lbFixtype.ForeColor = Color.Green
                lbFixtype.Text = "2D"
                FixType = 2
                blFix = True
            Case 3
                lbFixtype.ForeColor = Color.Green
                If PFI = 2 Then
                    lbFixtype.Text = "3D DGPS"
                Else
                    lbFixtype.Text = "3D SPS"
                End If
                FixType = 3
                blFix = True
        End Select

        If Act_Sat_Num > 0 Then
            ' i is still 0 here, so the first satellite ID decides the constellation for the whole
            ' sentence.
            If arrGSA(i + 3) <> "" Then
                If Val(arrGSA(i + 3)) >= 65 And Val(arrGSA(i + 3)) <= 96 Then

                    strActGLOSat = ""
                    For i = 0 To Act_Sat_Num - 1
                        ' At most 12 satellite fields exist, 3 to 14, and i + 3 stays below the
                        ' last index.
                        If (i) < 12 And (i) < arrGSA.Length - 4 Then strActGLOSat += arrGSA(i + 3) + ","
                    Next

                Else

                    strActSat = ""
                    For i = 0 To Act_Sat_Num - 1
                        If (i) < 12 And (i) < arrGSA.Length - 4 Then strActSat += arrGSA(i + 3) + ","
                    Next


                End If
            End If
        End If


        lbPD.Text = Format(Val(arrGSA(15)), "#0.0")
        lbHD.Text = Format(Val(arrGSA(16)), "#0.0")
        lbVD.Text = Format(Val(arrGSA(17)), "#0.0")

    End Sub

End Class
