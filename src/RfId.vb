Option Strict Off
Option Explicit On
''' <summary>
''' Every 500 ms this drives the QR readers through count: 1 ready, 2 started, 3 stopped.
''' </summary>
Friend Class RfId
    Inherits System.Windows.Forms.Form

    Dim strBuffer As String
    Dim ComIn As String
    Public TagData As String
 
    Public Tagok As Boolean
    ' Yes Zero board
    Public AutoWeigh As Boolean
    ' waiting for RFID
    Public WeighDone As Boolean
    ' Barrier is closing
    ' used to start timer in main
    Public count As Short

    ''' <summary>
    ''' Connects to the RFID reader's serial server over TCP and reads it on a background thread.
    ''' </summary>
    Public Sub ConnectLan(ByRef Port As Short, ByRef IpAddress As String)
        Dim address As String = IpAddress
        Dim lanPort As Integer = Port
        Dim reader As New System.Threading.Thread(Sub() ReadLan(address, lanPort))
        reader.IsBackground = True
        reader.Start()
    End Sub

    ''' <summary>
    ''' Each tag, ended by a carriage return, goes to TagData, Tagok and TagInfo. A failed connection
    ''' puts its message into TagInfo.
    ''' </summary>
    Private Sub ReadLan(ByVal address As String, ByVal lanPort As Integer)
        Try
            Dim stream As System.Net.Sockets.NetworkStream = New System.Net.Sockets.TcpClient(address, lanPort).GetStream()
            strBuffer = ""
            Do
                Dim b As Integer = stream.ReadByte()
                If b < 0 Then Exit Do
                If b = Cr Then
                    TagData = strBuffer
                    Tagok = True
                    TagInfo = "Tag : " & strBuffer
                    strBuffer = ""
                Else
                    strBuffer = strBuffer & Chr(b)
                End If
            Loop
        Catch ex As Exception
            TagInfo = "RfId : " & ex.Message
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try

            ' Start runs only once per truck, because count moves from 1 to 2.
            If frmPLC.TruckInPos And Display.ScaleLoaded And Main_Renamed.ok1 And Not TruckRegNo = "" _
                        And HashTotal = "" And Not Main_Renamed.NoQrFound And count = 1 Then
                ' Chr(&H2) is sent to start a reader.
                frmQR.ComPort.Output = Chr(&H2).ToString
                ' start both qr readers
                frmQR.QR2ComPort.Output = Chr(&H2).ToString
                ' start both qr readers
                count = 2
            ElseIf frmPLC.TruckInPos And Display.ScaleLoaded And Main_Renamed.ok1 And Not TruckRegNo = "" _
                        And (Not HashTotal = "" Or Main_Renamed.NoQrFound) And count = 2 Then
                ' Stop runs once, after the start, when a code is read or no QR is set.
                frmQR.ComPort.Output = Chr(&H3).ToString
                ' stop qr reader 1
                frmQR.QR2ComPort.Output = Chr(&H3).ToString
                ' stop qr reader 2
                count = 3
            End If
        Catch ex As Exception
            ' Any send failure stops Tmr1 and closes the application.
            Main_Renamed.Tmr1.Enabled = False
            MsgBox("QR : Com Port 3 or Com Port 14 cannot be found. Please check Moxa connection.")
            ' check QR1 connection to moxa
            Application.Exit()
        End Try
        '-----------------------------------------------
        ' check if scale has returned to placement of truck
        Try
            ' Re-arms the start step when the scale returns to zero or a transaction is reset.
            ' Errors here are ignored.
            If Display.ScaleZero Or Main_Renamed.QlabelXtime(0) = "Transaction_Reset" Then
                count = 1
                ' taglost
            End If

        Catch ex As Exception


        End Try
    End Sub


    '------------------------------------------------
    ' only starts timer if balance is zero

    Private Sub RfId_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
