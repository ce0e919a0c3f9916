Module Utilitys
    Public dom_doc As MSXML2.DOMDocument
    ''' <summary>
    ''' Dates and masses are held as strings and sent to SQL as string parameters.
    ''' </summary>
    Public HashTotal, TruckRegNo, SemiRegNo, TrailerRegNo, Ddate1, Ddate2, Mmass1, Mmass2, DDir, RReason As String ' used 4 msmq messgs
    Public MultiWeigh As Boolean ' flag manual or auto mode this way
    Public ManualFirst As Boolean ' flag from manual mode or After auto mode
    Public ClientDBx, HaulierDBx, DestinationDBx, ProductDBx, NumberDBx, OperatorDBx, VehicleDBx, DriverDBx, ClientOpen, HaulierOpen, DestinationOpen, ProductOpen As Boolean
    Public RemotePC As Boolean 'flag for remote or local PC 1st weigh
    Public InOrInoutWb As Integer 'in or Inout wb heavy vehicle check for To lion wiegbrug
    ''' <summary>
    ''' ASCII control bytes: DC4, ETX, CR and HT.
    ''' </summary>
    Public Const dc4 As Byte = &H14
    Public Const Etx As Byte = &H3
    Public Const Cr As Byte = &HD
    Public Const ht As Byte = &H9
    'Beens Read in masses from Scales
    Public Mass1 As String
    Public Mass2 As String
    Public Mass3 As String
    Public Mass4 As String
    Public Mass5 As String
    Public Const Hire As Boolean = False
    Public Const HOnumber As String = "12345-6789 Ver1.10"

    'Beens for Status from Scales
    Public Stat1 As String
    Public Stat2 As String
    Public Stat3 As String
    Public Stat4 As String
    Public Stat5 As String
    Public SclMassa5 As Single
    Public ScaleMass As String 'Mass from load on scale
    Public LoadOnWb As Boolean 'One (true) load on WB one (false) has not
    Public TagInfo As String 'Info send to CPU flasg that the tag has been read etc
    Public Sub WriteINI(ByRef wiSection As String, ByRef wiKey As String, ByRef wiValue As String, ByRef wiFile As String)
        ' The file is always resolved in the application directory, so wiFile is a file name, not
        ' a path.
        WritePrivateProfileString(wiSection, wiKey, wiValue, My.Application.Info.DirectoryPath & "\" & wiFile)
    End Sub

    ''' <summary>
    ''' Returns riDefault when the file is missing, the key is absent or the value is empty.
    ''' </summary>
    Public Function ReadINI(ByRef riSection As String, ByRef riKey As String, ByRef riFile As String, ByRef riDefault As String) As String
        Dim retvalue As String
        Dim buffer As String
        Dim sValue As String
        Dim RD As String
        'first we check that the file exists
        RD = My.Application.Info.DirectoryPath & "\" & riFile
        If Dir(RD) <> "" Then
            ' The buffer and the default are both Chr(1), so an unchanged first character means no
            ' entry was found.
            buffer = New String(Chr(1), 255)
            ' With a 255-character buffer, longer values come back truncated. retvalue is the
            ' number of characters copied.
            retvalue = GetPrivateProfileString(riSection, riKey, Chr(1), buffer, 255, RD)
            If Left$(buffer, 1) <> Chr(1) Then
                ' Cutting at retvalue drops the terminator and the filler.
                sValue = Left$(buffer, retvalue)
                If sValue <> "" Then
                    Return sValue
                Else
                    Return riDefault
                End If
            Else
                Return riDefault  'Entry not found
            End If
        Else
            Return riDefault 'No such file?
        End If
    End Function

    ''' <summary>
    ''' Pads or cuts s to NoOfChars. "L" aligns left and "R" aligns right. Any other value is a
    ''' format string for numbers, and text that is not numeric is formatted as 0. Nothing gives all
    ''' spaces. Example: ConStr(3.5, 8, "000.00") gives "  003.50".
    ''' </summary>
    Public Function ConStr(ByRef s As Object, ByRef NoOfChars As Short, ByRef LorRorFormat As String) As String
        Dim st As String
        st = New String(" "c, NoOfChars)
        If Not IsNothing(s) Then
            If LorRorFormat = "L" Then
                st = LSet(CType(s, String), Len(st))
            ElseIf LorRorFormat = "R" Then
                st = RSet(CType(s, String), Len(st))
            Else
                If IsNumeric(s) Then
                    st = RSet(Format(CDbl(s), LorRorFormat), Len(st))     ' used for 000.00 format types from sql etc with no decimal point
                Else
                    st = RSet(Format(0, LorRorFormat), Len(st))     ' used for 000.00 format types from sql etc with no decimal point
                End If
            End If
        End If
        Return st
    End Function

    ''' <summary>
    ''' Removes every space, including inner ones: "A B  C" gives "ABC". K caps the shifts at
    ''' Len(s), so the spaces padded onto the end cannot loop forever.
    ''' </summary>
    Public Function RemoveSpaces(ByRef XString As String) As String
        Dim I As Integer
        Dim j As Integer
        Dim K As Integer
        Dim s As String
        s = XString
        K = 0
        For I = 1 To Len(s)
            Do While Mid(s, I, 1) = " " And K < Len(s)
                For j = I To Len(s)
                    Mid(s, j, 1) = Mid(s, j + 1, 1)
                Next j
                If I < Len(s) Then Mid(s, Len(s), 1) = " "
                K = K + 1
            Loop
        Next I
        Return Trim(s)
    End Function

    ''' <summary>
    ''' Removes only Chr(0) to Chr(8); tab, CR and LF stay.
    ''' </summary>
    Public Function RemoveNullsEtc(ByRef XString As String) As String
        Dim I As Integer
        Dim s As String
        s = XString
        For I = 0 To 8
            s = Replace(s, Chr(I), "")
        Next I
        RemoveNullsEtc = s
    End Function

    ''' <summary>
    ''' Keeps digits, uppercase A to Z and spaces. Characters 58 to 64 become spaces, and all
    ''' others, lowercase included, are dropped. Example: "ab-12:X" gives "12 X".
    ''' </summary>
    Public Function RemoveOther(ByRef XString As String) As String
        Dim I As Integer
        Dim s As String
        s = XString
        For I = 0 To 47
            If I <> 32 Then s = Replace(s, Chr(I), "")
        Next I
        For I = 58 To 64
            s = Replace(s, Chr(I), " ")
        Next I
        For I = 91 To 255
            s = Replace(s, Chr(I), "")
        Next I
        For I = 123 To 127
        Next I
        RemoveOther = s
    End Function

    ''' <summary>
    ''' Gives two uppercase hex digits and a space, for values 0 to 255. Example: 171 gives "AB ".
    ''' </summary>
    Function AscToHex(ByRef i As Short) As String
        Dim x, y As Integer
        x = i \ 16 + Asc("0")
        y = i Mod 16 + Asc("0")
        ' Adding 7 skips the characters between "9" and "A".
        If x > Asc("9") Then x = x + 7
        If y > Asc("9") Then y = y + 7
        Return Chr(x) & Chr(y) & " "
    End Function

    ''' <summary>
    ''' Expects an even count of uppercase hex digits. Example: "4142" gives "AB".
    ''' </summary>
    Function HexToAsc(ByRef s As String) As String
        'hex value = FF.
        Dim i As Short
        Dim Hex As String
        Dim tmp As String
        Hex = "0123456789ABCDEF"
        tmp = ""
        For i = 1 To Len(s) Step 2
            tmp = tmp & Chr((InStr(Hex, Mid(s, i, 1)) - 1) * 16 + (InStr(Hex, Mid(s, i + 1, 1)) - 1))
        Next i
        Return tmp
    End Function
End Module
