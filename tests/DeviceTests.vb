Imports System.Linq

''' <summary>Jobs 3 to 5, 10, 11, 18 and 19: the scale, the PLC, the QR readers, the display board, the RFID reader.</summary>
Public Class DeviceTests

    <Fact>
    Public Sub ScaleFrameGivesStatusesAndMassesAndTheMainWindowShowsThem()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 ' The frame splits into five pairs of a status character and a six-digit mass: @
                 ' 000100, A 000200, B 000300, D 000400 and H 002500; the last pair is what
                 ' ScaleMass and txtWeight show.
                 ScaleFrame = "@000100A000200B000300D000400H002500"
                 Assert.True(Pump(Function() My.Forms.Display.ScaleLoaded AndAlso main.txtWeight.Text = "002500"))
                 Assert.Equal({"@", "A", "B", "D", "H"}, {Stat1, Stat2, Stat3, Stat4, Stat5})
                 Assert.Equal({"000100", "000200", "000300", "000400", "002500"}, {Mass1, Mass2, Mass3, Mass4, Mass5})
                 Assert.Equal("002500", ScaleMass)
                 Assert.False(My.Forms.Display.ScaleZero)
                 Assert.Equal({"000100", "H"}, {main.txtMass1.Text, main.txtStat5.Text})
                 Assert.False(main.lblZero.Visible)

                 ' A zero reading has to turn ScaleZero and lblZero on and ScaleLoaded off, the
                 ' reverse of the loaded frame above.
                 ScaleFrame = Frame(0)
                 Assert.True(Pump(Function() My.Forms.Display.ScaleZero AndAlso main.lblZero.Visible))
                 Assert.False(My.Forms.Display.ScaleLoaded)
             End Sub)
    End Sub

    <Fact>
    Public Sub ShortScaleFrameKeepsTheLastWeight()
        OnUi(Sub()
                 ' The test expects Frame(1234) to reach ScaleMass zero-padded to six digits, as
                 ' "001234".
                 ScaleFrame = Frame(1234)
                 Assert.True(Pump(Function() ScaleMass = "001234"))
                 ScaleFrame = Nothing
                 Pump(Function() False, 0.5)
                 ' This frame carries only one status and mass pair, so the fifth pair goes blank,
                 ' yet ScaleMass and SclMassa5 must still hold the last full reading of 1234.
                 Scale.Send(Chr(2) & "@000100" & Chr(3))
                 Assert.True(Pump(Function() Mass5 = ""))
                 Pump(Function() False, 1.2) ' a tick of tmrScaleStatus on the short frame
                 Assert.Equal("001234", ScaleMass)
                 Assert.Equal(1234.0F, SclMassa5)
                 ScaleFrame = Frame(0)
             End Sub)
    End Sub

    <Fact>
    Public Sub GetMassGivesTheCurrentReading()
        OnUi(Sub()
                 ScaleFrame = Frame(4321)
                 Assert.True(Pump(Function() SclMassa5 = 4321))
                 ' overRange starts as True, so finding it False afterwards shows that GetMass
                 ' wrote it.
                 Dim mass As Single, motion As Object = Nothing, negative As Object = Nothing, overRange As Boolean = True
                 My.Forms.Display.GetMass(mass, motion, negative, overRange)
                 Assert.Equal(4321.0F, mass)
                 Assert.Equal({False, False, False}, {CBool(motion), CBool(negative), overRange})
                 ScaleFrame = Frame(0)
             End Sub)
    End Sub

    <Fact>
    Public Sub PlcIsPolledWithTheBoomBitsAndItsReplySetsTheSensorsAndLamps()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Dim plcForm As frmPLC = My.Forms.frmPLC
                 Idle()
                 ' Heard is emptied first, so the wait below needs a fresh poll with all four boom
                 ' bits off.
                 Plc.Clear()
                 Assert.True(Pump(Function() Plc.Heard.Contains("1P0000")))
                 ' The four characters after "x" set Approach1, Approach2, TruckInPos and NoQR in
                 ' that order, so "x1011" gives True, False, True, True.
                 Plc.PlcInputs = "x1011"
                 Assert.True(Pump(Function() plcForm.TruckInPos))
                 Assert.Equal({True, False, True, True}, {plcForm.Approach1, plcForm.Approach2, plcForm.TruckInPos, plcForm.NoQR})
                 ' A truck approaching the empty scale gets boom 1, and the lamps of both windows follow.
                 Assert.True(Pump(Function() Plc.Heard.Contains("1P1000")))
                 Dim green As Integer = Drawing.Color.FromArgb(0, 255, 0).ToArgb(), red As Integer = Drawing.Color.FromArgb(255, 0, 0).ToArgb()
                 ' The lambda uses late binding on Object so the same check reads Shape0 to Shape5
                 ' on both Main_Renamed and frmMini.
                 Dim lamps = Function(form As Object) New Integer() {
                     form.Shape0.BackColor.ToArgb(), form.Shape1.BackColor.ToArgb(), form.Shape2.BackColor.ToArgb(),
                     form.Shape3.BackColor.ToArgb(), form.Shape4.BackColor.ToArgb(), form.Shape5.BackColor.ToArgb()}
                 Assert.True(Pump(Function() lamps(main)(4) = green))
                 ' With a truck approaching, only lamps 3 and 5 stay red.
                 Assert.Equal({green, green, green, red, green, red}, lamps(main))
                 Assert.Equal(lamps(main), lamps(My.Forms.frmMini))
                 ' Clearing all inputs must drop Approach1 and bring the poll back to "1P0000" as
                 ' its latest message.
                 Plc.PlcInputs = "x0000"
                 Assert.True(Pump(Function() Not plcForm.Approach1 AndAlso Plc.Heard.EndsWith("1P0000")))
             End Sub)
    End Sub

    <Fact>
    Public Sub QrReadersAreStartedAndStoppedAndEachGivesItsOwnCode()
        OnUi(Sub()
                 Dim qr As frmQR = My.Forms.frmQR
                 Idle()
                 Qr1.Clear()
                 Qr2.Clear()
                 Arrive("QR1", "IN", "")
                 ' On arrival both readers are expected to receive Chr(2); once a code is read,
                 ' both are expected to receive Chr(3) after it.
                 Assert.True(Pump(Function() Qr1.Heard.EndsWith(Chr(2)) AndAlso Qr2.Heard.EndsWith(Chr(2))))
                 Qr1.Send("CODE-1" & vbCr)
                 Assert.True(Pump(Function() Qr1.Heard.EndsWith(Chr(2) & Chr(3)) AndAlso Qr2.Heard.EndsWith(Chr(2) & Chr(3))))
                 Assert.Equal("CODE-1", HashTotal)

                 ' After Idle a code from the second reader has to land in QRcode2 and leave
                 ' QRcode empty.
                 Idle()
                 Qr2.Send("CODE-2" & vbCr)
                 Assert.True(Pump(Function() qr.QRcode2 = "CODE-2"))
                 Assert.Equal("", qr.QRcode)
                 ' The form comes from My.Forms and outlives this test, so its second code is
                 ' emptied here.
                 qr.QRcode2 = ""
             End Sub)
    End Sub

    ''' <summary>What SendString puts on the board for a text: Chr(0), the frame, its XOR checksum.</summary>
    Private Function Framed(ByVal text As String) As String
        ' The checksum XORs the frame from "S" up to Chr(4) but not the leading Chr(0). For an
        ' empty text it is 0x53 Xor 1 Xor 3 Xor 4 = 0x55.
        Dim frame As String = "S" & Chr(1) & Chr(3) & text & Chr(4)
        Dim sum As Integer = 0
        For Each c As Char In frame
            sum = sum Xor AscW(c)
        Next
        Return Chr(0) & frame & Chr(sum)
    End Function

    <Fact>
    Public Sub DisplayBoardShowsTheTruckStateTheMassesOrTheDate()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Idle()
                 main.OLineDisp.Checked = True
                 Board.Clear()
                 Assert.True(Pump(Function() Board.Heard.Contains(Framed("Truck ??"))))
                 ScaleFrame = Frame(2500)
                 Plc.PlcInputs = "x0010"
                 Assert.True(Pump(Function() Board.Heard.Contains(Framed("Truck OK")) AndAlso Board.Heard.Contains(Framed(" 2500 kg"))))
                 main.FLineDisp.Checked = True
                 ' In five-line mode the eight-character text " 2500 kg" is repeated five times in
                 ' one frame, 40 characters in all.
                 Assert.True(Pump(Function() Board.Heard.Contains(Framed(String.Concat(Enumerable.Repeat(" 2500 kg", 5))))))
                 ScaleFrame = Frame(1000)
                 ' The date reads as a two-digit day, a three-letter month name, three spaces and
                 ' the year.
                 Dim today As String = Now.ToString("dd") & " " & MonthName(Now.Month).Substring(0, 3) & "   " & Now.Year
                 ' This text is looked for as it is, not through Framed.
                 Assert.True(Pump(Function() Board.Heard.Contains("  Trek    Scale  " & today & "  ")))
                 main.OLineDisp.Checked = True
                 Assert.True(Pump(Function() Board.Heard.Contains(Framed(Now.ToString("yy/MM/dd")))))

                 ' MES sends the truck out: the board shows the clock message.
                 Arrive("OUT1", "IN", "CODE-3")
                 ' Exactly one ABTransaction has to be on the MES out queue before the reply below
                 ' is sent.
                 Assert.True(Pump(Function() Messages(MesOut, GetType(RenneTra.QSys.ABTransaction)).Length = 1))
                 MesReply("YES;Weigh_Out;Ticket9;x;y", "OUT1")
                 Assert.True(Pump(Function() Board.Heard.EndsWith(Framed(" Clock    Now   "))))
             End Sub)
    End Sub

    <Fact>
    Public Sub LineCheckBoxesSwitchTheModeAndWriteTrekIni()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 main.FLineDisp.Checked = True
                 ' Ticking the five-line box has to untick the one-line box, clear OneLine and
                 ' write "No" to Trek.ini.
                 Assert.Equal({False, False}, {main.OLineDisp.Checked, CBool(Field(main, "OneLine"))})
                 Assert.Equal("No", ReadINI("Display", "OneLine", "Trek.ini", ""))
                 main.OLineDisp.Checked = True
                 Assert.Equal({False, True}, {main.FLineDisp.Checked, CBool(Field(main, "OneLine"))})
                 Assert.Equal("Yes", ReadINI("Display", "OneLine", "Trek.ini", ""))
             End Sub)
    End Sub

    <Fact>
    Public Sub RfIdTagsReachTagDataAndTheLogBox()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Dim reader As RfId = My.Forms.RfId
                 Idle()
                 ' A connection is already waiting on the test's listener because start-up dialled
                 ' the reader; accepting it gives the test the reader's end of the link.
                 Assert.True(RfIdReader.Pending(), "start-up connected to the reader")
                 Using link As Net.Sockets.TcpClient = RfIdReader.AcceptTcpClient()
                     ' A tag ends with a carriage return; the test expects TagData without it and
                     ' the log box to show "Tag : TAG0042".
                     Dim tag As Byte() = Text.Encoding.ASCII.GetBytes("TAG0042" & vbCr)
                     link.GetStream().Write(tag, 0, tag.Length)
                     Assert.True(Pump(Function() reader.TagData = "TAG0042" AndAlso main.txtError.Text.Contains("Tag : TAG0042")))
                     Assert.True(reader.Tagok)
                 End Using
                 ' A reader that cannot be reached: its message goes to the log box, with no box.
                 Dim port As Short = 1, address As String = "127.0.0.1"
                 reader.ConnectLan(port, address)
                 Assert.True(Pump(Function() main.txtError.Text.Contains("RfId : ")))
             End Sub)
    End Sub

End Class
