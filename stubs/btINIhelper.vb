' Stand-in for the maker's library btINIhelper: INI file access, the debugger check and the open-file
' dialog.

Namespace btINIhelper

    Public Class cls_SelfmadeClass

        ''' <summary>
        ''' Puts the value of key in section of file into values(1); "" when file, section or key is
        ''' missing. Names are compared without case, as Windows does.
        ''' </summary>
        Public Sub SucheKeyInSYSDirect(ByVal section As String, ByVal key As String, ByRef values() As String, ByVal file As String)
            Dim lines As List(Of String) = ReadLines(file)
            Dim idx As Integer = FindKey(lines, section, key)

            values(1) = ""
            If idx >= 0 Then values(1) = Mid(lines(idx), InStr(lines(idx), "=") + 1).Trim()
        End Sub

        ''' <summary>
        ''' Writes key=value into section of file, creating file, section and key as needed; the other
        ''' lines stay as they are.
        ''' </summary>
        Public Sub PutKeyInSYSDirect(ByVal section As String, ByVal key As String, ByVal value As String, ByVal file As String)
            Dim lines As List(Of String) = ReadLines(file)
            Dim idx As Integer = FindKey(lines, section, key)

            If idx >= 0 Then
                lines(idx) = key & "=" & value
            Else
                idx = lines.FindIndex(Function(l) IsSection(l, section))
                If idx < 0 Then
                    lines.Add("[" & section & "]")
                    idx = lines.Count - 1
                End If
                ' The key goes after the section's last line that is not blank.
                Dim last As Integer = idx
                For i As Integer = idx + 1 To lines.Count - 1
                    If lines(i).Trim().StartsWith("[") Then Exit For
                    If lines(i).Trim() <> "" Then last = i
                Next
                lines.Insert(last + 1, key & "=" & value)
            End If
            System.IO.File.WriteAllLines(file, lines)
        End Sub

        ''' <summary>True only while a debugger is attached.</summary>
        Public Function IsInIDE() As Boolean
            Return Debugger.IsAttached
        End Function

        ''' <summary>Shows an open-file dialog with the filter; the chosen path, "" on Cancel.</summary>
        Public Function GetFileName(ByVal filter As String) As String
            Using dlg As New OpenFileDialog With {.Filter = filter}
                If dlg.ShowDialog() = DialogResult.OK Then Return dlg.FileName
            End Using
            Return ""
        End Function

        Private Function ReadLines(ByVal file As String) As List(Of String)
            If System.IO.File.Exists(file) Then Return System.IO.File.ReadAllLines(file).ToList()
            Return New List(Of String)
        End Function

        Private Function IsSection(ByVal line As String, ByVal section As String) As Boolean
            Return String.Equals(line.Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Index of the line that holds key in section, -1 when there is none.</summary>
        Private Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String) As Integer
            Dim inSection As Boolean = False
            For i As Integer = 0 To lines.Count - 1
                Dim line As String = lines(i).Trim()
                If line.StartsWith("[") Then
                    inSection = IsSection(line, section)
                ElseIf inSection AndAlso InStr(line, "=") > 0 AndAlso String.Equals(Left(line, InStr(line, "=") - 1).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    Return i
                End If
            Next
            Return -1
        End Function

    End Class

End Namespace
