Imports System.IO

''' <summary>
''' Reads values from an INI file, such as the ones CFDLib writes its results back into. The file is
''' read on every GetString, so the object may be made before the file exists.
''' </summary>
Public Class Archivos_INI

    Private ReadOnly Archivo As String

    Public Sub New(Path As String)
        Archivo = Path
    End Sub

    ''' <summary>
    ''' The value of Key in [Section], both matched without regard to case; Default when the file,
    ''' the section or the key is missing.
    ''' </summary>
    Public Function GetString(Section As String, Key As String, [Default] As String) As String
        If Not File.Exists(Archivo) Then Return [Default]
        Dim Seccion As String = ""
        For Each Linea As String In File.ReadAllLines(Archivo, System.Text.Encoding.Default)
            Linea = Linea.Trim()
            If Linea.StartsWith("[") AndAlso Linea.EndsWith("]") Then
                Seccion = Linea.Substring(1, Linea.Length - 2).Trim()
            ElseIf String.Equals(Seccion, Section, StringComparison.OrdinalIgnoreCase) AndAlso Linea.Contains("=") Then
                Dim Pos As Integer = Linea.IndexOf("=")
                If String.Equals(Linea.Substring(0, Pos).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then
                    Return Linea.Substring(Pos + 1).Trim()
                End If
            End If
        Next
        Return [Default]
    End Function

End Class
