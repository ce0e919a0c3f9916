''' <summary>
''' Maps single-character scale status codes to text and measures elapsed milliseconds with the
''' winmm timeGetTime counter. StartTimer and EndTimer share lngStartTime, while delay uses its own
''' start value.
''' </summary>
Module ModWinSock
    Public sBuf As String
    Private m_timeout As Integer
    Public lngStartTime As Integer
    Public lngStartTime2 As Integer
    Public Stat(6) As String 'for 5 scales and check scale

    Public Property TimeOut() As Short
        Get
            TimeOut = m_timeout
        End Get
        Set(ByVal Value As Short)
            m_timeout = Value
        End Set
    End Property

    Public Function Scl_Status(ByRef i As Short, ByRef s As String) As String
        Select Case s
            Case "@"
                Return "Mass Ok"
            Case "A"
                Return "Print"
            Case "B"
                Return "Negative"
            Case "D"
                Return "Over Range"
            Case "H"
                Return "Motion"
            Case "J"
                Return "Motion + Neg"
            Case "L"
                Return "Motion + Over"
            Case "P"
                Return "Error 3"
            Case "p"
                Return "Error 4"
            Case Else
                Return "Error ?"
        End Select
    End Function

    Private Declare Function timeGetTime Lib "winmm.dll" () As Integer

    Public Sub StartTimer()
        lngStartTime = timeGetTime()
    End Sub

    Public Function EndTimer() As Double
        ' Returns milliseconds since the last StartTimer call, so StartTimer must run first.
        EndTimer = timeGetTime() - lngStartTime
    End Function

    Public Sub delay(ByRef msdelay As Integer)
        lngStartTime2 = timeGetTime()
        ' Busy-waits without yielding; for example, delay(100) returns once more than 100 ms have
        ' passed.
        Do Until timeGetTime() - lngStartTime2 > msdelay
        Loop
    End Sub
End Module
