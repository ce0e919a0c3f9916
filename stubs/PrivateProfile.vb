' Stand-in for kernel32's GetPrivateProfileString and WritePrivateProfileString, the Windows calls
' that Utilitys.ReadINI and WriteINI make on Trek.ini: a Windows DLL cannot be had here. Sections
' and keys match ignoring case; a write creates the file, the section or the key as needed.
Public Module PrivateProfile

    ''' <summary>
    ''' Copies the key's value, or lpDefault when the file, section or key is missing, into
    ''' lpReturnedString (at most nSize - 1 characters, then a null) and returns its length.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Int32
        Dim value As String = lpDefault
        If File.Exists(lpFileName) Then
            Dim lines As String() = File.ReadAllLines(lpFileName)
            Dim at As Integer = FindKey(lines, lpApplicationName, lpKeyName, Nothing)
            If at >= 0 Then value = lines(at).Substring(lines(at).IndexOf("="c) + 1).Trim()
        End If
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        lpReturnedString = value & vbNullChar
        Return value.Length
    End Function

    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Int32
        Dim lines As New List(Of String)
        If File.Exists(lpFileName) Then lines.AddRange(File.ReadAllLines(lpFileName))
        Dim sectionEnd As Integer
        Dim at As Integer = FindKey(lines.ToArray(), lpApplicationName, lpKeyName, sectionEnd)
        If at >= 0 Then
            lines(at) = lpKeyName & "=" & lpString
        ElseIf sectionEnd >= 0 Then
            lines.Insert(sectionEnd, lpKeyName & "=" & lpString)
        Else
            lines.Add("[" & lpApplicationName & "]")
            lines.Add(lpKeyName & "=" & lpString)
        End If
        File.WriteAllLines(lpFileName, lines)
        Return 1
    End Function

    ''' <summary>
    ''' Gives the line of the key in the section, or -1. sectionEnd is the line after the section's
    ''' last entry, or -1 when there is no such section.
    ''' </summary>
    Private Function FindKey(ByVal lines As String(), ByVal section As String, ByVal key As String, ByRef sectionEnd As Integer) As Integer
        Dim inSection As Boolean = False
        sectionEnd = -1
        For i As Integer = 0 To lines.Length - 1
            Dim line As String = lines(i).Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                inSection = String.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then sectionEnd = i + 1
            ElseIf inSection AndAlso line <> "" Then
                sectionEnd = i + 1
                Dim equals As Integer = line.IndexOf("="c)
                If equals > 0 AndAlso String.Equals(line.Substring(0, equals).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function

End Module
