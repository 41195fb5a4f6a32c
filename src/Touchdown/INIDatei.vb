Namespace TouchDown
''' <summary>
''' Reads and writes one INI file: [section] lines followed by key=value lines.
''' Section and key names are compared without regard to case.
''' </summary>
Public Class INIDatei
    Private ReadOnly pfad As String

    Public Sub New(pfad As String)
        Me.pfad = pfad
    End Sub

    ''' <summary>
    ''' Returns the key's value, at most size - 1 characters, or the default when the file,
    ''' section or key is missing.
    ''' </summary>
    Public Function WertLesen(section As String, key As String, standard As String, size As Integer) As String
        Dim zeilen = Lesen()
        Dim index = Finden(zeilen, section, key)
        If index < 0 Then Return standard
        Dim wert = zeilen(index).Substring(zeilen(index).IndexOf("="c) + 1).Trim()
        If wert.Length > size - 1 Then wert = wert.Substring(0, Math.Max(size - 1, 0))
        Return wert
    End Function

    ''' <summary>
    ''' Creates or replaces the key in its section, adding the section at the end when it is
    ''' missing; every other line stays as it was.
    ''' </summary>
    Public Sub WertSchreiben(section As String, key As String, wert As String)
        Dim zeilen = Lesen()
        Dim index = Finden(zeilen, section, key)
        If index >= 0 Then
            zeilen(index) = key & "=" & wert
        Else
            Dim sectionIndex = zeilen.FindIndex(Function(z) IstSection(z, section))
            If sectionIndex < 0 Then
                zeilen.Add("[" & section & "]")
                zeilen.Add(key & "=" & wert)
            Else
                Dim ende = sectionIndex + 1
                While ende < zeilen.Count AndAlso Not zeilen(ende).TrimStart().StartsWith("[")
                    ende += 1
                End While
                ' A new key goes after the section's last non-empty line.
                While ende > sectionIndex + 1 AndAlso zeilen(ende - 1).Trim() = ""
                    ende -= 1
                End While
                zeilen.Insert(ende, key & "=" & wert)
            End If
        End If
        IO.File.WriteAllLines(pfad, zeilen)
    End Sub

    Private Function Lesen() As List(Of String)
        If Not IO.File.Exists(pfad) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(pfad))
    End Function

    Private Shared Function IstSection(zeile As String, section As String) As Boolean
        Return String.Equals(zeile.Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The index of the key's line within the section, or -1.
    ''' </summary>
    Private Shared Function Finden(zeilen As List(Of String), section As String, key As String) As Integer
        Dim inSection = False
        For i = 0 To zeilen.Count - 1
            Dim zeile = zeilen(i).Trim()
            If zeile.StartsWith("[") Then
                inSection = IstSection(zeile, section)
            ElseIf inSection AndAlso zeile.Contains("=") AndAlso
                   String.Equals(zeile.Substring(0, zeile.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function
End Class
End Namespace
