' Holds the form's command handlers for a GPS receiver on SerialPort1. Buttons and radio buttons
' build or pick command sentences, write them to the port with a newline, and record the requested
' mode in shared fields such as PowerSavingMode, intTTFF and AICMode. Replies are not read where
' they are sent: GetACKTimer_Tick scans the shared strdata text for known reply tags, so handlers
' that expect an answer clear strdata first. The start buttons enable CheckTimer, which resets the
' satellite display when no fix is flagged. Other handlers append NMEA lines to a chosen file or
' turn an XML log into a map page opened in the browser.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks a fixed PMTK253 sentence with its checksum suffix already written in for each
    ''' supported rate and stores it in Binary_Mode. A rate not listed, such as 2400, matches no
    ''' Case, so Binary_Mode keeps whatever it held before.
    ''' </summary>
    Private Sub changeBinaryMode(ByVal Baudrate As Object)

        Select Case Baudrate
            Case 4800
                Binary_Mode = "$PMTK253,1,4800" & "*0B"
            Case 9600
                Binary_Mode = "$PMTK253,1,9600" & "*08"

            Case 14400
                Binary_Mode = "$PMTK253,1,14400" & "*36"

            Case 19200
                Binary_Mode = "$PMTK253,1,19200" & "*3D"

            Case 38400
                Binary_Mode = "$PMTK253,1,38400" & "*38"

            Case 57600
                Binary_Mode = "$PMTK253,1,57600" & "*33"

            Case 115200
                Binary_Mode = "$PMTK253,1,115200" & "*00"

        End Select

    End Sub

    ''' <summary>
    ''' Maps the choice of radio button to the EPO file to fetch and the temp path to save it to.
    ''' RadioButton1 selects the MTK7d file, and anything else selects MTK14.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            strFTPPath = "epo-server.example/MTK7d.EPO"
            strTempPath = My.Computer.FileSystem.SpecialDirectories.Temp + "\MTK7d.EPO"
        Else
            strFTPPath = "epo-server.example/MTK14.EPO"
            strTempPath = My.Computer.FileSystem.SpecialDirectories.Temp + "\MTK14.EPO"
        End If

    End Sub

    ''' <summary>
    ''' Reads RadioButton1 rather than its own button, so it gives the same paths as the handler
    ''' above whichever of the two events fires.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton1.Checked Then
            strFTPPath = "epo-server.example/MTK7d.EPO"
            strTempPath = My.Computer.FileSystem.SpecialDirectories.Temp + "\MTK7d.EPO"
        Else
            strFTPPath = "epo-server.example/MTK14.EPO"
            strTempPath = My.Computer.FileSystem.SpecialDirectories.Temp + "\MTK14.EPO"
        End If
    End Sub

    ''' <summary>
    ''' Runs on every tick while the port is open. It resends the EPO query and the firmware query,
    ''' then parses whatever replies have built up in strdata. It stops itself once a firmware
    ''' version is found.
    ''' </summary>
    Private Sub GetACKTimer_Tick(sender As System.Object, e As System.EventArgs) Handles GetACKTimer.Tick
        '-----------------------------MTK EPO Information
        Dim Fw_ver As String = ""
        Dim pos1 As Integer
        Dim pos2 As Integer
        If SerialPort1.IsOpen = True Then
            SerialPort1.Write(ChkEPO + vbNewLine)
            SerialPort1.WriteLine(CmdQueryFWversion + vbNewLine)
            ' InStr returns a 1-based position, and that value is then used as a 0-based index, so
            ' pos1 points just past the leading "P". The field numbers below count from "MTK707"
            ' as field 0.
            If InStr(strdata, "PMTK707") Then
                Dim EpoTemp(10) As String

                Dim sTemp As String
                ExpireFlag = False
                pos1 = InStr(strdata, "PMTK707")
                ' The "*" that starts the checksum bounds the sentence. Without a "*" the reply is
                ' treated as incomplete and left to a later tick.
                If strdata.IndexOf("*", pos1) > 0 Then

                    pos2 = strdata.IndexOf("*", pos1)

                    sTemp = strdata.Substring(pos1, pos2 - pos1)

                    ' With "$PMTK707,a,b,c,w,t,..." the text "MTK707,a,b,c,w,t" splits so that
                    ' index 4 is w (the GPS week) and index 5 is t (the time of week).
                    EpoTemp = Split(sTemp, ",")

                    intGPSWeek = EpoTemp(4)
                    intGPSTow = EpoTemp(5)
                    ' Adds 21600 to the time of week before the week and time are handed to
                    ' GPStoUTC.
                    intGPSTow = intGPSTow + 21600
                    GPStoUTC(intGPSWeek, intGPSTow)
                End If

                ' Shows the expiry label and stops the progress animation even if no "*" was found
                ' and no date was converted.
                lblExpDate.Visible = True
                PBar1.CylonRun = False

            End If
            '-----------------------------------MTK Firmware Version
            If InStr(strdata, "PMTK705") Then
                Dim sTemp2(4) As String
                pos1 = InStr(strdata, "PMTK705")
                If strdata.IndexOf("*", pos1) > 0 Then
                    pos2 = strdata.IndexOf("*", pos1)

                    sTemp2 = Split(strdata.Substring(pos1, pos2 - pos1), ",")

                    ' Joins fields 1 and 2 with a space. For example, "MTK705,AXN_1.0,5223,..."
                    ' gives "AXN_1.0 5223".
                    Fw_ver = sTemp2(1) + " " + sTemp2(2)
                    Me.Text = "GPS Viewer " + info + " - FW: " + Fw_ver
                    ' Finding the version ends the polling and hands over to NMATimer. This is the
                    ' only branch here that enables NMATimer.
                    GetACKTimer.Enabled = False
                    NMATimer.Enabled = True
                End If

            End If
            '-------------------------------Firmware Version
            If InStr(strdata, "@GVI") > 0 Then
                Dim ArrVer(20) As String
                Dim VersFound As Integer

                Dim strVers As String = ""
                Dim strHexStr As String = ""
                Dim intCount As Integer
                ' "@GVI" found at 0-based index i gives InStr i+1, so pos1 = i+6. As a 0-based
                ' start, that skips the tag and the two characters after it.
                pos1 = InStr(strdata, "@GVI") + 5

                If (InStr(pos1, strdata, "[GVI] Done") > 0) Then

                    VersFound = InStr(pos1, strdata, "[GVI] Done")
                    ' VersFound is a 1-based position used here as a 0-based end, so the slice
                    ' takes in the "[" of "[GVI] Done". The loop below reads whole pairs only.
                    strHexStr = strdata.Substring(pos1, VersFound - pos1)

                    Dim intStart As Integer = 0

                    ' Cuts the hex text into two-character pairs and keeps at most the 21 slots
                    ' ArrVer holds. An odd trailing character is dropped by the integer division.
                    For FwCount As Integer = 0 To Math.Min(strHexStr.Length \ 2, ArrVer.Length) - 1

                        ArrVer(FwCount) = strHexStr.Substring(intStart, 2)
                        intStart = intStart + 2 'Next hex value

                    Next

                    strVers = ""
                    strHexStr = ""

                    For intCount = 0 To ArrVer.Length - 1

                        If intCount < 4 Then
                            strVers = strVers + Trim(Str(Val("&H" + ArrVer(intCount)))) + "."
                        End If
                        If intCount > 4 And intCount < 9 Then
                            strHexStr = strHexStr + Trim(Str(Val("&H" + ArrVer(intCount)))) + "."
                        End If

                    Next
                    ' Drops the trailing "." left by the loops, so each part needs at least one
                    ' pair.
                    strVers = strVers.Remove(strVers.Length - 1, 1)
                    strHexStr = strHexStr.Remove(strHexStr.Length - 1, 1)
                    Me.Text = "GPS Viewer " + info + " - FW: " + strVers + "_" + strHexStr

                    GetACKTimer.Enabled = False

                End If
            End If
            '--------------------------------NMTK Firmware Version
            If InStr(strdata, "$PSTMVER") > 0 Then
                Dim VersFound As Integer
                Dim VersFound2 As Integer
                Dim strVers As String = ""
                ' Skips five characters past the start of the "$PSTMVER" tag before looking for
                ' underscores.
                pos1 = InStr(strdata, "$PSTMVER") + 5
                If (InStr(pos1, strdata, "_") > 0) Then
                    VersFound2 = InStr(pos1, strdata, "_") + 1
                    If InStr(VersFound2, strdata, "_") > 0 Then
                        VersFound = InStr(VersFound2, strdata, "_")
                        strVers = strdata.Substring(VersFound2 - 1, VersFound - VersFound2)
                        Me.Text = "GPS Viewer " + info + " - FW: " + strVers
                        GetACKTimer.Enabled = False

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The logger buttons set PowerSavingMode to -1, apparently so that the power-saving modes set
    ''' further down are not taken as the state.
    ''' </summary>
    Private Sub btnLOXQuery_Click(sender As System.Object, e As System.EventArgs) Handles btnLOXQuery.Click
        If SerialPort1.IsOpen = True Then
            PowerSavingMode = -1
            ' Clears the reply buffer so that the answer to this query is not mixed with older
            ' text.
            strdata = ""
            lbCmd5.Text = "Query Status Cmd: " + CmdLOXQuery_status
            SerialPort1.WriteLine(CmdLOXQuery_status + vbNewLine)
        End If
    End Sub

    Private Sub btnLOXErase_Click(sender As System.Object, e As System.EventArgs) Handles btnLOXErase.Click

        If SerialPort1.IsOpen = True Then
            ' Erasing needs a Yes in the confirm box; any other answer sends nothing.
            If MsgBox("Are you sure to Erase?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "GPS Viewer") = MsgBoxResult.Yes Then
                PowerSavingMode = -1
                lbCmd5.Text = "EraseFlash Cmd: " + CmdLOXEraseFlash
                SerialPort1.WriteLine(CmdLOXEraseFlash + vbNewLine)
            End If
        End If
    End Sub

    Private Sub btnLOXStatus_Click(sender As System.Object, e As System.EventArgs) Handles btnLOXStatus.Click
        If SerialPort1.IsOpen = True Then
            PowerSavingMode = -1
            strdata = ""
            ' The button's caption decides which command goes out. The button is then disabled so
            ' that it cannot be clicked again while the receiver answers.
            If btnLOXStatus.Text = "Start Log" Then
                lbCmd5.Text = "Start Log Cmd: " + CmdLOXStartLogger
                SerialPort1.WriteLine(CmdLOXStartLogger + vbNewLine)
                btnLOXStatus.Enabled = False
            End If
            If btnLOXStatus.Text = "Stop Log" Then
                lbCmd5.Text = "Stop Log Cmd: " + CmdLOXStopLogger
                SerialPort1.WriteLine(CmdLOXStopLogger + vbNewLine)
                btnLOXStatus.Enabled = False
            End If
        End If

    End Sub

    Private Sub btnLOXSave_Click(sender As System.Object, e As System.EventArgs) Handles btnLOXSave.Click
        If SerialPort1.IsOpen = True Then
            ' Form2 is only shown while the port is open. Parsing a saved file below needs no
            ' port.
            Form2.Show()
        End If

    End Sub

    Private Sub btnLOXParse_Click(sender As System.Object, e As System.EventArgs) Handles btnLOXParse.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Form2.Locus_Parser_Start(OpenFileDialog1.FileName)
        End If
    End Sub

    Private Sub btnLOXShowLog_Click(sender As System.Object, e As System.EventArgs) Handles btnLOXShowLog.Click

        ' Reads an XML log, builds one HTML page of map script from its first table, writes the
        ' page under the current directory and opens it.
        Dim ds As New DataSet
        Dim dt As New DataTable


        If OpenFileDialog2.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            'Encode
            Dim InputPts As New LatLon2
            Dim strEncoded As String = ""
            Dim strlat As String = ""
            Dim strlon As String = ""
            Dim html As String = ""
            Dim p As Integer = 0

            ds.ReadXml(OpenFileDialog2.FileName)
            dt = ds.Tables(0)
            Dim strFileG As String = ""

            'Header
            strFileG = strFileG + "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Strict//EN""  ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-strict.dtd"">" + vbNewLine
            strFileG = strFileG + "<html xmlns=""http://www.w3.org/1999/xhtml"" xmlns:v=""urn:schemas-microsoft-com:vml"">" + vbNewLine
            strFileG = strFileG + "<head>" + vbNewLine
            strFileG = strFileG + "<meta http-equiv=""content-type"" content=""text/html; charset=UTF-8""/>" + vbNewLine
            strFileG = strFileG + "<style type=""text/css"">" + vbNewLine
            strFileG = strFileG + "   @import url(""http://www.google.com/uds/css/gsearch.css"");" + vbNewLine
            strFileG = strFileG + "   @import url(""http://www.google.com/uds/solutions/localsearch/gmlocalsearch.css"");" + vbNewLine
            strFileG = strFileG + "   v\:* {behavior:url(#default#VML);}" + vbNewLine
            strFileG = strFileG + "</style>" + vbNewLine
            strFileG = strFileG + "<title>Map</title>" + vbNewLine
            strFileG = strFileG + "<script type=""text/javascript"" src=""http://maps.google.com/maps?file=api&amp;v=2&amp;sensor=false&amp;key=YOUR_API_KEY"">type=""text/javascript""></script>" + vbNewLine
            strFileG = strFileG + "<script type=""text/javascript"">" + vbNewLine + vbNewLine
            strFileG = strFileG + "//****************************************************************************" + vbNewLine
            strFileG = strFileG + "//[Revision Date] * 2011-09-07" + vbNewLine
            strFileG = strFileG + "//[Author] * Sam Sample, sam@mail.example, +000-0-0000000 EX.0000" + vbNewLine
            strFileG = strFileG + "//[Description] * GoogleMap display" + vbNewLine
            strFileG = strFileG + "//[Copyright] * Copyright (c) 2011 Sample Devices. All Right Reserved" + vbNewLine
            strFileG = strFileG + "//****************************************************************************" + vbNewLine + vbNewLine + vbNewLine
            'Java Script: LoadMap
            strFileG = strFileG + "    var map,divtag;" + vbNewLine
            strFileG = strFileG + "    var pts=[];" + vbNewLine
            strFileG = strFileG + "    function load() {" + vbNewLine
            strFileG = strFileG + "      if (GBrowserIsCompatible())  {" + vbNewLine
            strFileG = strFileG + vbTab + "    var mapOptions = {googleBarOptions : {style : ""new""}}" + vbNewLine
            strFileG = strFileG + "        divtag = document.getElementById(""map"");" + vbNewLine
            ' Sizes the map div from the browser window, leaving a margin.
            strFileG = strFileG + "        divtag.style.height = document.body.clientHeight-40;" + vbNewLine
            strFileG = strFileG + "        divtag.style.width = document.body.clientWidth-30;" + vbNewLine
            strFileG = strFileG + "        map = new GMap2(divtag,mapOptions);" + vbNewLine
            strFileG = strFileG + " " + vbTab + vbTab + "map.addControl(new GLargeMapControl());" + vbNewLine
            strFileG = strFileG + "        map.addControl(new GMapTypeControl());" + vbNewLine
            strFileG = strFileG + "        map.setCenter(new GLatLng(23.118708,120.274017), 15);" + vbNewLine
            strFileG = strFileG + "        loadData();" + vbNewLine
            strFileG = strFileG + "      }" + vbNewLine
            strFileG = strFileG + "    }" + vbNewLine + vbNewLine + vbNewLine
            strFileG = strFileG + vbTab + "function loadData() {" + vbNewLine

            ' R is 0-based, so pts[] in the page is indexed the same way as the table rows.
            For R = 0 To (dt.Rows.Count - 1)
                ' Lets the UI repaint during long logs, because the whole loop runs on the UI
                ' thread.
                Application.DoEvents()
                html = html + "Count: [<b>" & (R + 1) & "</b>]<br><br>"
                ' Stops at Count-2, so the last column of the table is never read.
                For C = 0 To (dt.Columns.Count - 2)

                    Select Case (dt.Columns(C).ColumnName)
                        Case "UTC"
                            html = html + dt.Columns(C).ColumnName + ": " + dt.Rows(R).Item(C).ToString + "<br>"

                        Case "FixType"
                            html = html + dt.Columns(C).ColumnName + ": " + dt.Rows(R).Item(C).ToString + "<br>"
                        Case "Lat"
                            ' strlat and strlon persist across rows. A row without its own Lat or
                            ' Lon reuses the previous row's values, and rows before the first
                            ' value add no point.
                            strlat = dt.Rows(R).Item(C).ToString
                            html = html + dt.Columns(C).ColumnName + ": " + dt.Rows(R).Item(C).ToString + "<br>"
                        Case "Lon"
                            strlon = dt.Rows(R).Item(C).ToString
                            html = html + dt.Columns(C).ColumnName + ": " + dt.Rows(R).Item(C).ToString + "<br>"
                        Case "HGT"
                            html = html + dt.Columns(C).ColumnName + ": " + dt.Rows(R).Item(C).ToString + "<br>"
                        Case "Speed"
                            html = html + dt.Columns(C).ColumnName + ": " + dt.Rows(R).Item(C).ToString + "<br>"
                        Case "Track"
                            html = html + dt.Columns(C).ColumnName + ": " + dt.Rows(R).Item(C).ToString + "<br>"
                        Case "HDOP"
                            html = html + dt.Columns(C).ColumnName + ": " + dt.Rows(R).Item(C).ToString + "<br>"
                        Case "SVinUsed"
                            html = html + dt.Columns(C).ColumnName + ": " + dt.Rows(R).Item(C).ToString + "<br>"

                    End Select


                Next


                If strlat.Length > 0 And strlon.Length > 0 Then
                    ' Re-centres the map on the point of the row with index 1 (the second row),
                    ' overriding the fixed centre set in load().
                    If R = 1 Then strFileG = strFileG + "        map.setCenter(new GLatLng(" + strlat + ", " + strlon + "), 15); " + vbNewLine
                    strFileG = strFileG + "        pts[" & R & "] = new GLatLng" + "(" + strlat + ", " + strlon + ");" + vbNewLine

                End If
            Next

            p = 0
            Dim enc As New ClassEncodePolyline
            strEncoded = enc.EncodeLatLong(InputPts)
            ' Doubles backslashes in the encoded text so that it can sit inside a JavaScript
            ' string. p moves past the inserted pair so that the same backslash is not found
            ' again, and the loop ends when no further backslash follows p.
            Do While 2 = 2
                If strEncoded.IndexOf("\", p) > 0 Then
                    p = strEncoded.IndexOf("\", p)
                    strEncoded = strEncoded.Insert(p, "\")
                    p = p + 2
                Else
                    Exit Do
                End If
            Loop

            '-----------------------------------DrawPolyline
            strFileG = strFileG + vbTab + "    map.addOverlay(new GPolyline(pts,""#00FF00"",4));" + vbNewLine

            strFileG = strFileG + "    }" + vbNewLine + vbNewLine + vbNewLine
            strFileG = strFileG + vbTab + "function createMarker(point,valueNSAT) {" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "var myIcon = new GIcon(G_DEFAULT_ICON); " + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "myIcon.iconSize = new GSize(20, 20); " + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "myIcon.shadowSize = new GSize(20, 20); " + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "myIcon.image = ""http://maps.google.com/mapfiles/kml/pal4/icon62.png""" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "markerOptions = { icon:myIcon };" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "var marker = new GMarker(point, markerOptions); " + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "GEvent.addListener(marker, ""click"", function() {" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "if (valueNSAT > 8){" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + vbTab + "var tabs = [new GInfoWindowTab(""Info"", ""<div style='width:700px'>"" + html + ""</div>"")]; }" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "else if (valueNSAT > 10){" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + vbTab + "var tabs = [new GInfoWindowTab(""Info"", ""<div style='width:1000px'>"" + html + ""</div>"")]; }" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "else {" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + vbTab + "var tabs = [new GInfoWindowTab(""Info"", ""<div style='width:500px'>"" + html + ""</div>"")]; }" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "marker.openInfoWindowHtml(tabs);" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "});" + vbNewLine
            strFileG = strFileG + vbTab + vbTab + "return marker; }" + vbNewLine + vbNewLine + vbNewLine
            'Draw PolyLine
            strFileG = strFileG + vbTab + "function addEncodedPolyline(xencoded,xlevel) {" + vbNewLine
            ' Defines a function that draws an encoded polyline with levels, for a caller that
            ' passes the encoded points and level strings.
            strFileG = strFileG + "        " + vbTab + "polyline = new GPolyline.fromEncoded(" + vbNewLine
            strFileG = strFileG + "            {" + vbNewLine
            strFileG = strFileG + "                color:""#9900FF""," + vbNewLine
            strFileG = strFileG + "                opacity: 0.6," + vbNewLine
            strFileG = strFileG + "                weight: 6," + vbNewLine
            strFileG = strFileG + "                points: xencoded," + vbNewLine
            strFileG = strFileG + "                levels: xlevel," + vbNewLine
            strFileG = strFileG + "                zoomFactor: 32," + vbNewLine
            strFileG = strFileG + "                numLevels: 4" + vbNewLine
            strFileG = strFileG + "            });" + vbNewLine
            strFileG = strFileG + "            map.addOverlay(polyline);" + vbNewLine
            strFileG = strFileG + "    }" + vbNewLine
            strFileG = strFileG + vbTab + "function resize() {" + vbNewLine
            strFileG = strFileG + "        divtag.style.height = document.body.clientHeight;" + vbNewLine
            strFileG = strFileG + "        divtag.style.width = document.body.clientWidth-50;" + vbNewLine
            strFileG = strFileG + "    }" + vbNewLine
            strFileG = strFileG + "      //]]>" + vbNewLine
            strFileG = strFileG + "    </script>" + vbNewLine
            strFileG = strFileG + "  </head>" + vbNewLine
            strFileG = strFileG + "  <body onload=""load()"" onunload=""GUnload()"" onresize = ""resize()"" style=""font-family: Arial;border: 0 none;"">" + vbNewLine
            strFileG = strFileG + "    <div id=""map"" style=""width: 1000px; height: 630px""></div>" + vbNewLine
            strFileG = strFileG + "      </body>" + vbNewLine
            strFileG = strFileG + "</html>" + vbTab + vbNewLine
            strFileG = strFileG + vbNewLine

            ' CreateDirectory does nothing if the Web folder already exists. WriteAllText with
            ' append False replaces any earlier page.
            My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.CurrentDirectory + "\Web")
            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CurrentDirectory + "\Web\DataLogger.html", strFileG, False)
            Try
                Process.Start(My.Computer.FileSystem.CurrentDirectory + "\Web\DataLogger.html")
            Catch ex As System.ComponentModel.Win32Exception
                ' Mono's shell execute finds xdg-open but does not run it, so the page goes to it here.
                Process.Start("xdg-open", """" + IO.Path.Combine(My.Computer.FileSystem.CurrentDirectory, "Web", "DataLogger.html") + """")
            End Try

        End If


    End Sub

    '---------------------------------------------------- GPSPower Saving Mode

    Private Sub btnStandby_Click(sender As System.Object, e As System.EventArgs) Handles btnStandby.Click
        If SerialPort1.IsOpen = True Then
            ' PowerSavingMode records which mode was requested last: 1 standby, 2 periodic, 3
            ' AlwaysLocate, -1 set by the logger buttons.
            PowerSavingMode = 1
            lbCmd1.Text = "Standby Mode Cmd: " + CmdStandbyMode
            SerialPort1.WriteLine(CmdStandbyMode + vbNewLine)
        End If

    End Sub

    Private Sub btnPeriodicSet_Click(sender As System.Object, e As System.EventArgs) Handles btnPeriodicSet.Click

        If SerialPort1.IsOpen = True Then
            PowerSavingMode = 2

            Dim CmdPeriodicMode_Set As String = ""

            ' Builds the sentence body from the four numeric boxes. For example, 1000, 9000, 1000
            ' and 9000 give "PMTK225,1,1000,9000,1000,9000", which then becomes "$" + body + "*" +
            ' checksum.
            CmdPeriodicMode_Set = "PMTK225,1," & num1.Value.ToString & "," & num2.Value.ToString & "," & num3.Value.ToString & "," & num4.Value.ToString
            ' The checksum is taken over the body alone, without "$" or "*", which is the part
            ' NMEA checksums cover.
            CmdPeriodicMode_Set = "$" + CmdPeriodicMode_Set + "*" + Form2.CheckSum(CmdPeriodicMode_Set)

            lbCmd2.Text = "Periodic Mode Cmd: " + CmdPeriodicMode_Set
            SerialPort1.WriteLine(CmdPeriodicMode_Set + vbNewLine)
        End If

    End Sub

    ''' <summary>
    ''' Builds a PMTK223 sentence in the same way as the periodic command, but leaves
    ''' PowerSavingMode unchanged and reuses lbCmd2 for its text.
    ''' </summary>
    Private Sub btnPeriodicEPH_Click(sender As System.Object, e As System.EventArgs) Handles btnPeriodicEPH.Click
        If SerialPort1.IsOpen = True Then

            Dim CmdEPHPeriodicMode_Set As String = ""

            CmdEPHPeriodicMode_Set = "PMTK223,1," & num5.Value.ToString & "," & num6.Value.ToString & "," & num7.Value.ToString & "," & num8.Value.ToString
            CmdEPHPeriodicMode_Set = "$" + CmdEPHPeriodicMode_Set + "*" + Form2.CheckSum(CmdEPHPeriodicMode_Set)

            lbCmd2.Text = "Periodic EPH Receiver Cmd: " + CmdEPHPeriodicMode_Set
            SerialPort1.WriteLine(CmdEPHPeriodicMode_Set + vbNewLine)
        End If

    End Sub

    Private Sub btnALSet_Click(sender As System.Object, e As System.EventArgs) Handles btnALSet.Click

        If SerialPort1.IsOpen = True Then
            ' The mode is set to 3 before the radio buttons are checked, so it changes even when
            ' neither button is selected and nothing is sent.
            PowerSavingMode = 3
            If RadioButton3.Checked = True Then
                lbCmd3.Text = "AlwaysLocate Mode On Cmd: " + CmdALModeStandby
                SerialPort1.WriteLine(CmdALModeStandby + vbNewLine)
            ElseIf RadioButton4.Checked = True Then
                lbCmd3.Text = "AlwaysLocate Mode Off Cmd: " + CmdALModeGoback
                SerialPort1.WriteLine(CmdALModeGoback + vbNewLine)
            End If

        End If

    End Sub

    Private Sub btnCold_Click(sender As System.Object, e As System.EventArgs) Handles btnCold.Click
        If SerialPort1.IsOpen = True Then
            strdata = ""
            SerialPort1.WriteLine(CmdColdStart + vbNewLine)
            ' intTTFF records the restart type: 1 cold, 2 warm, 3 hot, 4 factory reset. CheckTimer
            ' then watches for the fix.
            intTTFF = 1
            CheckTimer.Enabled = True
        End If
    End Sub

    Private Sub btnWarm_Click(sender As System.Object, e As System.EventArgs) Handles btnWarm.Click
        If SerialPort1.IsOpen = True Then
            strdata = ""
            SerialPort1.WriteLine(CmdWarmStart + vbNewLine)
            intTTFF = 2
            CheckTimer.Enabled = True
        End If
    End Sub

    Private Sub btnHot_Click(sender As System.Object, e As System.EventArgs) Handles btnHot.Click
        If SerialPort1.IsOpen = True Then
            strdata = ""
            SerialPort1.WriteLine(CmdHotStart + vbNewLine)
            ' Only the hot start clears blFix here, so on the next CheckTimer tick it resets the
            ' display unless a fix has been flagged by then.
            blFix = False
            intTTFF = 3
            CheckTimer.Enabled = True
        End If
    End Sub

    Private Sub btnFR_Click(sender As System.Object, e As System.EventArgs) Handles btnFR.Click
        If SerialPort1.IsOpen = True Then
            strdata = ""
            SerialPort1.WriteLine(CmdFactoryReset + vbNewLine)
            intTTFF = 4
            CheckTimer.Enabled = True

        End If
    End Sub

    Private Sub btnAIC_Click(sender As System.Object, e As System.EventArgs) Handles btnAIC.Click

        If SerialPort1.IsOpen = True Then
            strdata = ""
            If RadioButton5.Checked = True Then
                lbCmd4.Text = "Enable AIC function Cmd: " + CmdAICEnable
                SerialPort1.WriteLine(CmdAICEnable + vbNewLine)
                ' AICMode stores 1 for enable or 2 for disable. If neither radio button is
                ' checked, nothing is sent and AICMode is unchanged.
                AICMode = 1
            ElseIf RadioButton6.Checked = True Then
                lbCmd4.Text = "Disable AIC function Cmd: " + CmdAICDisable
                SerialPort1.WriteLine(CmdAICDisable + vbNewLine)
                AICMode = 2
            End If
        End If


    End Sub

    Private Sub btnEASY_Click(sender As System.Object, e As System.EventArgs) Handles btnEASY.Click
        If SerialPort1.IsOpen = True Then
            strdata = ""
            If RadioButton7.Checked = True Then
                lbCmd6.Text = "Enable EASY function Cmd: " + CmdEASyEnable
                SerialPort1.WriteLine(CmdEASyEnable + vbNewLine)

            ElseIf RadioButton8.Checked = True Then
                lbCmd6.Text = "Disable EASY function Cmd: " + CmdEASyDisable
                SerialPort1.WriteLine(CmdEASyDisable + vbNewLine)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Greys out the four labels before querying, so that only labels updated from the reply show
    ''' as enabled.
    ''' </summary>
    Private Sub btnEASYQuery_Click(sender As System.Object, e As System.EventArgs) Handles btnEASYQuery.Click
        If SerialPort1.IsOpen = True Then
            strdata = ""
            lbJ1.Enabled = False
            lbJ2.Enabled = False
            lbJ3.Enabled = False
            lbJ4.Enabled = False
            lbCmd6.Text = "Query EASY Status Cmd: " + CmdEASyQuery
            SerialPort1.WriteLine(CmdEASyQuery + vbNewLine)
        End If
    End Sub

    Private Sub btnLog_Click(sender As System.Object, e As System.EventArgs) Handles btnLog.Click
        If SerialPort1.IsOpen = True Then
            ' Toggles NMEA logging. Starting needs a file chosen in the dialog, and cancelling
            ' leaves logging off.
            If blLogNEMA = False Then
                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    btnLog.Text = "Logging..."
                    btnLog.ForeColor = Color.Red
                    blLogNEMA = True
                    strFilePath = SaveFileDialog1.FileName
                    ' Creating the file and closing it straight away leaves an empty file,
                    ' replacing any earlier content, which LogNMEA then appends to.
                    logFile = File.Create(strFilePath)
                    logFile.Close()
                End If
            Else
                btnLog.Text = "Log NMEA"
                btnLog.ForeColor = Color.Black
                blLogNEMA = False
                strFilePath = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the file in append mode for each message and closes it again, so no handle stays open
    ''' between lines. The cost is one open per line.
    ''' </summary>
    Sub LogNMEA(ByVal Msg As String, ByVal FilePath As String)
        Dim writer As New StreamWriter(FilePath, True)
        writer.WriteLine(Msg)
        writer.Flush()
        writer.Close()
    End Sub


    Private Sub CheckTimer_Tick(sender As System.Object, e As System.EventArgs) Handles CheckTimer.Tick
        If SerialPort1.IsOpen = True Then
            ' Resets the seconds label, the SNR bars and the radar only when no fix is flagged,
            ' then stops. While blFix is True the timer keeps running and does nothing.
            If blFix = False Then
                lbSec.Text = ""
                InitSNR()
                _radar.ClearItem()
                DisSec = 0
                CheckTimer.Enabled = False
            End If
        End If

    End Sub

End Class
