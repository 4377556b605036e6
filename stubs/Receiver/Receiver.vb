' Stand-in for the GPS receiver, a MediaTek-style GNSS module on a serial line. It opens a
' pseudo-terminal, links its other end to the path given first on its command line (the port name
' to type into GPS Viewer), and once a second writes GGA, GPGSA, GLGSA, GPGSV and GLGSV for the
' scenario file given second. It answers the PMTK commands from its own state, ACKs every one with
' $PMTK001,<cmd>,3 and prints each command it receives with its checksum's verdict. A LOCUS flash
' image given third is what $PMTK622,1 dumps as PMTKLOX sentences.
'
' Usage: mono Receiver.exe <link path> <scenario file> [<LOCUS .bin image>]
'
' Scenario lines (# starts a comment):
'   time      hhmmss                    UTC of the first epoch
'   position  lat,N/S,lon,E/W,alt,sep   as GGA writes them (ddmm.mmmm, dddmm.mmmm, metres)
'   dop       pdop,hdop,vdop
'   sat       talker,prn,elevation,azimuth,snr,used   talker GP or GL; snr may be empty; used 1 or 0
'   firmware  text                      the answer to $PMTK605: a body starting with $ is sent as a
'                                       sentence with its checksum, anything else as it stands, with
'                                       \r and \n for the line ends
'   epo       sets,fwn,ftow,lwn,ltow,...          the fields of the $PMTK707 answer
'   logger    serial,type,mode,content,interval,distance,speed,status,records,percent   $PMTKLOG
'   easy      enabled,days              the $PMTK869,2 answer
'   restart   seconds                   how long a $PMTK101-104 restart goes without a fix
Imports System.Runtime.InteropServices
Imports System.Text

Module Receiver

    <DllImport("libc")> Private Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc")> Private Function open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function read(ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Function write(ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Function symlink(ByVal target As String, ByVal linkPath As String) As Integer
    End Function
    <DllImport("libc")> Private Function tcgetattr(ByVal fd As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Sub cfmakeraw(ByVal termios As Byte())
    End Sub
    <DllImport("libc")> Private Function tcsetattr(ByVal fd As Integer, ByVal actions As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Function ioctl(ByVal fd As Integer, ByVal request As ULong, ByRef value As Integer) As Integer
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const FIONREAD As ULong = &H541B

    Private master As Integer
    Private slave As Integer
    Private ReadOnly writeLock As New Object
    Private ReadOnly settings As New Dictionary(Of String, String)
    Private ReadOnly sats As New List(Of String())
    Private logger() As String
    Private easy() As String
    Private locusImage() As Byte = {}
    Private noFixUntil As Date = Date.MinValue

    Sub Main(ByVal args As String())
        master = posix_openpt(O_RDWR Or O_NOCTTY)
        grantpt(master)
        unlockpt(master)
        Dim slavePath As String = Marshal.PtrToStringAnsi(ptsname(master))
        ' Holding the other end open keeps the master readable while GPS Viewer has the port closed,
        ' and raw mode keeps the line discipline from echoing or editing what passes.
        slave = open(slavePath, O_RDWR Or O_NOCTTY)
        Dim termios(255) As Byte
        tcgetattr(slave, termios)
        cfmakeraw(termios)
        tcsetattr(slave, 0, termios)
        File.Delete(args(0))
        symlink(slavePath, args(0))

        For Each line As String In File.ReadAllLines(args(1))
            line = line.Trim()
            If line = "" OrElse line.StartsWith("#") Then Continue For
            Dim parts() As String = line.Split(New Char() {" "c}, 2)
            If parts(0) = "sat" Then sats.Add(parts(1).Split(","c)) Else settings(parts(0)) = parts(1)
        Next
        logger = settings("logger").Split(","c)
        easy = settings("easy").Split(","c)
        If args.Length > 2 Then locusImage = File.ReadAllBytes(args(2))
        Console.WriteLine("receiver on " & args(0) & " (" & slavePath & ")")

        Dim reader As New Thread(AddressOf ReadCommands)
        reader.IsBackground = True
        reader.Start()
        Dim epoch As Date = Date.ParseExact(settings("time"), "HHmmss", Nothing)
        Do
            ' Nobody is reading while much is still waiting: let the epoch go rather than block.
            Dim waiting As Integer
            ioctl(slave, FIONREAD, waiting)
            If waiting < 2048 Then SendEpoch(epoch)
            epoch = epoch.AddSeconds(1)
            Thread.Sleep(1000)
        Loop
    End Sub

    Private Sub SendEpoch(ByVal epoch As Date)
        Dim fix As Boolean = Date.Now >= noFixUntil
        Dim position() As String = settings("position").Split(","c)
        Dim dop() As String = settings("dop").Split(","c)
        Dim used As Integer = 0
        For Each sat As String() In sats
            If sat(5) = "1" Then used += 1
        Next
        Dim text As New StringBuilder
        text.Append(Sentence("GPGGA," & epoch.ToString("HHmmss") & ".000," & String.Join(",", position, 0, 4) & "," &
                             If(fix, "1," & used.ToString("00"), "0,00") & "," & dop(1) & "," & position(4) & ",M," & position(5) & ",M,,"))
        For Each talker As String In {"GP", "GL"}
            Dim active As New List(Of String)
            Dim inView As New List(Of String())
            For Each sat As String() In sats
                If sat(0) <> talker Then Continue For
                inView.Add(sat)
                If sat(5) = "1" AndAlso fix Then active.Add(sat(1))
            Next
            While active.Count < 12
                active.Add("")
            End While
            text.Append(Sentence(talker & "GSA,A," & If(fix, "3", "1") & "," & String.Join(",", active) & "," & String.Join(",", dop)))
            ' Without a fix the receiver tracks nothing, so it sends no satellites in view.
            If Not fix Then Continue For
            Dim messages As Integer = (inView.Count + 3) \ 4
            For m As Integer = 0 To messages - 1
                Dim gsv As String = talker & "GSV," & messages & "," & (m + 1) & "," & inView.Count.ToString("00")
                For i As Integer = m * 4 To Math.Min(m * 4 + 3, inView.Count - 1)
                    gsv &= "," & String.Join(",", inView(i), 1, 4)
                Next
                text.Append(Sentence(gsv))
            Next
        Next
        Send(text.ToString())
    End Sub

    Private Sub ReadCommands()
        Dim buffer(4095) As Byte
        Dim pending As String = ""
        Do
            Dim count As Integer = read(master, buffer, New IntPtr(buffer.Length)).ToInt32()
            If count <= 0 Then
                Thread.Sleep(100)
                Continue Do
            End If
            pending &= Encoding.ASCII.GetString(buffer, 0, count)
            Dim lineEnd As Integer = pending.IndexOf(vbLf)
            While lineEnd >= 0
                Dim line As String = pending.Substring(0, lineEnd).Trim()
                pending = pending.Substring(lineEnd + 1)
                If line.StartsWith("$PMTK") AndAlso line.Contains("*") Then Answer(line)
                lineEnd = pending.IndexOf(vbLf)
            End While
        Loop
    End Sub

    Private Sub Answer(ByVal line As String)
        Dim body As String = line.Substring(1, line.IndexOf("*") - 1)
        Dim valid As Boolean = line.Substring(line.IndexOf("*") + 1) = CheckSum(body)
        Console.WriteLine("received " & line & If(valid, " (checksum ok)", " (checksum BAD)"))
        Dim fields() As String = body.Split(","c)
        Dim command As String = fields(0).Substring(4)
        Select Case command
            Case "605"
                Dim firmware As String = settings("firmware")
                If firmware.StartsWith("$") Then
                    Send(Sentence(firmware.Substring(1)))
                Else
                    Send(firmware.Replace("\r", vbCr).Replace("\n", vbLf))
                End If
            Case "607"
                Send(Sentence("PMTK707," & settings("epo")))
            Case "183"
                Send(Sentence("PMTKLOG," & String.Join(",", logger)))
            Case "184"
                logger(8) = "0"
                logger(9) = "0"
            Case "185"
                logger(7) = fields(1)
            Case "869"
                If fields(1) = "0" Then Send(Sentence("PMTK869,2," & String.Join(",", easy)))
                If fields(1) = "1" Then easy(0) = fields(2)
            Case "101", "102", "103", "104"
                noFixUntil = Date.Now.AddSeconds(Val(settings("restart")))
            Case "622"
                SendLocusDump()
        End Select
        Send(Sentence("PMTK001," & command & ",3"))
    End Sub

    ' The image goes out as PMTKLOX,1 lines of up to 24 words of 4 bytes, each word as 8 hex digits.
    Private Sub SendLocusDump()
        Dim lines As Integer = (locusImage.Length + 95) \ 96
        Send(Sentence("PMTKLOX,0," & lines))
        For seq As Integer = 0 To lines - 1
            Dim words As New StringBuilder("PMTKLOX,1," & seq)
            For b As Integer = seq * 96 To Math.Min(seq * 96 + 96, locusImage.Length) - 1 Step 4
                words.Append(",")
                For k As Integer = b To Math.Min(b + 3, locusImage.Length - 1)
                    words.Append(locusImage(k).ToString("X2"))
                Next
            Next
            Send(Sentence(words.ToString()))
        Next
        Send(Sentence("PMTKLOX,2"))
    End Sub

    Private Function CheckSum(ByVal body As String) As String
        Dim sum As Integer = 0
        For Each c As Char In body
            sum = sum Xor AscW(c)
        Next
        Return sum.ToString("X2")
    End Function

    Private Function Sentence(ByVal body As String) As String
        Return "$" & body & "*" & CheckSum(body) & vbCrLf
    End Function

    Private Sub Send(ByVal text As String)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(text)
        SyncLock writeLock
            write(master, bytes, New IntPtr(bytes.Length))
        End SyncLock
    End Sub

End Module
