Imports Negocio

Public Class ArchivosIniTests

    <Fact>
    Public Sub GetString_LeeLaSeccionYClaveIndicadas_ODevuelveElDefault()
        Dim Archivo As String = Path.GetTempFileName()
        File.WriteAllText(Archivo, "[Parametros]" & vbCrLf & "ErrorCad=Falta RFC" & vbCrLf & "[Timbre]" & vbCrLf & "UUID = ABC-123" & vbCrLf)
        Dim Ini As New Archivos_INI(Archivo)
        ' The spaces around the equals sign in "UUID = ABC-123" are expected to be trimmed from
        ' the value.
        Assert.Equal("ABC-123", Ini.GetString("Timbre", "UUID", ""))
        ' Section and key names are expected to match regardless of case.
        Assert.Equal("Falta RFC", Ini.GetString("parametros", "errorcad", ""))
        Assert.Equal("x", Ini.GetString("Timbre", "ErrorCad", "x"))
        File.Delete(Archivo)
        ' With the file deleted the default is expected, so each call must read the file anew.
        Assert.Equal("y", Ini.GetString("Timbre", "UUID", "y"))
    End Sub

End Class
