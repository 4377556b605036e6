' Downloads the LOCUS record log from a receiver over Form1's serial port and turns it into a
' binary image, an XML log and an NMEA file. btnOK_Click raises the link to 115200 baud, clears
' the shared buffers and starts Timer1. Each Timer1 tick reads PMTKLOX sentences out of
' Form1.strdata: the packet total from type 0, and the hex words of type 1 appended to
' strLOX_Data. On the type 2 sentence the port goes back to Form1's chosen baud rate, the hex text
' is written as whole 4096-byte sectors to the chosen file, and Locus_Parser_Start parses it.
' Parsing checks each sector header, sizes records from its content bits and counts them from its
' bitmap; each record that passes its checksum gets XML elements and a GPGGA/GPRMC pair, and a
' header must be read before its records because they share u4Content.
Imports System.IO.Ports
Imports System.Threading.Thread
Imports System.IO
Imports System.Xml

Public Class Form2

#Region "Declare variables"


    ''' <summary>
    ''' Loop bound in Locus_Find_BitMap: at most seven low 1 bits are counted in the last bitmap
    ''' byte, so uIdx there is never below 1.
    ''' </summary>
    Const LOCUS_MAX_HEADER2_BIT_NUM As Integer = &H7
    ''' <summary>
    ''' Records in a sector start at this offset; 0x40 plus LOCUS_DATA_SIZE 0xFC0 gives SECTOR_SIZE
    ''' 0x1000.
    ''' </summary>
    Const LOCUS_HEADER_SIZE As Integer = &H40
    ''' <summary>
    ''' Offset of the second header inside a sector, where Locus_Find_BitMap reads the bitmap bytes.
    ''' </summary>
    Const LOCUS_HEADER1_SIZE As Integer = &H10
    ''' <summary>
    ''' Offset of the stored 16-bit header checksum; the seven words before it are XORed to check
    ''' it.
    ''' </summary>
    Const LOCUS_HEADER1_CS_BUF_SIZE As Integer = &HE
    Const LOCUS_HEADER2_SIZE As Integer = &H2C
    Const LOCUS_DATA_SIZE As Integer = &HFC0
    Const LOCUS_DATA_CHECKSUM_SIZE As Integer = &H1
    Const SECTOR_SIZE As Integer = &H1000
    ''' <summary>
    ''' Bits of u4Content(0) that switch record fields on; each one set adds that field's bytes in
    ''' uCalaulateSize and is read in this order by Locus_Capture_Data.
    ''' </summary>
    Friend Const LOCUS_CONTENT_UTC As Integer = &H1
    Friend Const LOCUS_CONTENT_VALID As Integer = &H2
    Friend Const LOCUS_CONTENT_LAT As Integer = &H4
    Friend Const LOCUS_CONTENT_LON As Integer = &H8
    Friend Const LOCUS_CONTENT_HGT As Integer = &H10
    Friend Const LOCUS_CONTENT_SPD As Integer = &H20
    Friend Const LOCUS_CONTENT_TRK As Integer = &H40
    ''' <summary>
    ''' HDOP and NSAT reuse the values of LAT and HGT but are tested against u4Content(1), the
    ''' second content byte, so they do not clash.
    ''' </summary>
    Friend Const LOCUS_CONTENT_HDOP As Integer = &H4
    Friend Const LOCUS_CONTENT_NSAT As Integer = &H10


    ''' <summary>
    ''' The whole file read by Locus_Parser_Start; _uDataSize is its length and decides how many
    ''' full sectors are parsed.
    ''' </summary>
    Private _DataImage() As Byte
    Private _uDataSize As Integer = 0
    ''' <summary>
    ''' Content bytes and serial of the sector whose header was read last, copied by
    ''' Locus_Read_Header and read by uCalaulateSize and Locus_Capture_Data.
    ''' </summary>
    Private u4Content(3) As Byte
    Private u2Serial(1) As Byte

    Private _sInputDATAName As String
    Private _sOutputLogName As String
    Private _sOutputNMEAName As String
    ''' <summary>
    ''' Hex text of all type 1 data words received so far, two characters per byte, cleared before a
    ''' download and after the image is written.
    ''' </summary>
    Public strLOX_Data As String = ""
    ''' <summary>
    ''' Set to 1 whenever the type 0 sentence is found in the buffer and to 2 when a data sentence
    ''' is handled; type 1 and 2 sentences are only looked for while it is above zero, and the end
    ''' sentence sets it back to 0.
    ''' </summary>
    Public LOXindex As Short = 0
    Public LOXExpectSeq As Int64 = 0
    ''' <summary>
    ''' Packet total from the type 0 sentence, used as the divisor for the progress bar.
    ''' </summary>
    Public Total_Packet As Int64 = 0

    Public indexpos As Integer = 0
#End Region

    ''' <summary>
    ''' Polls Form1.strdata while the port is open; each call handles at most one type 1 or type 2
    ''' sentence, so the download advances one data sentence per tick, and any exception is shown in
    ''' a message box.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Form1.SerialPort1.IsOpen Then

            Try


                'Find PMTKLOX,0,total......
                If InStr(Form1.strdata, "PMTKLOX,0") Then
                    indexpos = InStr(Form1.strdata, "PMTKLOX,0")
                    If InStr(indexpos, Form1.strdata, "*") Then
                        Dim posAsterisk As Integer = InStr(indexpos, Form1.strdata, "*")
                        Dim splitLOXTotal(2) As String
                        ' InStr gives a 1-based position, so using it as a 0-based Substring start
                        ' skips the P: field 0 is MTKLOX, field 1 the type and field 2 the total.
                        ' This slice ends on the '*', which Val stops at, so "86*" gives 86.
                        splitLOXTotal = Split(Form1.strdata.Substring(indexpos, posAsterisk - indexpos), ",")
                        Total_Packet = Val(splitLOXTotal(2))
                    End If
                    LOXindex = 1
                End If

                'Find PMTKLOX,1,0001......
                If LOXindex > 0 Then
                    If InStr(Form1.strdata, "PMTKLOX,1") Then
                        LOXindex = 2
                        indexpos = InStr(Form1.strdata, "PMTKLOX,1")
                        If InStr(indexpos, Form1.strdata, "*") Then
                            Dim posAsterisk As Integer = InStr(indexpos, Form1.strdata, "*")
                            Dim splitLOX(25) As String
                            ' This slice stops before the '*', so splitLOX(2) is the sequence
                            ' field and splitLOX(3) onward are the data words.
                            splitLOX = Split(Form1.strdata.Substring(indexpos, posAsterisk - indexpos - 1), ",")

                            Dim strHexData As String = ""
                            ' The hex data words of this sentence, without the '*'.
                            For a As Integer = 3 To splitLOX.Length - 1
                                strHexData = strHexData + splitLOX(a)
                            Next
                            strLOX_Data = strLOX_Data + strHexData

                            ' Dropping the text up to and including this '*' makes the next tick
                            ' find the next type 1 sentence instead of the same one.
                            Form1.strdata = Mid(Form1.strdata, posAsterisk + 1)


                            If splitLOX(2) <> "FFFFFFFF" Then
                                ' Percent of the last sequence: with a total of 86, sequence 43
                                ' gives Int(43 / 85 * 100) = 50 and sequence 85 gives 100. A
                                ' sequence field of FFFFFFFF leaves the bar unchanged.
                                Pbar3.Value = Int(Val(splitLOX(2)) / (Total_Packet - 1) * 100)
                            End If

                        End If
                        'Find PMTKLOX,2,0001......
                    ElseIf InStr(Form1.strdata, "PMTKLOX,2") Then
                        LOXindex = 0
                        ' Timer1 is stopped first so no further tick runs while the port is
                        ' reopened and the file is written.
                        Timer1.Enabled = False


                        Dim cmd As String = ""
                        ' The same PMTK251 command btnOK_Click sends with 115200, here with 0,
                        ' before the port is reopened at the baud rate chosen on Form1 and
                        ' Form1.Timer2 resumes.
                        cmd = "$PMTK251,0*28"
                        Form1.SerialPort1.WriteLine(cmd + vbCrLf)
                        Sleep(500)
                        Form1.SerialPort1.Close()
                        Form1.SerialPort1.PortName = Form1.CbBComPort.Text
                        Form1.SerialPort1.BaudRate = Form1.CbBBaudrate.Text
                        Form1.SerialPort1.Open()
                        Form1.Timer2.Enabled = True

                        '--------------Write data to File--------------
                        Dim hexIndex As Long = 0
                        Dim numsector As Integer

                        ' Rounds the byte count up to whole sectors: 4500 bytes gives 4500 mod
                        ' 4096 = 404, so Int(1.098) + 1 = 2 sectors.
                        If (strLOX_Data.Length / 2) Mod SECTOR_SIZE > 0 Then
                            numsector = Int(strLOX_Data.Length / 2 / SECTOR_SIZE)
                            numsector = numsector + 1
                        Else
                            numsector = strLOX_Data.Length / 2 / SECTOR_SIZE
                        End If


                        ' The VB bound makes this numsector * 4096 + 1 bytes, zero beyond the
                        ' received data; LOCUS_Parser's Int(size / 4096) still counts exactly
                        ' numsector sectors.
                        Dim mDataImage(numsector * SECTOR_SIZE) As Byte

                        For a As Long = 0 To (strLOX_Data.Length / 2) - 1
                            ' Each two hex characters become one byte through Val on an &H
                            ' literal, so "3F" gives 63.
                            mDataImage(a) = Val("&H" + (strLOX_Data.Substring(hexIndex, 2)))
                            hexIndex = hexIndex + 2
                        Next

                        strLOX_Data = ""

                        ' With append False any existing file is replaced; Locus_Parser_Start then
                        ' reads this file back from disk.
                        My.Computer.FileSystem.WriteAllBytes(SaveFileDialog1.FileName, mDataImage, False)
                        Array.Clear(mDataImage, 0, mDataImage.Length)
                        btnOK.Enabled = True
                        Locus_Parser_Start(SaveFileDialog1.FileName)
                        ' Closing the form runs Form2_FormClosing, which clears Form1.strdata and
                        ' restarts Form1's timers.
                        Me.Close()

                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Starts a download only when the port is open and a file name was chosen; Timer1_Tick later
    ''' writes the image to that name.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Form1.SerialPort1.IsOpen Then
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Form1.Timer2 is held off for the whole download and turned back on when the end
                ' sentence arrives.
                Form1.Timer2.Enabled = False
                Dim cmd As String = ""
                cmd = "$PMTK251,115200*1F"
                Form1.SerialPort1.WriteLine(cmd + vbCrLf)
                ' The half-second wait gives the receiver time to act on the command before the
                ' port is closed and reopened at 115200 on the same port name.
                Sleep(500)
                Form1.SerialPort1.Close()
                Form1.SerialPort1.PortName = Form1.CbBComPort.Text
                Form1.SerialPort1.BaudRate = "115200"
                Form1.SerialPort1.Open()

                ' Both buffers are emptied before Timer1 starts so the first tick sees only
                ' replies to the download command sent next.
                strLOX_Data = ""
                Form1.strdata = ""
                Timer1.Enabled = True
                Form1.lbCmd5.Text = "LOCUS Donwload Data Cmd: " + Form1.CmdLOXDonwloadData
                Form1.SerialPort1.WriteLine(Form1.CmdLOXDonwloadData + vbCrLf)
                Pbar3.BarType = ProgBar.ProgBarPlus.eBarType.Bar
                Pbar3.TextShow = ProgBar.ProgBarPlus.eTextShow.Text Or ProgBar.ProgBarPlus.eTextShow.Value
                btnOK.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The bar starts at zero with its text hidden; btnOK_Click turns the text and value display on
    ''' when a download begins.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Pbar3.Value = 0
        Pbar3.BarType = ProgBar.ProgBarPlus.eBarType.Bar
        Pbar3.TextShow = ProgBar.ProgBarPlus.eTextShow.None


    End Sub

    'clear data
    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Runs on every close, including the one at the end of Timer1_Tick, handing the serial
        ' buffer and both Form1 timers back to Form1.
        Form1.strdata = ""
        Form1.Timer1.Enabled = True
        Form1.Timer2.Enabled = True
    End Sub

#Region "Parser Engine Protolog"

    Public nfi As Globalization.NumberFormatInfo = New Globalization.CultureInfo("zh-TW").NumberFormat
    ''' <summary>
    ''' Created per parse in Locus_Parser_Start and closed by LOCUS_Parser; record and error
    ''' elements are written through it in between.
    ''' </summary>
    Public MyxmlTextWriter As XmlTextWriter = Nothing
    Public strUTC As String
    Public strLat As String
    Public strLon As String
    Public strVal As String
    Public strHGT As String
    Public strSpd As String
    Public strTRK As String
    Public strHDOP As String
    Public strNSAT As String
    Public strChecksum As String
    ''' <summary>
    ''' Running count of decoded records, reset at the start of each parse and written as the Data
    ''' attribute of each Count element.
    ''' </summary>
    Public u4Cnt As Integer = 0

    ''' <summary>
    ''' Walks every full sector of _DataImage; a sector whose header checksum fails gets one Error
    ''' element and none of its records are read. Each record's last byte must equal the XOR of the
    ''' bytes before it, otherwise an Error element stands in for its data. Content byte 0 of
    ''' &amp;H1F with byte 1 of 0 gives 16-byte records, and 4032 data bytes hold 252 of them.
    ''' </summary>
    Public Function LOCUS_Parser() As Boolean
        Dim SectorBaseAddr As Integer = 0
        Dim uLogContentSize As Integer = 0
        Dim uDataBaseAddr As Integer = 0
        Dim uSectorIter As Integer = 0
        Dim uCaptureIter As Integer = 0
        Dim uDataSN As Integer = 0
        Dim uCaptureCnt As Integer = 0
        Dim uTotalSector As Integer = 0
        Dim cChecksum As Byte = 0
        Dim cGenChecksum As Byte = 0
        Dim Result As Boolean


        ' A trailing part of a sector is dropped: 8193 bytes gives 2 sectors.
        uTotalSector = Int(_uDataSize / SECTOR_SIZE)
        Result = True
        u4Cnt = 0
        For uSectorIter = 0 To (uTotalSector - 1)
            SectorBaseAddr = uSectorIter * SECTOR_SIZE

            If Locus_Read_Header(SectorBaseAddr) Then
                uLogContentSize = uCalaulateSize()
                ' Order matters: uCalaulateSize and Locus_Find_BitMap use the u4Content just
                ' copied by Locus_Read_Header.
                uDataSN = Locus_Find_BitMap(SectorBaseAddr)
                uDataBaseAddr = LOCUS_HEADER_SIZE
                uCaptureIter = 0
                Do While (uCaptureIter < uDataSN)
                    ' 129 bytes, more than the 23-byte largest record the content bits can
                    ' describe.
                    Dim block1(128) As Byte

                    cChecksum = 0
                    cGenChecksum = 0
                    uCaptureCnt = uCaptureCnt + 1

                    ' The checksum is the record's last byte; the bytes before it are copied into
                    ' block1 and XORed.
                    cChecksum = _DataImage(SectorBaseAddr + uDataBaseAddr + (uLogContentSize - 1))

                    Array.Copy(_DataImage, SectorBaseAddr + uDataBaseAddr, block1, 0, uLogContentSize - 1)

                    cGenChecksum = u1Locus_Gen_Checksum(block1, uLogContentSize - 1)
                    If cChecksum = cGenChecksum Then
                        Locus_Capture_Data(SectorBaseAddr + uDataBaseAddr)
                    Else
                        ''##### Log information
                        MyxmlTextWriter.WriteStartElement("Error")
                        MyxmlTextWriter.WriteAttributeString("Data", "Data checksum error")

                        MyxmlTextWriter.WriteEndElement()
                    End If

                    ' Records are packed back to back from offset 64, one uLogContentSize apart,
                    ' whatever their checksum result.
                    uDataBaseAddr = uDataBaseAddr + uLogContentSize
                    uCaptureIter = uCaptureIter + 1

                Loop
            Else
                ''##### Log information
                MyxmlTextWriter.WriteStartElement("Error")
                MyxmlTextWriter.WriteAttributeString("Data", "Data header checksum error")
                MyxmlTextWriter.WriteEndElement()
            End If

        Next
        ' The writer is closed here, so Locus_Parser_Start opens a new one before each parse.
        MyxmlTextWriter.Flush()
        MyxmlTextWriter.Close()

        Return Result
    End Function


    ''' <summary>
    ''' Derives the .xml and .nma names from the input name, opens the XML log, loads the file into
    ''' _DataImage and runs LOCUS_Parser.
    ''' </summary>
    Public Sub Locus_Parser_Start(ByVal InputDataFileName As String)

        Dim _sBaseName As String = ""
        Try
            If InputDataFileName <> Nothing Then
                ' The base name ends before the first ".bin": "track.bin" gives "track", then
                ' "track.xml" and "track.nma". Without ".bin", InStr returns 0 and Substring gets
                ' length -1, whose exception is caught below.
                _sBaseName = InputDataFileName.Substring(0, InStr(InputDataFileName, ".bin") - 1)

                If _sBaseName.Length < 0 Then
                    MsgBox("The type of files is worng !")
                    Exit Sub
                End If
                _sInputDATAName = InputDataFileName
                _sOutputLogName = _sBaseName + ".xml"
                _sOutputNMEAName = _sBaseName + ".nma"

                ' The root dataset2 element stays open so the record and error elements of
                ' LOCUS_Parser are written inside it.
                MyxmlTextWriter = New XmlTextWriter(_sOutputLogName, Nothing)
                With MyxmlTextWriter
                    .Formatting = Formatting.Indented
                    .WriteStartDocument()
                    .WriteStartElement("dataset2")
                    .WriteAttributeString("xmlns", "xsdbooks")
                End With
                _DataImage = My.Computer.FileSystem.ReadAllBytes(InputDataFileName)
                _uDataSize = _DataImage.Length

                If Not LOCUS_Parser() Then
                    MsgBox("Fail to Create/Open output file")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' Closing the writer on failure releases the .xml file so a later parse can create it
            ' again.
            If MyxmlTextWriter IsNot Nothing Then MyxmlTextWriter.Close()
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the XOR of the seven 16-bit words at sector offsets 0 to 13 equals the
    ''' word stored at offset 14; only then are the serial (offsets 0-1) and content bytes (offsets
    ''' 4-7) copied into the shared fields. On a mismatch those fields keep the previous sector's
    ''' values.
    ''' </summary>
    Public Function Locus_Read_Header(ByVal SectorBaseAddr As Integer) As Boolean
        Dim ComputedChecksum As Int16
        Dim StoredChecksum(1) As Byte
        Dim Content(1) As Byte
        Dim WordArray(7) As Int16
        Dim Result As Boolean = False


        Array.Copy(_DataImage, SectorBaseAddr + LOCUS_HEADER1_CS_BUF_SIZE, StoredChecksum, 0, 2)
        Array.Copy(_DataImage, SectorBaseAddr + 2, Content, 0, 2)
        WordArray(0) = BitConverter.ToInt16(Content, 0)
        ' BitConverter reads each pair in the machine's byte order, as it does for the stored
        ' checksum, and XOR works per byte, so the comparison gives the same answer either way.
        For i As Integer = 0 To 6
            Array.Copy(_DataImage, SectorBaseAddr + i * 2, Content, 0, 2)
            WordArray(i) = BitConverter.ToInt16(Content, 0)
        Next
        ComputedChecksum = Me.u2Locus_Gen_Checksum(WordArray, 7)
        If ComputedChecksum = BitConverter.ToInt16(StoredChecksum, 0) Then
            Array.Copy(_DataImage, SectorBaseAddr, u2Serial, 0, 2)
            Array.Copy(_DataImage, SectorBaseAddr + 4, u4Content, 0, 4)
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function

    ''' <summary>
    ''' XORs the first u2Size words; with no return type declared the Int16 result comes back as
    ''' Object and is converted on comparison.
    ''' </summary>
    Public Function u2Locus_Gen_Checksum(ByVal pBuf() As Int16, ByVal u2Size As Integer)
        Dim i As Int16
        Dim u2Result As Int16 = 0
        For i = 0 To u2Size - 1
            u2Result = u2Result Xor pBuf(i)
        Next
        Return u2Result
    End Function

    ''' <summary>
    ''' XOR of the first u2Size bytes; the Int16 accumulator never exceeds 255, so it compares
    ''' directly with the stored byte. Example: 0x12 and 0x34 give 0x26.
    ''' </summary>
    Public Function u1Locus_Gen_Checksum(ByVal pBuf() As Byte, ByVal u2Size As Integer)
        Dim i As Int16
        Dim u1Result As Int16 = 0
        For i = 0 To u2Size - 1
            u1Result = u1Result Xor pBuf(i)
        Next
        Return u1Result
    End Function

    ''' <summary>
    ''' Sums the widths of the fields switched on in u4Content plus one checksum byte: UTC 4, valid
    ''' 1, lat 4, lon 4, height 2, speed 2, track 2, HDOP 2, satellites 1. With only UTC, lat and
    ''' lon set the size is 4 + 4 + 4 + 1 = 13.
    ''' </summary>
    Public Function uCalaulateSize() As Integer
        Dim uSize As Integer = 0
        If (u4Content(0) And LOCUS_CONTENT_UTC) Then
            uSize = uSize + 4
        End If
        If (u4Content(0) And LOCUS_CONTENT_VALID) Then
            uSize = uSize + 1
        End If
        If (u4Content(0) And LOCUS_CONTENT_LAT) Then
            uSize = uSize + 4
        End If
        If (u4Content(0) And LOCUS_CONTENT_LON) Then
            uSize = uSize + 4
        End If
        If (u4Content(0) And LOCUS_CONTENT_HGT) Then
            uSize = uSize + 2
        End If
        If (u4Content(0) And LOCUS_CONTENT_SPD) Then
            uSize = uSize + 2
        End If
        If (u4Content(0) And LOCUS_CONTENT_TRK) Then
            uSize = uSize + 2
        End If
        If (u4Content(1) And LOCUS_CONTENT_HDOP) Then
            uSize = uSize + 2
        End If
        If (u4Content(1) And LOCUS_CONTENT_NSAT) Then
            uSize = uSize + 1
        End If
        uSize = uSize + 1

        Return uSize
    End Function

    ''' <summary>
    ''' Counts the records written in a sector from the bitmap bytes at sector offsets 16 to 59,
    ''' where a used record clears its bit. It finds the last byte that is not 0xFF, counts its low
    ''' 1 bits, and returns eight for each byte before it plus the cleared bits in it.
    ''' </summary>
    Public Function Locus_Find_BitMap(ByVal SectorBaseAddr As Integer) As Integer
        Dim uHeader2Idx As Int16 = 0
        Dim bMapByte As Int16 = 0
        Dim uIdx As Int16 = 0
        Dim uByteIdx As Integer = 0
        Dim uBitNumIdx As Integer = 0
        Dim uAddr As Integer = 0
        Dim cBitMap As Byte = 0
        Dim uRet As Integer = 0

        ''' Header2 size: 44bytes
        ''' 43~44: bitmap byte number (16bits)
        ''' 3~42: bitmap
        ''' bit 7: first bitmap byte, first data block
        ''' bit 6: first bitmap byte, second data block
        ''' bit 0: first bitmap byte, 8th data block
        '''
        ''' bit 7: 2nd bitmap byte, 9th data block
        ''' 
        For uHeader2Idx = LOCUS_HEADER2_SIZE - 1 To 0 Step -1
            uAddr = SectorBaseAddr + LOCUS_HEADER1_SIZE + uHeader2Idx
            cBitMap = _DataImage(uAddr)
            ' Bytes of 0xFF after the last used one mark unwritten records and are passed over.
            If (Not (cBitMap = &HFF)) Then
                Exit For
            End If
        Next

        ' When every byte is 0xFF the loop ends with the index at -1 and the sector yields 0
        ' records.
        If (uHeader2Idx >= 0) Then
            bMapByte = 0
            For uBitNumIdx = 0 To LOCUS_MAX_HEADER2_BIT_NUM - 1
                ' Counts 1 bits from bit 0 upward until a 0: 0x03 gives 2, so 6 records are in
                ' that byte and index 2 yields 2 * 8 + 6 = 22.
                If (((cBitMap >> (bMapByte And &H7)) And 1) = 0) Then
                    Exit For
                End If
                bMapByte = bMapByte + 1

            Next
            uByteIdx = uHeader2Idx
            ' No low 1 bit means the whole byte is used: a last byte 0xE0 at index 2 gives (2 + 1)
            ' * 8 = 24.
            If (bMapByte = 0) Then
                uByteIdx = uByteIdx + 1
                uIdx = 0
            Else
                uIdx = 8 - bMapByte
            End If
        Else
            uByteIdx = 0
            uIdx = 0
        End If

        uRet = (uByteIdx * 8) + uIdx
        Return uRet
    End Function

    ''' <summary>
    ''' Decodes one record starting at BaseDataAddr, advancing j by each field's width, then writes
    ''' a Count element and appends a GPGGA and a GPRMC sentence to the .nma file through
    ''' Form1.LogNMEA. Field texts such as strVal, strHGT and strNSAT are class fields, so an absent
    ''' field or a fix byte matching no branch leaves the previous record's text in place.
    ''' </summary>
    Public Sub Locus_Capture_Data(ByVal BaseDataAddr As Integer)
        Dim tmp_Time As DateTime
        Dim tmp_Epoch As DateTime = #1/1/1970#

        Dim dd As Integer = 0

        Dim yy As Integer = 0
        Dim hh As Integer = 0
        Dim mi As Integer = 0
        Dim mo As Integer = 0
        Dim ss As Integer = 0
        Dim index As Integer = 0
        Dim sMonth As String = ""
        Dim sDay As String = ""
        Dim sHour As String = ""
        Dim sMinute As String = ""
        Dim sSecond As String = ""

        Dim u2HDOP As Int16 = 0
        Dim u2HGT As Int16 = 0
        Dim u1NumSat As Int16 = 0
        Dim u2Speed As Int16 = 0
        Dim u2Track As Int16 = 0
        Dim fLat As Double = 0
        Dim fLon As Double = 0
        Dim fLatDeg As Double = 0
        Dim fLonDeg As Double = 0
        Dim tmp_FixType As Byte
        Dim strTime As String = ""
        Dim Valid_str As String
        Dim fix_quality As Integer = 0


        Dim GGA_sen As String

        Dim RMC_sen As String

        Dim Lat_char As String
        Dim Lon_char As String


        Dim j As Integer = BaseDataAddr
        If (u4Content(0) And LOCUS_CONTENT_UTC) Then
            ' UTC is a 32-bit count of seconds added to the 1970 epoch in tmp_Epoch; 3661 gives a
            ' time of 01:01:01.
            tmp_Time = tmp_Epoch.AddSeconds(BitConverter.ToInt32(_DataImage, j))
            yy = Year(tmp_Time)
            mo = Month(tmp_Time)
            If mo < 10 Then
                ' 0 & mo concatenates to two-digit text: 7 gives "07".
                sMonth = 0 & mo
            Else
                sMonth = mo
            End If
            dd = Microsoft.VisualBasic.Day(tmp_Time)
            If dd < 10 Then
                sDay = 0 & dd
            Else
                sDay = dd
            End If
            hh = Hour(tmp_Time)
            If hh < 10 Then
                sHour = 0 & hh
            Else
                sHour = hh
            End If

            mi = Minute(tmp_Time)
            If mi < 10 Then
                sMinute = 0 & mi
            Else
                sMinute = mi
            End If

            ss = Second(tmp_Time)
            If ss < 10 Then
                sSecond = 0 & ss
            Else
                sSecond = ss
            End If
            strTime = yy.ToString + "-" + sMonth + "-" + sDay + "," + sHour + ":" + sMinute + ":" + sSecond
            j = j + 4
        End If
        If (u4Content(0) And LOCUS_CONTENT_VALID) Then
            tmp_FixType = _DataImage(j)
            ''Following NMEA 0183 3.00 definition.
            ''(1) "A": Autonomous mode
            ''(2)      : D: Differential mode
            ''(3)      : E: Estimated (dead reckoning) mode
            ''(4)      : N: Data not valid
            If (tmp_FixType And 4) = 4 Then
                strVal = "3D-fix"
                fix_quality = 2
            ElseIf (tmp_FixType And 2) = 2 Then
                strVal = "3D-fix"
                fix_quality = 1
            ElseIf (tmp_FixType And 64) = 64 Then
                strVal = "Estimated"
                fix_quality = 6
            ElseIf (tmp_FixType) = 0 Then
                strVal = "No-fix"
                fix_quality = 0
            End If
            j = j + 1
        End If
        If (u4Content(0) And LOCUS_CONTENT_LAT) Then
            ' The 32-bit float is rounded to six decimals; fLatDeg keeps that value for NMEA while
            ' strLat gets the text padded by SplitStrLonLat.
            fLat = Math.Round(BitConverter.ToSingle(_DataImage, j), 6)

            fLatDeg = fLat
            fLat = SplitStrLonLat(fLat)

            strLat = fLat
            j = j + 4
        End If
        If (u4Content(0) And LOCUS_CONTENT_LON) Then
            fLon = Math.Round(BitConverter.ToSingle(_DataImage, j), 6)
            fLonDeg = fLon

            fLon = SplitStrLonLat(fLon)
            strLon = fLon
            j = j + 4
        End If
        If (u4Content(0) And LOCUS_CONTENT_HGT) Then
            u2HGT = BitConverter.ToInt16(_DataImage, j)
            strHGT = u2HGT
            j = j + 2
        End If

        If (u4Content(0) And LOCUS_CONTENT_SPD) Then
            u2Speed = BitConverter.ToInt16(_DataImage, j)
            strSpd = u2Speed
            j = j + 2
        End If

        If (u4Content(0) And LOCUS_CONTENT_TRK) Then
            u2Track = BitConverter.ToInt16(_DataImage, j)
            strTRK = u2Track
            j = j + 2
        End If

        If (u4Content(1) And LOCUS_CONTENT_HDOP) Then
            u2HDOP = BitConverter.ToInt16(_DataImage, j)
            strHDOP = u2HDOP
            j = j + 2
        End If

        If (u4Content(1) And LOCUS_CONTENT_NSAT) Then
            ' The satellite count is one byte, stored as text in strNSAT and copied back to
            ' u1NumSat.
            strNSAT = _DataImage(j)
            u1NumSat = strNSAT
            j = j + 1
        End If

        u4Cnt = u4Cnt + 1

        ''##### Log information
        MyxmlTextWriter.WriteStartElement("Count")
        MyxmlTextWriter.WriteAttributeString("Data", u4Cnt.ToString)

        If (u4Content(0) And LOCUS_CONTENT_UTC) Then

            ''##### Log information
            MyxmlTextWriter.WriteElementString("UTC", strTime)
        End If
        If (u4Content(0) And LOCUS_CONTENT_VALID) Then

            ''##### Log information
            MyxmlTextWriter.WriteElementString("FixType", strVal)
        End If
        If (u4Content(0) And LOCUS_CONTENT_LAT) Then

            ''##### Log information
            MyxmlTextWriter.WriteElementString("Lat", strLat)
        End If
        If (u4Content(0) And LOCUS_CONTENT_LON) Then

            ''##### Log information
            MyxmlTextWriter.WriteElementString("Lon", strLon)
        End If
        If (u4Content(0) And LOCUS_CONTENT_HGT) Then

            ''##### Log information
            MyxmlTextWriter.WriteElementString("HGT", strHGT)
        End If

        If (u4Content(0) And LOCUS_CONTENT_SPD) Then

            ''##### Log information
            MyxmlTextWriter.WriteElementString("Speed", strSpd)
        End If

        If (u4Content(0) And LOCUS_CONTENT_TRK) Then

            ''##### Log information
            MyxmlTextWriter.WriteElementString("Track", strTRK)
        End If

        If (u4Content(1) And LOCUS_CONTENT_HDOP) Then

            ''##### Log information
            MyxmlTextWriter.WriteElementString("HDOP", strHDOP)
        End If
        If (u4Content(1) And LOCUS_CONTENT_NSAT) Then

            ''##### Log information
            MyxmlTextWriter.WriteElementString("SVinUsed", strNSAT)

        End If
        MyxmlTextWriter.WriteEndElement()

#Region "Create Nmea format"
        GGA_sen = ""
        Lat_char = ""
        Lon_char = ""
        ' Zero counts as south or west, since only a value above zero selects N or E.
        If fLatDeg > 0 Then
            Lat_char = "N"
        Else
            Lat_char = "S"
        End If

        If fLonDeg > 0 Then
            Lon_char = "E"
        Else
            Lon_char = "W"
        End If

        ' Time fields are empty when the record has no UTC, leaving only ".000". HDOP is stored in
        ' tenths: 12 gives 1.2.
        GGA_sen = "GPGGA," & sHour & sMinute & sSecond & ".000," & Translate_Nmea_Deg_Min_Sec(fLatDeg) & "," & Lat_char & "," & Translate_Nmea_Deg_Min_Sec(fLonDeg) & "," & Lon_char & "," & fix_quality.ToString & "," & strNSAT & "," & Format((Val(strHDOP) * 0.1), "#0.#") & "," & Format((Val(strHGT) * 1), "###.##0") & ",M,,M,,"
        ' The checksum covers only the text between '$' and '*', since '$' is added after it is
        ' computed.
        GGA_sen = "$" + GGA_sen + "*" + CheckSum(GGA_sen) + vbCrLf

        RMC_sen = ""

        Dim status As String = ""
        Valid_str = ""
        ' fix_quality 1 gives A, 2 gives D and 6 gives E.
        If fix_quality >= 1 Then
            status = "A"
            Select Case fix_quality
                Case 1, 2
                    If fix_quality = 2 Then
                        Valid_str = "D"
                    Else
                        Valid_str = "A"
                    End If
                Case 6
                    If fix_quality = 6 Then
                        Valid_str = "E"
                    Else
                        Valid_str = "N"
                    End If
            End Select
        Else
            status = "V"
        End If


        ' Speed is scaled by 1.942795467: 10 gives 19.428. The date takes the last two digits of a
        ' four-digit year. Without the UTC field, yy is 0 and the date stays empty.
        RMC_sen = "GPRMC," & sHour & sMinute & sSecond & ".000," & status & "," & Translate_Nmea_Deg_Min_Sec(fLatDeg) & "," & Lat_char & "," & Translate_Nmea_Deg_Min_Sec(fLonDeg) & "," & Lon_char & "," & Format((Val(strSpd) * 1.942795467), "#.##0") & "," & Format((Val(strTRK)), "###.#0") & "," & sDay & sMonth & Mid(yy.ToString, 3, 2) & ",," & Valid_str
        RMC_sen = "$" + RMC_sen + "*" + CheckSum(RMC_sen) + vbCrLf
#End Region

        ' Each record appends its two sentences to the .nma file named in Locus_Parser_Start.
        Form1.LogNMEA(GGA_sen + RMC_sen, _sOutputNMEAName)

    End Sub

    ''###########################################
    ''# Translate Nmea Deg Min format (>5)
    ''# Trun Deg from ooo.xxxxxx to ooomm.xxxx

    Public Function Translate_Nmea_Deg_Min_Sec(ByVal decimalDegrees As Double)
        ''#==================================
        Dim tmp As Double
        Dim degree As Int32
        Dim minutes As Double

        ' The sign is dropped because N/S and E/W carry it; the result is degrees * 100 plus
        ' minutes, so 25.5 gives 2530 and -121.25 gives 12115.
        If decimalDegrees < 0.0 Then
            decimalDegrees = 0.0 - decimalDegrees
        End If

        degree = Int(decimalDegrees)
        minutes = decimalDegrees - degree
        If minutes < 0.0 Then
            minutes = -minutes
        End If

        If (degree < 0) Then
            degree = 0 - degree
        End If
        minutes = minutes * 60.0
        tmp = (degree * 100.0) + minutes
        Return tmp
    End Function

    ''' <summary>
    ''' The XOR of every character of the sentence body, as two hex digits.
    ''' </summary>
    Public Function CheckSum(ByVal command As String) As String


        ' "AB" gives 0x41 xor 0x42 = 3, and Right of "0" plus the hex keeps two digits, "03".
        On Error Resume Next
        Dim cks As String

        Dim i, Value As Long
        Dim buff1 As String = command
        Dim buff_Data As Long
        buff1 = Mid$(buff1, 1)
        buff_Data = Asc(Mid$(buff1, 1, 1))
        For i = 2 To Len(command)
            buff_Data = buff_Data Xor Asc(Mid$(buff1, i, 1))
        Next i
        cks = Microsoft.VisualBasic.Right("0" + Hex(buff_Data), 2)
        Return (cks)

    End Function

    ''' <summary>
    ''' Pads the decimal part of a coordinate to five digits and appends 1, making six: "25.03"
    ''' becomes "25.03001", "25.5" becomes "25.50001" and "25.0312" becomes "25.03121". Text without
    ''' a point, or with five or more decimals, comes back unchanged.
    ''' </summary>
    Public Function SplitStrLonLat(ByVal strtemp As String) As String
        Dim X As Integer
        Dim xstring() As String
        xstring = Split(strtemp, ".")
        If xstring.Length > 1 Then
            X = 5 - xstring(1).Length
            If X > 0 Then
                Select Case X
                    Case 4
                        For i As Integer = 0 To 2
                            strtemp = strtemp + "0"

                        Next

                    Case 3
                        For i As Integer = 0 To 1
                            strtemp = strtemp + "0"

                        Next

                    Case 2

                        For i As Integer = 0 To 0
                            strtemp = strtemp + "0"

                        Next

                End Select
                strtemp = strtemp + "1"
            End If
        End If

        Return strtemp




    End Function

#End Region

End Class
