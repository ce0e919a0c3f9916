Option Explicit On
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Messaging
Imports System.IO.Ports
Imports System.Runtime.InteropServices


''' <summary>
''' Main form that runs the scale cycle on timers. Tmr1 drives DoOperation, which reads the boom,
''' sensor and no-QR flags on frmPLC and the codes on frmQR. DoOperation sends a request to the MES
''' queue and acts on the reply that tmrQ peeks. A background thread fills the truck, semi and
''' trailer registrations from a local queue. Each finished pass is reported to the Xtime queue, and
''' the cycle state is reset when the scale returns to zero.
''' </summary>
Friend Class Main_Renamed
    Dim SoftQrPressed As Boolean
    ''' <summary>
    ''' Phase flags of DoOperation. OpDone1 False means the form is still gathering data and has not
    ''' yet sent the MES request. OpDone1 True with OpDone2 False means it is waiting for the reply.
    ''' Both are reset by ClearOp and by the zero-scale reset in Tmr1_Tick.
    ''' </summary>
    Dim OpDone1 As Boolean
    Dim OpDone2 As Boolean
    ''' <summary>
    ''' Direction of the current truck: inbound opens boom 2 on success, outbound opens boom 1.
    ''' </summary>
    Dim DirIn As Boolean
    Dim DirOut As Boolean
    ''' <summary>
    ''' Second field of the MES reply. SendXtime maps "Weigh_In" to IN and "Weigh_Out" to OUT, and
    ''' DoOperation checks "Weigh_Out" before freezing the display.
    ''' </summary>
    Dim DirFromMes As String
    Dim Moxa As String
    ''' <summary>
    ''' Latch so the zero-scale reset in Tmr1_Tick runs once per empty period; it returns to 0
    ''' whenever Display.ScaleLoaded is seen.
    ''' </summary>
    Dim count As Short = 0
    ''' <summary>
    ''' Milliseconds read from the INI Delay key (default 2000). Thread.Sleep blocks the UI thread
    ''' for this long after "Captured" and after "Truck OK".
    ''' </summary>
    Dim sleep As Integer
    ''' <summary>
    ''' Completed cycles counted only in the branch where LoadOnWb is False; at 20 both text logs
    ''' are emptied.
    ''' </summary>
    Dim Transactions As Integer = 0
    Dim XTime2Q As String
    Dim XTime2L As String
    Dim Pingreq As Boolean
    ''' <summary>
    ''' Fields of the last MES reply split on ";". Index 0 is the verdict, 1 the direction, 2 a
    ''' ticket when it contains "Ticket", and 4 is passed on to Xtime. ClearInfo writes element 0,
    ''' so a reply must have been split before it runs.
    ''' </summary>
    Public QlabelXtime() As String
    Dim TicketNo As String
    Dim SoftQRIn As Boolean
    ''' <summary>
    ''' clearCount counts qualifying tmrScaleStatus ticks; clearWait (INI ClearWait/Time) is how
    ''' many are needed before registrations are dropped.
    ''' </summary>
    Dim clearCount As Short
    Dim clearWait As Short
    ''' <summary>
    ''' Short copy of Display.LoadedValue for the comparison in tmrScaleStatus. CShort throws
    ''' OverflowException for a loaded mass above 32767.
    ''' </summary>
    Dim LoadedValue2 As Short
    Dim MesLabel As String
    Dim Qname As String
    Dim Qlabel As String
    Dim Qmsg As String
    Dim NoOfQmsg As Integer
    Dim ErrMsg As String
    Public NoQrFound As Boolean = False
    ''' <summary>
    ''' Number of YES verdicts in the current pass pair when loading on the weighbridge. A value of
    ''' 2 opens the boom; YES_OverRideOpen forces it to 2.
    ''' </summary>
    Dim TransactionNr As Integer
    Dim OneLine As Boolean
    ''' <summary>
    ''' Text peeked from the MES-in queue by tmrQ; DoOperation consumes it once and empties it.
    ''' </summary>
    Dim MesReply As String
    ''' <summary>
    ''' 0 until "Truck OK" has been shown for the current arrival, so that text and its sleep happen
    ''' once per arrival.
    ''' </summary>
    Dim DisplayPos As Short
    Dim MiniAppVis As Boolean
    Dim OldTag1 As String
    Dim OldTag2 As String
    Dim State1 As Integer
    Dim State2 As Integer
    Dim mass As Single
    Dim motion As Boolean
    Dim negative As Boolean
    ''' <summary>
    ''' Running number embedded in each MES request; reset to 0 after a successful cycle.
    ''' </summary>
    Dim ResendNo As Integer
    Dim OverRange As Boolean
    ''' <summary>
    ''' Set on the first YES of a load-on-weighbridge pair, so the second YES does not send the
    ''' cycle back to phase 1 again.
    ''' </summary>
    Dim DoNext As Boolean
    ''' <summary>
    ''' AppHidden comes from the INI; keepInvisible is what SetVisibleCore obeys, and DoOperation
    ''' copies one into the other on each phase-1 tick.
    ''' </summary>
    Dim AppHidden As Boolean
    Dim keepInvisible As Boolean
    Dim logXTime As Boolean
    ''' <summary>
    ''' Background thread running ReadTrekQ for the life of the form.
    ''' </summary>
    Dim trd As System.Threading.Thread
    Dim rennetraBod As System.Threading.Thread
    Public ok1 As Boolean
    ''' <summary>
    ''' Direction field of the last registration message. "IN" or "OUT" (any case) overrides the
    ''' sensor-based direction in DoOperation.
    ''' </summary>
    Dim TempDir As String
    Dim HO As String = "5595"
    ''' <summary>
    ''' Both log files sit next to the executable: Trek.log is written on close, Xtime.log after
    ''' each report to Xtime.
    ''' </summary>
    Dim fileName As String = Application.StartupPath & "\Trek.log"
    Dim fileName2 As String = Application.StartupPath & "\Xtime.log"
    Private registered As Boolean

    ''' <summary>
    ''' Drag state for moving the form by Panel1: set on left mouse-down and cleared on left
    ''' mouse-up.
    ''' </summary>
    Public MoveForm As Boolean
    Public MoveForm_MousePosition As Point


    Public Sub New()

        InitializeComponent()

        ' Starts visible so the form can be shown at load; DoOperation may later switch this on.
        keepInvisible = False
    End Sub

    ''' <summary>
    ''' Windows Forms routes Show and Visible changes through SetVisibleCore. While keepInvisible is
    ''' set, every request to show is turned into hide.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        If keepInvisible Then
            ' Force the form to remain invisible.
            MyBase.SetVisibleCore(False)
        Else
            MyBase.SetVisibleCore(value)
        End If
    End Sub

    ''' <summary>
    ''' Builds "verdict;IN|OUT;truck;semi;trailer;ticket;field4;" from the registration copies. It
    ''' sends this to the Xtime queue with its label and appends the returned status to txtError0.
    ''' For example, verdict YES, Weigh_In, truck ABC1 and no other data gives "YES;IN;ABC1;;;;;".
    ''' </summary>
    Private Sub SendXtime(ByRef ScaleOk As String, Optional ByRef TicketNo As String = "")
        Dim Cmsg As String = ""
        ' The direction sent is taken from the MES reply, not from DirIn/DirOut; any other value
        ' leaves the field empty.
        If DirFromMes = "Weigh_In" Then
            Cmsg = "IN"
        ElseIf DirFromMes = "Weigh_Out" Then
            Cmsg = "OUT"
        End If
        Dim XtimeMsg As String = ScaleOk & ";" & Cmsg & ";" & TruckRegNo2 & ";" & SemiRegNo2 & ";" _
                                 & TrailerRegNo2 & ";" & TicketNo & ";" & If(QlabelXtime.Length > 4, QlabelXtime(4), "") & ";"

        ErrMsg = SendTextMessage(XtimeL, XtimeMsg, XtimeQ)
        txtError0.Text &= Date.Now.ToString & " " & ErrMsg & vbCrLf
    End Sub

    ''' <summary>
    ''' Puts one request on the MES-out queue and logs the returned status text.
    ''' </summary>
    Private Sub SendMES(ByRef msg1 As String)
        ErrMsg = SendQmessage(MesOutQ, msg1)
        txtError0.Text &= Date.Now.ToString & " " & ErrMsg & vbCrLf

    End Sub

    ''' <summary>
    ''' Removes the reply from MesInQ (label MesInL) after tmrQ has only peeked at it, and logs the
    ''' status text.
    ''' </summary>
    Private Sub ReadMESmsg(ByVal msg As String, ByVal msgLabel As String)

        ErrMsg = ReadMes(MesInQ, MesInL)
        txtError0.Text &= Date.Now.ToString & " " & ErrMsg & vbCrLf

    End Sub

    ''' <summary>
    ''' Empties the local registration queue at start-up so registrations left from a previous run
    ''' are not applied to the first truck.
    ''' </summary>
    Private Sub ClearTrekQ()
        Try
            Dim MyQ As New System.Messaging.MessageQueue(".\Private$\XTime2Trekscale")
            MyQ.Formatter = New System.Messaging.XmlMessageFormatter(New Type() {GetType(String)})
            ' Runs before the reader thread starts; purging later could discard a registration
            ' that had just arrived.
            MyQ.Purge()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the hard-coded queue that GetBody reads, using the same string formatter.
    ''' </summary>
    Private Sub ClearRennetraQ()
        Try
            Dim MyQ As New System.Messaging.MessageQueue(".\Private$\99_ab_fromrennetra")
            MyQ.Formatter = New System.Messaging.XmlMessageFormatter(New Type() {GetType(String)})
            MyQ.Purge()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Endless loop on the background thread. Each message body "reg;dir;..." puts its first field
    ''' into the first empty registration slot (truck, then semi, then trailer) and its second field
    ''' into TempDir. When all three slots are full, the registration is dropped. The loop ends only
    ''' when the outer Catch takes an exception.
    ''' </summary>
    Private Sub ReadTrekQ()
        Dim QNameSplit() As String

        Dim strBodyvariable As String


        Try

            Do

                ' A new queue object with a string formatter is made for each message and disposed
                ' right after the receive.
                Dim MyQ As New System.Messaging.MessageQueue(".\Private$\XTime2Trekscale")
                MyQ.Formatter = New System.Messaging.XmlMessageFormatter(New Type() {GetType(String)})

                ' Receive has no timeout, so the thread waits here until a message arrives.
                Dim MyMsg As System.Messaging.Message = MyQ.Receive()
                strBodyvariable = CStr(MyMsg.Body)
                MyQ.Dispose()
                If strBodyvariable <> "" Then
                    ' The body must contain at least one ";" because element 1 is read for
                    ' TempDir.
                    QNameSplit = Split(strBodyvariable, ";")
                    ' On the UI thread, whose timers read and clear the registrations.
                    Me.Invoke(Sub()
                                  If QNameSplit(0) <> "" Then
                                      TempDir = QNameSplit(1)
                                      If TruckRegNo = "" Then
                                          TruckRegNo = QNameSplit(0)
                                          QNameSplit(0) = ""
                                      ElseIf TruckRegNo <> "" And SemiRegNo = "" Then
                                          SemiRegNo = QNameSplit(0)
                                          QNameSplit(0) = ""
                                      ElseIf TruckRegNo <> "" And SemiRegNo <> "" And TrailerRegNo = "" Then
                                          TrailerRegNo = QNameSplit(0)
                                          QNameSplit(0) = ""
                                      End If
                                  End If
                              End Sub)
                End If
            Loop

        Catch ex As System.Threading.ThreadAbortException
            ' Mono aborts this background thread when the program exits: no box then.
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub GetBody()

        Dim strBodyvariable As String

        Try

            Do

                Dim MyQ As New System.Messaging.MessageQueue(".\Private$\99_ab_fromrennetra")
                MyQ.Formatter = New System.Messaging.XmlMessageFormatter(New Type() {GetType(String)})

                Dim MyMsg As System.Messaging.Message = MyQ.Receive()
                strBodyvariable = CStr(MyMsg.Body)
                If strBodyvariable <> "" Then
                    MsgBox(strBodyvariable.ToString)
                End If

            Loop

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the serial ports of the display, PLC, both QR readers and the scale before closing;
    ''' closing then triggers the FormClosing log.
    ''' </summary>
    Private Sub CmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click

        DisplayPort.Dispose()
        frmPLC.ComPort.Dispose()
        frmQR.QR2ComPort.Dispose()
        frmQR.ComPort.Dispose()
        Display.ScalePort.Dispose()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Reset after a successful MES reply. Unlike ClearOp, it leaves OpDone1/OpDone2 and the boom
    ''' flags alone, so the opened boom stays open and the cycle stays finished until the zero-scale
    ''' reset.
    ''' </summary>
    Private Sub ClearInfo()
        QlabelXtime(0) = ""
        TxtTest.Text = ""
        NoQrFound = False
        TruckRegNo = ""
        SemiRegNo = ""
        TrailerRegNo = ""
        TruckRegNo2 = ""
        SemiRegNo2 = ""
        TrailerRegNo2 = ""
        HashTotal = ""
        frmQR.QRcode = ""
        frmQR.QRcode2 = ""
        txtQr.Text = ""
        frmMini.txtTrailer.Text = ""
        frmMini.txtTruck.Text = ""
        frmMini.txtSemi.Text = ""
        txtTruck.Text = ""
        txtSemi.Text = ""
        txtTrailer.Text = ""
        TicketNo = ""
        OldTag1 = ""
        OldTag2 = ""
        RfId.Tagok = False
        DirIn = False
        DirOut = False
        frmPLC.NoQR = False
    End Sub

    ''' <summary>
    ''' Drops only the registrations and direction, keeping QR and phase state; tmrScaleStatus uses
    ''' it when a truck's registration lingers while the scale is not loaded.
    ''' </summary>
    Private Sub ClearInfo2()
        TruckRegNo = ""
        SemiRegNo = ""
        TrailerRegNo = ""
        TruckRegNo2 = ""
        SemiRegNo2 = ""
        TrailerRegNo2 = ""
        frmMini.txtTrailer.Text = ""
        frmMini.txtTruck.Text = ""
        frmMini.txtSemi.Text = ""
        txtTruck.Text = ""
        txtSemi.Text = ""
        txtTrailer.Text = ""
        DirIn = False
        DirOut = False
        clearCount = 0

    End Sub

    ''' <summary>
    ''' Full reset of the cycle, including both phases, all boom and PLC flags, TempDir and the zero
    ''' latch; used at start-up.
    ''' </summary>
    Private Sub ClearOp()
        txtQr.Text = ""
        TxtTest.Text = ""
        NoQrFound = False
        TruckRegNo = ""
        SemiRegNo = ""
        TrailerRegNo = ""
        TruckRegNo2 = ""
        SemiRegNo2 = ""
        TrailerRegNo2 = ""
        HashTotal = ""
        frmMini.txtTrailer.Text = ""
        frmMini.txtTruck.Text = ""
        frmMini.txtSemi.Text = ""
        txtTruck.Text = ""
        txtSemi.Text = ""
        txtTrailer.Text = ""
        OldTag1 = ""
        OldTag2 = ""
        RfId.Tagok = False
        OpDone1 = False
        OpDone2 = False
        DirIn = False
        DirOut = False
        frmPLC.OpenBoom2 = False
        frmPLC.OpenBoom1 = False
        frmPLC.TruckInPos = False
        frmPLC.NoQR = False
        DoNext = False

        count = 0
        TempDir = ""
        SoftQrPressed = False
    End Sub

    ''' <summary>
    ''' Runs on every Tmr1 tick. Phase 1 (OpDone1 False) sets the boom and direction flags. Once a
    ''' truck is in position, loaded and registered, it waits for a QR code or a no-QR flag and then
    ''' sends the MES request. Phase 2 acts on the reply peeked by tmrQ. Lamp colours are refreshed
    ''' at the end of every call.
    ''' </summary>
    Private Sub DoOperation()

        ' Keeps the two text logs from growing without bound; only the non-load-on-weighbridge
        ' success branch advances the count.
        If Transactions = 20 Then
            Transactions = 0
            txtError.Text = ""
            txtError0.Text = ""
        End If


        ' Pumps pending window messages, including the Invoke calls from ReadTrekQ, so new
        ' registrations can land before the checks below.
        System.Windows.Forms.Application.DoEvents()

        ' ok1 is True only when no boom flag and no approach sensor is on. For example, Approach1
        ' True makes it False unless a registration direction below forces it.
        ok1 = Not (frmPLC.OpenBoom1 Or frmPLC.Approach1 Or frmPLC.OpenBoom2 Or frmPLC.Approach2)
        If OpDone1 = False Then
            ' A boom opens for its approach only on an empty scale and while the other boom is
            ' shut. Because boom 1 is set first, both approaches on with OpenBoom2 False give
            ' OpenBoom1 True and then OpenBoom2 False.
            frmPLC.OpenBoom1 = frmPLC.Approach1 And Not frmPLC.OpenBoom2 And Display.ScaleZero
            frmPLC.OpenBoom2 = frmPLC.Approach2 And Not frmPLC.OpenBoom1 And Display.ScaleZero

            If frmPLC.OpenBoom1 = True And DirOut = False Then DirIn = True
            DirIn = True
            If frmPLC.OpenBoom2 And Not DirIn Then DirOut = True

            ' A direction received with the registration overrides the sensor flags and forces
            ' ok1, so the request can go ahead while an approach is still active.
            If TempDir.ToUpper = "OUT" Then
                DirOut = True
                DirIn = False
                ok1 = True
            ElseIf TempDir.ToUpper = "IN" Then
                DirIn = True
                DirOut = False
                ok1 = True
            End If

            ' TxtTest carries short progress markers; Log records its text in the Status column.
            TxtTest.Text = "1.1.1"

            ' keepInvisible is set before Visible so SetVisibleCore honours the INI choice on each
            ' phase-1 tick.
            If AppHidden = True Then
                keepInvisible = True
                Me.Visible = False
            Else
                keepInvisible = False
                Me.Visible = True
            End If

            ' The request is only prepared for a truck in position on a loaded scale with ok1 set
            ' and at least a truck registration.
            If frmPLC.TruckInPos And Display.ScaleLoaded And ok1 And TruckRegNo <> "" Then

                'Getting QR code for the one scale no brake
                If txtQr.Text = "" And NoQrFound = False Then
                    ' A code is taken only when exactly one reader has one; with both or neither
                    ' filled nothing is taken this tick. Once a code is shown or no-QR is set, the
                    ' reader buffers are cleared instead.
                    If frmQR.QRcode <> "" And frmQR.QRcode2 = "" Then
                        HashTotal = frmQR.QRcode
                        txtQr.Text = frmQR.QRcode
                    ElseIf frmQR.QRcode = "" And frmQR.QRcode2 <> "" Then
                        HashTotal = frmQR.QRcode2
                        txtQr.Text = frmQR.QRcode2
                    End If
                Else
                    frmQR.QRcode = ""
                    frmQR.QRcode2 = ""
                End If

                ' The PLC's no-QR signal only counts for inbound trucks.
                If frmPLC.NoQR = True And DirIn = True Then NoQrFound = True


                TxtTest.Text = "ok1 found"
                ' The request goes once a code is known or no-QR is set. For example, with
                ' ResendNo 0 and truck ABC1 the text is "Resend = 0_ABC1_" followed by the current
                ' date and time.
                If HashTotal <> "" Or NoQrFound = True Then
                    'Getting QR code for the TWO scale system only
                    If frmQR.QRcode <> "" And frmQR.QRcode2 = "" Then
                        HashTotal = frmQR.QRcode
                        txtQr.Text = frmQR.QRcode
                    ElseIf frmQR.QRcode = "" And frmQR.QRcode2 <> "" Then
                        HashTotal = frmQR.QRcode2
                        txtQr.Text = frmQR.QRcode2
                    End If
                    TxtTest.Text = "Send mes"
                    Dim s As String = "Resend = " & CStr(ResendNo) & "_" & TruckRegNo & "_" & CStr(Now)
                    SendMES(s)
                    ResendNo = ResendNo + 1
                    ' The display timer is paused so "Captured" is not overwritten during the
                    ' sleep; the UI does not respond until the sleep ends.
                    tmrDisplay.Enabled = False
                    SendString("Captured")
                    System.Threading.Thread.Sleep(sleep)
                    tmrDisplay.Enabled = True
                    ' Moves to phase 2; tmrQ now peeks for the reply.
                    OpDone1 = True
                End If
            End If
        ElseIf OpDone2 = False Then
            TxtTest.Text = "1.1.3"
            Dim SendIt As Boolean
            Dim Cmsg As String
            ' MesReply holds the peeked text. ReceiveMesReply removes that message from the queue,
            ' but the fields are taken from the peeked copy.
            If MesReply <> "" Then
                SendIt = False
                ' Filled before WriteToSql, which stores txtMass.Text as the mass.
                txtMass.Text = ConStr(ScaleMass, 6, "###000")
                ReceiveMesReply()
                QlabelXtime = Split(MesReply, ";")
                MesReply = "" ' acted on once; tmrQ peeks the next reply
                TxtTest.Text = QlabelXtime(0)

                DirFromMes = If(QlabelXtime.Length > 1, QlabelXtime(1), "")
                If QlabelXtime.GetUpperBound(0) >= 2 Then
                    If QlabelXtime(2).Contains("Ticket") Then
                        TicketNo = QlabelXtime(2)
                    End If
                End If

                ' YES counts toward TransactionNr. Resend_Transaction returns to phase 1 to send
                ' again. YES_OverRideOpen opens the boom but reports NO. Transaction_Reset clears
                ' the QR state and returns to phase 1. Anything else sends nothing and phase 2
                ' waits for the next peek.
                If QlabelXtime(0) = "YES" Then
                    ' With loading on the weighbridge, the first YES sends the cycle back for a
                    ' second pass and sets DoNext, so the second YES leaves OpDone1 True.
                    ' TransactionNr goes 0 to 1 to 2 over the pair.
                    If LoadOnWb = True And DoNext = False Then
                        OpDone1 = False
                        DoNext = True
                    End If
                    TxtTest.Text = "YES ok"
                    SendIt = True
                    Cmsg = "YES"
                    WriteToSql("Ok")
                    TransactionNr = TransactionNr + 1
                ElseIf QlabelXtime(0) = "Resend_Transaction" Then
                    TxtTest.Text = "Resend"
                    SendIt = False
                    OpDone1 = False
                    WriteToSql("Resend")
                    Cmsg = "NO"
                ElseIf QlabelXtime(0) = "YES_OverRideOpen" Then
                    TxtTest.Text = "OverRide"
                    SendIt = True
                    Cmsg = "NO"
                    WriteToSql("Overide")
                    TransactionNr = 2 'Send to Xtime
                ElseIf QlabelXtime(0) = "Transaction_Reset" Then
                    OpDone1 = False
                    TxtTest.Text = "OverRide"
                    SendIt = False
                    Cmsg = "NO"
                    WriteToSql("Overide")
                    HashTotal = ""
                    frmPLC.NoQR = False
                    frmQR.QRcode = ""
                    frmQR.QRcode2 = ""
                    txtQr.Text = ""
                    NoQrFound = False
                    TransactionNr = 0
                Else
                    SendIt = False
                    TxtTest.Text = "Msg Wrong"
                    Cmsg = "NO"
                End If
                ' Second YES of a load-on-weighbridge pair, or an override. An inbound truck
                ' leaves by boom 2 and an outbound truck by boom 1. The report is sent and the
                ' cycle is finished.
                If SendIt = True And LoadOnWb = True And TransactionNr = 2 Then
                    TxtTest.Text = "All Ok"
                    If DirIn = True Then frmPLC.OpenBoom2 = True _
                    Else If DirOut = True Then frmPLC.OpenBoom1 = True
                    SendXtime(Cmsg, TicketNo)
                    XtimeLog(Cmsg)
                    OpDone2 = True
                    ResendNo = 0
                    TransactionNr = 0
                    DoNext = False
                    ' ClearInfo comes after SendXtime and XtimeLog because both read the
                    ' registration copies and TicketNo that it empties.
                    ClearInfo()
                ElseIf SendIt = True And LoadOnWb = False Then
                    TxtTest.Text = "All Ok"
                    If DirIn = True Then frmPLC.OpenBoom2 = True _
                    Else If DirOut = True Then frmPLC.OpenBoom1 = True
                    SendXtime(Cmsg, TicketNo)
                    XtimeLog(Cmsg)
                    OpDone2 = True
                    ResendNo = 0
                    TransactionNr = 0
                    Transactions += 1
                    ClearInfo()
                ElseIf SendIt = True And LoadOnWb = True And TransactionNr = 1 Then
                    SendXtime(Cmsg, TicketNo)
                    XtimeLog(Cmsg)
                    HashTotal = ""
                    frmQR.QRcode = ""
                    frmQR.QRcode2 = ""
                    frmPLC.NoQR = False
                    txtQr.Text = ""
                    ok1 = True
                    DirIn = True
                    OpDone1 = False
                    NoQrFound = False
                    frmPLC.NoQR = False

                End If
            End If
        End If

        ' While boom 2 is flagged open, the truck registration and its tag state are cleared on
        ' every tick.
        If frmPLC.OpenBoom2 = True Then
            TruckRegNo = ""
            txtTruck.Text = ""
            OldTag1 = ""
            RfId.Tagok = False
        End If

        ' Freezes the display on " Clock    Now   "; the zero-scale reset in Tmr1_Tick re-enables
        ' the display timer.
        If frmPLC.OpenBoom2 = True And DirFromMes = "Weigh_Out" Then
            tmrDisplay.Enabled = False
            SendString(" Clock    Now   ")
        End If

        SetInputColors()
        SetOutputColors()

    End Sub

    ''' <summary>
    ''' Fills the shared record fields (two times of day, mass text, direction, reason) and calls
    ''' WriteEof; anything not inbound is recorded as OUT.
    ''' </summary>
    Private Sub WriteToSql(ByVal msg As String)
        Ddate1 = CStr(TimeOfDay)
        Ddate2 = CStr(TimeOfDay)
        ' If() with two arguments turns a Nothing Text into an empty string.
        Mmass1 = If(txtMass.Text, "")
        If DirIn = True Then
            DDir = "IN"
        Else
            DDir = "OUT"
        End If

        RReason = msg
        WriteEof()
    End Sub

    ''' <summary>
    ''' One of two Tmr1 handlers; both run on each tick. This one refreshes the clock, status and
    ''' mass boxes and does the zero-scale reset.
    ''' </summary>
    Private Sub Tmr1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Tmr1.Tick

        Dim TodayTime As String
        ' The first eight characters of the time of day, in the current culture's format; the date
        ' box is only rewritten when this text changes.
        TodayTime = Mid(CStr(TimeOfDay), 1, 8)
        If txtTime.Text <> TodayTime Then
            txtDate.Text = CStr(Today)
            txtTime.Text = TodayTime
        End If

        ' TagInfo is appended at the caret and then emptied, so each tag message is shown once.
        If TagInfo <> "" Then
            txtError.SelectedText = TagInfo & vbCrLf
            txtError.Refresh()
            TagInfo = ""
        End If
        txtStat1.Text = Stat1
        txtStat2.Text = Stat2
        txtStat3.Text = Stat3
        txtStat4.Text = Stat4
        txtStat5.Text = Stat5

        ' When SclMassa5 is not numeric the rest of the tick is skipped, including the mass boxes,
        ' the zero reset and the registration display.
        If IsNumeric(SclMassa5) Then
            If SclMassa5 = 0 Then
                lblZero.Visible = True
            Else
                lblZero.Visible = False
            End If
            If motion Then
                lblMotion.Visible = True
            Else
                lblMotion.Visible = False
            End If
        Else
            Exit Sub
        End If
        ' The zero lamp still follows SclMassa5, but only when Mass5 is also numeric; otherwise it
        ' is turned off.
        If IsNumeric(Mass5) Then
            If SclMassa5 = 0 Then
                lblZero.Visible = True
            Else
                lblZero.Visible = False
            End If
        Else
            lblZero.Visible = False
        End If

        If motion Then
            lblMotion.Visible = True
        Else
            lblMotion.Visible = False
        End If
        txtMass1.Text = Mass1
        txtMass2.Text = Mass2
        txtMass3.Text = Mass3
        txtMass4.Text = Mass4
        txtWeight.Text = ScaleMass

        ' Runs once per empty-scale period. For example, ten empty ticks reset once, a loaded tick
        ' clears count, and the next empty tick resets again. It also re-enables the display timer
        ' stopped for "Weigh_Out".
        If Display.ScaleZero = True And count = 0 Then
            txtQr.Text = ""
            TodayTime = ""
            DoNext = False
            TxtTest.Text = ""
            frmQR.QRcode = ""
            frmQR.QRcode2 = ""
            NoQrFound = False
            frmMini.txtTrailer.Text = ""
            frmMini.txtTruck.Text = ""
            frmMini.txtSemi.Text = ""
            TruckRegNo = ""
            SemiRegNo = ""
            TrailerRegNo = ""
            TruckRegNo2 = ""
            SemiRegNo2 = ""
            TrailerRegNo2 = ""
            HashTotal = ""
            frmPLC.NoQR = False
            txtTruck.Text = ""
            txtSemi.Text = ""
            txtTrailer.Text = ""
            OldTag1 = "" 'Only when scale is zero
            OldTag2 = ""
            RfId.Tagok = False
            OpDone1 = False
            OpDone2 = False
            DirIn = False
            DirOut = False
            count += 1
            DirFromMes = ""
            tmrDisplay.Enabled = True
            SoftQrPressed = False
        End If
        ' The registration boxes mirror the fields on every tick, so their TextChanged handlers
        ' log each new value once.
        txtTruck.Text = TruckRegNo
        frmMini.txtTruck.Text = TruckRegNo
        txtSemi.Text = SemiRegNo
        frmMini.txtSemi.Text = SemiRegNo
        txtTrailer.Text = TrailerRegNo
        frmMini.txtTrailer.Text = TrailerRegNo

        If Display.ScaleLoaded = True Then
            count = 0
        End If

    End Sub

    ''' <summary>
    ''' Passes the library key and the main window handle to the trial library before any start-up
    ''' work. A missing library ends the process; other exceptions are not caught here, and the
    ''' returned value is not checked.
    ''' </summary>
    Private Sub Main_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Dim myProcess As Process = Process.GetCurrentProcess
            InitTrial(kLibraryKey, myProcess.MainWindowHandle)
        Catch d As DllNotFoundException
            MessageBox.Show(d.ToString)
            System.Diagnostics.Process.GetCurrentProcess.Kill()
        End Try
        StartUp()
    End Sub

    ''' <summary>
    ''' The start-up that follows the trial check in Main_Load.
    ''' </summary>
    Private Sub StartUp()
        ' The queue is purged before the reader thread starts.
        ClearTrekQ()
        trd = New System.Threading.Thread(AddressOf Me.ReadTrekQ)
        ' A background thread does not keep the process alive after the form closes.
        trd.IsBackground = True
        Try
            ' trd was created just above, so this check finds it not yet started.
            If trd.IsAlive = True Then

            Else
                trd.Start()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            tmrQ.Enabled = False
        End Try
        ' Runs first because SoftQRIn, the display and ping settings, and the port numbers come
        ' from the INI here.
        DoInitialize()
        If SoftQRIn = True Then
            btnQR.Enabled = True
        Else
            btnQR.Enabled = False
        End If

        Try
            Display.InitScale()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' The display port and its timer are only started when the ping succeeds; an exception
        ' inside MoxaPing closes the application.
        Pingreq = MoxaPing()
        If Pingreq Then
            Try
                If DisplayPort.PortOpen = True Then
                    tmrDisplay.Enabled = True
                Else
                    ' If the display port cannot be opened, End stops the program at once.
                    DisplayPort.PortOpen = True
                    tmrDisplay.Enabled = True
                End If
            Catch ex As Exception
                MsgBox("Port 8 : " & ex.Message)
                End
            End Try
        End If

        Display.Visible = False
        Me.Visible = True

        If Pingreq = True Then
            txtError.Text = "Moxa connected!" & vbCrLf
            tmrPing.Enabled = True
        End If

        ' The cycle state is cleared before Tmr1 starts, so the first DoOperation begins at phase
        ' 1.
        ResendNo = 0
        ClearOp()
        Tmr1.Enabled = True
        ' Checking one box fires its CheckedChanged handler, which unchecks the other box and
        ' writes the same choice back to the INI.
        If OneLine Then OLineDisp.CheckState = System.Windows.Forms.CheckState.Checked _
        Else FLineDisp.CheckState = System.Windows.Forms.CheckState.Checked
        If MiniAppVis Then
            frmMini.Visible = True
        Else
            frmMini.Visible = False
        End If
        ClearOp()
        tmrQ.Enabled = True

        Try
            ' Writes the same single character to both QR reader ports; failures are ignored so
            ' start-up continues without a reader.
            frmQR.ComPort.Output = Chr(&H3).ToString
            frmQR.QR2ComPort.Output = Chr(&H3).ToString
        Catch ex As Exception
        End Try

        RfId.count = 1

    End Sub

    ''' <summary>
    ''' Reads Trek.ini into ports, queues and flags. With the defaults the PLC gets settings
    ''' "9600,e, 7, 2" on port 1 and the QR readers "9600,n, 8, 2" on port 5. Ports passes through
    ''' CShort, so a baud above 32767 throws.
    ''' </summary>
    Private Sub DoInitialize()
        lblHO.Text = "H\O : " & HO
        lblSiteName.Text = My.Settings.Site_Name
        Dim Ports As Short
        Dim Settings As String

        'INITIALISE COMS TO PLC AND RFID

        Ports = CShort(ReadINI("Comms1", "Baud", "Trek.ini", 9600))
        Settings = CStr(Ports) & "," & ReadINI("Comms1", "Parity", "Trek.ini", "e")
        Ports = CShort(ReadINI("Comms1", "Bits", "Trek.ini", 7))
        Settings = Settings & ", " & CStr(Ports) & ", 2"
        Ports = CShort(ReadINI("Comms1", "Port", "Trek.ini", 1))
        Try
            ' A PLC port failure is reported and start-up continues; the QR port setup has no Try
            ' of its own.
            frmPLC.InitComms(Ports, Settings)
        Catch ex As Exception
            MsgBox("Port 6 : " & ex.Message)
        End Try

        'INITIALISE COMS QR CODE READERS

        Ports = CShort(ReadINI("Comms5", "Baud", "Trek.ini", 9600))
        Settings = CStr(Ports) & "," & ReadINI("Comms5", "Parity", "Trek.ini", "n")
        Ports = CShort(ReadINI("Comms5", "Bits", "Trek.ini", 8))
        Settings = Settings & ", " & CStr(Ports) & ", 2"
        Ports = CShort(ReadINI("Comms5", "Port", "Trek.ini", 5))

        frmQR.InitComms(Ports, Settings)

        XtimeQ = ReadINI("Xtime", "Queue", "Trek.ini", ".\Trekscale2XTime")
        XtimeL = ReadINI("Xtime", "Label", "Trek.ini", "Help")
        ' Each of the four queues is created with its INI label, and the returned status is
        ' appended to txtError0.
        ErrMsg = CreateQ(XtimeQ, XtimeL)
        txtError0.Text = ErrMsg & " " & XtimeQ & vbCrLf

        XTime2Q = ReadINI("XTime2", "Queue", "Trek.ini", ".\XTime2Trekscale")
        XTime2L = ReadINI("XTime2", "Label", "Trek.ini", "Help")
        ErrMsg = CreateQ(XTime2Q, XTime2L)
        txtError0.Text &= ErrMsg & " " & XTime2Q & vbCrLf

        MesInQ = ReadINI("MesIn", "Queue", "Trek.ini", ".\TrekscaleFromMes")
        MesInL = ReadINI("MesIn", "Label", "Trek.ini", "Help")

        ErrMsg = CreateQ(MesInQ, MesInL)
        txtError0.Text &= ErrMsg & " " & MesInQ & vbCrLf

        MesOutQ = ReadINI("MesOut", "Queue", "Trek.ini", ".\TrekscaleToMes")
        MesOutL = ReadINI("MesOut", "Label", "Trek.ini", "Help")
        ErrMsg = CreateQ(MesOutQ, MesOutL)
        txtError0.Text &= ErrMsg & " " & MesOutQ & vbCrLf

        Dim ServerPort As Short
        Dim Serveripno As String
        ServerPort = CShort(ReadINI("RfIdAddress", "Port", "Trek.ini", 10002))
        Serveripno = ReadINI("RfIdAddress", "IPAddress", "Trek.ini", "192.168.0.11")

        RfId.ConnectLan(ServerPort, Serveripno)

        ' LoadedValue and ZeroValue set the thresholds used by Display; LoadedValue2 keeps a Short
        ' copy for tmrScaleStatus.
        Display.LoadedValue = CSng(ReadINI("MassValues", "LoadedMass", "Trek.ini", 2000))
        LoadedValue2 = CShort(Display.LoadedValue)

        Display.ZeroValue = CSng(ReadINI("MassValues", "ZeroMass", "Trek.ini", 500))
        ' These flags use exact, case-sensitive matches. MiniApp needs "Yes", while AppHidden is
        ' True unless the value is exactly "YES", so the default hides the form.
        MiniAppVis = ReadINI("MiniApp", "Visible", "Trek.ini", "No") = "Yes"
        AppHidden = ReadINI("AppVisible", "AppVis", "Trek.ini", "NO") <> "YES"
        OneLine = ReadINI("Display", "OneLine", "Trek.ini", "Yes") = "Yes"
        ' With the default 0, tmrScaleStatus clears on the first qualifying tick.
        clearWait = CShort(ReadINI("ClearWait", "Time", "Trek.ini", "0"))
        Moxa = ReadINI("Moxa", "Ip", "Trek.ini", "192.168.0.1")
        sleep = CInt(ReadINI("Delay", "Delay", "Trek.ini", 2000))
        ' Loading on the weighbridge is on only when the value is exactly "Yes".
        LoadOnWb = ReadINI("TrekLoad", "LoadOnWeighbridge", "Trek.ini", "N0") = "Yes"

        SoftQRIn = ReadINI("SoftQRIn", "SoftwareQRIn", "Trek.ini", "Yes") = "Yes"
        logXTime = ReadINI("XTimeLog", "Log", "Trek.ini", "Yes") = "Yes"
    End Sub

    ''' <summary>
    ''' CShort(True) is -1, so a set flag gives 256^1*255 = 65280 (green in OLE BGR order) and a
    ''' clear flag gives 256^0*255 = 255 (red). Each lamp is drawn on both forms.
    ''' </summary>
    Private Sub SetInputColors()

        'Set Lamp colors 
        '*****************

        Shape0.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.NoQR) * -1) * 255))
        frmMini.Shape0.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.NoQR) * -1) * 255))
        Shape1.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.TruckInPos) * -1) * 255))
        frmMini.Shape1.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.TruckInPos) * -1) * 255))

        Shape2.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.Approach1) * -1) * 255))
        frmMini.Shape2.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.Approach1) * -1) * 255))
        Shape3.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.Approach2) * -1) * 255))
        frmMini.Shape3.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.Approach2) * -1) * 255))

    End Sub

    ''' <summary>
    ''' Same colour rule for the two boom outputs.
    ''' </summary>
    Private Sub SetOutputColors()
        'Set Lamp colors
        '*****************

        Shape4.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.OpenBoom1) * -1) * 255))
        frmMini.Shape4.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.OpenBoom1) * -1) * 255))

        Shape5.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.OpenBoom2) * -1) * 255))
        frmMini.Shape5.BackColor = ColorTranslator.FromOle(CInt(256 ^ (CShort(frmPLC.OpenBoom2) * -1) * 255))

    End Sub

    Private Sub ReadEof()
        Dim ReadMass As Single
        Dim ReadZero As Boolean
        Dim ReadMotion As Boolean
        Dim ReadNegative As Boolean

        Display.GetMass(ReadMass, ReadZero, ReadMotion, ReadNegative)


    End Sub

    ''' <summary>
    ''' Pumps window messages and then removes the pending reply from the MES-in queue.
    ''' </summary>
    Private Sub ReceiveMesReply()
        System.Windows.Forms.Application.DoEvents()
        Dim msg As String = ""
        ReadMESmsg(msg, MesLabel)


    End Sub

    ''' <summary>
    ''' Second Tmr1 handler; each tick runs one step of the cycle.
    ''' </summary>
    Private Sub Tmr1_Tick_1(sender As Object, e As EventArgs) Handles Tmr1.Tick
        DoOperation()
    End Sub

    ''' <summary>
    ''' Frames text for the display port. It sends a 0 byte, then "S", character 1, character 3, the
    ''' text and character 4, then an XOR checksum over the framed characters. For "A" the checksum
    ''' is 0x53^0x01^0x03^0x41^0x04 = 0x14. Errors are swallowed so a display fault does not stop
    ''' the cycle.
    ''' </summary>
    Private Sub SendString(ByVal s As String)

        Dim L As Integer
        Dim CheckSum As Long = 0

        Try

            s = "S" + Chr(&H1) + Chr(&H3) + s + Chr(&H4)
            For L = 1 To Len(s)
                CheckSum = CheckSum Xor Asc(Mid(s, L, 1))
                ' Keeps the checksum within 0–255 so Chr accepts it.
                CheckSum = CheckSum And &HFF
            Next L

            DisplayPort.Output = Chr(0).ToString
            DisplayPort.Output = s
            DisplayPort.Output = Chr(CheckSum).ToString

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows "Truck OK" once per arrival, then the mass or time depending on the one-line or
    ''' five-line mode. Nothing is sent for mass while no truck is in position. A closed port ends
    ''' the program; a conversion error stops this timer.
    ''' </summary>
    Private Sub tmrDisplay_Tick(sender As Object, e As EventArgs) Handles tmrDisplay.Tick

        Dim TempString As String

        If DisplayPort.PortOpen = True Then
            Try
                If frmPLC.TruckInPos = True And DisplayPos = 0 And Display.ScaleLoaded = True Then
                    DisplayPos += 1
                    SendString("Truck OK")
                    System.Threading.Thread.Sleep(sleep)
                ElseIf frmPLC.TruckInPos = False Then
                    SendString("Truck ??")
                    DisplayPos = 0
                End If
            Catch ex As Exception
            End Try
            Try
                ' Characters 2–6 of Mass1 drop their leading zeros through CInt. For example,
                ' "+01250" gives "1250 kg" padded to " 1250 kg".
                TempString = CStr(CInt(Mid(Mass1, 2, 5))) & " kg"
                TempString = TempString.PadLeft(8)
                If OneLine = True And Display.ScaleLoaded = True And frmPLC.TruckInPos = True Then
                    SendString(TempString)
                ElseIf OneLine = True And Display.ScaleLoaded = False And frmPLC.TruckInPos = True Then
                    SendString(Mid(CStr(DateTime.Now), 3, 8))
                ElseIf OneLine = False And Display.ScaleLoaded = True And frmPLC.TruckInPos = True Then

                    Dim MassText1 As String = CStr(CInt(Mid(Mass1, 2, 5))) & " kg"
                    MassText1 = MassText1.PadLeft(8)
                    Dim MassText2 As String = CStr(CInt(Mid(Mass2, 2, 5))) & " kg"
                    MassText2 = MassText2.PadLeft(8)
                    Dim MassText3 As String = CStr(CInt(Mid(Mass3, 2, 5))) & " kg"
                    MassText3 = MassText3.PadLeft(8)
                    Dim MassText4 As String = CStr(CInt(Mid(Mass4, 2, 5))) & " kg"
                    MassText4 = MassText4.PadLeft(8)
                    Dim MassText5 As String = CStr(CInt(Mid(Mass5, 2, 5))) & " kg"
                    MassText5 = MassText5.PadLeft(8)
                    SendString(MassText1 & MassText2 & MassText3 & MassText4 & MassText5)
                ElseIf OneLine = False And Display.ScaleLoaded = False And frmPLC.TruckInPos = True Then

                    ' The date parts are cut by fixed positions, so this needs a date string laid
                    ' out as year, month and day; otherwise the month conversion throws and the
                    ' display timer stops.
                    SendString("  Trek    Scale  " & Mid(CStr(Date.Now), 9, 2) &
                               " " & Mid(MonthName(CInt(Mid(CStr(Date.Now), 6, 2))), 1, 3) &
                               "   " & Mid(CStr(Date.Now), 1, 4) &
                               "  " & CStr(TimeOfDay))
                End If
            Catch ex As Exception
                tmrDisplay.Enabled = False

                MsgBox("Display : Not found! " & ex.Message)

            End Try
        Else
            MessageBox.Show("Cannot Open Display Port 8!", "Display Port", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End
        End If
    End Sub

    ''' <summary>
    ''' The two boxes act as a pair: checking one unchecks the other and saves the mode to the INI.
    ''' </summary>
    Private Sub OLineDisp_CheckedChanged(sender As Object, e As EventArgs) Handles OLineDisp.CheckedChanged
        If OLineDisp.CheckState = CheckState.Checked Then
            FLineDisp.CheckState = CheckState.Unchecked
            WriteINI("Display", "OneLine", "Yes", "Trek.ini")
            OneLine = True
        End If

    End Sub

    Private Sub FLineDisp_CheckedChanged(sender As Object, e As EventArgs) Handles FLineDisp.CheckedChanged
        If FLineDisp.CheckState = CheckState.Checked Then
            OLineDisp.CheckState = CheckState.Unchecked
            WriteINI("Display", "OneLine", "No", "Trek.ini")
            OneLine = False
        End If
    End Sub

    ''' <summary>
    ''' And binds tighter than Or, so the first test is (OpDone1 False And a code is known) Or
    ''' NoQrFound. Peeking leaves the message in the queue for ReceiveMesReply to remove.
    ''' </summary>
    Private Sub tmrQ_Tick(sender As Object, e As EventArgs) Handles tmrQ.Tick

        If OpDone1 = False And HashTotal <> "" Or NoQrFound = True Then
            MesReply = MSMQ_Peek_Mes(MesInQ)
        ElseIf OpDone2 = False And OpDone1 = True Then
            ' In phase 2 the old reply is dropped before peeking, so DoOperation only sees what is
            ' in the queue now.
            MesReply = ""
            MesReply = MSMQ_Peek_Mes(MesInQ)
        End If

    End Sub

    Private Sub txtTruck_TextChanged(sender As Object, e As EventArgs) Handles txtTruck.TextChanged
        ' Each new registration shown is logged with a timestamp; the trailer line adds a blank
        ' line after it.
        If txtTruck.Text <> "" Then txtError.Text &= Date.Now & " - " & txtTruck.Text & vbCrLf
    End Sub

    Private Sub txtSemi_TextChanged(sender As Object, e As EventArgs) Handles txtSemi.TextChanged
        If txtSemi.Text <> "" Then txtError.Text &= Date.Now & " - " & txtSemi.Text & vbCrLf
    End Sub

    Private Sub txtTrailer_TextChanged(sender As Object, e As EventArgs) Handles txtTrailer.TextChanged
        If txtTrailer.Text <> "" Then txtError.Text &= Date.Now & " - " & txtTrailer.Text & vbCrLf & vbCrLf
    End Sub

    ''' <summary>
    ''' Pings the INI address and stores the result in Pingreq. Any exception closes all ports and
    ''' exits the application.
    ''' </summary>
    Private Function MoxaPing() As Boolean

        Try
            If My.Computer.Network.Ping(Moxa) Then
                Pingreq = True
            Else
                Pingreq = False
            End If
            MoxaPing = Pingreq
        Catch ex As Exception
            tmrPing.Enabled = False
            DisplayPort.Dispose()
            frmPLC.ComPort.Dispose()
            frmQR.ComPort.Dispose()
            frmQR.QR2ComPort.Dispose()
            Display.ScalePort.Dispose()

            MsgBox("Moxa : " & ex.Message)
            Application.Exit()
        End Try


    End Function

    ''' <summary>
    ''' The result is not used here, but Pingreq is updated and written by Log.
    ''' </summary>
    Private Sub tmrPing_Tick(sender As Object, e As EventArgs) Handles tmrPing.Tick
        MoxaPing()
    End Sub

    ''' <summary>
    ''' Software no-QR: marks the truck inbound with no code, which lets phase 1 send the request
    ''' without a QR read.
    ''' </summary>
    Private Sub btnQR_Click(sender As Object, e As EventArgs) Handles btnQR.Click
        SoftQrPressed = True
        frmPLC.NoQR = True
        NoQrFound = True
        DirIn = True
        DirOut = False
    End Sub

    ''' <summary>
    ''' Writes a tab-separated snapshot of the current state to Trek.log. When the file is missing,
    ''' a header row is written first.
    ''' </summary>
    Private Sub Log()
        If Not System.IO.File.Exists(fileName) Then
            Try
                My.Computer.FileSystem.WriteAllText(fileName, "Date" & vbTab & "Time" & vbTab & "DirIn" & vbTab & "DirOut" & vbTab & "Mass" & vbTab & "In Approach" & vbTab & "Out Approach" & vbTab & "Sensor 1" & vbTab & "Sensor 2" & vbTab & "Boom 1 " & vbTab & "Boom 2" & vbTab & "No QR" & vbTab & "QR Data" & vbTab & "Status" & vbTab & "Reg 1" & vbTab & "Reg 2" & vbTab & "Reg 3" & vbTab & "Q Status" & vbTab & "Moxa 1" & vbTab & "Moxa 2" & vbCrLf, False)

                My.Computer.FileSystem.WriteAllText(fileName, txtDate.Text & vbTab & txtTime.Text & vbTab & DirIn & vbTab &
                                                    DirOut & vbTab & txtWeight.Text & vbTab & frmPLC.Approach1 & vbTab &
                                                    frmPLC.Approach2 & vbTab & vbTab & vbTab & frmPLC.OpenBoom1 & vbTab & frmPLC.OpenBoom2 & vbTab &
                                                    frmPLC.NoQR & vbTab & frmQR.QRcode & vbTab & TxtTest.Text & vbTab &
                                                    txtTruck.Text & vbTab & txtSemi.Text & vbTab & txtTrailer.Text & vbTab &
                                                    txtError0.Text & vbTab & Pingreq & vbTab & vbCrLf, True)
            Catch ex As Exception
                MsgBox("Log Create : " & ex.Message)
            End Try
        Else
            Try
                My.Computer.FileSystem.WriteAllText(fileName, txtDate.Text & vbTab & txtTime.Text & vbTab & DirIn &
                                                    vbTab & DirOut & vbTab & txtWeight.Text & vbTab & frmPLC.Approach1 & vbTab &
                                                    frmPLC.Approach2 & vbTab & vbTab & vbTab & frmPLC.OpenBoom1 & vbTab & frmPLC.OpenBoom2 &
                                                    vbTab & frmPLC.NoQR & vbTab & frmQR.QRcode & vbTab & TxtTest.Text &
                                                    vbTab & txtTruck.Text & vbTab & txtSemi.Text & vbTab & txtTrailer.Text &
                                                    vbTab & txtError0.Text & vbTab & Pingreq & vbTab & vbCrLf, True)
            Catch ex As Exception
                MsgBox("Log Write : " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appends one line per report to Xtime.log when XTimeLog/Log is "Yes"; a missing file is
    ''' started with a title.
    ''' </summary>
    Private Sub XtimeLog(ByVal State As String)
        If logXTime = True Then
            If Not System.IO.File.Exists(fileName2) Then
                Try
                    My.Computer.FileSystem.WriteAllText(fileName2, "Xtime Log File", False)
                    My.Computer.FileSystem.WriteAllText(fileName2, "Sent To Xtime : " & State & vbTab & CStr(Date.Now) & TruckRegNo2 & vbTab & SemiRegNo2 & vbTab & TrailerRegNo2 & vbTab & vbCrLf, True)
                Catch ex As Exception
                    MsgBox("Log Create : " & ex.Message)
                End Try
            Else
                Try
                    My.Computer.FileSystem.WriteAllText(fileName2, "Sent To Xtime : " & State & vbTab & CStr(Date.Now) & TruckRegNo2 & vbTab & SemiRegNo2 & vbTab & TrailerRegNo2 & vbTab & vbCrLf, True)
                Catch ex As Exception
                    MsgBox("Log Write : " & ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub Main_Renamed_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Log()
    End Sub

    ''' <summary>
    ''' Counts ticks in which a truck registration is present and shown while the scale reads below
    ''' the loaded value. Ticks need not be in a row, since the counter only resets when it fires.
    ''' For example, with clearWait 3 the third qualifying tick clears the registrations.
    ''' </summary>
    Private Sub tmrScaleStatus_Tick(sender As Object, e As EventArgs) Handles tmrScaleStatus.Tick
        If TruckRegNo <> "" And SclMassa5 < LoadedValue2 And txtTruck.Text <> "" Then
            clearCount += 1
        End If
        If clearCount > 0 And clearCount >= clearWait Then
            ClearInfo2()
            TruckRegNo2 = ""
            SemiRegNo2 = ""
            TrailerRegNo2 = ""
            clearCount = 0
        End If
    End Sub

    ''' <summary>
    ''' Draws a 2-pixel red rectangle inside the area being repainted, shifted down by the default
    ''' margin height; nothing is drawn in the designer.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Me.DesignMode Then Return
        Dim G As Graphics = e.Graphics
        Dim P As New Pen(Color.Red, 2)   'The border color is set to Red
        Dim R As Rectangle = e.ClipRectangle
        R.Y += Me.DefaultMargin.Size.Height
        R.Height -= Me.DefaultMargin.Size.Height
        G.DrawRectangle(P, R)
        P.Dispose()
    End Sub

    ''' <summary>
    ''' Records the grab point inside Panel1 when the left button goes down.
    ''' </summary>
    Sub MoveForm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Panel1.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            MoveForm = True
            Me.Cursor = Cursors.NoMove2D
            MoveForm_MousePosition = e.Location
        End If
    End Sub

    Sub MoveForm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Panel1.MouseMove
        If MoveForm Then
            ' Panel1 moves with the form, so adding the pointer's movement keeps the grab point
            ' fixed. A grab at (10,10) with the pointer now at (15,12) moves the form by (5,2).
            Me.Location = Me.Location + (e.Location - MoveForm_MousePosition)
        End If
    End Sub

    Sub MoveForm_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Panel1.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            MoveForm = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Shows a number built from fixed positions of the current date-time text as a challenge. Only
    ''' a numeric answer equal to the value derived from it opens ChangeSiteName. The caller does
    ''' not use the returned result.
    ''' </summary>
    Private Function AllowAccess()

        Dim EnteredCode As String
        Dim lNum As Long
        Dim lCode As Long

        lNum = CLng(Mid(CStr(DateTime.Now), 3, 2) & Mid(CStr(DateTime.Now), 6, 2) & Mid(CStr(DateTime.Now), 9, 2) &
                Mid(CStr(DateTime.Now), 12, 2) &
                Mid(CStr(DateTime.Now), 15, 2) & Mid(CStr(DateTime.Now), 18, 2))
        lCode = (lNum + 123456789) * 2
        EnteredCode = InputBox("Please enter access code for : " & lNum, "Access control")

        If IsNumeric(EnteredCode) = True Then
            If CDbl(EnteredCode) = lCode Then
                ChangeSiteName()
                Return True
            Else
                MsgBox("Please try again!", MsgBoxStyle.Exclamation, "Failed")
                Return False
            End If
        Else
            MsgBox("Please enter an valid access code and must be Numeric!", MsgBoxStyle.Exclamation, "Failed")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Every key press in the weight box starts the access prompt.
    ''' </summary>
    Private Sub txtWeight_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWeight.KeyPress
        AllowAccess()

    End Sub

    ''' <summary>
    ''' Whatever InputBox returns is saved to the settings, including an empty string when the
    ''' dialog is cancelled.
    ''' </summary>
    Private Sub ChangeSiteName()
        Dim newName As String
        newName = InputBox("Please enter NEW site name.", "Site Name")
        Me.lblSiteName.Text = newName

        My.Settings.Site_Name = newName
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Native entry points of the trial library. InitTrial runs at load; RegisterLicense marshals
    ''' its strings as Unicode, the other two use the default marshalling.
    ''' </summary>
    Private Declare Function InitTrial Lib "Rennetra Lio04 Trial.dll" Alias "ReadSettingsStr" (ByVal aKeyCode As String,
                                                                                               ByVal aHWnd As IntPtr) _
        As UInteger
    Private Declare Function DisplayRegistration Lib "Rennetra Lio04 Trial.dll" Alias "DisplayRegistrationStr" _
        (ByVal aKeyCode As String, ByVal aHWnd As IntPtr) As UInteger
    Private Declare Unicode Function RegisterLicense Lib "Rennetra Lio04 Trial.dll" Alias "RegisterStr" _
        (ByVal aKeyCode As String, ByVal aLicense As String) As UInteger

    ''' <summary>
    ''' Key passed to InitTrial at load.
    ''' </summary>
    Private Shared kLibraryKey As String = "YOUR_LIBRARY_KEY"

End Class
