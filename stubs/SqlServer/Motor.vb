' Stands in for SQL Server's query engine: runs rewritten T-SQL on MariaDB, keeps T-SQL stored procedures (table tsql_proc)
' and emulates EXEC, sp_executesql parameters, sysprocesses, sp_password and DBCC CHECKIDENT. sp_detach_db leaves a database in
' <name>_Data.MDF (a mariadb-dump of it) and <name>_Log.LDF in the data folder (DirDatos) and drops it; sp_attach_db
' recreates a database under the name given from the data file named.
Imports System.Text.RegularExpressions
Imports MySqlConnector

Public Enum TipoCol
    Entero
    Corto
    Dec
    Flotante
    Fecha
    Caracter
    VarCar
    Texto
    Imagen
End Enum

Public Class Columna
    Public Nombre As String, Tipo As TipoCol, Largo As Integer = 1, Prec As Byte = 18, Escala As Byte
End Class

Public Class Resultado
    Public Cols As List(Of Columna), Filas As New List(Of Object())
    Public Cuenta As Long = -1, Sel As Boolean, EnProc As Boolean
    Public ErrNum As Integer, ErrMsg As String
End Class

Public Class SqlError
    Inherits Exception
    Public Num As Integer
    Public Sub New(n As Integer, m As String)
        MyBase.New(m) : Num = n
    End Sub
End Class

Public Class Sesion
    Public Spid As Integer, Usuario As String = "sa", Host As String = "", Bd As String = "master"
End Class

Public Class Motor
    Const RO As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
    Public Shared PuertoMySql As Integer = 3307, Sesiones As New Concurrent.ConcurrentDictionary(Of Integer, Sesion)
    Public Shared DirDatos As String
    Public Cn As MySqlConnection, Ses As Sesion
    Private columnasTabla As New Dictionary(Of String, List(Of Object()))(StringComparer.OrdinalIgnoreCase), charCols As HashSet(Of String), temporales As New List(Of String)

    Public Shared Function Mapear(bd As String) As String
        ' The four system database names map to an empty name, and CambiarBd then leaves the
        ' MariaDB connection in whatever database it had. USE master therefore changes Ses.Bd but
        ' not where unqualified tables resolve, unlike SQL Server.
        If bd Is Nothing OrElse bd = "" OrElse {"master", "tempdb", "model", "msdb"}.Contains(bd.ToLowerInvariant()) Then Return ""
        If Not Regex.IsMatch(bd, "^\w+$") Then Throw New SqlError(911, "Database '" & bd & "' does not exist. Make sure that the name is entered correctly.")
        Return bd.ToLowerInvariant()
    End Function

    Public Sub New(ses As Sesion)
        Me.Ses = ses
        Cn = New MySqlConnection("Server=127.0.0.1;Port=" & PuertoMySql & ";User ID=root;Password=;Pooling=false;UseAffectedRows=false;AllowUserVariables=true;" &
                                 "ConvertZeroDateTime=true;TreatTinyAsBoolean=false;GuidFormat=None;CharacterSet=utf8mb4;DefaultCommandTimeout=0;AllowLoadLocalInfile=false")
        Cn.Open()
        Ejecutar("SET NAMES utf8mb4; SET collation_connection = @@collation_server", Nothing)
        CambiarBd(ses.Bd)
    End Sub

    Public Sub CambiarBd(bd As String)
        Dim m = Mapear(bd)
        If m <> "" Then
            Try
                Cn.ChangeDatabase(m)
            Catch ex As MySqlException
                Throw New SqlError(4060, "Cannot open database """ & bd & """ requested by the login. The login failed.")
            End Try
        End If
        Ses.Bd = bd : charCols = Nothing : columnasTabla.Clear()
    End Sub

    ' Runs one T-SQL batch; parameters (sp_executesql) by name without '@'. Stops at the first error.
    Public Function Lote(sql As String, prm As Dictionary(Of String, Object)) As List(Of Resultado)
        Dim outs As New List(Of Resultado)
        cancelado = False
        If prm Is Nothing Then prm = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Try
            Dim p = Proteger(sql)
            If Regex.IsMatch(p.Code, "^\s*(CREATE|ALTER)\s+PROC(EDURE)?\b", RO) Then
                DefinirProc(p) : outs.Add(New Resultado)
            Else
                For Each st In Dividir(p.Code)
                    Sentencia(st, p, prm, outs, False, 0)
                Next
            End If
        Catch ex As SqlError
            outs.Add(New Resultado With {.ErrNum = ex.Num, .ErrMsg = ex.Message})
        Catch ex As MySqlException
            outs.Add(New Resultado With {.ErrNum = NumError(ex), .ErrMsg = ex.Message})
        Catch ex As Exception
            outs.Add(New Resultado With {.ErrNum = 50000, .ErrMsg = ex.Message})
        End Try
        Return outs
    End Function

    Private Shared Function NumError(ex As MySqlException) As Integer
        Select Case ex.Number
            Case 1062 : Return 2627
            Case 1146 : Return 208
            Case 1054 : Return 207
            Case 1064 : Return 102
            Case 1050 : Return 2714
            Case 1049 : Return 911
            Case 1136 : Return 213
            Case 1406 : Return 8152
            Case 1366, 1292, 1265, 1264 : Return 245
            Case Else : Return 50000 + ex.Number
        End Select
    End Function

    Private Function Primera(c As String) As String
        Return Regex.Match(c, "^\s*(\w+)").Groups(1).Value.ToUpperInvariant()
    End Function

    Private Sub Sentencia(c As String, p As Protegido, prm As Dictionary(Of String, Object), outs As List(Of Resultado), enProc As Boolean, nivel As Integer)
        Dim f = Primera(c), m As Match
        Select Case f
            Case "EXEC", "EXECUTE"
                ' Group 1 skips a return-status target: in EXEC @r = proc, @r is never set,
                ' whereas SQL Server stores the procedure's return status in it.
                m = Regex.Match(c, "^\w+\s+(@\w+\s*=\s*)?([\w.`]+)\s*(.*)$", RO)
                If Not m.Success Then Throw New SqlError(102, "Incorrect syntax near 'EXEC'.")
                Dim nombre = Regex.Replace(m.Groups(2).Value.Replace("`", ""), "^(dbo\.|\w*\.\.)", "", RegexOptions.IgnoreCase)
                Dim args = Argumentos(m.Groups(3).Value, p, prm)
                Select Case nombre.ToLowerInvariant()
                    ' These three are accepted and do nothing with their arguments: no password,
                    ' database option or server setting changes, as it would in SQL Server.
                    Case "sp_password", "sp_dboption", "sp_configure"
                    Case "sp_detach_db" : Separar(CStr(Valor(args, 0)))
                    Case "sp_attach_db" : Adjuntar(CStr(Valor(args, 0)), CStr(Valor(args, 1)))
                    Case Else : EjecutarProc(nombre, args, outs, nivel)
                End Select
                outs.Add(New Resultado With {.EnProc = enProc})
                Return
            Case "SET"
                ' Session options such as SET NOCOUNT or SET DATEFORMAT are dropped without
                ' effect, so a count Resultado is still produced after SET NOCOUNT ON.
                If Not Regex.IsMatch(c, "^SET\s+@", RO) Then
                    outs.Add(New Resultado With {.EnProc = enProc}) : Return
                End If
            Case "DECLARE"
                ' Variables become MariaDB user variables. The declared type is not enforced, and
                ' a variable lives for the whole connection, so a value set in one batch is still
                ' readable in the next; SQL Server ends a variable with its batch. A DECLARE
                ' without a value resets the variable to NULL.
                For Each d In PartirComas(Regex.Replace(c, "^DECLARE\s+", "", RO))
                    Dim md = Regex.Match(d, "^(@\w+)\s+(AS\s+)?[\w`]+(\s*\([^)]*\))?\s*(=\s*(.*))?$", RO)
                    If md.Success Then Sentencia("SET " & md.Groups(1).Value & " = " & If(md.Groups(5).Success, md.Groups(5).Value, "NULL"), p, prm, New List(Of Resultado), True, nivel)
                Next
                outs.Add(New Resultado With {.EnProc = enProc}) : Return
            Case "USE"
                CambiarBd(Regex.Match(c, "^USE\s+`?(\w+)", RO).Groups(1).Value) : outs.Add(New Resultado With {.EnProc = enProc}) : Return
            ' Only CHECKIDENT is acted on; any other DBCC command does nothing and returns an
            ' empty result.
            Case "DBCC"
                m = Regex.Match(c, "CHECKIDENT\s*\(\s*(?:" & ChrW(1) & "(\d+)" & ChrW(2) & "|`?([\w.]+)`?)\s*(,\s*RESEED\s*(,\s*(\d+))?)?", RO)
                If m.Success Then
                    Dim t = Regex.Replace(If(m.Groups(1).Success, p.Lits(CInt(m.Groups(1).Value)), m.Groups(2).Value), "^dbo\.", "", RegexOptions.IgnoreCase)
                    ' As SQL Server: a table that has had no row since it was made or truncated (its counter still at 1) takes the new
                    ' value itself as its next identity, any other the value plus the increment. MariaDB has no identity 0: 1 is its least.
                    Dim n = If(m.Groups(5).Success, CLng(m.Groups(5).Value), 0)
                    Dim ai = Ejecutar("SELECT AUTO_INCREMENT FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @t", New Dictionary(Of String, Object) From {{"t", t.ToLowerInvariant()}})
                    If ai(0).Filas.Count > 0 AndAlso CLng(If(ai(0).Filas(0)(0), 1L)) > 1 Then n += 1
                    Ejecutar("ALTER TABLE `" & t & "` AUTO_INCREMENT = " & Math.Max(n, 1), Nothing)
                End If
                outs.Add(New Resultado With {.EnProc = enProc}) : Return
            Case "BEGIN", "COMMIT", "ROLLBACK"
                ' BEGIN TRAN becomes START TRANSACTION, which in MariaDB first commits any open
                ' transaction. Nested BEGIN TRAN therefore does not nest as in SQL Server: an
                ' outer ROLLBACK cannot undo work done before the inner BEGIN TRAN. A plain BEGIN
                ' runs nothing.
                Dim q = If(f = "BEGIN", If(Regex.IsMatch(c, "^BEGIN\s+TRAN", RO), "START TRANSACTION", ""), f)
                If q <> "" Then Ejecutar(q, Nothing)
                outs.Add(New Resultado With {.EnProc = enProc}) : Return
            ' PRINT sends no message and GRANT grants nothing. RETURN in a batch outside a
            ' procedure does not stop the statements after it, as it would in SQL Server.
            Case "PRINT", "GRANT", "RETURN", "END"
                outs.Add(New Resultado With {.EnProc = enProc}) : Return
            Case "DROP"
                m = Regex.Match(c, "^DROP\s+PROC(EDURE)?\s+([\w.`]+)", RO)
                If m.Success Then
                    Dim n = Regex.Replace(m.Groups(2).Value.Replace("`", ""), "^dbo\.", "", RegexOptions.IgnoreCase)
                    If CargarProc(n) Is Nothing Then Throw New SqlError(3701, "Cannot drop the procedure '" & n & "', because it does not exist or you do not have permission.")
                    Ejecutar("DELETE FROM tsql_proc WHERE nombre = @n", New Dictionary(Of String, Object) From {{"n", n.ToLowerInvariant()}})
                    outs.Add(New Resultado With {.EnProc = enProc}) : Return
                End If
            Case "CREATE"
                m = Regex.Match(c, "^CREATE\s+DATABASE\s+`?(\w+)`?", RO)
                If m.Success Then
                    Ejecutar("CREATE DATABASE `" & Mapear(m.Groups(1).Value) & "`", Nothing) : outs.Add(New Resultado With {.EnProc = enProc}) : Return
                End If
        End Select
        ' Any statement naming sysprocesses, whatever its select list or WHERE clause, yields the
        ' same five columns for the Motor sessions, filtered only by a db_name(dbid) = value test;
        ' SQL Server evaluates the query itself.
        If Regex.IsMatch(c, "\bsysprocesses\b", RO) Then
            outs.Add(Procesos(c, p, prm)) : Return
        End If
        Dim asigna = Regex.IsMatch(c, "^SELECT\s+@\w+\s*=(?!=)", RO)
        If asigna Then
            Dim k = Regex.Match(c, "\bFROM\b", RO), cab = If(k.Success, c.Substring(0, k.Index), c)
            c = Regex.Replace(cab, "(^SELECT\s+|,\s*)(@\w+)\s*=(?!=)", "$1$2 :=", RO) & c.Substring(cab.Length)
        End If
        Dim r = Reescribir(c, Ses.Bd, AddressOf ColsChar)
        Dim mv = Regex.Match(r, "^INSERT\s+INTO\s+`?([\w]+)`?\s+VALUES\b", RO)
        If mv.Success Then
            Dim cs As List(Of Object()) = Nothing
            If Not columnasTabla.TryGetValue(mv.Groups(1).Value, cs) Then
                cs = Ejecutar("SELECT COLUMN_NAME, EXTRA FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = '" & mv.Groups(1).Value & "' ORDER BY ORDINAL_POSITION", Nothing)(0).Filas
                columnasTabla(mv.Groups(1).Value) = cs
            End If
            If cs.Any(Function(x) CStr(x(1)).Contains("auto_increment")) Then
                r = "INSERT INTO `" & mv.Groups(1).Value & "` (" & String.Join(", ", cs.Where(Function(x) Not CStr(x(1)).Contains("auto_increment")).Select(Function(x) "`" & CStr(x(0)) & "`")) & ") " & r.Substring(mv.Length - 6)
            End If
        End If
        Dim res = Ejecutar(Restaurar(r, p.Lits), prm)
        Dim esSel = Primera(r) = "SELECT" AndAlso Not asigna
        Dim mt = Regex.Match(r, "^CREATE\s+TEMPORARY\s+TABLE\s+`?(\w+)", RO)
        If mt.Success Then temporales.Add(mt.Groups(1).Value) : charCols = Nothing
        If Regex.IsMatch(r, "^(CREATE|ALTER|DROP)\b", RO) Then charCols = Nothing : columnasTabla.Clear()
        Dim ultimo = res.LastOrDefault()
        For Each x In res
            ' Rows are kept only when the rewritten statement starts with SELECT; rows from any
            ' other statement are dropped and only a count comes back.
            If esSel Then x.Sel = True : x.EnProc = enProc : outs.Add(x)
        Next
        If Not esSel Then
            Dim cuenta = If(Regex.IsMatch(r, "^(INSERT|UPDATE|DELETE|REPLACE)\b|^CREATE\s+(TEMPORARY\s+)?TABLE\s+\S+\s+AS\s+SELECT", RO), ultimo.Cuenta, -1)
            outs.Add(New Resultado With {.Cuenta = cuenta, .EnProc = enProc})
        End If
    End Sub

    Private Function PartirComas(s As String) As List(Of String)
        Dim r As New List(Of String), d = 0, ini = 0
        For k = 0 To s.Length - 1
            If s(k) = "("c Then d += 1
            If s(k) = ")"c Then d -= 1
            If s(k) = ","c AndAlso d = 0 Then r.Add(s.Substring(ini, k - ini).Trim()) : ini = k + 1
        Next
        If s.Trim() <> "" Then r.Add(s.Substring(ini).Trim())
        Return r
    End Function

    ' EXEC arguments: literal, number, NULL, @param (sp_executesql) or @variable; optionally "@name = value".
    Private Function Argumentos(s As String, p As Protegido, prm As Dictionary(Of String, Object)) As List(Of KeyValuePair(Of String, Object))
        Dim r As New List(Of KeyValuePair(Of String, Object))
        For Each a In PartirComas(s)
            Dim m = Regex.Match(a, "^@(\w+)\s*=\s*(.*)$", RO), nom = "", v = a
            If m.Success Then nom = m.Groups(1).Value : v = m.Groups(2).Value.Trim()
            v = Regex.Replace(v, "\s+OUT(PUT)?$", "", RO)
            Dim lit = Literal(p, v), val As Object
            If lit IsNot Nothing Then
                val = FechaIso(lit)
            ElseIf v.StartsWith("@") Then
                Dim k = v.Substring(1)
                If prm.ContainsKey(k) Then val = prm(k) Else val = Escalar("SELECT " & v)
            ElseIf v.ToUpperInvariant() = "NULL" OrElse v = "" Then
                val = Nothing
            ElseIf IsNumeric(v) Then
                val = Decimal.Parse(v, Globalization.CultureInfo.InvariantCulture)
            Else
                val = v.Trim("`"c)
            End If
            r.Add(New KeyValuePair(Of String, Object)(nom, val))
        Next
        Return r
    End Function

    Private Function Valor(args As List(Of KeyValuePair(Of String, Object)), i As Integer) As Object
        Return If(i < args.Count, args(i).Value, Nothing)
    End Function

    Private Function Escalar(sql As String) As Object
        Dim r = Ejecutar(sql, Nothing)
        If r.Count > 0 AndAlso r(0).Filas.Count > 0 Then Return r(0).Filas(0)(0)
        Return Nothing
    End Function

    Private Sub AsegurarTablaProc()
        ' Procedures are kept in an ordinary table of the current database, so tsql_proc shows up
        ' among its tables and is copied into the dump made by sp_detach_db.
        Ejecutar("CREATE TABLE IF NOT EXISTS tsql_proc (nombre VARCHAR(128) NOT NULL PRIMARY KEY, parametros TEXT, cuerpo LONGTEXT)", Nothing)
    End Sub

    Private Function CargarProc(nombre As String) As Object()
        If Mapear(Ses.Bd) = "" Then Return Nothing
        AsegurarTablaProc()
        Dim r = Ejecutar("SELECT parametros, cuerpo FROM tsql_proc WHERE nombre = @n", New Dictionary(Of String, Object) From {{"n", nombre.ToLowerInvariant()}})
        Return If(r(0).Filas.Count > 0, r(0).Filas(0), Nothing)
    End Function

    ' CREATE/ALTER PROCEDURE name @p type [= default] [OUTPUT], ... AS body: stored as T-SQL text.
    Private Sub DefinirProc(p As Protegido)
        Dim c = p.Code.Trim()
        Dim m = Regex.Match(c, "^(CREATE|ALTER)\s+PROC(?:EDURE)?\s+([\w.`]+)\s*", RO)
        Dim nombre = Regex.Replace(m.Groups(2).Value.Replace("`", ""), "^dbo\.", "", RegexOptions.IgnoreCase), pos = m.Length
        Dim pars As New List(Of String), rp As New Regex("\G\s*\(?\s*@(\w+)\s+(?:AS\s+)?(\w+(?:\s*\([^)]*\))?)(?:\s*=\s*([^,\s)]+))?(?:\s+OUT(?:PUT)?)?\s*\)?\s*,?", RO)
        Do
            Dim mp = rp.Match(c, pos)
            If Not mp.Success OrElse mp.Length = 0 Then Exit Do
            pars.Add(mp.Groups(1).Value & "|" & mp.Groups(2).Value & "|" & If(mp.Groups(3).Success, Restaurar(mp.Groups(3).Value, p.Lits), ""))
            pos += mp.Length
        Loop
        Dim ma = New Regex("\G\s*\)?\s*AS\b", RO).Match(c, pos)
        If Not ma.Success Then Throw New SqlError(102, "Incorrect syntax near '" & Left(c.Substring(pos), 30) & "'.")
        Dim cuerpo = c.Substring(ma.Index + ma.Length).Trim()
        Dim mb = Regex.Match(cuerpo, "^BEGIN\b(?!\s+TRAN)(.*)\bEND\s*;?\s*$", RO)
        If mb.Success Then cuerpo = mb.Groups(1).Value
        Dim existe = CargarProc(nombre) IsNot Nothing
        If m.Groups(1).Value.ToUpperInvariant() = "CREATE" AndAlso existe Then Throw New SqlError(2714, "There is already an object named '" & nombre & "' in the database.")
        If m.Groups(1).Value.ToUpperInvariant() = "ALTER" AndAlso Not existe Then Throw New SqlError(208, "Invalid object name '" & nombre & "'.")
        ' Literals go back with their quotes doubled so the stored text parses again later.
        Dim texto = Tsql.PH.Replace(cuerpo, Function(x) "'" & p.Lits(CInt(x.Groups(1).Value)).Replace("'", "''") & "'")
        Ejecutar("REPLACE INTO tsql_proc (nombre, parametros, cuerpo) VALUES (@n, @p, @c)", New Dictionary(Of String, Object) From {
                 {"n", nombre.ToLowerInvariant()}, {"p", String.Join(vbLf, pars)}, {"c", texto}})
    End Sub

    Private Sub EjecutarProc(nombre As String, args As List(Of KeyValuePair(Of String, Object)), outs As List(Of Resultado), nivel As Integer)
        Dim def = CargarProc(nombre)
        If def Is Nothing Then Throw New SqlError(2812, "Could not find stored procedure '" & nombre & "'.")
        ' Counting from 0 for a procedure called by the batch, 17 nested calls run and the 18th
        ' fails, where SQL Server allows 32 levels.
        If nivel > 16 Then Throw New SqlError(217, "Maximum stored procedure nesting level exceeded (limit 16).")
        Dim pars = CStr(def(0)).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        For i = 0 To pars.Length - 1
            Dim d = pars(i).Split("|"c), v As Object = Nothing, dado = False
            Dim a = args.FindIndex(Function(x) String.Equals(x.Key, d(0), StringComparison.OrdinalIgnoreCase))
            If a >= 0 Then
                v = args(a).Value : dado = True
            ElseIf i < args.Count AndAlso args(i).Key = "" Then
                v = args(i).Value : dado = True
            End If
            If Not dado Then
                If d(2) = "" Then Throw New SqlError(201, "Procedure or function '" & nombre & "' expects parameter '@" & d(0) & "', which was not supplied.")
                Dim x = Proteger(d(2))
                ' Parameters are set as connection-wide user variables, not locals, so a procedure
                ' overwrites a caller's variable of the same name. OUTPUT is dropped, so a value
                ' reaches the caller only when the caller's variable has the parameter's name.
                Ejecutar("SET @" & d(0) & " = " & Restaurar(x.Code, x.Lits), Nothing)
            Else
                If TypeOf v Is String AndAlso Regex.IsMatch(d(1), "^(var)?char\s*\(\s*(\d+)", RegexOptions.IgnoreCase) Then
                    Dim n = CInt(Regex.Match(d(1), "\d+").Value)
                    If CStr(v).Length > n Then v = CStr(v).Substring(0, n)
                End If
                Ejecutar("SET @" & d(0) & " = @v__", New Dictionary(Of String, Object) From {{"v__", v}})
            End If
        Next
        Dim p = Proteger(CStr(def(1))), antes = temporales.Count
        Try
            For Each st In Dividir(p.Code)
                If Regex.IsMatch(st, "^RETURN\b", RO) Then Exit For
                Sentencia(st, p, New Dictionary(Of String, Object), outs, True, nivel + 1)
            Next
        Finally
            While temporales.Count > antes
                Try : Ejecutar("DROP TEMPORARY TABLE IF EXISTS `" & temporales.Last() & "`", Nothing) : Catch : End Try
                temporales.RemoveAt(temporales.Count - 1)
            End While
        End Try
    End Sub

    Private Function Procesos(c As String, p As Protegido, prm As Dictionary(Of String, Object)) As Resultado
        Dim filtro As String = Nothing
        Dim m = Regex.Match(c, "db_name\s*\(\s*dbid\s*\)\s*=\s*(@\w+|\S+)", RO)
        If m.Success Then
            Dim v = m.Groups(1).Value
            filtro = If(v.StartsWith("@"), If(prm.ContainsKey(v.Substring(1)), CStr(If(prm(v.Substring(1)), "")), ""), If(Literal(p, v), v))
        End If
        Dim r As New Resultado With {.Sel = True, .Cols = New List(Of Columna) From {
            New Columna With {.Nombre = "spid", .Tipo = TipoCol.Corto}, New Columna With {.Nombre = "loginame", .Tipo = TipoCol.Caracter, .Largo = 128},
            New Columna With {.Nombre = "hostname", .Tipo = TipoCol.Caracter, .Largo = 128}, New Columna With {.Nombre = "cmd", .Tipo = TipoCol.Caracter, .Largo = 16},
            New Columna With {.Nombre = "dbname", .Tipo = TipoCol.VarCar, .Largo = 128}}}
        For Each s In Sesiones.Values.OrderBy(Function(x) x.Spid)
            If filtro Is Nothing OrElse String.Equals(s.Bd, filtro, StringComparison.OrdinalIgnoreCase) Then
                r.Filas.Add(New Object() {CShort(s.Spid), s.Usuario, s.Host, If(s Is Ses, "SELECT", "AWAITING COMMAND"), s.Bd})
            End If
        Next
        r.Cuenta = r.Filas.Count
        Return r
    End Function

    Private Sub Separar(nombre As String)
        Dim bd = Mapear(nombre)
        If Not Existe(bd) Then Throw New SqlError(15010, "The database '" & nombre & "' does not exist. Supply a valid database name. To see available databases, use sys.databases.")
        Cliente("mariadb-dump", Nothing, "--hex-blob", "--result-file=" & Archivo(IO.Path.Combine(DirDatos, nombre & "_Data.MDF")), bd)
        IO.File.WriteAllText(Archivo(IO.Path.Combine(DirDatos, nombre & "_Log.LDF")), "")
        Ejecutar("DROP DATABASE `" & bd & "`", Nothing)
    End Sub

    Private Sub Adjuntar(nombre As String, datos As String)
        Dim bd = Mapear(nombre), f = Archivo(If(datos, ""))
        If Existe(bd) Then Throw New SqlError(1801, "Database '" & nombre & "' already exists. Choose a different database name.")
        If Not IO.File.Exists(f) Then Throw New SqlError(5120, "Unable to open the physical file """ & datos & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        Ejecutar("CREATE DATABASE `" & bd & "`", Nothing)
        Cliente("mariadb", f, bd)
    End Sub

    Private Function Existe(bd As String) As Boolean
        Return CInt(Escalar("SELECT COUNT(*) FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = '" & bd & "'")) > 0
    End Function

    ' A path as the program gives it (Windows separators, any case of the file name), as the file on disk.
    Private Shared Function Archivo(ruta As String) As String
        ruta = ruta.Replace("\"c, "/"c)
        Dim dir = IO.Path.GetDirectoryName(ruta)
        If dir = "" OrElse Not IO.Directory.Exists(dir) Then Return ruta
        Return If(IO.Directory.GetFiles(dir).FirstOrDefault(Function(x) String.Equals(IO.Path.GetFileName(x), IO.Path.GetFileName(ruta), StringComparison.OrdinalIgnoreCase)), ruta)
    End Function

    ' Runs a MariaDB client on this server, its input from a file when one is given.
    Private Shared Sub Cliente(programa As String, entrada As String, ParamArray args() As String)
        Dim psi As New ProcessStartInfo(programa) With {.RedirectStandardInput = entrada IsNot Nothing, .RedirectStandardError = True}
        For Each a In {"--no-defaults", "--host=127.0.0.1", "--port=" & PuertoMySql, "--user=root", "--default-character-set=utf8mb4"}.Concat(args)
            psi.ArgumentList.Add(a)
        Next
        Using pr = Process.Start(psi)
            If entrada IsNot Nothing Then
                Using f = IO.File.OpenRead(entrada)
                    f.CopyTo(pr.StandardInput.BaseStream)
                End Using
                pr.StandardInput.Close()
            End If
            Dim err = pr.StandardError.ReadToEnd()
            pr.WaitForExit()
            If pr.ExitCode <> 0 Then Throw New SqlError(50000, programa & ": " & err.Trim())
        End Using
    End Sub

    Private Function ColsChar() As HashSet(Of String)
        If charCols IsNot Nothing Then Return charCols
        charCols = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        If Mapear(Ses.Bd) <> "" Then
            For Each f In Ejecutar("SELECT DISTINCT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND DATA_TYPE IN ('char','varchar','text','tinytext','mediumtext','longtext')", Nothing)(0).Filas
                charCols.Add(CStr(f(0)))
            Next
        End If
        For Each t In temporales
            For Each f In Ejecutar("SHOW COLUMNS FROM `" & t & "`", Nothing)(0).Filas
                If Regex.IsMatch(CStr(f(1)), "char|text", RegexOptions.IgnoreCase) Then charCols.Add(CStr(f(0)))
            Next
        Next
        Return charCols
    End Function

    ' Runs MariaDB SQL; returns the result sets (or one count-only Resultado). Bad-date warnings become errors.
    Private actual As MySqlCommand, cancelado As Boolean

    Public Sub Cancelar()
        cancelado = True
        Try : actual?.Cancel() : Catch : End Try
    End Sub

    Public Function Ejecutar(sql As String, prm As Dictionary(Of String, Object)) As List(Of Resultado)
        Dim outs As New List(Of Resultado)
        If cancelado Then Throw New SqlError(3617, "Operation cancelled by user.")
        Using cmd As New MySqlCommand(sql, Cn)
            actual = cmd
            cmd.CommandTimeout = 0
            If prm IsNot Nothing Then
                For Each kv In prm
                    Dim v = kv.Value
                    If TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{1,2}/\d{1,2}/\d{4}$") Then v = FechaIso(CStr(v))
                    cmd.Parameters.AddWithValue("@" & kv.Key, If(v, DBNull.Value))
                Next
            End If
            Using rd = cmd.ExecuteReader()
                Do
                    If rd.FieldCount > 0 Then
                        Dim r As New Resultado With {.Cols = Columnas(rd)}
                        While rd.Read()
                            Dim fila(rd.FieldCount - 1) As Object
                            For i = 0 To rd.FieldCount - 1
                                fila(i) = If(rd.IsDBNull(i), Nothing, rd.GetValue(i))
                            Next
                            r.Filas.Add(fila)
                        End While
                        r.Cuenta = r.Filas.Count
                        outs.Add(r)
                    End If
                Loop While rd.NextResult()
                If outs.Count = 0 Then outs.Add(New Resultado With {.Cuenta = rd.RecordsAffected})
            End Using
        End Using
        If sql.Contains("'") OrElse (prm IsNot Nothing AndAlso prm.Count > 0) Then
            Using cmd As New MySqlCommand("SHOW WARNINGS", Cn), rd = cmd.ExecuteReader()
                While rd.Read()
                    Dim cod = rd.GetInt32(1), msg = rd.GetString(2)
                    If rd.GetString(0) = "Warning" AndAlso (cod = 1292 OrElse cod = 1366 OrElse cod = 1264 OrElse cod = 1265) Then Throw New SqlError(If(msg.ToLowerInvariant().Contains("date"), 241, 245), msg)
                End While
            End Using
        End If
        Return outs
    End Function

    Private Shared Function Columnas(rd As MySqlDataReader) As List(Of Columna)
        Dim cols As New List(Of Columna)
        For Each dc As MySqlDbColumn In rd.GetColumnSchema()
            Dim c As New Columna With {.Nombre = dc.ColumnName}
            Dim largo = CInt(Math.Min(If(dc.ColumnSize, 1), Integer.MaxValue))
            Select Case dc.ProviderType
                Case MySqlDbType.Int16, MySqlDbType.Byte, MySqlDbType.UByte, MySqlDbType.Bool : c.Tipo = TipoCol.Corto
                Case MySqlDbType.Decimal, MySqlDbType.NewDecimal
                    c.Tipo = TipoCol.Dec : c.Prec = CByte(Math.Max(1, Math.Min(38, If(dc.NumericPrecision, 18)))) : c.Escala = CByte(Math.Min(Math.Min(If(dc.NumericScale, 0), 18), c.Prec))
                    If c.Escala = 0 AndAlso If(dc.NumericPrecision, 0) >= 22 Then c.Tipo = TipoCol.Entero ' SUM(int)
                Case MySqlDbType.Float, MySqlDbType.Double : c.Tipo = TipoCol.Flotante
                Case MySqlDbType.DateTime, MySqlDbType.Date, MySqlDbType.Timestamp, MySqlDbType.Newdate : c.Tipo = TipoCol.Fecha
                Case MySqlDbType.String : c.Tipo = If(largo > 8000, TipoCol.Texto, TipoCol.Caracter)
                Case MySqlDbType.VarString, MySqlDbType.VarChar, MySqlDbType.JSON, MySqlDbType.Enum, MySqlDbType.Set, MySqlDbType.Time, MySqlDbType.Guid
                    c.Tipo = If(largo > 8000, TipoCol.Texto, TipoCol.VarCar)
                Case MySqlDbType.TinyText, MySqlDbType.Text, MySqlDbType.MediumText, MySqlDbType.LongText : c.Tipo = TipoCol.Texto
                Case MySqlDbType.Binary, MySqlDbType.VarBinary, MySqlDbType.TinyBlob, MySqlDbType.Blob, MySqlDbType.MediumBlob, MySqlDbType.LongBlob, MySqlDbType.Geometry
                    c.Tipo = TipoCol.Imagen
                Case Else : c.Tipo = TipoCol.Entero
            End Select
            c.Largo = Math.Max(1, largo)
            cols.Add(c)
        Next
        Return cols
    End Function
End Class
