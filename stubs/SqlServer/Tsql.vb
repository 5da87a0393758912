' Stands in for SQL Server's T-SQL parser: splits batches into statements and rewrites the T-SQL the program uses into MariaDB SQL.
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Code moves through these functions in order: Proteger moves each string literal into Lits and
''' leaves a numbered placeholder in Code. Dividir splits that code into statements, and Reescribir
''' rewrites each one while the literals stay hidden from its regexes. Restaurar then puts the
''' literals back by their index, so the Lits list built by Proteger must be the one passed to
''' Restaurar. Literal returns a literal only when a piece of code is nothing but one placeholder.
''' </summary>
Public Class Protegido
    Public Code As String
    Public Lits As New List(Of String)
End Class

Public Module Tsql
    Const RO As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
    Public ReadOnly PH As New Regex(ChrW(1) & "(\d+)" & ChrW(2))

    ' Replaces string literals with placeholders (chr 1 n chr 2), drops comments, turns [x] and "x" into `x`.
    Public Function Proteger(sql As String) As Protegido
        Dim p As New Protegido, sb As New StringBuilder, i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c AndAlso (i = 0 OrElse Not (Char.IsLetterOrDigit(sql(i - 1)) OrElse sql(i - 1) = "_"c))) Then
                If c <> "'"c Then i += 1
                Dim lit As New StringBuilder : i += 1
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then lit.Append("'"c) : i += 2 : Continue While
                        Exit While
                    End If
                    lit.Append(sql(i)) : i += 1
                End While
                i += 1
                sb.Append(ChrW(1)).Append(p.Lits.Count).Append(ChrW(2)) : p.Lits.Add(lit.ToString())
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2) : i = If(e < 0, n, e + 2) : sb.Append(" "c)
            ElseIf c = "["c OrElse c = """"c Then
                ' SQL Server reads ]] inside a bracketed name as a single ], but this stub ends
                ' the name at the first ]. It also always reads double quotes as a name, which SQL
                ' Server does only with QUOTED_IDENTIFIER ON.
                Dim e = sql.IndexOf(If(c = "["c, "]"c, """"c), i + 1)
                If e < 0 Then e = n
                sb.Append("`"c).Append(sql, i + 1, e - i - 1).Append("`"c) : i = e + 1
            Else
                sb.Append(c) : i += 1
            End If
        End While
        p.Code = sb.ToString()
        Return p
    End Function

    Public Function Literal(p As Protegido, code As String) As String
        Dim m = PH.Match(code.Trim())
        If m.Success AndAlso m.Length = code.Trim().Length Then Return p.Lits(CInt(m.Groups(1).Value))
        Return Nothing
    End Function

    ' Puts literals back, turning dd/MM/yyyy and yyyyMMdd HH:mm:ss dates into ISO.
    Public Function Restaurar(code As String, lits As List(Of String)) As String
        Return PH.Replace(code, Function(m) "'" & FechaIso(lits(CInt(m.Groups(1).Value))).Replace("'", "''") & "'")
    End Function

    Public Function FechaIso(s As String) As String
        Dim m = Regex.Match(s, "^(\d{1,2})/(\d{1,2})/(\d{4})(\s+\d{1,2}:\d{2}(:\d{2}(\.\d+)?)?)?$")
        If m.Success Then Return m.Groups(3).Value & "-" & m.Groups(2).Value.PadLeft(2, "0"c) & "-" & m.Groups(1).Value.PadLeft(2, "0"c) & m.Groups(4).Value
        m = Regex.Match(s, "^(\d{4})(\d{2})(\d{2})\s+(\d{1,2}:\d{2}(:\d{2}(\.\d+)?)?)$")
        If m.Success Then Return m.Groups(1).Value & "-" & m.Groups(2).Value & "-" & m.Groups(3).Value & " " & m.Groups(4).Value
        Return s
    End Function

    Private ReadOnly Inicios As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "SET", "DROP", "TRUNCATE", "CREATE", "ALTER", "EXEC", "EXECUTE",
        "DBCC", "USE", "PRINT", "RETURN", "BEGIN", "COMMIT", "ROLLBACK", "GRANT"}

    ' Splits protected code into statements at ';' and at statement keywords at paren depth 0.
    Public Function Dividir(code As String) As List(Of String)
        Dim res As New List(Of String), cur As New StringBuilder, depth = 0, i = 0, n = code.Length
        Dim cerrar = Sub()
                         If cur.ToString().Trim() <> "" Then res.Add(cur.ToString().Trim())
                         cur.Clear()
                     End Sub
        While i < n
            Dim c = code(i)
            If c = "("c Then depth += 1
            If c = ")"c Then depth -= 1
            If c = ";"c AndAlso depth <= 0 Then cerrar() : i += 1 : Continue While
            If Char.IsLetter(c) AndAlso (i = 0 OrElse Not (Char.IsLetterOrDigit(code(i - 1)) OrElse "_@#.`$".Contains(code(i - 1)))) Then
                Dim j = i
                While j < n AndAlso (Char.IsLetterOrDigit(code(j)) OrElse code(j) = "_"c) : j += 1 : End While
                Dim w = code.Substring(i, j - i)
                If depth <= 0 AndAlso Inicios.Contains(w) AndAlso cur.ToString().Trim() <> "" AndAlso Not Continua(cur.ToString(), w, Regex.Match(code.Substring(j), "^\s*(\w+)").Groups(1).Value) Then cerrar()
                cur.Append(w) : i = j : Continue While
            End If
            cur.Append(c) : i += 1
        End While
        cerrar()
        Return res
    End Function

    Private Function Continua(cur As String, w As String, sig As String) As Boolean
        Dim t = cur.Trim(), f = Regex.Match(t, "^\w+").Value.ToUpperInvariant(), u = w.ToUpperInvariant()
        Dim prev = Regex.Match(t, "(\w+)\s*$").Groups(1).Value.ToUpperInvariant()
        If f = "BEGIN" AndAlso Regex.IsMatch(t, "^BEGIN$", RO) AndAlso u = "TRAN" Then Return True
        Select Case u
            Case "SELECT"
                If prev = "UNION" OrElse prev = "ALL" OrElse prev = "EXCEPT" OrElse prev = "INTERSECT" Then Return True
                If f = "INSERT" Then Return Not Regex.IsMatch(t, "\bVALUES\b|\bSELECT\b", RO)
                If f = "CREATE" OrElse f = "ALTER" Then Return Regex.IsMatch(t, "^\w+\s+(OR\s+REPLACE\s+)?VIEW\b", RO) AndAlso Not Regex.IsMatch(t, "\bSELECT\b", RO)
                Return f = "WITH"
            Case "SET" : Return (f = "UPDATE" AndAlso Not Regex.IsMatch(t, "\bSET\b", RO)) OrElse f = "CREATE" OrElse f = "ALTER"
            Case "INSERT", "UPDATE", "DELETE" : Return f = "CREATE" OrElse f = "ALTER" OrElse f = "GRANT"
            Case "DROP", "ALTER" : Return f = "ALTER" AndAlso Regex.IsMatch(sig, "^(COLUMN|CONSTRAINT|INDEX|PRIMARY|FOREIGN|KEY)$", RO)
            Case "CREATE" : Return False
            Case Else : Return False
        End Select
    End Function

    ' Index of the ')' matching the '(' at position i.
    Public Function Cierre(s As String, i As Integer) As Integer
        Dim d = 0
        For k = i To s.Length - 1
            If s(k) = "("c Then d += 1
            If s(k) = ")"c Then d -= 1 : If d = 0 Then Return k
        Next
        Return s.Length - 1
    End Function

    Private Function Tipo(t As String) As String
        Dim m = Regex.Match(t.Trim(), "^(\w+)\s*(\(.*\))?$", RO)
        Dim b = m.Groups(1).Value.ToLowerInvariant(), a = m.Groups(2).Value
        Select Case b
            Case "image", "varbinary", "binary" : Return "BINARY"
            Case "text", "ntext", "varchar", "nvarchar", "char", "nchar" : Return "CHAR" & If(a.ToLowerInvariant().Contains("max"), "", a)
            Case "int", "smallint", "bigint", "tinyint", "bit" : Return "SIGNED"
            Case "datetime", "smalldatetime", "datetime2" : Return "DATETIME"
            Case "money" : Return "DECIMAL(19,4)"
            Case "float", "real" : Return "DOUBLE"
            Case "numeric" : Return "DECIMAL" & a
        End Select
        Return t
    End Function

    Private Function Funciones(c As String, nombre As String, f As Func(Of String, String)) As String
        Dim re As New Regex("(?<![\w.@])" & nombre & "\s*\(", RO), k = 0
        Do
            Dim m = re.Match(c, k)
            If Not m.Success Then Exit Do
            Dim a = m.Index + m.Length - 1, e = Cierre(c, a)
            Dim nuevo = f(c.Substring(a + 1, e - a - 1))
            c = c.Substring(0, m.Index) & nuevo & c.Substring(e + 1)
            k = m.Index + 1
        Loop
        Return c
    End Function

    Private Const Oper As String = "(?:" & ChrW(1) & "\d+" & ChrW(2) & "|[\w#@.`]+(?:\s*\((?:[^()]|\((?:[^()]|\([^()]*\))*\))*\))?|\((?:[^()]|\((?:[^()]|\([^()]*\))*\))*\))"
    Private ReadOnly Cadena As New Regex(Oper & "(?:\s*\+\s*" & Oper & ")+", RO)

    ' General rewrite of one statement (protected code) into MariaDB code, still protected.
    Public Function Reescribir(c As String, bd As String, colsChar As Func(Of HashSet(Of String))) As String
        c = Regex.Replace(c, "`?\bdbo`?\.", "", RO)
        c = Regex.Replace(c, "\bTOP\s*\(\s*100\s*\)\s*PERCENT\b", "", RO)
        Dim mt = Regex.Match(c, "^(SELECT\s+(?:DISTINCT\s+)?)TOP\s*\(?\s*(\d+)\s*\)?", RO)
        If mt.Success Then c = mt.Groups(1).Value & c.Substring(mt.Length) & " LIMIT " & mt.Groups(2).Value
        c = Regex.Replace(c, "^DELETE\s+(?!FROM\b)", "DELETE FROM ", RO)
        c = Regex.Replace(c, "^INSERT\s+(?!INTO\b)", "INSERT INTO ", RO)
        Dim mi = Regex.Match(c, "^SELECT\s(.*?)\sINTO\s+([#\w`]+)\s+(FROM\s.*)$", RO)
        If mi.Success AndAlso Not mi.Groups(1).Value.Contains("@") Then
            c = "CREATE " & If(mi.Groups(2).Value.StartsWith("#"), "TEMPORARY ", "") & "TABLE " & mi.Groups(2).Value & " AS SELECT " & mi.Groups(1).Value & " " & mi.Groups(3).Value
        End If
        c = Regex.Replace(c, "^CREATE\s+TABLE\s+#", "CREATE TEMPORARY TABLE #", RO)
        c = Regex.Replace(c, "^DROP\s+TABLE\s+#", "DROP TEMPORARY TABLE IF EXISTS #", RO)
        c = Regex.Replace(c, "#(\w+)", "tt_$1")
        c = Regex.Replace(c, "(?<![\w.@`])(COUNT|SUM|MIN|MAX|AVG|SUBSTRING|TRIM|GROUP_CONCAT|STDEV|VAR)\s+\(", "$1(", RO)
        c = Regex.Replace(c, "(?<![\w.@`])CHARINDEX\s*\(", "LOCATE(", RO)
        c = Funciones(c, "LEN", Function(a) "CHAR_LENGTH(RTRIM(" & a & "))")
        c = Funciones(c, "CAST", Function(a)
                                     Dim m = Regex.Match(a, "^(.*)\sAS\s+(\w+\s*(\([^()]*\))?)\s*$", RO)
                                     Return If(m.Success, "CAST(" & m.Groups(1).Value & " AS " & Tipo(m.Groups(2).Value) & ")", "CAST(" & a & ")")
                                 End Function)
        c = Funciones(c, "CONVERT", Function(a)
                                        Dim m = Regex.Match(a, "^\s*(\w+\s*(\(\s*[\d,\s]+\))?)\s*,(.*?)(,\s*\d+\s*)?$", RO)
                                        Return If(m.Success, "CAST(" & m.Groups(3).Value & " AS " & Tipo(m.Groups(1).Value) & ")", "CONVERT(" & a & ")")
                                    End Function)
        c = Regex.Replace(c, "(?<![\w.])ISNULL\s*\(", "IFNULL(", RO)
        c = Regex.Replace(c, "(?<![\w.])GETDATE\s*\(\s*\)", "NOW(3)", RO)
        c = Regex.Replace(c, "(?<![\w.])SCOPE_IDENTITY\s*\(\s*\)|@@IDENTITY\b", "LAST_INSERT_ID()", RO)
        c = Regex.Replace(c, "(?<![\w.])DB_NAME\s*\(\s*\)", "'" & bd.Replace("'", "''") & "'", RO)
        If Regex.IsMatch(c, "^(CREATE\s+(TEMPORARY\s+)?TABLE|ALTER\s+TABLE)\b", RO) Then c = Ddl(c)
        If c.Contains("+"c) Then
            c = Cadena.Replace(c, Function(m)
                                      Dim ops = PartirMas(m.Value)
                                      Dim cc = colsChar()
                                      If ops.Any(Function(o) Regex.IsMatch(o, "^[\d.]+$")) Then Return m.Value
                                      If ops.Any(Function(o) o.StartsWith(ChrW(1)) OrElse cc.Contains(Regex.Replace(o, "^.*\.", "").Trim("`"c).ToLowerInvariant())) Then Return "CONCAT(" & String.Join(", ", ops) & ")"
                                      Return m.Value
                                  End Function)
        End If
        Return c
    End Function

    Private Function PartirMas(s As String) As List(Of String)
        Dim r As New List(Of String), d = 0, ini = 0
        For k = 0 To s.Length - 1
            If s(k) = "("c Then d += 1
            If s(k) = ")"c Then d -= 1
            If s(k) = "+"c AndAlso d = 0 Then r.Add(s.Substring(ini, k - ini).Trim()) : ini = k + 1
        Next
        r.Add(s.Substring(ini).Trim())
        Return r
    End Function

    Private Function Ddl(c As String) As String
        c = Regex.Replace(c, "^ALTER\s+TABLE\s+([\w`.]+)\s+ALTER\s+COLUMN\b", "ALTER TABLE $1 MODIFY", RO)
        c = Regex.Replace(c, "\bPRIMARY\s+KEY\s+IDENTITY(\s*\(\s*\d+\s*,\s*\d+\s*\))?", "AUTO_INCREMENT PRIMARY KEY", RO)
        If Regex.IsMatch(c, "\bPRIMARY\s+KEY\b", RO) Then
            c = Regex.Replace(c, "\bIDENTITY(\s*\(\s*\d+\s*,\s*\d+\s*\))?", "AUTO_INCREMENT", RO)
        Else
            c = Regex.Replace(c, "\bIDENTITY(\s*\(\s*\d+\s*,\s*\d+\s*\))?", "AUTO_INCREMENT UNIQUE KEY", RO)
        End If
        c = Regex.Replace(c, "\b(NON)?CLUSTERED\b", "", RO)
        c = Regex.Replace(c, "\)\s*(ON\s+`?PRIMARY`?\s*)?(TEXTIMAGE_ON\s+`?PRIMARY`?\s*)?$", ")", RO)
        c = Regex.Replace(c, "(?<![\w.`])(image|varbinary\s*\(\s*max\s*\))(?![\w`])", "LONGBLOB", RO)
        c = Regex.Replace(c, "(?<![\w.`])(n?text|n?varchar\s*\(\s*max\s*\))(?![\w`])", "LONGTEXT", RO)
        c = Regex.Replace(c, "(?<![\w.`])(small)?datetime2?(\s*\(\s*\d\s*\))?(?![\w`])", "DATETIME(3)", RO)
        c = Regex.Replace(c, "(?<![\w.`])money(?![\w`])", "DECIMAL(19,4)", RO)
        c = Regex.Replace(c, "(?<![\w.`])bit(?![\w`])", "TINYINT", RO)
        c = Regex.Replace(c, "(?<![\w.`])uniqueidentifier(?![\w`])", "CHAR(36)", RO)
        c = Regex.Replace(c, "(?<![\w.`])n(char|varchar)(?=\s*\()", "$1", RO)
        c = Regex.Replace(c, "(?<![\w.`])char\s*\(\s*(\d+)\s*\)", Function(m) If(CInt(m.Groups(1).Value) > 255, "VARCHAR(" & m.Groups(1).Value & ")", m.Value), RO)
        Return c
    End Function
End Module
