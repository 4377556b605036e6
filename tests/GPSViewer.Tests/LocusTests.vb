Imports _GPS_Viewer
Imports System.Reflection
Imports System.Xml.Linq

''' <summary>Downloading, parsing and mapping the LOCUS logger's flash.</summary>
Public Class LocusTests

    ''' <summary>A copy of the stand-in's LOCUS image in the test folder, under this name.</summary>
    Private Shared Function CopyOfImage(ByVal name As String) As String
        ' Copies Harness.Image over any earlier file of this name, then deletes the .xml and .nma
        ' beside it, so a later wait on those files can only be satisfied by the parse run in the
        ' calling test.
        Dim bin As String = Path.Combine(Harness.Folder, name & ".bin")
        Directory.CreateDirectory(Harness.Folder)
        File.Copy(Harness.Image, bin, True)
        File.Delete(Path.ChangeExtension(bin, ".xml"))
        File.Delete(Path.ChangeExtension(bin, ".nma"))
        Return bin
    End Function

    <Fact>
    Public Sub DownloadWritesTheImageAndItsParse_ThenThePortGoesBackToItsRate()
        ' All three outputs are removed first, so the later reads of .bin, .nma and .xml can only
        ' see what this download wrote.
        Dim bin As String = Path.Combine(Harness.Folder, "download.bin")
        For Each ext As String In {".bin", ".xml", ".nma"}
            File.Delete(Path.ChangeExtension(bin, ext))
        Next
        Using h As New Harness(Harness.Scenario, Harness.Image)
            h.Connect()
            Harness.Click(F.btnLOXSave)
            Dim form2 As Form2 = Harness.Ui(Function() _GPS_Viewer.My.MyProject.Forms.Form2)
            Harness.Ui(Sub() form2.SaveFileDialog1.FileName = bin)
            ' Answering Form2's OK with the save name set starts the download; the two commands
            ' asserted next must have been sent to the port, the first naming 115200.
            Harness.Answer(form2.btnOK, fileDialog:=form2.SaveFileDialog1)
            h.Received("$PMTK251,115200*1F")
            h.Received("$PMTK622,1*29")
            ' Form2 disposing itself marks the end of the transfer, which is why this wait gets
            ' the longer limit of 60.
            Harness.WaitFor(Function() form2.IsDisposed, "the download ends and Form2 closes", 60)
            Assert.Equal(100, form2.Pbar3.Value)
            h.Received("$PMTK251,0*28")
            ' For this to pass, the image must be 8192 bytes long; anything the download wrote
            ' after that is not compared.
            Assert.Equal(File.ReadAllBytes(Harness.Image), File.ReadAllBytes(bin).Take(8192))
            Assert.StartsWith("$GPGGA,080000.000,2307.12248,N", File.ReadAllText(Path.ChangeExtension(bin, ".nma")))
            Assert.Contains("<Count Data=""3"">", File.ReadAllText(Path.ChangeExtension(bin, ".xml")))
            ' After the download, the port has to be open again at 9600 with both timers running,
            ' following the rate command with 0 seen above.
            Harness.Ui(Sub()
                           Assert.True(F.SerialPort1.IsOpen And F.Timer1.Enabled And F.Timer2.Enabled)
                           Assert.Equal(9600, F.SerialPort1.BaudRate)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ParseWritesTheRecordsAsXmlAndNmea_AndErrorsForBadChecksums()
        Dim bin As String = CopyOfImage("parse")
        ' A sector that logs latitude and longitude only (content 0x0C), with one record: 23.5 N 120.25 E.
        Dim image(4095) As Byte
        ' Bytes 4 and 14 carry the same content value, and bytes 16 to 59 are the slot bitmap;
        ' 0x7F in byte 16 clears only bit 7, so exactly one slot counts as used.
        image(4) = &HC
        image(14) = &HC
        image(16) = &H7F
        For i As Integer = 17 To 59
            image(i) = &HFF
        Next
        ' The one record starts at offset 64: a four-byte float for latitude, then one for
        ' longitude, eight bytes in all.
        BitConverter.GetBytes(23.5F).CopyTo(image, 64)
        BitConverter.GetBytes(120.25F).CopyTo(image, 68)
        ' Byte 72, straight after the record, is the XOR of its eight bytes, which lets the record
        ' pass its data checksum.
        For i As Integer = 64 To 71
            image(72) = image(72) Xor image(i)
        Next
        Dim noUTC As String = CopyOfImage("noutc")
        File.WriteAllBytes(noUTC, image)
        Using h As New Harness(Nothing)
            ' Each file goes through the same parse button and dialog in turn, and each wait is on
            ' that file's own .nma, which CopyOfImage deleted beforehand.
            For Each parsed As String In {bin, noUTC}
                Harness.Ui(Sub() F.OpenFileDialog1.FileName = parsed)
                Harness.Answer(F.btnLOXParse, fileDialog:=F.OpenFileDialog1)
                Harness.WaitFor(Function() File.Exists(Path.ChangeExtension(parsed, ".nma")), "the parse is written")
            Next
        End Using
        ' With no time field, the RMC line has an empty time before .000 and status V; 23.5
        ' degrees becomes 2330 (23 degrees 30 minutes) and 120.25 becomes 12015.
        Assert.StartsWith("$GPRMC,.000,V,2330,N,12015,E,", File.ReadAllLines(Path.ChangeExtension(noUTC, ".nma"))(1))
        Dim xml As XElement = XElement.Load(Path.ChangeExtension(bin, ".xml"))
        ' The output elements sit in the namespace xsdbooks, so every lookup has to be qualified
        ' with ns.
        Dim ns As XNamespace = "xsdbooks"
        Dim first As XElement = xml.Element(ns + "Count")
        Assert.Equal(3, xml.Elements(ns + "Count").Count())
        ' 23.118708 degrees is 23 degrees plus 0.118708 × 60 = 7.12248 minutes, and 120.274017
        ' gives 16.44102 minutes, which are the values in the NMEA lines below; 35, 90, 12 and 8
        ' reappear there as 35.000, 90.00, 1.2 and 8.
        Assert.Equal({"2026-12-15,08:00:00", "3D-fix", "23.118708", "120.274017", "35", "10", "90", "12", "8"}, first.Elements().Select(Function(e) e.Value))
        ' Besides the three Count records, the image yields two Error elements, with the kind of
        ' failure in their Data attribute and in this order.
        Assert.Equal({"Data checksum error", "Data header checksum error"}, xml.Elements(ns + "Error").Select(Function(e) e.Attribute("Data").Value))
        Dim nma As String() = File.ReadAllLines(Path.ChangeExtension(bin, ".nma"))
        Assert.Equal("$GPGGA,080000.000,2307.12248,N,12016.44102,E,1,8,1.2,35.000,M,,M,,*4B", nma(0))
        ' The date field 151226 is the XML's 2026-12-15 written as day, month, year.
        Assert.Equal("$GPRMC,080000.000,A,2307.12248,N,12016.44102,E,19.428,90.00,151226,,A*7A", nma(1))
        Assert.Equal("$GPGGA,080030.000,2307.17234,N,12016.50054,E,2,10,0.9,37.000,M,,M,,*73", nma(6))
    End Sub

    <Fact>
    Public Sub ShowLogWritesAPointPerRecord_AndHandsThePageToTheBrowser()
        Dim bin As String = CopyOfImage("show")
        Dim opened As String = Path.Combine(Harness.Folder, "opened.txt")
        File.Delete(opened)
        ' The script written here and set as BROWSER stores the argument it is given in
        ' opened.txt, so the test can see which page the program asked to open.
        File.WriteAllText(Path.Combine(Harness.Folder, "browser.sh"), "echo ""$1"" > """ & opened & """" & vbLf)
        Environment.SetEnvironmentVariable("BROWSER", "sh " & Path.Combine(Harness.Folder, "browser.sh"))
        Dim previous As String = Environment.CurrentDirectory
        Using h As New Harness(Nothing)
            Harness.Ui(Sub()
                           F.Show()
                           ' Locus_Parser_Start is called directly so that the .xml the Show Log
                           ' dialog then picks already exists.
                           _GPS_Viewer.My.MyProject.Forms.Form2.Locus_Parser_Start(bin)
                           F.OpenFileDialog2.FileName = Path.ChangeExtension(bin, ".xml")
                           ' The page is expected under Web in the test folder, so the current
                           ' directory is moved there while the button runs and put back after the
                           ' wait.
                           Environment.CurrentDirectory = Harness.Folder
                       End Sub)
            Harness.Answer(F.btnLOXShowLog, fileDialog:=F.OpenFileDialog2)
            Dim page As String = Path.Combine(Harness.Folder, "Web", "DataLogger.html")
            Harness.WaitFor(Function() File.Exists(opened), "the browser gets the page")
            Environment.CurrentDirectory = previous
            Assert.Equal(page, File.ReadAllText(opened).Trim())
            ' Each record yields one pts[i] line with its latitude and longitude, in record order.
            Dim points As String() = File.ReadAllLines(page).Where(Function(l) l.Contains("pts[")).Select(Function(l) l.Trim()).ToArray()
            Assert.Equal({"pts[0] = new GLatLng(23.118708, 120.274017);", "pts[1] = new GLatLng(23.119125, 120.274498);", "pts[2] = new GLatLng(23.119539, 120.275009);"}, points)
            ' An unchanged coordinate still takes one character.
            Dim track As New LatLon2 From {New Location2 With {.Lat = 38.5, .Lon = -120.2}, New Location2 With {.Lat = 38.5, .Lon = -120.95}, New Location2 With {.Lat = 40.7, .Lon = -120.95}}
            ' The deltas are (0, -0.75) and (2.2, 0): the first point gives _p~iF~ps|U, the second
            ' ?nnqC, and the third _ulL?.
            Assert.Equal("_p~iF~ps|U?nnqC_ulL?", New ClassEncodePolyline().EncodeLatLong(track))
        End Using
    End Sub

    <Fact>
    Public Sub Parser_RecordSizeFollowsTheContentFlags_AndTheBitmapCountsTheRecords()
        Harness.Ui(Sub()
                       Dim parser As New Form2()
                       ' u4Content is private, so reflection sets its four flag bytes before each
                       ' size query.
                       Dim content As FieldInfo = GetType(Form2).GetField("u4Content", BindingFlags.NonPublic Or BindingFlags.Instance)
                       content.SetValue(parser, New Byte() {&H1F, 0, 0, 0})
                       ' 0x1F sets the five low bits of the first byte and gives 16; 0x04 alone
                       ' gives 5, which matches a four-byte latitude plus the one checksum byte
                       ' that follows the record in the parse test.
                       Assert.Equal(16, parser.uCalaulateSize())
                       ' The same bit means latitude in the first byte and HDOP in the second.
                       content.SetValue(parser, New Byte() {&H4, 0, 0, 0})
                       Assert.Equal(5, parser.uCalaulateSize())
                       content.SetValue(parser, New Byte() {0, &H14, 0, 0})
                       Assert.Equal(4, parser.uCalaulateSize())

                       Dim image(4095) As Byte
                       For i As Integer = 16 To 59
                           image(i) = &HFF
                       Next
                       ' Locus_Find_BitMap reads the private _DataImage; with bytes 16 to 59 all
                       ' 0xFF, no slot is used and the count is 0.
                       GetType(Form2).GetField("_DataImage", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(parser, image)
                       Assert.Equal(0, parser.Locus_Find_BitMap(0))
                       image(16) = 0
                       image(17) = 0
                       ' Slots in use are 0 bits from bit 7 down: 0x0F in byte 2 leaves four of its eight free.
                       image(18) = &HF
                       ' Bytes 16 and 17 fully used give 16 slots, and 0x0F in byte 18 adds four,
                       ' for 20; clearing byte 18 too gives 24.
                       Assert.Equal(20, parser.Locus_Find_BitMap(0))
                       image(18) = 0
                       Assert.Equal(24, parser.Locus_Find_BitMap(0))
                       parser.Dispose()
                   End Sub)
    End Sub

    <Fact>
    Public Sub Parser_DegreesBecomeNmeaDegreesAndMinutes_AndShortFractionsArePadded()
        Harness.Ui(Sub()
                       Dim parser As New Form2()
                       ' 25.5 degrees is 25 degrees 30 minutes, written as 2530; the sign is
                       ' dropped, so -25.5 gives the same number.
                       Assert.Equal(2530.0, CDbl(parser.Translate_Nmea_Deg_Min_Sec(25.5)), 6)
                       Assert.Equal(2530.0, CDbl(parser.Translate_Nmea_Deg_Min_Sec(-25.5)), 6)
                       ' A fraction shorter than five digits is brought to four digits with zeros
                       ' and then given a final 1 ("5" becomes "50001", "1234" becomes "12341");
                       ' six digits, or no point at all, pass through unchanged.
                       Assert.Equal("25.50001", parser.SplitStrLonLat("25.5"))
                       Assert.Equal("25.12341", parser.SplitStrLonLat("25.1234"))
                       Assert.Equal("25.123456", parser.SplitStrLonLat("25.123456"))
                       Assert.Equal("25", parser.SplitStrLonLat("25"))
                       parser.Dispose()
                   End Sub)
    End Sub

End Class
