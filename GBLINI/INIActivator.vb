Option Explicit On 
Option Strict Off

''' <summary>
''' Reads and writes one INI file: [Section] lines followed by Key=Value lines. Section and key
''' names match without regard to case, as in Windows INI files; lines starting with ";" are
''' comments. The file is read again on every call, so changes made by others are seen.
''' </summary>
Public Class INIActivator
    Private m_strFileName As String

    Public Sub New()
    End Sub

    Public Sub Init(ByVal FileName As String)
        m_strFileName = FileName
    End Sub

    ''' <summary>
    ''' Returns the trimmed value, or "" when the file, section or key is missing.
    ''' </summary>
    Public Function GetSectionString(ByVal Section As String, ByVal Key As String) As String
        Dim arrLines As List(Of String) = ReadLines()
        Dim intLine As Integer = FindKey(arrLines, Section, Key)

        If intLine = -1 Then Return ""
        Return arrLines(intLine).Substring(arrLines(intLine).IndexOf("=") + 1).Trim
    End Function

    ''' <summary>
    ''' Replaces the key's line in place, or adds the key at the end of its section, or adds the
    ''' section at the end of the file. The file is created when missing.
    ''' </summary>
    Public Sub WriteSectionString(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim arrLines As List(Of String) = ReadLines()
        Dim intLine As Integer = FindKey(arrLines, Section, Key)
        Dim intSection As Integer

        If intLine > -1 Then
            arrLines(intLine) = Key & "=" & Value
        Else
            intSection = FindSection(arrLines, Section)
            If intSection = -1 Then
                arrLines.Add("[" & Section & "]")
                arrLines.Add(Key & "=" & Value)
            Else
                ' After the section's last non-blank line, so a blank line between sections stays.
                intLine = intSection
                Do While intLine + 1 < arrLines.Count AndAlso Not arrLines(intLine + 1).Trim.StartsWith("[")
                    intLine += 1
                Loop
                Do While intLine > intSection AndAlso arrLines(intLine).Trim = ""
                    intLine -= 1
                Loop
                arrLines.Insert(intLine + 1, Key & "=" & Value)
            End If
        End If
        IO.File.WriteAllLines(m_strFileName, arrLines.ToArray())
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not IO.File.Exists(m_strFileName) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(m_strFileName))
    End Function

    Private Function FindSection(ByVal Lines As List(Of String), ByVal Section As String) As Integer
        For i As Integer = 0 To Lines.Count - 1
            If String.Compare(Lines(i).Trim, "[" & Section.Trim & "]", True) = 0 Then Return i
        Next
        Return -1
    End Function

    Private Function FindKey(ByVal Lines As List(Of String), ByVal Section As String, ByVal Key As String) As Integer
        Dim intLine As Integer = FindSection(Lines, Section)
        Dim strLine As String

        If intLine = -1 Then Return -1
        For i As Integer = intLine + 1 To Lines.Count - 1
            strLine = Lines(i).Trim
            If strLine.StartsWith("[") Then Exit For
            If Not strLine.StartsWith(";") AndAlso strLine.IndexOf("=") > 0 AndAlso _
               String.Compare(strLine.Substring(0, strLine.IndexOf("=")).Trim, Key.Trim, True) = 0 Then Return i
        Next
        Return -1
    End Function

End Class
