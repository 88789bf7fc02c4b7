' Part of the OLE DB stand-in (Mono has no OLE DB): turns Jet SQL, as the Datos classes write it,
' into SQLite SQL, and converts values between the two in Jet's types.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Module JetSql

        Private Const Literal As String = "'(?:[^']|'')*'"
        ' One operand of & or +: a text literal, a function call such as Format(x,'0') or a column.
        Private Const Operando As String = "(?:" & Literal & "|[A-Za-z_]\w*\s*\((?:[^()']|" & Literal & ")*\)|(?:\[[^\]]*\]|[A-Za-z_]\w*)(?:\.(?:\[[^\]]*\]|[A-Za-z_]\w*))*)"

        Private ReadOnly Marcas As New Regex(Literal & "|@@IDENTITY\b|@\w+|\?|\b(?:True|False|DISTINCTROW)\b", RegexOptions.IgnoreCase)
        Private ReadOnly Concatenaciones As New Regex("(?<op>" & Operando & ")(?:\s*&\s*(?<op>" & Operando & "))+|" & Literal)
        Private ReadOnly Sumas As New Regex("(?<a>" & Operando & ")\s*\+\s*(?<b>" & Operando & ")|" & Literal)
        ' Friend, not Private, because JetFormat below reads dates the same way.
        Friend ReadOnly FechaGuardada As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")
        Friend Const FormatoFecha As String = "yyyy-MM-dd HH:mm:ss"

        ''' <summary>
        ''' Placeholders ("?" or "@name") become @p0, @p1... in order, and their number is returned in
        ''' Marcadores; @@IDENTITY becomes last_insert_rowid(). True/False become 1/0, DISTINCTROW goes, a &amp; b becomes
        ''' ifnull(a,'') || ifnull(b,'') (Jet's &amp; treats Null as empty), and + next to a text
        ''' literal or a Format() call becomes ||. Text inside literals is left alone.
        ''' </summary>
        Public Function Traducir(Sql As String, ByRef Marcadores As Integer) As String
            Dim n As Integer = 0
            Sql = Marcas.Replace(Sql,
                Function(m As Match) As String
                    Dim t As String = m.Value
                    If t.StartsWith("'") Then Return t
                    If t.StartsWith("@@") Then Return "last_insert_rowid()"
                    If t = "?" OrElse t.StartsWith("@") Then
                        n += 1
                        Return "@p" & (n - 1)
                    End If
                    Select Case t.ToUpperInvariant()
                        Case "TRUE" : Return "1"
                        Case "FALSE" : Return "0"
                        Case Else : Return ""
                    End Select
                End Function)
            Marcadores = n
            Sql = Concatenaciones.Replace(Sql,
                Function(m As Match) As String
                    If m.Groups("op").Captures.Count = 0 Then Return m.Value
                    Return String.Join(" || ", m.Groups("op").Captures.Cast(Of Capture).Select(Function(c) "ifnull(" & c.Value & ",'')"))
                End Function)
            Sql = Sumas.Replace(Sql,
                Function(m As Match) As String
                    If Not m.Groups("a").Success OrElse Not (EsTexto(m.Groups("a").Value) OrElse EsTexto(m.Groups("b").Value)) Then Return m.Value
                    Return m.Groups("a").Value & " || " & m.Groups("b").Value
                End Function)
            Return Sql
        End Function

        Private Function EsTexto(Operando As String) As Boolean
            Return Operando.StartsWith("'") OrElse Regex.IsMatch(Operando, "^Format\s*\(", RegexOptions.IgnoreCase)
        End Function

        ''' <summary>Yes/No is stored as 1/0, Date/Time as text yyyy-MM-dd HH:mm:ss, Currency as a number.</summary>
        Public Function ValorParaSqlite(P As OleDbParameter) As Object
            Dim Valor As Object = P.Value
            If Valor Is Nothing OrElse TypeOf Valor Is DBNull Then Return DBNull.Value
            If P.Tipo = OleDbType.VarWChar Then Return CStr(Valor)
            If P.Tipo = OleDbType.Integer Then Return CInt(Valor)
            If TypeOf Valor Is Boolean Then Return If(CBool(Valor), 1, 0)
            If TypeOf Valor Is Date Then Return CDate(Valor).ToString(FormatoFecha, CultureInfo.InvariantCulture)
            If TypeOf Valor Is Decimal Then Return CDbl(Valor)
            Return Valor
        End Function

        ''' <summary>
        ''' The Jet type of a result column: from the declared type of a table column (YESNO Boolean,
        ''' CURRENCY Decimal, LONG or INTEGER Integer, DOUBLE Double, DATETIME Date, BLOB bytes, else
        ''' text), or else from the values of an expression (whole numbers Integer, stored dates Date).
        ''' </summary>
        Public Function TipoJet(Declarado As String, Valores As IEnumerable(Of Object)) As Type
            Select Case Declarado.ToUpperInvariant()
                Case "YESNO" : Return GetType(Boolean)
                Case "CURRENCY" : Return GetType(Decimal)
                Case "LONG", "INTEGER" : Return GetType(Integer)
                Case "DOUBLE" : Return GetType(Double)
                Case "DATETIME" : Return GetType(Date)
                Case "BLOB" : Return GetType(Byte())
                Case "TEXT" : Return GetType(String)
            End Select
            Dim Tipos = Valores.Where(Function(v) Not TypeOf v Is DBNull).Select(Function(v) If(TypeOf v Is String AndAlso FechaGuardada.IsMatch(CStr(v)), GetType(Date), v.GetType())).Distinct().ToList()
            If Tipos.Count = 0 Then Return GetType(String)
            If Tipos.Count = 1 AndAlso Tipos(0) Is GetType(Long) Then
                Return If(Valores.All(Function(v) TypeOf v Is DBNull OrElse Math.Abs(CLng(v)) <= Integer.MaxValue), GetType(Integer), GetType(Double))
            End If
            If Tipos.All(Function(t) t Is GetType(Long) OrElse t Is GetType(Double)) Then Return GetType(Double)
            If Tipos.Count = 1 Then Return Tipos(0)
            Return GetType(String)
        End Function

        Public Function ValorJet(Valor As Object, Tipo As Type) As Object
            If TypeOf Valor Is DBNull OrElse Tipo Is GetType(Byte()) Then Return Valor
            If Tipo Is GetType(Date) AndAlso TypeOf Valor Is String Then Return Date.ParseExact(CStr(Valor), FormatoFecha, CultureInfo.InvariantCulture)
            If Tipo Is GetType(String) AndAlso TypeOf Valor Is Date Then Return CDate(Valor).ToString(FormatoFecha, CultureInfo.InvariantCulture)
            Return Convert.ChangeType(Valor, Tipo, CultureInfo.InvariantCulture)
        End Function

    End Module

    ''' <summary>Jet's Format(value, format), done by Visual Basic's own Format.</summary>
    <SqliteFunction(Name:="Format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetFormat
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim Valor As Object = args(0)
            If Valor Is Nothing OrElse TypeOf Valor Is DBNull Then Return DBNull.Value
            If TypeOf Valor Is String Then
                Dim Texto As String = CStr(Valor)
                If JetSql.FechaGuardada.IsMatch(Texto) Then
                    Valor = Date.ParseExact(Texto, JetSql.FormatoFecha, CultureInfo.InvariantCulture)
                ElseIf IsNumeric(Texto) Then
                    Valor = CDbl(Texto)
                End If
            End If
            Return Strings.Format(Valor, CStr(args(1)))
        End Function
    End Class

End Namespace
