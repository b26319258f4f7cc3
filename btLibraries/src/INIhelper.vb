Namespace btINIhelper

    ''' <summary>
    ''' Reads and writes plain INI text: [Section] lines, key=value lines and ; comments. Section and
    ''' key names match without regard to case, as in Windows INI files.
    ''' </summary>
    Public Class INIhelper

        ''' <summary>Value of key in section of file, or "" when the file, the section or the key is missing.</summary>
        Public Function ReadIniValue(section As String, key As String, file As String) As String
            If Not IO.File.Exists(file) Then Return ""
            Dim inSection As Boolean = False
            For Each line As String In IO.File.ReadAllLines(file)
                Dim t As String = line.Trim()
                If IsSection(t) Then
                    inSection = SameName(t.Substring(1, t.Length - 2), section)
                ElseIf inSection AndAlso IsKey(t, key) Then
                    Return t.Substring(t.IndexOf("="c) + 1).Trim()
                End If
            Next
            Return ""
        End Function

        ''' <summary>Sets key in section of file to value: replaces the key, else adds it at the end of the section; creates the file and the section when needed.</summary>
        Public Sub WriteIniValue(section As String, key As String, value As String, file As String)
            Dim lines As New List(Of String)
            If IO.File.Exists(file) Then lines.AddRange(IO.File.ReadAllLines(file))
            Dim insertAt As Integer = -1
            For i As Integer = 0 To lines.Count - 1
                Dim t As String = lines(i).Trim()
                If IsSection(t) Then
                    If insertAt >= 0 Then Exit For
                    If SameName(t.Substring(1, t.Length - 2), section) Then insertAt = i + 1
                ElseIf insertAt >= 0 AndAlso IsKey(t, key) Then
                    lines(i) = key & "=" & value
                    IO.File.WriteAllLines(file, lines)
                    Return
                ElseIf insertAt >= 0 AndAlso t <> "" Then
                    insertAt = i + 1
                End If
            Next
            If insertAt < 0 Then
                If lines.Count > 0 AndAlso lines(lines.Count - 1).Trim() <> "" Then lines.Add("")
                lines.Add("[" & section & "]")
                insertAt = lines.Count
            End If
            lines.Insert(insertAt, key & "=" & value)
            IO.File.WriteAllLines(file, lines)
        End Sub

        Private Shared Function IsSection(t As String) As Boolean
            Return t.StartsWith("[") AndAlso t.EndsWith("]")
        End Function

        Private Shared Function IsKey(t As String, key As String) As Boolean
            Return Not t.StartsWith(";") AndAlso t.Contains("=") AndAlso SameName(t.Substring(0, t.IndexOf("="c)), key)
        End Function

        Private Shared Function SameName(name As String, wanted As String) As Boolean
            Return String.Equals(name.Trim(), wanted.Trim(), StringComparison.OrdinalIgnoreCase)
        End Function

    End Class

End Namespace
