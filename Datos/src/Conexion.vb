Imports System.Configuration
Imports System.Data.OleDb

''' <summary>
''' Base class of every D_ class: the one shared connection, on the connection string that Sub Main
''' sets in CadenaDeConexion (AppSettings("MiConexion") until then). A new string gives a new
''' connection.
''' </summary>
Public Class Conexion

    Public Shared Property CadenaDeConexion As String = ConfigurationManager.AppSettings("MiConexion")

    Private Shared _ConexionBase As OleDbConnection

    Public Shared ReadOnly Property ConexionBase As OleDbConnection
        Get
            If _ConexionBase Is Nothing OrElse _ConexionBase.ConnectionString <> CadenaDeConexion Then
                _ConexionBase = New OleDbConnection(CadenaDeConexion)
            End If
            Return _ConexionBase
        End Get
    End Property

End Class
