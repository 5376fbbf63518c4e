' Stand-in for kernel32's GetPrivateProfileStringA / WritePrivateProfileStringA, which Mono on Linux lacks:
' the same INI files ([section] and key=value lines in Shift-JIS, names without regard to case), read and
' written here. lpReturnedString gets the value and a Chr(0), as the API fills the caller's buffer.
Module ModuleProfileString

    Private ReadOnly ShiftJis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")

    ' "\" becomes "/", and as on Windows the case of the file name does not matter ("Pn.ini" is "PN.ini").
    Private Function IniPath(fileName As String) As String
        fileName = fileName.Replace("\", "/")
        Dim folder = IO.Path.GetDirectoryName(fileName)
        If Not IO.Directory.Exists(folder) Then Return fileName
        Return If(IO.Directory.GetFiles(folder).FirstOrDefault(Function(f) String.Equals(IO.Path.GetFileName(f), IO.Path.GetFileName(fileName), StringComparison.OrdinalIgnoreCase)), fileName)
    End Function

    ' The index of the key's line, or -1; sectionEnd is the index after the section's last line, or -1 without it.
    Private Function FindKey(lines As List(Of String), section As String, key As String, ByRef sectionEnd As Integer) As Integer
        Dim inSection As Boolean = False
        sectionEnd = -1
        For i As Integer = 0 To lines.Count - 1
            Dim line As String = lines(i).Trim()
            If line.StartsWith("[") Then
                inSection = String.Equals(line.Trim("["c, "]"c), section, StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso line.Contains("=") AndAlso String.Equals(line.Split("="c)(0).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
            If inSection AndAlso line <> "" Then sectionEnd = i + 1
        Next
        Return -1
    End Function

    Private Function ReadLines(fileName As String) As List(Of String)
        Return If(IO.File.Exists(fileName), IO.File.ReadAllLines(fileName, ShiftJis).ToList(), New List(Of String))
    End Function

    ' Returns the number of characters copied: the value, or lpDefault when the key is missing, cut to nSize - 1.
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadLines(IniPath(lpFileName))
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName, 0)
        Dim value As String = If(i < 0, lpDefault, lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim())
        value = Left(value, nSize - 1)
        lpReturnedString = value & Chr(0)
        Return value.Length
    End Function

    ' Sets key=value in the section, adding the section or the file when missing; returns nonzero on success.
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim path As String = IniPath(lpFileName)
        Dim lines As List(Of String) = ReadLines(path)
        Dim sectionEnd As Integer
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName, sectionEnd)
        If i >= 0 Then
            lines(i) = lpKeyName & "=" & lpString
        ElseIf sectionEnd >= 0 Then
            lines.Insert(sectionEnd, lpKeyName & "=" & lpString)
        Else
            lines.AddRange({"[" & lpApplicationName & "]", lpKeyName & "=" & lpString})
        End If
        IO.File.WriteAllLines(path, lines, ShiftJis)
        Return 1
    End Function

End Module
