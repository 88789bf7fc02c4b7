' Stores and loads the issuer's profile, kept as the single Emisor row with Id 1, through the
' inherited OleDb connection. Actualizar writes every field of an Emisor back in one UPDATE,
' Cargar maps the row into an Emisor with null-safe defaults, and GetCodigo_RegimenFiscal chains
' Cargar with D_Regimen_Fiscal.Cargar to turn the stored regime Id into its code. Here the
' connection is closed both in the Try and in Finally, so it ends closed whether the command
' succeeds or throws.
Imports System.Data.OleDb
Imports Entidades
Imports Datos.D_Regimen_Fiscal

Public Class D_Emisor : Inherits Conexion

    ''' <summary>
    ''' Always targets Id 1, whatever Id Objeto may carry, and returns True or throws.
    ''' </summary>
    Public Function Actualizar(Objeto As Emisor) As Boolean

        Dim _Query As String = "UPDATE Emisor " &
                                 "SET Id_RegimenFiscal = @Id_RegimenFiscal, " &
                                                  "Nombre = @Nombre, " &
                                                  "RFC = @RFC, " &
                                                  "DomicilioFiscal = @DomicilioFiscal, " &
                                                  "Pais = @Pais, " &
                                                  "CP = @CP, " &
                                                  "Email = @Email, " &
                                                  "Telefonos = @Telefonos, " &
                                                  "Logo = @Logo, " &
                                                  "Archivo_CER = @Archivo_CER, " &
                                                  "Archivo_KEY = @Archivo_KEY, " &
                                                  "Clave_Privada = @Clave_Privada, " &
                                                  "Nombre_Comercial = @Nombre_Comercial, " &
                                                  "Leyenda_Comercial = @Leyenda_Comercial, " &
                                                  "Path_Comprobantes_Timbrados = @Path_Comprobantes_Timbrados, " &
                                                  "FacAtrAdquierente = @FacAtrAdquierente, " &
                                                  "Id_Periodicidad = @Id_Periodicidad " &
                                                  "WHERE Id = 1"
        Try
            Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                _Cmd.CommandType = CommandType.Text
                ' OleDb ignores the parameter names and binds by position, so these seventeen
                ' AddWithValue calls must stay in exactly the order of the placeholders in the SET
                ' clause; a new column's parameter goes at its matching position, not at the end.
                _Cmd.Parameters.AddWithValue("@Id_RegimenFiscal", Objeto.Id_RegimenFiscal)
                _Cmd.Parameters.AddWithValue("@Nombre", Objeto.Nombre)
                _Cmd.Parameters.AddWithValue("@RFC", Objeto.RFC)
                _Cmd.Parameters.AddWithValue("@DomicilioFiscal", Objeto.DomicilioFiscal)
                _Cmd.Parameters.AddWithValue("@Pais", Objeto.Pais)
                _Cmd.Parameters.AddWithValue("@CP", Objeto.CP)
                _Cmd.Parameters.AddWithValue("@Email", Objeto.Email)
                _Cmd.Parameters.AddWithValue("@Telefonos", Objeto.Telefonos)
                _Cmd.Parameters.AddWithValue("@Logo", Objeto.Logo)
                _Cmd.Parameters.AddWithValue("@Archivo_CER", Objeto.Archivo_CER)
                _Cmd.Parameters.AddWithValue("@Archivo_KEY", Objeto.Archivo_KEY)
                _Cmd.Parameters.AddWithValue("@Clave_Privada", Objeto.Clave_Privada)
                _Cmd.Parameters.AddWithValue("@Nombre_Comercial", Objeto.Nombre_Comercial)
                _Cmd.Parameters.AddWithValue("@Leyenda_Comercial", Objeto.Leyenda_Comercial)
                _Cmd.Parameters.AddWithValue("@Path_Comprobantes_Timbrados", Objeto.Path_Comprobantes_Timbrados)
                _Cmd.Parameters.AddWithValue("@FacAtrAdquierente", Objeto.FacAtrAdquierente)
                _Cmd.Parameters.AddWithValue("@Id_Periodicidad", Objeto.Id_Periodicidad)
                ConexionBase.Open()
                _Cmd.ExecuteNonQuery()
            End Using
            ' Close runs here and again in Finally; closing an OleDbConnection that is already
            ' closed is allowed, so the second call does no harm.
            ConexionBase.Close()
            Return True 'Operación Exitosa!
        Catch ex As Exception
            Throw (ex)
        Finally
            ConexionBase.Close()
        End Try
    End Function

    Public Function Cargar() As Emisor
        Dim _Query As String = "SELECT * FROM Emisor WHERE (Id=1)"
        Try
            ' Returned as is when no row with Id 1 exists, so callers get an Emisor with default
            ' values rather than Nothing.
            Dim _Obj As New Emisor
            Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                _Cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using _Dr As OleDbDataReader = _Cmd.ExecuteReader
                    If _Dr.HasRows Then
                        While _Dr.Read
                            With _Obj
                                ' A null numeric Id fails IsNumeric and becomes 0, and each null
                                ' text column becomes an empty string. Columns are read by name,
                                ' so these assignments need not follow the table's column order.
                                .Id_RegimenFiscal = IIf(IsNumeric(_Dr.Item("Id_RegimenFiscal")), _Dr("Id_RegimenFiscal"), 0)
                                .Nombre = IIf(Not IsDBNull(_Dr.Item("Nombre")), _Dr("Nombre"), "")
                                .RFC = IIf(Not IsDBNull(_Dr.Item("RFC")), _Dr("RFC"), "")
                                .DomicilioFiscal = IIf(Not IsDBNull(_Dr.Item("DomicilioFiscal")), _Dr("DomicilioFiscal"), "")
                                .Pais = IIf(Not IsDBNull(_Dr.Item("Pais")), _Dr("Pais"), "")
                                .CP = IIf(Not IsDBNull(_Dr.Item("CP")), _Dr("CP"), "")
                                .Email = IIf(Not IsDBNull(_Dr.Item("Email")), _Dr("Email"), "")
                                .Telefonos = IIf(Not IsDBNull(_Dr.Item("Telefonos")), _Dr("Telefonos"), "")
                                .Logo = IIf(Not IsDBNull(_Dr.Item("Logo")), _Dr("Logo"), "")
                                .Archivo_CER = IIf(Not IsDBNull(_Dr.Item("Archivo_CER")), _Dr("Archivo_CER"), "")
                                .Archivo_KEY = IIf(Not IsDBNull(_Dr.Item("Archivo_KEY")), _Dr("Archivo_KEY"), "")
                                .Clave_Privada = IIf(Not IsDBNull(_Dr.Item("Clave_Privada")), _Dr("Clave_Privada"), "")
                                .FacAtrAdquierente = IIf(Not IsDBNull(_Dr.Item("FacAtrAdquierente")), _Dr("FacAtrAdquierente"), "")
                                .Nombre_Comercial = IIf(Not IsDBNull(_Dr.Item("Nombre_Comercial")), _Dr("Nombre_Comercial"), "")
                                .Leyenda_Comercial = IIf(Not IsDBNull(_Dr.Item("Leyenda_Comercial")), _Dr("Leyenda_Comercial"), "")
                                .Path_Comprobantes_Timbrados = IIf(Not IsDBNull(_Dr.Item("Path_Comprobantes_Timbrados")), _Dr("Path_Comprobantes_Timbrados"), "")
                                .Id_Periodicidad = IIf(IsNumeric(_Dr.Item("Id_Periodicidad")), _Dr("Id_Periodicidad"), 0)
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return _Obj
        Catch ex As Exception
            Throw (ex)
        Finally
            ConexionBase.Close()
        End Try
    End Function

    Public Function GetCodigo_RegimenFiscal() As String
        ' This takes two lookups: Cargar reads the issuer row and closes the connection, then a
        ' separate D_Regimen_Fiscal instance loads the regime by that Id. The result therefore
        ' depends on the issuer's Id_RegimenFiscal, which is 0 when that column is null.
        Dim _oEmisor As Emisor = Cargar()
        Dim _D_RF As Datos.D_Regimen_Fiscal = New Datos.D_Regimen_Fiscal
        Dim _RF As Regimen_Fiscal = _D_RF.Cargar(_oEmisor.Id_RegimenFiscal)
        Return _RF.Codigo
    End Function

End Class
