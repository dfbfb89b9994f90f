' Stand-in for the maker's quarimex.Core library (not to be had here): only cIniArray.IniGet,
' which the program calls to read RHADO.INI.
Imports System
Imports System.IO

Public Class cIniArray

    ''' <summary>
    ''' Reads one value of a Windows INI file. Section and key are found case-insensitively and
    ''' the value comes back trimmed; the default where the file, section or key is missing.
    ''' </summary>
    Public Shared Function IniGet(ByVal sFileName As String, ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String) As String
        If Not File.Exists(sFileName) Then Return sDefault
        Dim inSection As Boolean = False
        For Each rawLine As String In File.ReadAllLines(sFileName)
            Dim line As String = rawLine.Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                inSection = String.Equals(line.Substring(1, line.Length - 2).Trim(), sSection, StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso line.Contains("=") AndAlso Not line.StartsWith(";") Then
                Dim equalsAt As Integer = line.IndexOf("="c)
                If String.Equals(line.Substring(0, equalsAt).Trim(), sKey, StringComparison.OrdinalIgnoreCase) Then
                    Return line.Substring(equalsAt + 1).Trim()
                End If
            End If
        Next
        Return sDefault
    End Function

End Class
