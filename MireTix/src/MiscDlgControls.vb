''' <summary>
''' Reads an INI file: [Section] lines, Key=Value lines, and ; or # comments. Section and key names
''' are matched without regard to case; of a key given twice, the first counts.
''' </summary>
Public Class MiscDlgControls
    Private ReadOnly iniPath As String
    Private values As Dictionary(Of String, String)

    ''' <summary>MireTix.ini, where LoadStartupSettings found it.</summary>
    Public Sub New()
        Me.New(Startup.ConfigFilePath)
    End Sub

    Public Sub New(ByVal path As String)
        iniPath = path
    End Sub

    ''' <summary>False when the file is missing or cannot be read.</summary>
    Public Function loadIniParameters() As Boolean
        values = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Try
            Dim section As String = ""
            For Each rawLine As String In File.ReadAllLines(iniPath)
                Dim line As String = rawLine.Trim()
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    section = line.Substring(1, line.Length - 2).Trim()
                ElseIf line.Length > 0 AndAlso Not line.StartsWith(";") AndAlso Not line.StartsWith("#") AndAlso line.Contains("=") Then
                    Dim key As String = section & "]" & line.Substring(0, line.IndexOf("=")).Trim()
                    If Not values.ContainsKey(key) Then values.Add(key, line.Substring(line.IndexOf("=") + 1).Trim())
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The key's value, empty included, or defaultValue when the key or its section is absent.</summary>
    Public Function iniGetSectionFieldValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        If values Is Nothing Then loadIniParameters()
        Dim value As String = Nothing
        If values.TryGetValue(section & "]" & key, value) Then Return value
        Return defaultValue
    End Function
End Class
