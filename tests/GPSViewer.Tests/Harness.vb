Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs GPS Viewer's forms on one thread with a message loop, as the program does, beside a receiver
''' stand-in on a pseudo-terminal. Tests reach the forms through Ui, which runs on that thread.
''' </summary>
Public Class Harness
    Implements IDisposable

    Private Shared ReadOnly marshal As Control = StartUiThread()
    Public Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "gpsviewer-tests")
    Public ReadOnly Port As String = Path.Combine(Folder, "ttyGPS")
    Private ReadOnly receiver As Process
    Public Shared ReadOnly Image As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "Receiver", "locus.bin"))
    Private ReadOnly printed As New List(Of String)

    Public Const Scenario As String =
        "time 223000" & vbLf &
        "position 2307.1225,N,12016.4410,E,35.2,17.1" & vbLf &
        "dop 1.8,1.0,1.5" & vbLf &
        "sat GP,05,45,120,42,1" & vbLf &
        "sat GP,24,20,200,18,0" & vbLf &
        "sat GP,29,10,160,,0" & vbLf &
        "sat GP,40,30,100,33,0" & vbLf &
        "sat GL,65,50,80,40,1" & vbLf &
        "sat GL,80,15,20,22,0" & vbLf &
        "firmware $PMTK705,GV_TEST_1.0,0007,GPS-SIM,1.0" & vbLf &
        "epo 28,2448,345600,2449,345600,2448,345600,2449,345600" & vbLf &
        "logger 7,1,12,4103,15,0,0,1,3,1" & vbLf &
        "easy 1,2" & vbLf &
        "restart 6" & vbLf

    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function

    Private Shared Function StartUiThread() As Control
        ' Windows Forms gets one try at the X display per process. Wait until the display answers,
        ' and keep that connection open so that the server does not reset between the tests.
        Dim tries As Integer = 0
        While XOpenDisplay(IntPtr.Zero) = IntPtr.Zero
            tries += 1
            If tries = 50 Then Throw New InvalidOperationException("no X display at " & Environment.GetEnvironmentVariable("DISPLAY"))
            Console.WriteLine("X display not answering yet")
            Thread.Sleep(200)
        End While
        Dim made As Control = Nothing
        Dim failure As Exception = Nothing
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 Try
                                     made = New Control()
                                     made.CreateControl()
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                                 ready.Set()
                                 If failure Is Nothing Then Application.Run()
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not ready.WaitOne(30000) Then Throw New TimeoutException("the UI thread did not start")
        If failure IsNot Nothing Then Throw New InvalidOperationException("the UI thread did not start", failure)
        Return made
    End Function

    ''' <summary>Starts a receiver stand-in with this scenario and LOCUS image (none for Nothing) and opens Form1.</summary>
    Public Sub New(Optional ByVal scenarioText As String = Scenario, Optional ByVal image As String = Nothing)
        Directory.CreateDirectory(Folder)
        If scenarioText Is Nothing Then
            Ui(Sub() Form1.Show())
            Return
        End If
        Dim scenarioFile As String = Path.Combine(Folder, "scenario.txt")
        File.WriteAllText(scenarioFile, scenarioText)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Receiver.exe")
        receiver = Process.Start(New ProcessStartInfo("mono", """" & exe & """ """ & Port & """ """ & scenarioFile & """" & If(image Is Nothing, "", " """ & image & """")) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler receiver.OutputDataReceived, Sub(s, e)
                                                    SyncLock printed
                                                        If e.Data IsNot Nothing Then printed.Add(e.Data)
                                                    End SyncLock
                                                End Sub
        receiver.BeginOutputReadLine()
        WaitFor(Function() Commands.Count > 0 AndAlso File.Exists(Port), "the receiver stand-in starts")
        Ui(Sub() Form1.Show())
    End Sub

    ''' <summary>Form1 as the program has it: the default instance that My.Forms gives on the UI thread.</summary>
    Public Shared ReadOnly Property Form1 As _GPS_Viewer.Form1
        Get
            Return Ui(Function() _GPS_Viewer.My.MyProject.Forms.Form1)
        End Get
    End Property

    ''' <summary>What the receiver stand-in printed: a line per command it received.</summary>
    Public ReadOnly Property Commands As List(Of String)
        Get
            SyncLock printed
                Return New List(Of String)(printed)
            End SyncLock
        End Get
    End Property

    Public Sub Connect()
        Ui(Sub()
               Form1.CbBComPort.Text = Port
               Form1.btnConnect.PerformClick()
           End Sub)
        WaitFor(Function() Form1.lbFixtype.Text = "3D SPS", "a fix is shown")
    End Sub

    ''' <summary>Waits until the receiver stand-in has printed a command line that starts with this text.</summary>
    Public Function Received(ByVal command As String) As String
        WaitFor(Function() Commands.Exists(Function(l) l.StartsWith("received " & command)), "the receiver gets " & command)
        Return Commands.Find(Function(l) l.StartsWith("received " & command))
    End Function

    Public Shared Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(marshal.Invoke(f), T)
    End Function

    Public Shared Sub Ui(ByVal a As Action)
        marshal.Invoke(a)
    End Sub

    ''' <summary>Polls the condition on the UI thread until it holds, or fails the test after the timeout.</summary>
    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal what As String, Optional ByVal seconds As Integer = 15)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Not Ui(condition)
            If Date.Now > deadline Then Assert.True(False, "timed out waiting until " & what)
            Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>Shows the tab page that holds the button, as a user would, and clicks it.</summary>
    Public Shared Sub Click(ByVal button As Button)
        Ui(Sub()
               Dim page As Control = button
               While page IsNot Nothing AndAlso Not TypeOf page Is TabPage
                   page = page.Parent
               End While
               If page IsNot Nothing Then CType(page.Parent, TabControl).SelectedTab = CType(page, TabPage)
               button.PerformClick()
           End Sub)
    End Sub

    ''' <summary>
    ''' Clicks a button whose handler opens a modal dialog and answers it: a message box with this
    ''' result, or the given file dialog with its Open or Save button for the file name that the test
    ''' has set. Mono keeps a file dialog's form in a field of its own, not in Application.OpenForms.
    ''' </summary>
    Public Shared Sub Answer(ByVal button As Button, Optional ByVal result As DialogResult = DialogResult.OK, Optional ByVal fileDialog As FileDialog = Nothing)
        Dim dialog As Form = Nothing
        marshal.BeginInvoke(New Action(Sub() Click(button)))
        WaitFor(Function()
                    If fileDialog Is Nothing Then
                        dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                    Else
                        dialog = CType(GetType(FileDialog).GetField("form", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fileDialog), Form)
                    End If
                    Return dialog IsNot Nothing AndAlso dialog.Visible
                End Function, "a dialog opens")
        Ui(Sub()
               If fileDialog Is Nothing Then dialog.DialogResult = result Else CType(dialog.AcceptButton, Button).PerformClick()
           End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui(Sub()
               Form1.btnCancel.PerformClick()
               Form1.Close()
           End Sub)
        If receiver Is Nothing Then Return
        receiver.Kill()
        receiver.WaitForExit()
    End Sub
End Class

Public Module Forms
    ''' <summary>Form1 as the program has it, as Harness.Form1 gives it.</summary>
    Public ReadOnly Property F As _GPS_Viewer.Form1
        Get
            Return Harness.Form1
        End Get
    End Property
End Module
