' Stand-in for the MSComm serial ActiveX control (AxMSCommLib.AxMSComm and the MSCommLib constants),
' which cannot be had off Windows. It does the serial work on the device file named "COM" & CommPort
' in the current folder: a site links its port there (ln -s /dev/ttyS1 COM2), a test links a socat
' pty there. Mono's SerialPort cannot open a pty, hence plain file streams; Settings, the thresholds
' and the buffer size are kept, not applied.
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms

Namespace MSCommLib

    Public Enum OnCommConstants
        comEvReceive = 2
        comEvCTS = 3
        comEvDSR = 4
        comEvCD = 5
        comEvRing = 6
        comEvEOF = 7
        comEventBreak = 1001
        comEventCTSTO = 1002
        comEventDSRTO = 1003
        comEventFrame = 1004
        comEventOverrun = 1006
        comEventCDTO = 1007
        comEventRxOver = 1008
        comEventRxParity = 1009
        comEventTxFull = 1010
        comEventDCB = 1011
    End Enum

    Public Enum CommEventConstants
        comEventBreak = 1001
        comEventCTSTO = 1002
        comEventDSRTO = 1003
        comEventFrame = 1004
        comEventOverrun = 1006
        comEventCDTO = 1007
        comEventRxOver = 1008
        comEventRxParity = 1009
        comEventTxFull = 1010
        comEventDCB = 1011
    End Enum

End Namespace

Namespace AxMSCommLib

    Public Class AxMSComm
        Inherits Control
        Implements ISupportInitialize

        Private reader As FileStream
        Private writer As FileStream
        Private ReadOnly received As New Text.StringBuilder
        Private WithEvents pump As System.Windows.Forms.Timer

        ''' <summary>Raised on the UI thread once for each character received.</summary>
        Public Event OnComm As EventHandler

        Public Property CommPort As Short = 1
        Public Property Settings As String = "9600,n,8,1"
        ''' <summary>Characters that Input gives at most; 0 gives all.</summary>
        Public Property InputLen As Short
        Public Property RThreshold As Short
        Public Property SThreshold As Short
        Public Property InBufferSize As Short = 1024
        ''' <summary>
        ''' OcxState is only stored; in the AxHost wrapper of the real control it carries the
        ''' control's saved properties.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property CommEvent As Short

        Public Sub New()
            Visible = False
        End Sub

        Public Property PortOpen As Boolean
            Get
                Return writer IsNot Nothing
            End Get
            Set(value As Boolean)
                If value = PortOpen Then Return
                If value Then
                    Dim device As String = "COM" & CommPort
                    If Not File.Exists(device) Then Throw New IOException("Port not found: " & Path.GetFullPath(device))
                    writer = New FileStream(device, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
                    reader = New FileStream(device, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
                    Dim readThread As New Thread(AddressOf ReadLoop)
                    readThread.IsBackground = True
                    readThread.Start(reader)
                    pump = New System.Windows.Forms.Timer With {.Interval = 10, .Enabled = True}
                Else
                    pump.Dispose()
                    pump = Nothing
                    writer.Dispose()
                    writer = Nothing
                    reader.Dispose()
                    reader = Nothing
                    SyncLock received
                        received.Clear()
                    End SyncLock
                End If
            End Set
        End Property

        Public ReadOnly Property Input As String
            Get
                SyncLock received
                    Dim count As Integer = received.Length
                    If InputLen > 0 AndAlso InputLen < count Then count = InputLen
                    Dim text As String = received.ToString(0, count)
                    received.Remove(0, count)
                    Return text
                End SyncLock
            End Get
        End Property

        Public WriteOnly Property Output As String
            Set(value As String)
                If writer Is Nothing Then Throw New InvalidOperationException("Operation valid only when the port is open")
                Dim bytes(value.Length - 1) As Byte
                For i As Integer = 0 To value.Length - 1
                    bytes(i) = CByte(AscW(value(i)) And &HFF)
                Next
                writer.Write(bytes, 0, bytes.Length)
                writer.Flush()
            End Set
        End Property

        Private Sub ReadLoop(ByVal stream As Object)
            Dim source As FileStream = CType(stream, FileStream)
            Dim buffer(255) As Byte
            Try
                Do
                    Dim count As Integer = source.Read(buffer, 0, buffer.Length)
                    If count <= 0 OrElse source IsNot reader Then Exit Do
                    SyncLock received
                        For i As Integer = 0 To count - 1
                            received.Append(ChrW(buffer(i)))
                        Next
                    End SyncLock
                Loop
            Catch ex As Exception
                ' The port was closed under the read, or the other end went away.
            End Try
        End Sub

        Private Sub pump_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles pump.Tick
            Dim waiting As Integer
            SyncLock received
                waiting = received.Length
            End SyncLock
            For i As Integer = 1 To waiting
                If pump Is Nothing Then Exit For
                SyncLock received
                    If received.Length = 0 Then Exit For
                End SyncLock
                ' Every OnComm here reports comEvReceive; the MSComm control also raises it for
                ' line changes and errors such as comEvCTS or comEventFrame.
                CommEvent = MSCommLib.OnCommConstants.comEvReceive
                RaiseEvent OnComm(Me, EventArgs.Empty)
            Next
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then PortOpen = False
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
