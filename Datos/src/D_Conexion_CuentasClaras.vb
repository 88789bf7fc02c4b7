Imports System.Data.OleDb

''' <summary>
''' Reads the articles of an older database file, whose path the user picks, on a connection of its
''' own; the shared ConexionBase is not touched.
''' </summary>
Public Class D_Conexion_CuentasClaras

    ''' <summary>
    ''' Codigo, Articulo, ClaveProdServ, ClaveUnidad, Unidad and Precio of every article, or Nothing
    ''' when the file has no Articulos table.
    ''' </summary>
    Public Function Get_DT_Articulos(PathBaseDeDatos As String) As DataTable
        Dim SQL As String = "SELECT Codigo, Articulo, ClaveProdServ, ClaveUnidad, Unidad, Precio FROM Articulos ORDER BY Codigo"
        Using Con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & PathBaseDeDatos & """")
            Con.Open()
            If Con.GetSchema("Tables").Select("TABLE_NAME = 'Articulos'").Length = 0 Then Return Nothing
            Using Cmd As New OleDbCommand(SQL, Con)
                Dim Dt As New DataTable
                Dt.Load(Cmd.ExecuteReader)
                Return Dt
            End Using
        End Using
    End Function

End Class
