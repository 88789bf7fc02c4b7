' Maintains the ComplementoPago_Relaciones table, which links a parent payment complement
' (Id_ComplementoPago_Padre) to child complements (Id_ComplementoPago_Hijo), and queries
' ComplementosPagos around those links. Insertar, Actualizar and Eliminar write single link rows.
' Get_DT_PosiblesREPs2Relacionar finds cancelled complements of a client that can become children,
' Get_Listado_REPs_RelacionadosCancelados lists the children already linked to a parent, and
' Get_UUIDs_REPS_Cancelados_Relacionados returns only their UUIDs. Each method opens the inherited
' ConexionBase just before executing and closes it afterwards. Because Open on an already open
' connection throws, calls that share ConexionBase cannot overlap.
Imports System.Data.OleDb
Imports System.Data
Imports Entidades

Public Class D_ComplementoPago_Relaciones
    Inherits Conexion

#Region "*** FUNCIONES ***"

    ''' <summary>
    ''' Adds one link. Returns True on success, and any database error is passed on to the caller as
    ''' an exception.
    ''' </summary>
    Public Function Insertar(ByVal obj As Entidades.ComplementoPago_Relaciones) As Boolean

        Dim sql As String

        sql = "INSERT INTO ComplementoPago_Relaciones (Id_ComplementoPago_Padre, Id_ComplementoPago_Hijo) " &
            "VALUES (@Id_ComplementoPago_Padre, @Id_ComplementoPago_Hijo)"

        Try
            ConexionBase.Open()

            Using cmd As New OleDbCommand(sql, ConexionBase)
                cmd.CommandType = CommandType.Text

                ' Padre is added before Hijo to match the VALUES list, because OleDb binds
                ' parameters by position.
                cmd.Parameters.AddWithValue("@Id_ComplementoPago_Padre", obj.Id_ComplementoPago_Padre)
                cmd.Parameters.AddWithValue("@Id_ComplementoPago_Hijo", obj.Id_ComplementoPago_Hijo)

                cmd.ExecuteNonQuery()

            End Using
            ConexionBase.Close()

            Return True

        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try
    End Function

    ''' <summary>
    ''' Deletes one link row by its own Id, not by parent or child. There is no Finally here, so the
    ''' connection is closed on the success path and in Catch.
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean

        Dim sql As String

        sql = "DELETE FROM ComplementoPago_Relaciones WHERE Id = @ID"

        Try
            Using cmd As New OleDbCommand(sql, ConexionBase)

                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@ID", Id)

                ConexionBase.Open()
                cmd.ExecuteNonQuery()

            End Using
            ConexionBase.Close()

            Return True

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rewrites both ends of an existing link and returns True whether or not a row had that Id.
    ''' </summary>
    Public Function Actualizar(ByVal obj As Entidades.ComplementoPago_Relaciones) As Boolean

        Dim sql As String

        sql = "UPDATE ComplementoPago_Relaciones SET " &
            "Id_ComplementoPago_Padre = @Id_ComplementoPago_Padre, " &
            "Id_ComplementoPago_Hijo = @Id_ComplementoPago_Hijo " &
            "WHERE Id = @Id"

        Try
            Using cmd As New OleDbCommand(sql, ConexionBase)
                cmd.CommandType = CommandType.Text

                cmd.Parameters.AddWithValue("@Id_ComplementoPago_Padre", obj.Id_ComplementoPago_Padre)
                cmd.Parameters.AddWithValue("@Id_ComplementoPago_Hijo", obj.Id_ComplementoPago_Hijo)
                ' Id is added last because @Id is the last placeholder in the SQL, and OleDb binds
                ' by position.
                cmd.Parameters.AddWithValue("@Id", obj.Id)

                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using

            ConexionBase.Close()
            Return True
        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try

    End Function

    ''' <summary>
    ''' For a parent Id, returns one row for each linked child: the link Id, the child Id renamed
    ''' Id_CP, series, folio, status, dates, amount and payment form. The inner joins drop any child
    ''' whose ComplementosPagos row or c_FormasDePago row is missing.
    ''' </summary>
    Public Function Get_Listado_REPs_RelacionadosCancelados(ByVal xId As Integer) As DataTable

        Dim sql As String

        sql = "SELECT ComplementoPago_Relaciones.Id as Id_ComplementoPago_Relaciones, " &
            "ComplementoPago_Relaciones.Id_ComplementoPago_Hijo AS Id_CP, " &
            "ComplementosPagos.Serie, ComplementosPagos.Folio, ComplementosPagos.status, " &
            "c_FormasDePago.Codigo & '-' & c_FormasDePago.FormaDePago as FormaDePago, " &
            "ComplementosPagos.Fecha, ComplementosPagos.FechaTimbrado, ComplementosPagos.Monto" & vbLf &
            "FROM c_FormasDePago INNER JOIN (ComplementosPagos INNER JOIN ComplementoPago_Relaciones ON ComplementosPagos.Id = ComplementoPago_Relaciones.Id_ComplementoPago_Hijo) ON c_FormasDePago.Id = ComplementosPagos.Id_FormaDePago" & vbLf &
            "WHERE (((ComplementoPago_Relaciones.Id_ComplementoPago_Padre)=@Id_ComplementoPago_Padre));"

        Try
            Dim dr As OleDbDataReader

            ' Cargar los Registros
            Using tb As New DataTable()

                Using cmd As New OleDbCommand(sql, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@Id_ComplementoPago_Padre", xId)

                    ConexionBase.Open()
                    ' The reader is used by tb.Load after the command is disposed, while the
                    ' connection is still open.
                    dr = cmd.ExecuteReader

                End Using
                tb.Load(dr)
                ConexionBase.Close()

                Return tb
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lists candidates to link under parent xId_RepPadre: complements of client xid_Cliente with
    ''' status 'CANCELADO' and an Id lower than the parent's, so with parent Id 120 only Ids up to
    ''' 119 qualify. The LEFT JOIN keeps a complement whose payment form is missing and leaves
    ''' FormaDePago empty.
    ''' </summary>
    Public Function Get_DT_PosiblesREPs2Relacionar(ByVal xid_Cliente As Integer,
                                      ByVal xId_RepPadre As Integer) As DataTable

        Dim sql As String

        sql = "SELECT ComplementosPagos.Id, ComplementosPagos.Serie, ComplementosPagos.Folio, ComplementosPagos.status, " &
            "c_FormasDePago.FormaDePago, ComplementosPagos.Monto, ComplementosPagos.Fecha, " &
            "ComplementosPagos.FechaTimbrado, ComplementosPagos.Monto " &
            "FROM ComplementosPagos LEFT JOIN c_FormasDePago ON ComplementosPagos.Id_FormaDePago = c_FormasDePago.Id " &
            "WHERE (ComplementosPagos.status='CANCELADO') AND (ComplementosPagos.Id_Cliente= @Id_Cliente) " &
            "AND (ComplementosPagos.Id< @Id_RepPadre)"

        Try
            Dim dr As OleDbDataReader

            ' Cargar los Registros
            Using tb As New DataTable()

                Using cmd As New OleDbCommand(sql, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ' Id_Cliente is added before Id_RepPadre because that is the order of the
                    ' placeholders in the WHERE clause.
                    cmd.Parameters.AddWithValue("@Id_Cliente", xid_Cliente)
                    cmd.Parameters.AddWithValue("@Id_RepPadre", xId_RepPadre)

                    ConexionBase.Open()
                    dr = cmd.ExecuteReader

                End Using
                tb.Load(dr)
                ConexionBase.Close()

                Return tb
            End Using
        Catch ex As Exception
            ' There is no Finally, so the connection is closed here on failure and after Load on
            ' success.
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a one-column table with the UUID of each child linked to the parent. The inner join
    ''' yields no row for a link whose child complement no longer exists.
    ''' </summary>
    Public Function Get_UUIDs_REPS_Cancelados_Relacionados(ByVal xIdRepPadre As Integer) As DataTable

        Dim sql As String

        sql = "SELECT ComplementosPagos.UUID " &
            "FROM ComplementosPagos INNER JOIN ComplementoPago_Relaciones ON ComplementosPagos.Id = ComplementoPago_Relaciones.Id_ComplementoPago_Hijo " &
            "WHERE (((ComplementoPago_Relaciones.Id_ComplementoPago_Padre)=@Id_ComplementoPago_Padre))"

        Try
            Dim dr As OleDbDataReader

            ' Cargar los Registros
            Using tb As New DataTable()

                Using cmd As New OleDbCommand(sql, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@Id_ComplementoPago_Padre", xIdRepPadre)

                    ConexionBase.Open()
                    dr = cmd.ExecuteReader

                End Using
                tb.Load(dr)
                ConexionBase.Close()

                Return tb
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

#End Region

End Class
