Imports System.Linq
Imports RenneTra.QSys

''' <summary>Jobs 6 to 9 and 12: the XTime feed, the weighing with MES, its SQL record, the queues, the no-QR button.</summary>
Public Class QueueTests

    <Fact>
    Public Sub XTimeRegistrationsFillTruckSemiAndTrailerOnBothWindows()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Dim mini As frmMini = My.Forms.frmMini
                 Idle()
                 ScaleFrame = Frame(2500)
                 Assert.True(Pump(Function() My.Forms.Display.ScaleLoaded))
                 ' Three registrations in one direction fill the truck, semi and trailer boxes in
                 ' the order they arrive.
                 For Each registration As String In {"TRK1;IN", "SEMI1;IN", "TRL1;IN"}
                     SendTextMessage("REG", registration, XTimeIn)
                 Next
                 ' The trailer is the last to arrive, so waiting for it on the mini window means
                 ' the other two are already in place.
                 Assert.True(Pump(Function() mini.txtTrailer.Text = "TRL1"))
                 Assert.Equal({"TRK1", "SEMI1", "TRL1"}, {TruckRegNo, SemiRegNo, TrailerRegNo})
                 Assert.Equal({"TRK1", "SEMI1", "TRL1"}, {main.txtTruck.Text, main.txtSemi.Text, main.txtTrailer.Text})
                 Assert.Equal({"TRK1", "SEMI1"}, {mini.txtTruck.Text, mini.txtSemi.Text})
                 Assert.Equal("IN", Field(main, "TempDir"))
                 ' The trailer registration also appears in the error box after " - ".
                 Assert.Contains(" - TRL1", main.txtError.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub WeighingGoesToMesAndItsYesOpensTheBoomAndTellsXTime()
        OnUi(Sub()
                 Dim log As String = Path.Combine(Application.StartupPath, "Xtime.log")
                 Idle()
                 ' The log is deleted after Idle, so the later check sees only this weighing's
                 ' entry.
                 File.Delete(log)
                 ' Clearing the board leaves Heard holding only what this weighing sends to it.
                 Board.Clear()
                 Arrive("ABC123", "IN", "QR-42")
                 Assert.True(Pump(Function() Messages(MesOut, GetType(ABTransaction)).Length = 1))
                 Dim sent As System.Messaging.Message = Messages(MesOut, GetType(ABTransaction))(0)
                 ' The label reads "Resend = <number>_<truck>_<date>", with the date written as
                 ' yyyy/MM/dd, while the body carries the QR code in HASHTotal.
                 Assert.Matches("^Resend = \d+_ABC123_" & Now.ToString("yyyy/MM/dd"), sent.Label)
                 Assert.Equal({"QR-42", "ABC123"}, {CType(sent.Body, ABTransaction).HASHTotal, CType(sent.Body, ABTransaction).TruckRegNo})
                 ' Chr(4) ends the text that is sent to the board.
                 Assert.True(Pump(Function() Board.Heard.Contains("Captured" & Chr(4))))

                 MesReply("YES;Weigh_In;Ticket12;x;y", "ABC123")
                 Assert.True(Pump(Function() Messages(XTimeOut, GetType(String)).Length = 1))
                 ' Tracing "YES;Weigh_In;Ticket12;x;y": the answer stays YES, the direction IN and
                 ' truck ABC123 come next, then empty semi and trailer, then the ticket from field
                 ' 3 and "y" from field 5; "x" is not passed on.
                 Assert.Equal("YES;IN;ABC123;;;Ticket12;y;", Messages(XTimeOut, GetType(String))(0).Body)
                 ' The reply is taken off the MES input queue, and the field that held it is
                 ' emptied.
                 Assert.Empty(Messages(MesIn, GetType(ABTransaction)))
                 Assert.Equal("", Field(My.Forms.Main_Renamed, "MesReply"))
                 Assert.True(My.Forms.frmPLC.OpenBoom2)
                 ' Once the boom is set open, the last command the PLC hears is 1P0100.
                 Assert.True(Pump(Function() Plc.Heard.EndsWith("1P0100")))
                 Assert.Contains("Sent To Xtime : YES", File.ReadAllText(log))
             End Sub)
    End Sub

    <Fact>
    Public Sub MesRepliesResendResetUnknownAndOverrideAreActedOnAndRecorded()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Dim sent = Function() Messages(MesOut, GetType(ABTransaction))
                 Idle()
                 Arrive("RSN1", "IN", "QR-7")
                 Assert.True(Pump(Function() sent().Length = 1))
                 MesReply("Resend_Transaction;Weigh_In;x", "RSN1")
                 Assert.True(Pump(Function() sent().Length = 2))
                 ' For a label such as "Resend = 17_RSN1_...", splitting on '=' and '_' gives "
                 ' 17" at index 1, CInt reads it as 17, and the resend must then carry 18.
                 Dim number As Integer = CInt(sent()(0).Label.Split("="c, "_"c)(1))
                 Assert.StartsWith("Resend = " & (number + 1) & "_RSN1_", sent()(1).Label)

                 ' A reset drops the QR code: nothing more is sent until a new one is read.
                 MesReply("Transaction_Reset;Weigh_In;x", "RSN1")
                 ' A reset clears HashTotal and consumes the reply; the 1.5-second wait shows that
                 ' nothing more is sent until a new code is read.
                 Assert.True(Pump(Function() HashTotal = "" AndAlso Messages(MesIn, GetType(ABTransaction)).Length = 0))
                 Pump(Function() False, 1.5)
                 Assert.Equal(2, sent().Length)
                 Qr1.Send("QR-8" & vbCr)
                 Assert.True(Pump(Function() sent().Length = 3))

                 MesReply("MAYBE;Weigh_In;x", "RSN1")
                 ' An unknown label only shows "Msg Wrong": the reply is consumed and nothing goes
                 ' to XTime.
                 Assert.True(Pump(Function() main.TxtTest.Text = "Msg Wrong"))
                 Assert.True(Pump(Function() Messages(MesIn, GetType(ABTransaction)).Length = 0))
                 Assert.Empty(Messages(XTimeOut, GetType(String)))

                 MesReply("YES_OverRideOpen;Weigh_In;Ticket8;x;y", "RSN1")
                 Assert.True(Pump(Function() Messages(XTimeOut, GetType(String)).Length = 1))
                 ' Although this label starts with YES, the override sends NO to XTime, with the
                 ' ticket and field 5 placed as in a plain YES.
                 Assert.Equal("NO;IN;RSN1;;;Ticket8;y;", Messages(XTimeOut, GetType(String))(0).Body)
                 Dim reasons As String() = File.ReadAllLines(Rows).Where(Function(row) row.Contains("@RegNo=RSN1")).
                     Select(Function(row) row.Substring(row.IndexOf("@Reason="))).ToArray()
                 ' The rows for RSN1 give one Resend reason followed by two Overide reasons, in
                 ' the order they were written.
                 Assert.Equal({"@Reason=Resend", "@Reason=Overide", "@Reason=Overide"}, reasons)
             End Sub)
    End Sub

    <Fact>
    Public Sub RepliesWithFewerThanFiveFieldsAreActedOn()
        OnUi(Sub()
                 Dim sent = Function() Messages(MesOut, GetType(ABTransaction))
                 Idle()
                 Arrive("SHORT1", "IN", "QR-3")
                 Assert.True(Pump(Function() sent().Length = 1))
                 ' A label with no semicolons still causes a resend.
                 MesReply("Resend_Transaction", "SHORT1")
                 Assert.True(Pump(Function() sent().Length = 2))
                 MesReply("YES;Weigh_In;Ticket3", "SHORT1")
                 Assert.True(Pump(Function() Messages(XTimeOut, GetType(String)).Length = 1))
                 ' With only three fields, the place of field 5 in the XTime text is left empty.
                 Assert.Equal("YES;IN;SHORT1;;;Ticket3;;", Messages(XTimeOut, GetType(String))(0).Body)
             End Sub)
    End Sub

    <Fact>
    Public Sub YesReplyIsRecordedInEof()
        OnUi(Sub()
                 Idle()
                 Arrive("SQL1", "IN", "QR-S")
                 Assert.True(Pump(Function() Messages(MesOut, GetType(ABTransaction)).Length = 1))
                 MesReply("YES;Weigh_In;Ticket5;x;y", "SQL1")
                 Assert.True(Pump(Function() File.Exists(Rows) AndAlso File.ReadAllText(Rows).Contains("@RegNo=SQL1")))
                 ' Each recorded row is split on tabs: column 0 is the statement and the later
                 ' columns are its parameters.
                 Dim row As String() = File.ReadAllLines(Rows).Single(Function(line) line.Contains("@RegNo=SQL1")).Split(vbTab(0))
                 Assert.StartsWith("Insert into Eof (RegNo,TrailerNo,SemiNo,Date1,Date2,mass1,mass2,Dir,Reason)", row(0))
                 ' mass1 is right-aligned in six characters, and mass2 is empty for a weigh-in.
                 Assert.Equal({"@RegNo=SQL1", "@mass1=  2500", "@mass2=", "@Dir=IN", "@Reason=Ok"}, {row(1), row(6), row(7), row(8), row(9)})
             End Sub)
    End Sub

    <Fact>
    Public Sub QueuesAreCreatedOnceDeletedAndCarryTextMessages()
        OnUi(Sub()
                 Dim name As String = ".\Private$\AdminTest"
                 ' CreateQ and DeleteQ report in text rather than by throwing, so a second create
                 ' returns the messaging library's duplicate-path message.
                 Assert.Equal("Create Ok", CreateQ(name, "Admin"))
                 Assert.Equal("A queue with the same path name already exists.", CreateQ(name, "Admin"))
                 ' Peeking an empty queue returns an empty string.
                 Assert.Equal("", MSMQ_Peek_Mes(name))
                 Assert.Equal("Message Send", SendTextMessage("L1", "hello", name))
                 Dim message As System.Messaging.Message = Messages(name, GetType(String)).Single()
                 Assert.Equal({"L1", "hello"}, {message.Label, message.Body})
                 ' A body that is no transaction: the peek gives the error, not a label.
                 Assert.EndsWith("->  in MSMQ_Peek_1stMSG_in_Q under classMSMQ", MSMQ_Peek_Mes(name))
                 Assert.Equal("The queue is deleted!", DeleteQ(name))
                 ' The second delete finds no queue, so some other text comes back.
                 Assert.NotEqual("The queue is deleted!", DeleteQ(name))
             End Sub)
    End Sub

    <Fact>
    Public Sub NoQrButtonLetsTheWeighingGoWithoutACode()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Idle()
                 Assert.True(main.btnQR.Enabled)
                 Arrive("NOQR1", "IN", "")
                 ' Without a QR code, one second passes and nothing is sent to MES.
                 Pump(Function() False, 1)
                 Assert.Empty(Messages(MesOut, GetType(ABTransaction)))
                 main.btnQR.PerformClick()
                 Assert.True(Pump(Function() Messages(MesOut, GetType(ABTransaction)).Length = 1))
                 Dim body As ABTransaction = Messages(MesOut, GetType(ABTransaction))(0).Body
                 ' Pressing the button sends the transaction with an empty HASHTotal.
                 Assert.Equal({"", "NOQR1"}, {body.HASHTotal, body.TruckRegNo})
             End Sub)
    End Sub

End Class
