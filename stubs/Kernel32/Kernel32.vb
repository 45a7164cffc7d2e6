' Stand-in for the INI file functions of the Windows KERNEL32.DLL (GetPrivateProfileString,
' WritePrivateProfileString, GetPrivateProfileInt), which do not exist on Linux: the same calls read and
' write the INI file themselves. Paths written with backslashes are opened with the system's separator.
' As on Windows, a file read once is kept in memory until it changes on disk; every write reaches the
' file at once (a key added at the end of the file is appended, anything else rewrites the file).

''' <summary>
''' INI file reading and writing as the KERNEL32 profile functions do it.
''' </summary>
Public Module Kernel32

    ''' <summary>
    ''' One INI file as read: its lines, where each section and key stands, and the file's state then.
    ''' </summary>
    Private Class IniFile
        Public ReadOnly Lines As New List(Of String)
        ''' <summary>Lower-case section name to the index of its header line (first one wins).</summary>
        Public ReadOnly Sections As New Dictionary(Of String, Integer)
        ''' <summary>Lower-case section, NUL, lower-case key to the index of the key's line.</summary>
        Public ReadOnly Keys As New Dictionary(Of String, Integer)
        Public Stamp As DateTime
        Public Size As Long
        Public EndsWithNewLine As Boolean = True

        ''' <summary>
        ''' Finds the sections and keys again after lines were inserted or removed.
        ''' </summary>
        Public Sub Index()
            Sections.Clear()
            Keys.Clear()
            Dim section As String = Nothing
            For i As Integer = 0 To Lines.Count - 1
                Dim name As String = SectionName(Lines(i))
                If name IsNot Nothing Then
                    section = name.ToLowerInvariant()
                    If Not Sections.ContainsKey(section) Then Sections.Add(section, i)
                ElseIf section IsNot Nothing Then
                    Dim key As String = KeyName(Lines(i))
                    If key IsNot Nothing Then
                        Dim id As String = KeyId(section, key)
                        If Not Keys.ContainsKey(id) Then Keys.Add(id, i)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' The index after the last non-empty line of the section whose header stands at head.
        ''' </summary>
        Public Function SectionEnd(ByVal head As Integer) As Integer
            Dim tail As Integer = Lines.Count
            For i As Integer = head + 1 To Lines.Count - 1
                If SectionName(Lines(i)) IsNot Nothing Then
                    tail = i
                    Exit For
                End If
            Next
            While tail > head + 1 AndAlso Lines(tail - 1).Trim() = ""
                tail -= 1
            End While
            Return tail
        End Function
    End Class

    Private ReadOnly Cache As New Dictionary(Of String, IniFile)

    ''' <summary>
    ''' Copies the value of lpKeyName in section lpAppName (or lpDefault when there is none) into
    ''' lpReturnedString, at most nSize - 1 characters, and returns the number of characters copied.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpAppName As String,
                                            ByVal lpKeyName As String,
                                            ByVal lpDefault As String,
                                            ByVal lpReturnedString As StringBuilder,
                                            ByVal nSize As Integer,
                                            ByVal lpFileName As String) As Integer
        Dim value As String = ReadValue(lpAppName, lpKeyName, lpFileName)
        If value Is Nothing Then
            value = If(lpDefault, "").TrimEnd(" "c)
        End If
        If value.Length > nSize - 1 Then
            value = value.Substring(0, Math.Max(nSize - 1, 0))
        End If
        lpReturnedString.Length = 0
        lpReturnedString.Append(value)
        Return value.Length
    End Function

    ''' <summary>
    ''' Returns the whole number at the start of the key's value, 0 for a value that is not a number,
    ''' or nDefault when the key is not found.
    ''' </summary>
    Public Function GetPrivateProfileInt(ByVal lpAppName As String,
                                         ByVal lpKeyName As String,
                                         ByVal nDefault As Integer,
                                         ByVal lpFileName As String) As Integer
        Dim value As String = ReadValue(lpAppName, lpKeyName, lpFileName)
        If value Is Nothing Then
            Return nDefault
        End If
        Dim digits As Integer = 0
        If value.StartsWith("-") Then digits = 1
        While digits < value.Length AndAlso Char.IsDigit(value(digits))
            digits += 1
        End While
        Dim result As Integer = 0
        Integer.TryParse(value.Substring(0, digits), result)
        Return result
    End Function

    ''' <summary>
    ''' Writes lpString as the value of lpKeyName in section lpAppName, creating the file, the section
    ''' or the key where missing. A Nothing key removes the section, a Nothing string removes the key.
    ''' Returns nonzero on success; 0 when the folder is missing or the file can't be written.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpAppName As String,
                                              ByVal lpKeyName As String,
                                              ByVal lpString As String,
                                              ByVal lpFileName As String) As Integer
        If lpAppName Is Nothing Then Return 0
        Dim path As String = LocalPath(lpFileName)
        SyncLock Cache
            Try
                Dim dir As String = System.IO.Path.GetDirectoryName(path)
                If dir <> "" AndAlso Not Directory.Exists(dir) Then Return 0
                Dim ini As IniFile = Load(path)
                If ini Is Nothing Then ini = New IniFile()
                Dim section As String = lpAppName.Trim().ToLowerInvariant()
                Dim head As Integer = -1
                ini.Sections.TryGetValue(section, head)
                If Not ini.Sections.ContainsKey(section) Then head = -1

                If lpKeyName Is Nothing Then
                    ' Remove the whole section.
                    If head < 0 Then Return 1
                    Dim tail As Integer = ini.Lines.Count
                    For i As Integer = head + 1 To ini.Lines.Count - 1
                        If SectionName(ini.Lines(i)) IsNot Nothing Then
                            tail = i
                            Exit For
                        End If
                    Next
                    ini.Lines.RemoveRange(head, tail - head)
                    Rewrite(path, ini)
                    Return 1
                End If

                Dim id As String = KeyId(section, lpKeyName.Trim())
                Dim found As Integer = -1
                If ini.Keys.ContainsKey(id) Then found = ini.Keys(id)
                Dim line As String = lpKeyName & "=" & lpString

                If lpString Is Nothing Then
                    ' Remove the key.
                    If found < 0 Then Return 1
                    ini.Lines.RemoveAt(found)
                    Rewrite(path, ini)
                ElseIf found >= 0 Then
                    ini.Lines(found) = line
                    Rewrite(path, ini)
                ElseIf head < 0 Then
                    ' A new section goes at the end of the file.
                    Append(path, ini, New String() {"[" & lpAppName & "]", line})
                    ini.Sections.Add(section, ini.Lines.Count - 2)
                    ini.Keys.Add(id, ini.Lines.Count - 1)
                Else
                    Dim at As Integer = ini.SectionEnd(head)
                    If at = ini.Lines.Count Then
                        ' The section is the last one of the file: the key is appended.
                        Append(path, ini, New String() {line})
                        ini.Keys.Add(id, ini.Lines.Count - 1)
                    Else
                        ini.Lines.Insert(at, line)
                        Rewrite(path, ini)
                    End If
                End If
                Return 1
            Catch ex As IOException
                Cache.Remove(path)
                Return 0
            Catch ex As UnauthorizedAccessException
                Cache.Remove(path)
                Return 0
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The value of the key in the section, with surrounding blanks and one pair of quotes taken
    ''' off, or Nothing when the file, section or key is not there.
    ''' </summary>
    Private Function ReadValue(ByVal section As String, ByVal key As String, ByVal fileName As String) As String
        If section Is Nothing OrElse key Is Nothing Then Return Nothing
        SyncLock Cache
            Dim ini As IniFile = Load(LocalPath(fileName))
            If ini Is Nothing Then Return Nothing
            Dim at As Integer
            If Not ini.Keys.TryGetValue(KeyId(section.Trim().ToLowerInvariant(), key.Trim()), at) Then Return Nothing
            Dim line As String = ini.Lines(at)
            Dim value As String = line.Substring(line.IndexOf("="c) + 1).Trim()
            If value.Length >= 2 AndAlso
               ((value.StartsWith("""") AndAlso value.EndsWith("""")) OrElse
                (value.StartsWith("'") AndAlso value.EndsWith("'"))) Then
                value = value.Substring(1, value.Length - 2)
            End If
            Return value
        End SyncLock
    End Function

    ''' <summary>
    ''' The file as read before if it has not changed on disk since, else read anew; Nothing when
    ''' there is no such file.
    ''' </summary>
    Private Function Load(ByVal path As String) As IniFile
        Dim info As New FileInfo(path)
        If Not info.Exists Then
            Cache.Remove(path)
            Return Nothing
        End If
        Dim ini As IniFile = Nothing
        If Cache.TryGetValue(path, ini) AndAlso ini.Stamp = info.LastWriteTimeUtc AndAlso ini.Size = info.Length Then
            Return ini
        End If
        Dim text As String = File.ReadAllText(path, Encoding.Default)
        ini = New IniFile()
        ini.Lines.AddRange(text.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None))
        ' A file ending in a line break leaves one empty piece after it.
        ini.EndsWithNewLine = text.Length = 0 OrElse text.EndsWith(vbLf)
        If ini.EndsWithNewLine AndAlso ini.Lines.Count > 0 Then ini.Lines.RemoveAt(ini.Lines.Count - 1)
        ini.Index()
        Remember(path, ini)
        Return ini
    End Function

    ''' <summary>
    ''' Writes every line of the file again.
    ''' </summary>
    Private Sub Rewrite(ByVal path As String, ByVal ini As IniFile)
        Dim sb As New StringBuilder()
        For Each line As String In ini.Lines
            sb.Append(line).Append(vbCrLf)
        Next
        File.WriteAllText(path, sb.ToString(), Encoding.Default)
        ini.EndsWithNewLine = True
        ini.Index()
        Remember(path, ini)
    End Sub

    ''' <summary>
    ''' Adds lines at the end of the file.
    ''' </summary>
    Private Sub Append(ByVal path As String, ByVal ini As IniFile, ByVal lines() As String)
        Dim sb As New StringBuilder()
        If Not ini.EndsWithNewLine Then sb.Append(vbCrLf)
        For Each line As String In lines
            sb.Append(line).Append(vbCrLf)
        Next
        File.AppendAllText(path, sb.ToString(), Encoding.Default)
        ini.Lines.AddRange(lines)
        ini.EndsWithNewLine = True
        Remember(path, ini)
    End Sub

    ''' <summary>
    ''' Keeps the file in memory with the state it has on disk now.
    ''' </summary>
    Private Sub Remember(ByVal path As String, ByVal ini As IniFile)
        Dim info As New FileInfo(path)
        ini.Stamp = info.LastWriteTimeUtc
        ini.Size = info.Length
        Cache(path) = ini
    End Sub

    ''' <summary>
    ''' The name of a "[section]" line, or Nothing for any other line.
    ''' </summary>
    Private Function SectionName(ByVal line As String) As String
        Dim t As String = line.Trim()
        If t.StartsWith("[") AndAlso t.IndexOf("]"c) > 0 Then
            Return t.Substring(1, t.IndexOf("]"c) - 1).Trim()
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The key of a "key=value" line, or Nothing for any other line.
    ''' </summary>
    Private Function KeyName(ByVal line As String) As String
        Dim at As Integer = line.IndexOf("="c)
        If at < 0 OrElse line.TrimStart().StartsWith(";") Then Return Nothing
        Return line.Substring(0, at).Trim()
    End Function

    ''' <summary>
    ''' The lookup name of a key in a section (section given in lower case).
    ''' </summary>
    Private Function KeyId(ByVal section As String, ByVal key As String) As String
        Return section & ChrW(0) & key.ToLowerInvariant()
    End Function

    ''' <summary>
    ''' The file name with the system's directory separator.
    ''' </summary>
    Private Function LocalPath(ByVal fileName As String) As String
        Return If(fileName, "").Replace("\"c, System.IO.Path.DirectorySeparatorChar)
    End Function

End Module
