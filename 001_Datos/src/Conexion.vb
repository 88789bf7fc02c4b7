Imports System.Configuration
Imports System.Data.OleDb

''' <summary>
''' Base class of every D_ class: the one shared connection, on the connection string that Sub Main
''' puts into AppSettings("MiConexion"). A new string there gives a new connection.
''' </summary>
Public Class Conexion

    Private Shared _ConexionBase As OleDbConnection

    Public Shared ReadOnly Property ConexionBase As OleDbConnection
        Get
            Dim cadena As String = ConfigurationManager.AppSettings("MiConexion")
            If _ConexionBase Is Nothing OrElse _ConexionBase.ConnectionString <> cadena Then
                _ConexionBase = New OleDbConnection(cadena)
            End If
            Return _ConexionBase
        End Get
    End Property

End Class
