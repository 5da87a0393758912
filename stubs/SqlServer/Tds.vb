' Stands in for SQL Server's network layer: the TDS 7.x protocol (PRELOGIN, LOGIN7, SQL batch, RPC sp_executesql, attention)
' as spoken by System.Data.SqlClient, with results sent as char/varchar/text/decimal/int/smallint/datetime/image/float columns.
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text

''' <summary>
''' Serves one client connection. It reads TDS messages, answers PRELOGIN and LOGIN7, hands SQL
''' batches and RPC calls to a Motor opened for the session, and writes the results back as token
''' streams cut into packets of the negotiated size.
''' </summary>
Public Class Tds
    Shared ReadOnly Cp As Encoding = Encoding.GetEncoding(1252)
    Shared ReadOnly Colacion As Byte() = {&H9, &H4, &HD0, &H0, &H34} ' SQL_Latin1_General_CP1_CI_AS (code page 1252)
    Shared ultimoSpid As Integer = 50
    Public Shared Clave As String = ""
    Private ns As NetworkStream, tam As Integer = 4096, version As UInteger = &H74000004UI, yukon As Boolean = True
    Private ses As New Sesion, motor As Motor

    Public Sub New(c As TcpClient)
        ns = c.GetStream()
        ' Session numbers are a smallint from 51 up, taken again once they run out, as SQL Server reuses them.
        ses.Spid = 51 + (Threading.Interlocked.Increment(ultimoSpid) - 51) Mod 32000
    End Sub

    Public Sub Atender()
        Try
            Do
                Dim tipo As Byte, datos = Leer(tipo)
                If datos Is Nothing Then Exit Do
                Select Case tipo
                    Case &H12 : Enviar(PreLogin())
                    Case &H10 : If Not Login(datos) Then Exit Do
                    Case &H1 : Correr(Texto(datos), Nothing, False)
                    Case &H3 : Rpc(datos)
                    Case &H6
                        Dim w = Nuevo() : Done(w, &HFD, &H20, 0, 0) : Enviar(w)
                    Case Else
                        Dim w = Nuevo() : ErrorTok(w, 50000, "Unsupported TDS message type " & tipo) : Done(w, &HFD, 2, 0, 0) : Enviar(w)
                End Select
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine("session " & ses.Spid & ": " & ex.ToString())
        Finally
            Motor.Sesiones.TryRemove(ses.Spid, Nothing)
            If motor IsNot Nothing Then motor.Cn.Dispose()
            ns.Close()
        End Try
    End Sub

    ' Runs the batch while watching the socket for an attention (cancel) packet; on attention only DONE(ATTN) is sent.
    Private Sub Correr(sql As String, prm As Dictionary(Of String, Object), rpc As Boolean)
        Dim tarea = Task.Run(Function() motor.Lote(sql, prm)), atn = False
        While Not tarea.Wait(20)
            If ns.DataAvailable Then
                Dim t As Byte, d = Leer(t)
                If d Is Nothing OrElse t = 6 Then atn = True : motor.Cancelar()
                If d Is Nothing Then tarea.Wait() : Throw New IOException()
            End If
        End While
        If atn Then
            Dim w = Nuevo() : Done(w, &HFD, &H20, 0, 0) : Enviar(w)
        Else
            Responder(tarea.Result, rpc)
        End If
    End Sub

    Private Function Leer(ByRef tipo As Byte) As Byte()
        Dim ms As New MemoryStream, cab(7) As Byte
        Do
            If Not Llenar(cab, 8) Then Return Nothing
            tipo = cab(0)
            Dim largo = cab(2) * 256 + cab(3) - 8, cuerpo(Math.Max(largo, 0) - 1) As Byte
            If largo > 0 AndAlso Not Llenar(cuerpo, largo) Then Return Nothing
            ms.Write(cuerpo, 0, Math.Max(largo, 0))
            If (cab(1) And 1) = 1 Then Return ms.ToArray()
        Loop
    End Function

    Private Function Llenar(b As Byte(), n As Integer) As Boolean
        Dim k = 0
        While k < n
            Dim r = ns.Read(b, k, n - k)
            If r <= 0 Then Return False
            k += r
        End While
        Return True
    End Function

    Private Shared Function Nuevo() As BinaryWriter
        Return New BinaryWriter(New MemoryStream(), Encoding.Unicode)
    End Function

    Private Sub Enviar(w As BinaryWriter)
        Dim d = CType(w.BaseStream, MemoryStream).ToArray(), pos = 0, id As Byte = 1, max = tam - 8
        Do
            Dim n = Math.Min(max, d.Length - pos), ult = pos + n >= d.Length
            Dim p(n + 7) As Byte
            p(0) = 4 : p(1) = If(ult, CByte(1), CByte(0)) : p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And 255)
            p(4) = CByte(ses.Spid >> 8) : p(5) = CByte(ses.Spid And 255) : p(6) = id : id = CByte((id + 1) Mod 256)
            Array.Copy(d, pos, p, 8, n)
            ns.Write(p, 0, p.Length)
            pos += n
            If ult Then Exit Do
        Loop
    End Sub

    Private Function PreLogin() As BinaryWriter
        Dim w = Nuevo()
        ' VERSION(6) ENCRYPTION(1)=NOT_SUP INSTOPT(1) THREADID(0) MARS(1)
        Dim opts = {New Byte() {0, 15, 0, 7, &HD0, 0, 0}, New Byte() {1, 2}, New Byte() {2, 0}, New Byte() {3}, New Byte() {4, 0}}
        Dim off = opts.Length * 5 + 1
        For Each o In opts
            w.Write(o(0)) : w.Write(CByte(off >> 8)) : w.Write(CByte(off And 255)) : w.Write(CByte(0)) : w.Write(CByte(o.Length - 1))
            off += o.Length - 1
        Next
        w.Write(CByte(&HFF))
        For Each o In opts : w.Write(o, 1, o.Length - 1) : Next
        Return w
    End Function

    Private Shared Function Cadena(d As Byte(), pos As Integer) As String
        Dim off = BitConverter.ToUInt16(d, pos), n = BitConverter.ToUInt16(d, pos + 2)
        Return If(n = 0 OrElse off + n * 2 > d.Length, "", Encoding.Unicode.GetString(d, off, n * 2))
    End Function

    Private Function Login(d As Byte()) As Boolean
        Dim v = BitConverter.ToUInt32(d, 4)
        If v >= &H70000000UI AndAlso v <= &H74000004UI Then version = v
        yukon = version >= &H72000000UI
        tam = CInt(Math.Max(512, Math.Min(32767, BitConverter.ToUInt32(d, 8))))
        ses.Host = Cadena(d, 36) : ses.Usuario = Cadena(d, 40)
        Dim off = BitConverter.ToUInt16(d, 44), n = BitConverter.ToUInt16(d, 46), pw(n * 2 - 1) As Byte
        For i = 0 To n * 2 - 1
            Dim b = d(off + i) Xor &HA5
            pw(i) = CByte(((b And &HF) << 4) Or (b >> 4))
        Next
        Dim bd = Cadena(d, 68)
        If bd = "" Then bd = "master"
        Dim w = Nuevo()
        ' With Clave empty any password is accepted, and the user name is never checked; SQL
        ' Server authenticates each login against its own accounts.
        If Clave <> "" AndAlso Encoding.Unicode.GetString(pw) <> Clave Then
            ErrorTok(w, 18456, "Login failed for user '" & ses.Usuario & "'.", 14) : Done(w, &HFD, 2, 0, 0) : Enviar(w) : Return False
        End If
        Try
            ses.Bd = bd : motor = New Motor(ses)
        Catch ex As SqlError
            ErrorTok(w, ex.Num, ex.Message, 11) : ErrorTok(w, 18456, "Login failed for user '" & ses.Usuario & "'.", 14)
            Done(w, &HFD, 2, 0, 0) : Enviar(w) : Return False
        Catch ex As Exception
            ErrorTok(w, 18456, "Login failed for user '" & ses.Usuario & "'. " & ex.Message, 14) : Done(w, &HFD, 2, 0, 0) : Enviar(w) : Return False
        End Try
        Motor.Sesiones(ses.Spid) = ses
        EnvChange(w, 1, bd, "master")
        w.Write(CByte(&HE3)) : w.Write(CUShort(8)) : w.Write(CByte(7)) : w.Write(CByte(5)) : w.Write(Colacion) : w.Write(CByte(0))
        EnvChange(w, 2, "us_english", "")
        EnvChange(w, 4, tam.ToString(), "4096")
        Dim prog = "Microsoft SQL Server"
        w.Write(CByte(&HAD)) : w.Write(CUShort(1 + 4 + 1 + prog.Length * 2 + 4)) : w.Write(CByte(1))
        w.Write(CByte(version >> 24)) : w.Write(CByte((version >> 16) And 255)) : w.Write(CByte((version >> 8) And 255)) : w.Write(CByte(version And 255))
        BVar(w, prog) : w.Write(New Byte() {15, 0, 7, &HD0})
        Done(w, &HFD, 0, 0, 0)
        Enviar(w)
        Return True
    End Function

    Private Shared Sub BVar(w As BinaryWriter, s As String)
        w.Write(CByte(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Shared Sub UsVar(w As BinaryWriter, s As String)
        w.Write(CUShort(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Shared Sub EnvChange(w As BinaryWriter, t As Byte, nuevo As String, viejo As String)
        w.Write(CByte(&HE3)) : w.Write(CUShort(3 + (nuevo.Length + viejo.Length) * 2)) : w.Write(t) : BVar(w, nuevo) : BVar(w, viejo)
    End Sub

    Private Sub ErrorTok(w As BinaryWriter, num As Integer, msg As String, Optional clase As Byte = 16)
        If msg.Length > 4000 Then msg = msg.Substring(0, 4000)
        Dim srv = "SQLSTUB"
        w.Write(CByte(&HAA)) : w.Write(CUShort(4 + 1 + 1 + 2 + msg.Length * 2 + 1 + srv.Length * 2 + 1 + If(yukon, 4, 2)))
        ' State and line number are always 1 and the procedure name is empty; SQL Server reports
        ' the line within the batch and the procedure that raised the error.
        w.Write(num) : w.Write(CByte(1)) : w.Write(clase) : UsVar(w, msg) : BVar(w, srv) : BVar(w, "")
        If yukon Then w.Write(1) Else w.Write(CUShort(1))
    End Sub

    Private Sub Done(w As BinaryWriter, tok As Byte, estado As Integer, cmd As Integer, cuenta As Long)
        w.Write(tok) : w.Write(CUShort(estado)) : w.Write(CUShort(cmd))
        If yukon Then w.Write(CULng(Math.Max(cuenta, 0))) Else w.Write(CUInt(Math.Max(cuenta, 0)))
    End Sub

    Private Function Texto(d As Byte()) As String
        Dim p = Cabeceras(d)
        Return Encoding.Unicode.GetString(d, p, d.Length - p)
    End Function

    Private Function Cabeceras(d As Byte()) As Integer
        If Not yukon OrElse d.Length < 4 Then Return 0
        Dim t = BitConverter.ToUInt32(d, 0)
        Return If(t >= 4 AndAlso t <= d.Length AndAlso t < 1024, CInt(t), 0)
    End Function

    ' Writes result tokens. rpc: every statement ends with DONEINPROC and the call with RETURNSTATUS + DONEPROC.
    Private Sub Responder(res As List(Of Resultado), rpc As Boolean)
        Dim w = Nuevo()
        For i = 0 To res.Count - 1
            Dim r = res(i), ult = i = res.Count - 1, tok As Byte = If(rpc OrElse r.EnProc, CByte(&HFF), CByte(&HFD))
            If r.ErrMsg IsNot Nothing Then
                ErrorTok(w, r.ErrNum, r.ErrMsg)
                If rpc Then Done(w, &HFF, 2 Or 1, 0, 0) Else Done(w, &HFD, 2, 0, 0)
                Continue For
            End If
            If r.Cols IsNot Nothing Then Filas(w, r)
            Dim est = If(r.Cuenta >= 0, &H10, 0) Or If(ult AndAlso Not rpc AndAlso tok = &HFD, 0, 1)
            Done(w, tok, est, If(r.Sel, &HC1, &HC3), r.Cuenta)
        Next
        If rpc Then
            ' The return status is always 0 whatever the procedure returned, where SQL Server
            ' sends the procedure's RETURN value.
            w.Write(CByte(&H79)) : w.Write(0) : Done(w, &HFE, 0, &HE0, 0)
        ElseIf res.Count = 0 OrElse res.Last().EnProc Then
            Done(w, &HFD, 0, 0, 0)
        End If
        Enviar(w)
    End Sub

    Private Shared ReadOnly Base As New DateTime(1900, 1, 1)

    Private Sub Filas(w As BinaryWriter, r As Resultado)
        w.Write(CByte(&H81)) : w.Write(CUShort(r.Cols.Count))
        For Each c In r.Cols
            If yukon Then w.Write(0UI) Else w.Write(CUShort(0))
            ' Every column is flagged nullable, whereas SQL Server sets this flag from the
            ' column's definition.
            w.Write(CUShort(1))
            Select Case c.Tipo
                Case TipoCol.Entero : w.Write(CByte(&H26)) : w.Write(CByte(4))
                Case TipoCol.Corto : w.Write(CByte(&H26)) : w.Write(CByte(2))
                Case TipoCol.Dec : w.Write(CByte(&H6A)) : w.Write(LargoDec(c.Prec)) : w.Write(c.Prec) : w.Write(c.Escala)
                Case TipoCol.Flotante : w.Write(CByte(&H6D)) : w.Write(CByte(8))
                Case TipoCol.Fecha : w.Write(CByte(&H6F)) : w.Write(CByte(8))
                Case TipoCol.Caracter, TipoCol.VarCar : w.Write(If(c.Tipo = TipoCol.Caracter, CByte(&HAF), CByte(&HA7))) : w.Write(CUShort(c.Largo)) : w.Write(Colacion)
                Case TipoCol.Texto, TipoCol.Imagen
                    w.Write(If(c.Tipo = TipoCol.Texto, CByte(&H23), CByte(&H22))) : w.Write(&H7FFFFFFF)
                    If c.Tipo = TipoCol.Texto Then w.Write(Colacion)
                    If yukon Then w.Write(CByte(1)) : UsVar(w, "t") Else UsVar(w, "t")
            End Select
            ' Column names that are not plain identifiers go out empty, while SQL Server sends any
            ' column name as it stands.
            BVar(w, If(Text.RegularExpressions.Regex.IsMatch(c.Nombre, "^[A-Za-z_@#][\w@#$]{0,127}$"), c.Nombre, ""))
        Next
        For Each f In r.Filas
            w.Write(CByte(&HD1))
            For k = 0 To r.Cols.Count - 1
                Valor(w, r.Cols(k), f(k))
            Next
        Next
    End Sub

    Private Shared Function LargoDec(p As Integer) As Byte
        Return If(p <= 9, CByte(5), If(p <= 19, CByte(9), If(p <= 28, CByte(13), CByte(17))))
    End Function

    Private Shared Sub Valor(w As BinaryWriter, c As Columna, v As Object)
        If TypeOf v Is TimeSpan Then v = v.ToString()
        Select Case c.Tipo
            Case TipoCol.Entero
                If v Is Nothing Then w.Write(CByte(0)) Else w.Write(CByte(4)) : w.Write(CInt(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, Convert.ToInt64(v)))))
            Case TipoCol.Corto
                If v Is Nothing Then w.Write(CByte(0)) Else w.Write(CByte(2)) : w.Write(Convert.ToInt16(v))
            Case TipoCol.Flotante
                If v Is Nothing Then w.Write(CByte(0)) Else w.Write(CByte(8)) : w.Write(Convert.ToDouble(v))
            Case TipoCol.Dec
                If v Is Nothing Then w.Write(CByte(0)) : Return
                Dim d = Convert.ToDecimal(v), n = LargoDec(c.Prec)
                Dim bi = BigInteger.Parse(Math.Abs(Math.Round(d, c.Escala)).ToString("F" & c.Escala, Globalization.CultureInfo.InvariantCulture).Replace(".", ""))
                Dim b = bi.ToByteArray(), m(n - 2) As Byte
                Array.Copy(b, m, Math.Min(b.Length, m.Length))
                w.Write(n) : w.Write(If(d < 0, CByte(0), CByte(1))) : w.Write(m)
            Case TipoCol.Fecha
                If v Is Nothing Then w.Write(CByte(0)) : Return
                Dim t = CDate(v), dias = (t.Date - Base).Days, tics = CLng(Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3))
                If tics >= 25920000 Then dias += 1 : tics = 0
                w.Write(CByte(8)) : w.Write(dias) : w.Write(CUInt(tics))
            Case TipoCol.Caracter, TipoCol.VarCar
                If v Is Nothing Then w.Write(&HFFFFUS) : Return
                Dim b = If(TypeOf v Is Byte(), CType(v, Byte()), Cp.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                If b.Length > c.Largo Then ReDim Preserve b(c.Largo - 1)
                w.Write(CUShort(b.Length)) : w.Write(b)
            Case TipoCol.Texto, TipoCol.Imagen
                If v Is Nothing Then w.Write(CByte(0)) : Return
                Dim b = If(TypeOf v Is Byte(), CType(v, Byte()), Cp.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                ' The 16-byte text pointer and 8-byte timestamp are all zeros here; SQL Server
                ' sends a real text pointer for each non-null value.
                w.Write(CByte(16)) : w.Write(New Byte(15) {}) : w.Write(New Byte(7) {}) : w.Write(b.Length) : w.Write(b)
        End Select
    End Sub

    ' RPC: sp_executesql (id 10 or by name) with @stmt, @params and values; other names run as EXEC name @p...
    Private Sub Rpc(d As Byte())
        Dim p = Cabeceras(d), nombre As String, rd As New BinaryReader(New MemoryStream(d))
        rd.BaseStream.Position = p
        Dim ln = rd.ReadUInt16()
        ' Only procedure id 10 is recognised; any other id becomes the name sp_?, while SQL Server
        ' runs the built-in procedure that id stands for.
        If ln = &HFFFF Then nombre = If(rd.ReadUInt16() = 10, "sp_executesql", "sp_?") Else nombre = Encoding.Unicode.GetString(rd.ReadBytes(ln * 2))
        ' The RPC option flags are read and ignored.
        rd.ReadUInt16()
        Dim vals As New List(Of KeyValuePair(Of String, Object))
        While rd.BaseStream.Position < d.Length
            Dim nn = rd.ReadByte(), pn = Encoding.Unicode.GetString(rd.ReadBytes(nn * 2))
            ' Parameter status flags are skipped, so output parameters never come back as
            ' RETURNVALUE tokens, as SQL Server would send them.
            rd.ReadByte()
            vals.Add(New KeyValuePair(Of String, Object)(pn.TrimStart("@"c), LeerParam(rd)))
        End While
        Dim prm As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), sql As String
        If nombre.ToLowerInvariant().EndsWith("sp_executesql") Then
            sql = CStr(vals(0).Value)
            For i = 2 To vals.Count - 1 : prm(vals(i).Key) = vals(i).Value : Next
        Else
            For i = 0 To vals.Count - 1 : prm("rpc" & i) = vals(i).Value : Next
            sql = "EXEC " & nombre & " " & String.Join(", ", vals.Select(Function(x, i) If(x.Key <> "", "@" & x.Key & " = ", "") & "@rpc" & i))
        End If
        Correr(sql, prm, True)
    End Sub

    Private Function LeerParam(rd As BinaryReader) As Object
        Dim t = rd.ReadByte()
        Select Case t
            Case &H26, &H6D, &H68, &H6E, &H6F, &H24, &H28 ' INTN FLTN BITN MONEYN DATETIMN GUID DATEN
                If t <> &H28 Then rd.ReadByte()
                Dim n = rd.ReadByte()
                If n = 0 Then Return Nothing
                Dim b = rd.ReadBytes(n)
                Select Case t
                    Case &H26 : Return If(n = 1, CLng(b(0)), If(n = 2, CLng(BitConverter.ToInt16(b, 0)), If(n = 4, CLng(BitConverter.ToInt32(b, 0)), BitConverter.ToInt64(b, 0))))
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H68 : Return b(0) <> 0
                    Case &H6E : Return If(n = 4, BitConverter.ToInt32(b, 0) / 10000D, ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D)
                    Case &H24 : Return New Guid(b).ToString()
                    Case &H28 : Return New DateTime(1, 1, 1).AddDays(b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16))
                    Case Else
                        If n = 4 Then Return Base.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Return Base.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
                End Select
            Case &H2A, &H29, &H2B ' DATETIME2N TIMEN DATETIMEOFFSETN
                Dim esc = rd.ReadByte(), n = rd.ReadByte()
                If n = 0 Then Return Nothing
                Dim b = rd.ReadBytes(n), tl = If(esc <= 2, 3, If(esc <= 4, 4, 5)), tics As Long = 0
                For k = tl - 1 To 0 Step -1 : tics = tics * 256 + b(k) : Next
                Dim ts = TimeSpan.FromTicks(tics * CLng(Math.Pow(10, 7 - esc)))
                If t = &H29 Then Return ts.ToString()
                Return New DateTime(1, 1, 1).AddDays(b(tl) Or (CInt(b(tl + 1)) << 8) Or (CInt(b(tl + 2)) << 16)).Add(ts)
            Case &H6A, &H6C ' DECIMALN NUMERICN
                rd.ReadByte() : rd.ReadByte()
                Dim esc = rd.ReadByte(), n = rd.ReadByte()
                If n = 0 Then Return Nothing
                Dim signo = rd.ReadByte(), m = rd.ReadBytes(n - 1)
                Dim bi As New BigInteger(m.Concat(New Byte() {0}).ToArray())
                Dim s = bi.ToString().PadLeft(esc + 1, "0"c)
                If esc > 0 Then s = s.Insert(s.Length - esc, ".")
                Return Decimal.Parse(If(signo = 0, "-", "") & s, Globalization.CultureInfo.InvariantCulture)
            Case &H30, &H34, &H38, &H7F, &H3E, &H3B, &H3D, &H32, &H3A, &H3C, &H7A ' fixed-length types
                Dim n = If(t = &H30 OrElse t = &H32, 1, If(t = &H34, 2, If(t = &H38 OrElse t = &H3B OrElse t = &H3A OrElse t = &H7A, 4, 8)))
                Dim b = rd.ReadBytes(n)
                Select Case t
                    Case &H30, &H32 : Return CLng(b(0))
                    Case &H34 : Return CLng(BitConverter.ToInt16(b, 0))
                    Case &H38 : Return CLng(BitConverter.ToInt32(b, 0))
                    Case &H7F : Return BitConverter.ToInt64(b, 0)
                    Case &H3E : Return BitConverter.ToDouble(b, 0)
                    Case &H3B : Return CDbl(BitConverter.ToSingle(b, 0))
                    Case &H3D : Return Base.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
                    Case &H3A : Return Base.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                    Case &H7A : Return BitConverter.ToInt32(b, 0) / 10000D
                    Case Else : Return ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
                End Select
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD ' NVARCHAR NCHAR BIGVARCHAR BIGCHAR BIGVARBIN BIGBINARY
                Dim max = rd.ReadUInt16()
                If t <> &HA5 AndAlso t <> &HAD Then rd.ReadBytes(5)
                Dim b As Byte()
                If max = &HFFFF Then
                    b = Plp(rd)
                Else
                    Dim n = rd.ReadUInt16()
                    If n = &HFFFF Then Return Nothing
                    b = rd.ReadBytes(n)
                End If
                If b Is Nothing Then Return Nothing
                Return If(t = &HE7 OrElse t = &HEF, CObj(Encoding.Unicode.GetString(b)), If(t = &HA7 OrElse t = &HAF, CObj(Cp.GetString(b)), CObj(b)))
            Case &H63, &H23, &H22 ' NTEXT TEXT IMAGE
                rd.ReadInt32()
                If t <> &H22 Then rd.ReadBytes(5)
                Dim n = rd.ReadInt32()
                If n < 0 Then Return Nothing
                Dim b = rd.ReadBytes(n)
                Return If(t = &H63, CObj(Encoding.Unicode.GetString(b)), If(t = &H23, CObj(Cp.GetString(b)), CObj(b)))
            Case &HF1 ' XML
                If rd.ReadByte() <> 0 Then Throw New SqlError(50000, "XML schema parameters are not supported")
                Dim b = Plp(rd)
                Return If(b Is Nothing, Nothing, Encoding.Unicode.GetString(b))
        End Select
        Throw New SqlError(50000, "Unsupported parameter type 0x" & t.ToString("X2"))
    End Function

    Private Shared Function Plp(rd As BinaryReader) As Byte()
        If rd.ReadUInt64() = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = rd.ReadInt32()
            If n = 0 Then Exit Do
            ms.Write(rd.ReadBytes(n), 0, n)
        Loop
        Return ms.ToArray()
    End Function
End Class
