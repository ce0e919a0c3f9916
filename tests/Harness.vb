Imports System.Linq
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs GalviVan behind its trial check on one UI thread, as the program does: the forms come from
''' My.Forms and StartUp, the code that follows the check in Main_Load, starts them. The devices are
''' played over socat pty pairs linked as COMn in the work folder, the RFID reader by a listener on
''' 127.0.0.1, SQL Server by the stand-in in stubs/. Every modal box is answered and recorded; a
''' test fails on a box it did not take.
''' </summary>
Friend Module Harness
    Public ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "galvivan-tests")
    Public ReadOnly Rows As String = Path.Combine(Work, "rows.txt")
    Public Const XTimeIn As String = ".\Private$\XTime2Trekscale"
    Public Const XTimeOut As String = ".\Private$\Trekscale2XTime"
    Public Const MesIn As String = ".\Private$\TrekscaleFromMes"
    Public Const MesOut As String = ".\Private$\TrekscaleToMes"
    Public Scale, Plc, Qr1, Qr2, Board As Device
    Public RfIdReader As Net.Sockets.TcpListener
    ''' <summary>The frame the scale indicator streams, between its STX and ETX; Nothing pauses it.</summary>
    Public ScaleFrame As String = Frame(0)
    Private ReadOnly helpers As New List(Of Process)
    Private ReadOnly boxes As New List(Of String)
    Private ReadOnly answers As New Queue(Of String)
    Private ReadOnly jobs As New Concurrent.BlockingCollection(Of Action)
    Private ui As Thread

    ''' <summary>Runs body on the program's UI thread, starting the program first.</summary>
    Public Sub OnUi(ByVal body As Action)
        If ui Is Nothing Then
            ui = New Thread(Sub()
                                For Each job As Action In jobs.GetConsumingEnumerable()
                                    job()
                                Next
                            End Sub)
            ui.SetApartmentState(ApartmentState.STA)
            ui.IsBackground = True
            ui.Start()
            Run(AddressOf Start)
        End If
        Run(Sub()
                body()
                Dim left As String() = TakeBoxes()
                If left.Length > 0 Then Throw New Exception("Boxes shown: " & String.Join(" | ", left))
            End Sub)
    End Sub

    Private Sub Run(ByVal body As Action)
        Static stuck As Boolean
        If stuck Then Throw New TimeoutException("The UI thread is stuck in an earlier test.")
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim()
        jobs.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     End Try
                     done.Set()
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then
            stuck = True
            Throw New TimeoutException("The UI thread did not finish the test in two minutes.")
        End If
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Private Sub Start()
        If Directory.Exists(Work) Then Directory.Delete(Work, True)
        Directory.CreateDirectory(Work)
        Environment.CurrentDirectory = Work
        Environment.SetEnvironmentVariable("MSMQ_STORE", Path.Combine(Work, "queues"))
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() helpers.ForEach(Sub(p) p.Kill())
        Scale = New Device(2)
        Plc = New Device(6) With {.PlcInputs = "x0000"}
        Qr1 = New Device(3)
        Qr2 = New Device(14)
        Board = New Device(8)
        Dim stream As New Thread(Sub()
                                     Try
                                         Do
                                             If ScaleFrame IsNot Nothing Then Scale.Send(Chr(2) & ScaleFrame & Chr(3))
                                             Thread.Sleep(200)
                                         Loop
                                     Catch ex As IOException
                                         ' The pty pair is gone at the end of the run.
                                     End Try
                                 End Sub)
        stream.IsBackground = True
        stream.Start()
        RfIdReader = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, FreePort())
        RfIdReader.Start()
        Dim sqlPort As Integer = FreePort()
        helpers.Add(Process.Start("mono", Path.Combine(Path.GetDirectoryName(GetType(Harness).Assembly.Location), "SqlServer.exe") & " " & sqlPort & " " & Rows))
        File.WriteAllText(Path.Combine(My.Application.Info.DirectoryPath, "Trek.ini"), String.Join(vbCrLf,
            "[Comms1]", "Port=6", "[Comms5]", "Port=3",
            "[Xtime]", "Queue=" & XTimeOut, "Label=XTime", "[XTime2]", "Queue=" & XTimeIn, "Label=XTime2",
            "[MesIn]", "Queue=" & MesIn, "[MesOut]", "Queue=" & MesOut,
            "[RfIdAddress]", "Port=" & CType(RfIdReader.LocalEndpoint, Net.IPEndPoint).Port, "IPAddress=127.0.0.1",
            "[MassValues]", "LoadedMass=2000", "ZeroMass=500", "[MiniApp]", "Visible=Yes", "[AppVisible]", "AppVis=YES",
            "[Display]", "OneLine=Yes", "[ClearWait]", "Time=3", "[Moxa]", "Ip=127.0.0.1", "[Delay]", "Delay=100",
            "[Sql]", "ConString=Data Source=127.0.0.1," & sqlPort & ";Initial Catalog=AutoRennetra;User ID=trek;Password=trek"))
        ' The queue that XTime feeds was made by an earlier start on a site.
        CreateQ(XTimeIn, "XTime2")

        ' The code takes CStr(Now) apart by position, as a site's Windows gives it for en-ZA:
        ' yyyy/MM/dd HH:mm:ss. Mono's en-ZA time has no leading zero, so the time pattern is the site's.
        Dim regional As Globalization.CultureInfo = CType(Thread.CurrentThread.CurrentCulture.Clone(), Globalization.CultureInfo)
        regional.DateTimeFormat.LongTimePattern = "HH:mm:ss"
        Thread.CurrentThread.CurrentCulture = regional
        ' Showing the window would raise Load, whose trial check ends the program here: the tests begin behind it.
        Dim main As Main_Renamed = My.Forms.Main_Renamed
        RemoveHandler main.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), main, "Main_Load"), EventHandler)
        Dim answerer As New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
        AddHandler answerer.Tick, AddressOf AnswerBoxes
        Invoke(main, "StartUp")
    End Sub

    ''' <summary>A port below 32768, since Trek.ini ports are read as Short.</summary>
    Private Function FreePort() As Integer
        Static nextPort As Integer = 20000 + Process.GetCurrentProcess().Id Mod 5000
        Do
            nextPort += 1
            Try
                Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, nextPort)
                probe.Start()
                probe.Stop()
                Return nextPort
            Catch ex As Net.Sockets.SocketException
            End Try
        Loop
    End Function

    Private Sub AnswerBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToArray()
            Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(box))
            For Each c As Control In box.Controls
                If TypeOf c Is Label Then text &= c.Text
                If TypeOf c Is TextBox Then c.Text = If(answers.Count > 0, answers.Dequeue(), "")
            Next
            boxes.Add(text)
            If box.AcceptButton IsNot Nothing Then box.AcceptButton.PerformClick() Else box.Close()
        Next
    End Sub

    ''' <summary>The texts of the boxes shown since the last call.</summary>
    Public Function TakeBoxes() As String()
        Dim taken As String() = boxes.ToArray()
        boxes.Clear()
        Return taken
    End Function

    ''' <summary>What the next input box is answered with.</summary>
    Public Sub WillAnswer(ByVal text As String)
        answers.Enqueue(text)
    End Sub

    ''' <summary>Lets the program run until the condition holds or the time is up.</summary>
    Public Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(20)
        Loop While DateTime.Now < until
        Return False
    End Function

    ''' <summary>Five scales of one status and mass, as the indicator sends them.</summary>
    Public Function Frame(ByVal mass As Integer, Optional ByVal status As String = "@") As String
        Return String.Concat(Enumerable.Repeat(status & mass.ToString("000000"), 5))
    End Function

    ''' <summary>Back to an empty scale: loaded, then zero, so that the program clears the last truck.</summary>
    Public Sub Idle()
        Dim main As Main_Renamed = My.Forms.Main_Renamed
        Plc.PlcInputs = "x0000"
        ScaleFrame = Frame(2500)
        Pump(Function() My.Forms.Display.ScaleLoaded AndAlso CShort(Field(main, "count")) = 0)
        ScaleFrame = Frame(0)
        Pump(Function() My.Forms.Display.ScaleZero AndAlso CShort(Field(main, "count")) > 0 AndAlso Not CBool(Field(main, "OpDone1")))
        For Each queue As String In {MesIn, MesOut, XTimeOut}
            Call New System.Messaging.MessageQueue(queue).Purge()
        Next
    End Sub

    ''' <summary>A truck arrives: the scale loaded, the truck in position, XTime's registration, a QR code.</summary>
    Public Sub Arrive(ByVal truck As String, ByVal direction As String, ByVal qrCode As String)
        ScaleFrame = Frame(2500)
        Plc.PlcInputs = "x0010"
        Assert.True(Pump(Function() My.Forms.Display.ScaleLoaded AndAlso My.Forms.frmPLC.TruckInPos), "truck on the scale")
        SendTextMessage("REG", truck & ";" & direction, XTimeIn)
        Assert.True(Pump(Function() TruckRegNo = truck), "registration from XTime")
        If qrCode <> "" Then Qr1.Send(qrCode & vbCr)
    End Sub

    ''' <summary>MES answers: the label says what to do, the body carries the registrations.</summary>
    Public Sub MesReply(ByVal label As String, ByVal truck As String)
        Call New System.Messaging.MessageQueue(MesIn).Send(New System.Messaging.Message With {
            .Label = label, .Body = New RenneTra.QSys.ABTransaction With {.TruckRegNo = truck}})
    End Sub

    ''' <summary>The messages in a queue, oldest first, read as the given body type.</summary>
    Public Function Messages(ByVal queue As String, ByVal body As Type) As System.Messaging.Message()
        Dim reader As New System.Messaging.MessageQueue(queue)
        reader.Formatter = New System.Messaging.XmlMessageFormatter(New Type() {body})
        Return reader.GetAllMessages()
    End Function

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Public Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    ''' <summary>Calls a method that the program keeps private, as its events do.</summary>
    Public Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>One end of a socat pty pair: the program opens COMn, the device is played on devn.</summary>
    Friend Class Device
        Private ReadOnly writer, reader As FileStream
        Private ReadOnly received As New Text.StringBuilder
        Private answered As Integer
        ''' <summary>When set, each "1P" command is answered with these five characters, as the PLC does.</summary>
        Public PlcInputs As String

        Public Sub New(ByVal port As Integer)
            Dim device As String = Path.Combine(Work, "dev" & port)
            Dim link As String = Path.Combine(Work, "COM" & port)
            helpers.Add(Process.Start("socat", "pty,raw,echo=0,link=" & link & " pty,raw,echo=0,link=" & device))
            Dim tries As Integer = 0
            While Not (File.Exists(device) AndAlso File.Exists(link)) AndAlso tries < 200
                Thread.Sleep(25)
                tries += 1
            End While
            writer = New FileStream(device, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
            reader = New FileStream(device, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
            Dim listener As New Thread(AddressOf Listen)
            listener.IsBackground = True
            listener.Start()
        End Sub

        Public Sub Send(ByVal text As String)
            Dim bytes As Byte() = text.Select(Function(c) CByte(AscW(c))).ToArray()
            SyncLock writer
                writer.Write(bytes, 0, bytes.Length)
                writer.Flush()
            End SyncLock
        End Sub

        ''' <summary>What the program has sent to the device since the last Clear.</summary>
        Public ReadOnly Property Heard As String
            Get
                SyncLock received
                    Return received.ToString()
                End SyncLock
            End Get
        End Property

        Public Sub Clear()
            SyncLock received
                received.Clear()
                answered = 0
            End SyncLock
        End Sub

        Private Sub Listen()
            Dim buffer(255) As Byte
            Do
                Dim count As Integer
                Try
                    count = reader.Read(buffer, 0, buffer.Length)
                Catch ex As IOException
                    Exit Do ' the pty pair is gone at the end of the run
                End Try
                If count <= 0 Then Exit Do
                SyncLock received
                    For i As Integer = 0 To count - 1
                        received.Append(ChrW(buffer(i)))
                    Next
                    Dim command As Integer = received.ToString().IndexOf("1P", answered, StringComparison.Ordinal)
                    While PlcInputs IsNot Nothing AndAlso command >= 0 AndAlso command + 6 <= received.Length
                        Send(PlcInputs)
                        answered = command + 6
                        command = received.ToString().IndexOf("1P", answered, StringComparison.Ordinal)
                    End While
                End SyncLock
            Loop
        End Sub
    End Class

End Module
