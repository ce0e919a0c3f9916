Friend Class Display
	Inherits System.Windows.Forms.Form
	
	Const Stx As Short = 2
	Const Etx As Short = 3
	Const Cr As Short = 13
	Const Pbut As Short = 1
	Const Neg As Short = 2
	Const Over As Short = 4
	Const Mot As Short = 8
	Const NoScl As Short = 16
	Const NoOfScl As Short = 5
	Const MinMass As Short = 200
	Dim strBuffer As String
	Dim StxFlag As Boolean
	Dim TimeOutTimer As Short
	Dim Two As Boolean
	Dim Three As Boolean
	Dim Four As Boolean
	Dim LessThan As Boolean
	Dim SclNo, pos, i, n, x As Short
    Public LoadedValue As Single
    Public ZeroValue As Single
    Public ScaleZero As Boolean
    Public ScaleLoaded As Boolean = False
	Dim ScaleError As Boolean
	Dim ch1, ch2, ch3, ch4, ch5 As String
	Dim InChar As String
	Dim ComPort As Short
    Public Negative, Motion, OverRange, Zero As Boolean
    'Scale Values
    Public SelectScale, NoOfScales As Short
    Public SerialNo As String
    Public RobotStatus As Single
    Public RobotHold As Boolean
    Public PrintBut As Boolean
    Public NoScale As Boolean

	''' <summary>
	''' Opens COM2 at 9600 baud, even parity, 7 data bits, 1 stop bit. If the port fails to open,
	''' End stops the whole program.
	''' </summary>
	Sub InitScale()
        Try
            SelectScale = 5
            NoOfScales = 5
            ComPort = 2 'first scale is on com2
            ScalePort.CommPort = ComPort
            ScalePort.Settings = "9600,e,7,1"
            ' Input then returns one character at a time, which the receive handler depends on.
            ScalePort.InputLen = 1
            ScalePort.PortOpen = True
            RobotStatus = 0
        Catch ex As Exception
            MsgBox("Dongle : Com Port 2 not found!", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Dongle Com2")
            End
        End Try

    End Sub

    Public Sub GetMass(ByRef mass As Single, ByRef motion As Object, ByRef negative As Object, ByRef OverRange As Boolean)
        mass = SclMassa5
        motion = Me.Motion
        negative = Me.Negative
        OverRange = Me.OverRange
    End Sub

	Private Sub ScalePort_OnComm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ScalePort.OnComm
		Dim EventMeaning As Short
		EventMeaning = ScalePort.CommEvent
		If EventMeaning = MSCommLib.OnCommConstants.comEventBreak Then

			'A Break was received. Constant comEvBreak

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEventFrame Then

			'Framing Error Constant comEvFrame

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEventOverrun Then

			'Data Lost Constant comEventOverrun

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEventRxOver Then

			'Receive buffer overflow. Constant comEvRxOver

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEventRxParity Then

			'Parity Error Constant comEvRxParity

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEventTxFull Then

			'Transmit buffer full. Constant comEvTxFull

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEventDCB Then

			'Unexpected error retrieving DCB. Constant comEventDCB

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEvCD Then

			'Carrier Detect line changed. Constant comEvCD

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEvCTS Then

			'Clear To Send changed. Constant comEvCTS

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEvDSR Then

			'Data Set Ready changed. Constant comEvDSR

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEvRing Then

			'Ring Detect was reported. Constant comEvRing

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEventCDTO Then

			'Carrier Detect Timeout Constant comEvCDTO

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEventCTSTO Then

			'Clear To Send Timeout. Constant comEvCTSTO

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEventDSRTO Then

			'Data Set Ready Timeout. Constant comEvDSRTO

		ElseIf EventMeaning = 1005 Then

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEvReceive Then

			'Received character
			InChar = ScalePort.Input
			' STX restarts the buffer and discards any partial frame.
			If InChar = Chr(Stx) Then
				'get the start of string
				strBuffer = ""
				StxFlag = True
			ElseIf (InChar = Chr(Etx)) And StxFlag Then
				'get the ending string
				StxFlag = False
				TimeOutTimer = 4

                '28/03/2008 Multi Dongle
                If SelectScale < 5 Then pos = (SelectScale - 1) * 7
                ' Each scale uses 7 characters: status, then 6 of mass. For scale 5 the status is
                ' at 29 and the mass at 30 to 35.
                Stat1 = Mid(strBuffer, 1, 1)
                Stat2 = Mid(strBuffer, 8, 1)
                Stat3 = Mid(strBuffer, 15, 1)
                Stat4 = Mid(strBuffer, 22, 1)
                Stat5 = Mid(strBuffer, 29, 1)

                For i = 2 To Len(strBuffer)
                    Mid(strBuffer, i, 1) = Mid(strBuffer, i, 1)
                Next i

                Mass1 = Mid(strBuffer, 2, 6)
                Mass2 = Mid(strBuffer, 9, 6)
                Mass3 = Mid(strBuffer, 16, 6)
                Mass4 = Mid(strBuffer, 23, 6)
                Mass5 = Mid(strBuffer, 30, 6)

                ' On a short frame Mid returns an empty string, IsNumeric fails and the last
                ' weight is kept.
                If IsNumeric(Mass5) Then
                    SclMassa5 = CSng(Mass5)
                    ScaleMass = Mass5
                End If

                'Check for scale 5 weight
                If IsNumeric(Mass5) Then
                    ' Below 50 the hold is released and RobotStatus is 0. Otherwise it becomes 1
                    ' unless RobotHold is set.
                    LessThan = SclMassa5 < 50
                    If LessThan Then
                        RobotStatus = 0
                        RobotHold = False
                    Else
                        If Not RobotHold Then RobotStatus = 1
                    End If
                End If

                ' These change only the text, after the weight is taken. NoScale overrides
                ' Negative, which overrides OverRange.
                If OverRange Then Mass5 = "+ Over"
                If Negative Then Mass5 = "-Under"
                If NoScale Then Mass5 = "Error3"

			ElseIf InChar > Chr(Cr) And StxFlag Then
				' Only characters above carriage return arrive here after STX, so CR and LF are
				' never stored.
				strBuffer = strBuffer & InChar
			End If

		ElseIf EventMeaning = MSCommLib.OnCommConstants.comEvEOF Then

			'An EOF charater was found in the input stream Constant comEvEOF


		End If


	End Sub

	''' <summary>
	''' Every 900 ms this makes the same decision against ZeroValue. Both comparisons are strict, so
	''' with ZeroValue left at 0 only a negative weight counts as zero.
	''' </summary>
	Private Sub Timer1_Tick(Byval eventSender As System.Object, Byval eventArgs As System.EventArgs) Handles Timer1.Tick
        If IsNumeric(SclMassa5) Then
            ScaleZero = SclMassa5 < ZeroValue
            ScaleLoaded = SclMassa5 > LoadedValue

            If ScaleZero Then
                RobotStatus = 0
                RobotHold = False
            Else
                If Not RobotHold Then RobotStatus = 1
            End If
        End If
	End Sub
End Class
