Imports System.Collections.Generic
Imports System.IO

''' <summary>
''' Reads and writes an INI file ("[section]" headers and "key=value" lines) the way Windows'
''' profile calls do: section and key names compared ignoring case, the default given back when
''' the file, section or key is missing, and every write saved to the file at once.
''' </summary>
Public Class ClassIni
    Private ReadOnly filename As String

    Public Sub New(ByVal filename As String)
        Me.filename = filename
    End Sub

    Public Function GetString(ByVal section As String, ByVal key As String, ByVal [default] As String) As String
        Dim lines As List(Of String) = readLines()
        Dim i As Integer = findKey(lines, section, key)

        If i < 0 Then
            Return [default]
        End If
        Return lines(i).Substring(lines(i).IndexOf("=") + 1).Trim()
    End Function

    ''' <summary>
    ''' Replaces the key's value in place, or adds the key at the end of its section, or adds the
    ''' section at the end of the file.
    ''' </summary>
    Public Sub WriteString(ByVal section As String, ByVal key As String, ByVal value As String)
        Dim lines As List(Of String) = readLines()
        Dim i As Integer = findKey(lines, section, key)

        If i >= 0 Then
            lines(i) = key & "=" & value
        ElseIf -i - 2 >= 0 Then
            lines.Insert(-i - 1, key & "=" & value)
        Else
            lines.Add("[" & section & "]")
            lines.Add(key & "=" & value)
        End If
        File.WriteAllLines(filename, lines)
    End Sub

    Private Function readLines() As List(Of String)
        If File.Exists(filename) Then
            Return New List(Of String)(File.ReadAllLines(filename))
        End If
        Return New List(Of String)
    End Function

    ''' <summary>
    ''' Gives the index of the key's line. When the key is missing it gives -2 - the index of the
    ''' section's last non-empty line, or -1 when the section is missing too.
    ''' </summary>
    Private Function findKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String) As Integer
        Dim inSection As Boolean = False
        Dim result As Integer = -1

        For i As Integer = 0 To lines.Count - 1
            Dim text As String = lines(i).Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then
                inSection = String.Equals(text.Substring(1, text.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then result = -2 - i
            ElseIf inSection AndAlso text.Contains("=") Then
                If String.Equals(text.Substring(0, text.IndexOf("=")).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    Return i
                End If
                result = -2 - i
            End If
        Next
        Return result
    End Function

End Class
