' Stands in for the SQL Server service and for sqlcmd: listens for TDS on 127.0.0.1, or runs a T-SQL script (GO-separated batches).
' Usage: SqlServerStandIn [--port 1433] [--mysql-port 3307] [--password x] [--db-files folder]
'        SqlServerStandIn --script file.sql|--query "sql" --database NAME [--create] [--mysql-port 3307] [--db-files folder]
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

''' <summary>
''' Reads --name options, with environment variables and then fixed values as fallbacks. With
''' --script or --query it runs the text once and exits. Otherwise it serves TDS on loopback, with
''' one thread per listener and one background thread per client.
''' </summary>
Module Program
    Function Main(args As String()) As Integer
        Text.Encoding.RegisterProvider(Text.CodePagesEncodingProvider.Instance)
        Dim op As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For i = 0 To args.Length - 1
            If args(i).StartsWith("--") Then op(args(i).Substring(2)) = If(i + 1 < args.Length AndAlso Not args(i + 1).StartsWith("--"), args(i + 1), "")
        Next
        Dim v As String = Nothing
        If op.TryGetValue("mysql-port", v) OrElse Environment.GetEnvironmentVariable("SQLSTUB_MYSQL_PORT") IsNot Nothing Then
            Motor.PuertoMySql = CInt(If(v, Environment.GetEnvironmentVariable("SQLSTUB_MYSQL_PORT")))
        End If
        Motor.DirDatos = If(op.TryGetValue("db-files", v), v, If(Environment.GetEnvironmentVariable("SQLSTUB_DB_FILES"), "."))
        If op.ContainsKey("script") OrElse op.ContainsKey("query") Then Return Guion(op)
        Tds.Clave = If(op.TryGetValue("password", v), v, If(Environment.GetEnvironmentVariable("SQLSTUB_PASSWORD"), ""))
        Dim puerto = CInt(If(op.TryGetValue("port", v), v, If(Environment.GetEnvironmentVariable("SQLSTUB_PORT"), "1433")))
        Dim ls As New List(Of TcpListener) From {New TcpListener(IPAddress.Loopback, puerto)}
        ls(0).Start()
        Try
            ls.Add(New TcpListener(IPAddress.IPv6Loopback, puerto)) : ls(1).Start()
        Catch ex As Exception
            ls.RemoveAt(ls.Count - 1)
        End Try
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & puerto & " (MariaDB port " & Motor.PuertoMySql & ")")
        Dim hilos = ls.Select(Function(l) New Threading.Thread(Sub() Aceptar(l))).ToList()
        hilos.ForEach(Sub(h) h.Start())
        hilos.ForEach(Sub(h) h.Join())
        Return 0
    End Function

    Private Sub Aceptar(l As TcpListener)
        Do
            Dim c = l.AcceptTcpClient()
            c.NoDelay = True
            Dim t As New Threading.Thread(AddressOf New Tds(c).Atender) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Private Function Guion(op As Dictionary(Of String, String)) As Integer
        Dim bd = If(op.ContainsKey("database"), op("database"), "master"), errores = 0
        Dim texto = If(op.ContainsKey("script"), IO.File.ReadAllText(op("script")), op("query"))
        Dim m As New Motor(New Sesion())
        If op.ContainsKey("create") Then m.Ejecutar("CREATE DATABASE IF NOT EXISTS `" & Motor.Mapear(bd) & "`", Nothing)
        Try
            m.CambiarBd(bd)
        Catch ex As SqlError
            Console.Error.WriteLine("Msg " & ex.Num & ": " & ex.Message) : Return 1
        End Try
        Dim n = 0
        ' Only a line holding a bare GO splits batches; sqlcmd also accepts GO with a repeat
        ' count, which here stays inside the batch text.
        For Each lote In Regex.Split(texto, "^[ \t]*GO[ \t]*\r?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            n += 1
            If lote.Trim() = "" Then Continue For
            For Each r In m.Lote(lote, Nothing)
                If r.ErrMsg IsNot Nothing Then
                    errores += 1 : Console.Error.WriteLine("Msg " & r.ErrNum & ", batch " & n & ": " & r.ErrMsg)
                ElseIf r.Cols IsNot Nothing Then
                    Console.WriteLine(String.Join(vbTab, r.Cols.Select(Function(c) c.Nombre)))
                    For Each f In r.Filas
                        Console.WriteLine(String.Join(vbTab, f.Select(Function(x) If(x Is Nothing, "NULL", If(TypeOf x Is Byte(), "0x" & Convert.ToHexString(CType(x, Byte())), Convert.ToString(x, Globalization.CultureInfo.InvariantCulture).TrimEnd())))))
                    Next
                End If
            Next
        Next
        ' Any failed statement makes the exit code 1, whereas sqlcmd without -b returns 0.
        Return If(errores > 0, 1, 0)
    End Function
End Module
