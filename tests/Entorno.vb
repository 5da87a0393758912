Imports System.Collections.Concurrent
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports WelveTor

''' <summary>
''' What the tests stand on: the SQL Server stand-in, a company database made from the shipped scripts, the
''' state that the start and the login leave in Module1 (the protection checks are never passed: the tests
''' begin behind them), and one UI thread that drives the program's windows and answers its message boxes.
''' </summary>
Public Module Entorno
    Public Const Licencia As String = "000001"
    ''' <summary>The stand-in's address (SQLSTUB_PORT as its start script reads it).</summary>
    Public ReadOnly Servidor As String = "127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSTUB_PORT"), "1433")
    Public Const Ano As String = "2026"
    Public ReadOnly BDNom As String = "BDNom_" & Licencia & "_" & Ano
    Public ReadOnly BDCnt As String = "BDCnt_" & Licencia & "_" & Ano
    Public ReadOnly Raiz As String = BuscarRaiz()
    Public ReadOnly Trabajo As String = Path.Combine(Path.GetTempPath(), "nomina-pruebas-" & Servidor.Split(","c)(1))
    ''' <summary>Texts of the message boxes shown so far; answers for the next ones ("Yes", "No", "OK"...).</summary>
    Public ReadOnly Mensajes As New List(Of String)
    Public ReadOnly Respuestas As New Queue(Of String)
    ''' <summary>Exceptions that escaped the program's event handlers on the UI thread.</summary>
    Public ReadOnly Excepciones As New List(Of Exception)
    Private bolPreparado As Boolean
    Private ReadOnly colaUi As New BlockingCollection(Of Action)
    Private hiloUi As Thread
    Private ReadOnly atendidos As New HashSet(Of Form)

    Private Function BuscarRaiz() As String
        Dim d As New DirectoryInfo(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location))
        Do Until File.Exists(Path.Combine(d.FullName, "Nomina.sln"))
            d = d.Parent
        Loop
        Return d.FullName
    End Function

    Public Function Cnn(bd As String) As String
        Return "Data Source=" & Servidor & ";User ID=sa;Password=sa;Initial Catalog=" & bd & ";POOLING=FALSE"
    End Function

    Public Function Consulta(bd As String, sql As String, ParamArray valores() As Object) As DataTable
        Using c As New SqlConnection(Cnn(bd)), cmd As New SqlCommand(sql, c)
            For i As Integer = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            Dim t As New DataTable
            c.Open()
            t.Load(cmd.ExecuteReader())
            Return t
        End Using
    End Function

    Public Function Escalar(bd As String, sql As String, ParamArray valores() As Object) As Object
        Dim t As DataTable = Consulta(bd, sql, valores)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    Public Sub Ejecutar(bd As String, sql As String, ParamArray valores() As Object)
        Using c As New SqlConnection(Cnn(bd)), cmd As New SqlCommand(sql, c)
            For i As Integer = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            c.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Inserts one row; columns not named get an empty string, zero or today.</summary>
    Public Sub Insertar(bd As String, tabla As String, ParamArray pares() As Object)
        Dim dic As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To pares.Length - 1 Step 2
            dic(CStr(pares(i))) = pares(i + 1)
        Next
        Dim esquema As DataTable = Consulta(bd, "SELECT * FROM " & tabla & " WHERE 1 = 0")
        Dim cols As New List(Of String), vals As New List(Of Object)
        For Each col As DataColumn In esquema.Columns
            If col.AutoIncrement Then Continue For
            cols.Add(col.ColumnName)
            If dic.ContainsKey(col.ColumnName) Then
                vals.Add(dic(col.ColumnName))
            ElseIf col.DataType Is GetType(String) Then
                vals.Add("")
            ElseIf col.DataType Is GetType(DateTime) Then
                vals.Add(Date.Today)
            ElseIf col.DataType Is GetType(Byte()) Then
                vals.Add(New Byte() {})
            Else
                vals.Add(0)
            End If
        Next
        Dim ps As New List(Of String)
        For i As Integer = 0 To cols.Count - 1
            ps.Add("@p" & i)
        Next
        Ejecutar(bd, "INSERT INTO " & tabla & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", ps) & ")", vals.ToArray())
    End Sub

    Public Sub Script(bd As String, archivo As String)
        Dim lote As New Text.StringBuilder
        For Each linea As String In File.ReadAllLines(archivo).Concat({"GO"})
            If linea.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase) Then
                If lote.ToString().Trim() <> "" Then Ejecutar(bd, lote.ToString())
                lote.Clear()
            Else
                lote.AppendLine(linea)
            End If
        Next
    End Sub

    Public Sub CrearBase(bd As String, archivo As String)
        Ejecutar("master", "DROP DATABASE IF EXISTS " & bd)
        Ejecutar("master", "CREATE DATABASE " & bd)
        Script(bd, Path.Combine(Raiz, "WelveTor", "db", archivo))
    End Sub

    ''' <summary>
    ''' Once a run: the stand-in, the three databases from the shipped scripts with the rows the start and the
    ''' login read, BDNom brought to step 47 by dllActualizaBDNom, the shipped SAT catalogue files where dllActualizaBDNom and Parámetros
    ''' read them, and the company's month, RFC and document type as the settings screens set them.
    ''' </summary>
    Public Sub Preparar()
        If bolPreparado Then Return
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
        Try
            Escalar("master", "SELECT 1")
        Catch ex As SqlException
            Process.Start("bash", Path.Combine(Raiz, "stubs", "SqlServer", "start.sh")).WaitForExit()
        End Try
        Directory.CreateDirectory(Trabajo)
        Dim pf As String = Path.Combine(Trabajo, "pf")
        ' The maker's folder (modPathDirSie, strDirSie in Parámetros) holds the files that Actualizar catálogos SAT reads.
        For Each par As String() In {New String() {"Empresa Ejemplo", "CatSat"}, New String() {"Software Ejemplo", "CatSat"},
                                     New String() {modPathDirSie.TrimStart("\"c), "ActualizarCatalogosSat"}}
            Dim destino As String = Path.Combine(pf, par(0), "Nomina", "CatSat")
            Directory.CreateDirectory(destino)
            For Each f As String In Directory.GetFiles(Path.Combine(Raiz, "WelveTor", "db", par(1)))
                File.Copy(f, Path.Combine(destino, Path.GetFileName(f)), True)
            Next
        Next
        Environment.SetEnvironmentVariable("processor_architecture", "x86")
        Environment.SetEnvironmentVariable("programfiles", pf)
        CrearBase("BDSeg", "BDSeg.sql")
        CrearBase(BDNom, "BDNom.sql")
        CrearBase(BDCnt, "BDCnt.sql")
        Dim resultado As String = New dllActualizaBDNom.ClaActBDNom().AutVerNom(Cnn(BDCnt), Cnn(BDNom))
        If resultado <> "False" Then Throw New InvalidOperationException("AutVerNom: " & resultado)
        Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Per = @p0, NomPrm_Rfc = @p1, NomPrm_ArcExt = @p2 WHERE NomPrm_Cve = '0001'", "03", "EPR010101AAA", "1")
        bolPreparado = True
    End Sub

    ''' <summary>Sets what the start and the login set in Module1, on a main window that was made but not loaded.</summary>
    Public Function Sesion() As frmNom_MenuPrincipal
        Preparar()
        modSvrSql = Servidor : modPswSql = "sa" : modAccBD = "010010"
        modClaveLicencia = Licencia : modNombreEmpresa = "EMPRESA DE PRUEBA" : modAno = Ano
        modstrBDSEG = "BDSeg" : modstrCnnBDSEG = Cnn("BDSeg")
        modstrBDNom = BDNom : modstrcnnBDNom = Cnn(BDNom)
        modstrBDCnt = BDCnt : modstrcnnBDCnt = Cnn(BDCnt)
        modClaveUsuario = "ADMIN" : modClaveUsuarioAcceso = "ADMIN" : modNombreUsuarioAcceso = "ADMINISTRADOR"
        modPassword = "True" : modImp = "0" : mPdf = "0"
        Dim m As frmNom_MenuPrincipal = Nothing
        EnUi(Sub()
                 m = New frmNom_MenuPrincipal()
                 GetType(frmNom_MenuPrincipal).GetField("strUsuarioSistema", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(m, "ADMIN06")
                 GetType(frmNom_MenuPrincipal).GetField("strClaveAnos", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(m, "0001") ' as Load sets it
                 For Each metodo As String In {"Leer_Opciones", "Leer_VectorAnos", "Carga_controles", "Autoriza_Opciones", "Carga_Combos", "Leer_Parametros", "Nombre_Mes", "Calcular_UltDia", "ConceptosDefinidos_PorSistema", "Verifica_Version"}
                     GetType(frmNom_MenuPrincipal).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, Nothing)
                 Next
             End Sub)
        modAccesoAutorizado = True
        Return m
    End Function

    ''' <summary>Runs an action on the one UI thread, where every window of the tests lives.</summary>
    Public Sub EnUi(accion As Action)
        If hiloUi Is Nothing Then
            hiloUi = New Thread(Sub()
                                    Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
                                    AddHandler Application.ThreadException, Sub(s, e) Excepciones.Add(e.Exception)
                                    Dim tmr As New Windows.Forms.Timer With {.Interval = 50}
                                    AddHandler tmr.Tick, AddressOf ResponderMensajes
                                    tmr.Start()
                                    For Each a As Action In colaUi.GetConsumingEnumerable()
                                        a()
                                    Next
                                End Sub)
            hiloUi.SetApartmentState(ApartmentState.STA)
            hiloUi.IsBackground = True
            hiloUi.Start()
        End If
        Dim err As Exception = Nothing
        Dim listo As New ManualResetEventSlim
        colaUi.Add(Sub()
                       Try
                           accion()
                       Catch ex As Exception
                           err = ex
                       Finally
                           listo.Set()
                       End Try
                   End Sub)
        If Not listo.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("La ventana no terminó")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Private Sub ResponderMensajes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name <> "MessageBoxForm" Then Continue For
            Dim texto As Object = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            If Not atendidos.Add(f) Then Continue For
            Mensajes.Add(CStr(texto))
            Dim quiero As String = If(Respuestas.Count > 0, Respuestas.Dequeue(), "")
            Dim botones As List(Of Button) = f.Controls.OfType(Of Button)().ToList()
            Dim b As Button = If(botones.FirstOrDefault(Function(x) x.Text = quiero), botones.First())
            GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
        Next
    End Sub

    ''' <summary>
    ''' Fires disparar (a menu click, a button) and, when a visible window of type T opens, runs accion on it
    ''' and closes it. Returns that window, or Nothing when none opened.
    ''' </summary>
    Public Function Abrir(Of T As Form)(disparar As Action, Optional accion As Action(Of T) = Nothing) As T
        Return DirectCast(AbrirTipo(GetType(T), disparar, If(accion Is Nothing, Nothing, Sub(f As Form) accion(DirectCast(f, T)))), T)
    End Function

    Public Function AbrirTipo(tipo As Type, disparar As Action, Optional accion As Action(Of Form) = Nothing) As Form
        Dim hallado As Form = Nothing
        Dim fallo As Exception = Nothing
        EnUi(Sub()
                 Dim previas As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
                 Dim tmr As New Windows.Forms.Timer With {.Interval = 100}
                 AddHandler tmr.Tick, Sub()
                                          Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) tipo.IsInstanceOfType(x) AndAlso x.Visible AndAlso Cargada(x) AndAlso Not previas.Contains(x))
                                          If f Is Nothing OrElse hallado IsNot Nothing Then Return
                                          hallado = f
                                          tmr.Stop()
                                          Try
                                              If accion IsNot Nothing Then accion(f)
                                          Catch ex As Exception
                                              fallo = ex
                                          End Try
                                          If Not f.IsDisposed Then f.Close()
                                      End Sub
                 tmr.Start()
                 Try
                     disparar()
                     Dim limite As Date = Now.AddSeconds(20)
                     Do While hallado Is Nothing AndAlso Now < limite
                         Application.DoEvents()
                         Thread.Sleep(20)
                     Loop
                 Finally
                     tmr.Stop()
                 End Try
             End Sub)
        If fallo IsNot Nothing Then Throw New Exception(fallo.Message, fallo)
        Return hallado
    End Function

    ''' <summary>Mono shows a window before its Load ends, and pumps messages inside Load's message boxes.</summary>
    Private Function Cargada(f As Form) As Boolean
        Dim campo As FieldInfo = GetType(Form).GetField("is_loaded", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return campo Is Nothing OrElse CBool(campo.GetValue(f))
    End Function

    ''' <summary>Clicks a button of a legacy ToolBar, as the user does.</summary>
    Public Sub Pulsar(barra As ToolBar, indice As Integer)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(barra, {New ToolBarButtonClickEventArgs(barra.Buttons(indice))})
    End Sub

    Public Function Mostrado(texto As String) As Boolean
        Return Mensajes.Any(Function(m) m IsNot Nothing AndAlso m.Contains(texto))
    End Function
End Module
