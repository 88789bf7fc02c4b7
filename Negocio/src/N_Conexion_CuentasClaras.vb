Imports Datos

''' <summary>
''' Passes the reading of an older database's articles (frmExportarConceptos) to
''' D_Conexion_CuentasClaras. Errors reach the caller, which shows them.
''' </summary>
Public Class N_Conexion_CuentasClaras

    Public Function Get_DT_Articulos(PathBaseDeDatos As String) As DataTable
        Dim D As New D_Conexion_CuentasClaras
        Return D.Get_DT_Articulos(PathBaseDeDatos)
    End Function

End Class
