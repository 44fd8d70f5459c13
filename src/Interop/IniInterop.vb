' Reads and sets key=value entries in INI files by parsing the text directly, reading and writing
' with the system default code page. A line in [brackets] opens a section, and section and key
' names match without regard to case. ReadIni only forwards to ReadValue. WriteIni loads every
' line, changes or inserts one entry, and writes the whole file back.
Namespace Interop
Class IniInterop

#Region "AppIni_文件"
    Private Declare Ansi Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
#End Region

    ''' <summary>
    ''' The value of key in [section] of an INI file, or defaultValue when the file, section or key
    ''' is missing. Section and key names match without regard to case, as the Windows calls do.
    ''' </summary>
    Public Shared Function ReadValue(ByVal file As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        If Not System.IO.File.Exists(file) Then Return defaultValue
        Dim current As String = Nothing
        ' Every section with the requested name is searched, and the first matching key in file
        ' order wins; lines before any header never match.
        For Each line As String In System.IO.File.ReadAllLines(file, System.Text.Encoding.Default)
            Dim text As String = line.Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then
                current = text.Substring(1, text.Length - 2).Trim()
            ElseIf String.Equals(current, section, StringComparison.OrdinalIgnoreCase) AndAlso text.Contains("=") Then
                If String.Equals(text.Substring(0, text.IndexOf("=")).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    ' The split is at the first =, so "a=b=c" yields "b=c" for key a.
                    Return text.Substring(text.IndexOf("=") + 1).Trim()
                End If
            End If
        Next
        Return defaultValue
    End Function

    Public Shared Function ReadIni(ByVal file As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return ReadValue(file, section, key, defaultValue)
    End Function

    ''' <summary>Sets key in [section], adding the section or the key when missing.</summary>
    Public Shared Sub WriteIni(ByVal file As String, ByVal section As String, ByVal key As String, ByVal value As String)
        Dim lines As New List(Of String)
        If System.IO.File.Exists(file) Then lines.AddRange(System.IO.File.ReadAllLines(file, System.Text.Encoding.Default))
        Dim inSection As Boolean = False, insertAt As Integer = -1
        For index As Integer = 0 To lines.Count - 1
            Dim text As String = lines(index).Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then
                ' Only the first section with a matching name is edited, and the next header ends
                ' it.
                If inSection Then Exit For
                inSection = String.Equals(text.Substring(1, text.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then insertAt = index + 1
            ElseIf inSection AndAlso text <> "" Then
                If text.Contains("=") AndAlso String.Equals(text.Substring(0, text.IndexOf("=")).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    ' The line is rebuilt from the given key, so the old line's spacing and key
                    ' case are replaced.
                    lines(index) = key & "=" & value
                    System.IO.File.WriteAllLines(file, lines, System.Text.Encoding.Default)
                    Return
                End If
                ' insertAt follows the last non-blank line of the section: for "[a]", "x=1", "",
                ' "[b]" and key y it ends at 2, so y lands after x=1 and before the blank line.
                insertAt = index + 1
            End If
        Next
        If insertAt < 0 Then
            ' A missing section is appended at the end of the file, with the key placed right
            ' after its header.
            lines.Add("[" & section & "]")
            insertAt = lines.Count
        End If
        lines.Insert(insertAt, key & "=" & value)
        System.IO.File.WriteAllLines(file, lines, System.Text.Encoding.Default)
    End Sub

End Class
End Namespace
