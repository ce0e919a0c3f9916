' Collects codes from two serial QR readers, each on its own MSComm control. InitComms opens both
' ports, and each port's receive handler builds its code one character at a time in its own
' buffer, so the two readers' characters never mix. On a carriage return the buffer is passed
' through RemoveNullsEtc, stored in QRcode or QRcode2, and cleared. The RFID form's timer writes
' start and stop bytes to both ports, which steer when the readers send.
Option Strict Off
Option Explicit On
Friend Class frmQR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RecStr holds the unfinished code from reader one and RecStr2 the one from reader two; each
    ''' is emptied only after a carriage return ends a code.
    ''' </summary>
    Dim RecStr As String
    Dim RecStr2 As String
    'holds Com string recieved
    'holds QR code

    Public QRcode As String
    ' truck license plate
    Public QRcode2 As String
    ' Used for double QR reader
    Dim Count5Sec As Short
    '-------------------------------------------------

    '' 1.    QrPound()
    ' initialise QR comms

    '2.  QR_Rec() from ComPort
    ' truck QR code reader
    '' 3. QR2_Rec() from QR2Comport

    '4.  ' QR2 internal QR code reader
    '------------------------------------------------------

    '-----------------------------------------------------
    ' A.  ComPort_OnComm()  - QR code reader
    ' reads the truck license plate to gate 2

    Private Sub ComPort_OnComm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComPort.OnComm

        ' Only comEvReceive does any work; every other listed error or event case is empty, so
        ' those events are ignored.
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

                Dim InChar As String
                ' InitComms sets InputLen to 1, so each Input returns at most one character, and
                ' comparing the whole string with vbCr finds the end of a code.
                InChar = ComPort.Input


                ' For input A, B, then a carriage return, RecStr becomes "AB", QRcode gets
                ' RemoveNullsEtc("AB") and RecStr is emptied; the carriage return itself is never
                ' added.
                If InChar = vbCr Then

                    QRcode = RemoveNullsEtc(RecStr)
                    RecStr = ""

                Else
                    RecStr = RecStr & InChar
                End If

            Case MSCommLib.OnCommConstants.comEvEOF

        End Select

    End Sub
    '----------------------------
    '' 2. initialise Double QR reader COM ports
    '----------------------------

    Public Sub InitComms(ByRef P As Short, ByRef s1 As String)
        'initialise ports for everything

        'QR code reader main ComPort
        Try

            With ComPort
                ' Settings are applied only to a closed port, so if it is already open, P and s1
                ' are ignored.
                If .PortOpen = False Then
                    .CommPort = P
                    .RThreshold = 1
                    .SThreshold = 1
                    .InBufferSize = 1024
                    ' s1 uses the MSComm settings format of baud, parity, data bits and stop bits.
                    .Settings = s1                  '"38400,N,8,1"
                    .InputLen = 1
                    .PortOpen = True
                End If
            End With


            Count5Sec = 10

        Catch ex As Exception
            ' The failure is only shown, and the method goes on, so the second reader is still
            ' opened.
            MsgBox("Port 3 : " & ex.Message)

        End Try


        ' second QR code reader
        Try

            ' QR2ComPort gets no port number or settings here; it opens with whatever its control
            ' already carries, in its own Try so a failure affects only this reader.
            With QR2ComPort
                If .PortOpen = False Then
                    .PortOpen = True
                End If
            End With

        Catch ex As Exception
            MsgBox("Port 14 : " & ex.Message)

        End Try
    End Sub
    Private Sub frmQR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    '-------------------------------------------------------
    ' 3. QR2_Rec()
    '-------------------------------------------------------
    Private Sub QR2ComPort_OnComm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QR2ComPort.OnComm
        ' Like the first handler, only comEvReceive acts and the other cases do nothing.
        Select Case QR2ComPort.CommEvent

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


                Dim InChar As String
                InChar = QR2ComPort.Input


                If InChar = vbCr Then

                    ' Works like reader one, but uses RecStr2 and QRcode2, so a code from one
                    ' reader never overwrites the other's.
                    QRcode2 = RemoveNullsEtc(RecStr2)
                    RecStr2 = ""

                Else
                    RecStr2 = RecStr2 & InChar
                End If

            Case MSCommLib.OnCommConstants.comEvEOF


        End Select


    End Sub
End Class
