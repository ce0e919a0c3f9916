Option Strict Off
Option Explicit On
''' <summary>
''' Polls the barrier controller. Each timer tick sends the four boom bits, and the reply is parsed
''' into the sensor flags below.
''' </summary>
Public Class frmPLC
    Dim RecStr As String 'holds Com string recieved
    Dim TxmStr As String
    Dim StxFlag As Boolean
    Dim Count5Sec As Int16
    Dim PlcCommand As String
    Dim RecState As String
    '---------------------------------------------
    ' PLC control bits from PLC
    'No QR
    Public NoQR As Boolean
    Public TruckInPos As Boolean
    Public Approach1 As Boolean
    ' Barrier
    Public Approach2 As Boolean


    '-----------------------------------------------
    ' PLC control bits to PLC

    '1	Open Boom 1
    Public OpenBoom1 As Boolean
    ' 2 Open boom 2
    Public OpenBoom2 As Boolean
    '3  Open Boom 3
    Public OpenBoom3 As Boolean

    ' 4- Open boom 4
    Public OpenBoom4 As Boolean


    '=========================================================
    ' subs
    '  ComPort_OnComm()
    ' InitPLC
    '=========================================================

    Private Sub ComPort_OnComm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComPort.OnComm

        ' Only comEvReceive does any work. Errors and the other line events fall through their
        ' empty cases and are ignored.
        Select Case ComPort.CommEvent

            ' Handle each event or error by placing
            ' code below each case statement

            ' Errors
            Case MSCommLib.CommEventConstants.comEventBreak
            Case MSCommLib.CommEventConstants.comEventCDTO
            Case MSCommLib.CommEventConstants.comEventCTSTO
            Case MSCommLib.CommEventConstants.comEventDSRTO
            Case 1005

            Case MSCommLib.CommEventConstants.comEventFrame
            Case MSCommLib.CommEventConstants.comEventOverrun
            Case MSCommLib.CommEventConstants.comEventRxOver
            Case MSCommLib.CommEventConstants.comEventRxParity
            Case MSCommLib.CommEventConstants.comEventTxFull
            Case MSCommLib.CommEventConstants.comEventDCB

                ' Events
            Case MSCommLib.OnCommConstants.comEvCD

            Case MSCommLib.OnCommConstants.comEvCTS
            Case MSCommLib.OnCommConstants.comEvDSR
            Case MSCommLib.OnCommConstants.comEvRing
            Case MSCommLib.OnCommConstants.comEvReceive

                Dim p As String = ComPort.Input
                ' The tick sets RecState to "S" after each send, so the first character after a send
                ' restarts RecStr and later ones append to it.
                If RecState = "S" Then
                    ' double ack
                    RecStr = p
                    StxFlag = True
                    RecState = "E"
                Else
                    ' single ack
                    If p <> "" And StxFlag = True Then
                        RecStr = RecStr + p
                        ' The reply is exactly 5 characters. Position 1 is not read, and anything
                        ' other than "1" counts as False. For "x1011": Approach1 True, Approach2
                        ' False, TruckInPos True, NoQR True.
                        If Len(RecStr) = 5 Then
                            StxFlag = False
                            NoQR = (Mid(RecStr, 5, 1) = "1")
                            Approach2 = (Mid(RecStr, 3, 1) = "1")
                            TruckInPos = (Mid(RecStr, 4, 1) = "1")

                            Approach1 = (Mid(RecStr, 2, 1) = "1")
                        End If
                    End If

                End If
            Case MSCommLib.OnCommConstants.comEvEOF

        End Select

    End Sub

    '------------------------------------
    ' o. InitComms
    ' initialise com parameters and form defaults
    '-----------------------------------
    Public Sub InitComms(ByVal P As Int16, ByVal s1 As String)
        ' opens, set settings, read input

        With ComPort
            ' Settings apply only when the port is closed. If it is already open, P and s1 are
            ' ignored.
            If .PortOpen = False Then
                .CommPort = P
                ' With RThreshold and InputLen both 1, OnComm fires for each received character
                ' and Input returns one character at a time.
                .RThreshold = 1
                .SThreshold = 1
                .InBufferSize = 1024
                ' s1 uses the MSComm form "baud,parity,databits,stopbits".
                .Settings = s1 '"38400,N,8,1"
                .InputLen = 1
                .PortOpen = True
            End If
        End With

        'these are the scale traffic light shapes
        Count5Sec = 10
        ' OLE colour &HFF is red, so every light starts red.
        Main_Renamed.Shape0.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Main_Renamed.Shape1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Main_Renamed.Shape2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Main_Renamed.Shape3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Main_Renamed.Shape4.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Main_Renamed.Shape5.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Timer1.Enabled = True '  control plc output every second

        ' All booms stay closed until the caller sets these flags.
        OpenBoom1 = False
        OpenBoom2 = False
        OpenBoom3 = False
        OpenBoom4 = False

    End Sub

    '------------------------------------
    ' 1. 1sec Timer_Tick()
    ' send 1 passcode to PLC
    '-----------------------------------
    ' output to PLC every second
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        ' Exceptions are swallowed so the timer keeps ticking. A closed or failed port is retried
        ' on the next tick.
        Try
            ' command to PLC every second

            TxmStr = "0000"
            ' see format for PLC output 
            If OpenBoom1 Then Mid(TxmStr, 1, 1) = "1"

            If OpenBoom2 Then Mid(TxmStr, 2, 1) = "1"

            If OpenBoom3 Then Mid(TxmStr, 3, 1) = "1"

            If OpenBoom4 Then Mid(TxmStr, 4, 1) = "1"


            If ComPort.PortOpen = False Then ComPort.PortOpen = True

            ComPort.Output = 1 & "P" & TxmStr

            RecState = "S"


        Catch ex As Exception
        End Try
    End Sub

End Class
