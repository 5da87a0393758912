Imports System.Data.SqlClient
Imports System.Text
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math

Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

#Region " Lee Tablas menores "
    ''' <summary>
    ''' Never opens or closes cnnBDNomCon3, so the caller must have it open. Each column is read in
    ''' its own Try, so a NULL or mistyped value falls back to its default instead of aborting the
    ''' rest. The ordinals depend on the column order of NomCon behind SELECT *.
    ''' </summary>
    Private Sub Leer_Con3()
        Try
            'Codigo para leer la tabla NomCon y asignar los valores a las varibles globales estaticas
            bolExisteCon3 = False
            strCon3 = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(strCmbTip) & _
                    " AND NomCon_Pos = " & PreparaStr(txtCon.Text)
            cmdCon3 = New SqlCommand(strCon3, cnnBDNomCon3)
            dapCon3.SelectCommand = New SqlCommand(strCon3, cnnBDNomCon3)
            darCon3 = cmdCon3.ExecuteReader()
            If darCon3.HasRows Then
                If darCon3.Read() Then
                    Try : lblDes.Text = darCon3.GetString(4).Trim : Catch ex As Exception
                        lblDes.Text = ""
                    End Try
                    Try : strUni = darCon3.GetString(5).Trim : Catch ex As Exception
                        strUni = "0"
                    End Try
                    ' Side effect: the ordinary concept's unit is saved only for type "0".
                    ' Likewise decFacFonAho is set only for type "1", concept "13".
                    If strCmbTip = "0" And txtCon.Text = modCveOrd Then strUniOrd = strUni
                    ' Any other unit value leaves lblUni showing its previous text.
                    Select Case strUni
                        Case "0" : lblUni.Text = "DIAS"
                        Case "1" : lblUni.Text = "HORAS"
                        Case "2" : lblUni.Text = "UNIDAD"
                    End Select
                    Try : strCmbSue = darCon3.GetString(6).Trim : Catch ex As Exception
                        strCmbSue = "0"
                    End Try
                    Try : strHab = darCon3.GetString(7).Trim : Catch ex As Exception
                        strHab = "0"
                    End Try
                    Try : decFac = darCon3.GetDecimal(8) : Catch ex As Exception
                        decFac = CDec("0")
                    End Try
                    If strCmbTip = "1" And txtCon.Text = "13" Then decFacFonAho = decFac
                    ' Four decimals are always shown, e.g. 12.5 appears as "12.5000".
                    lblFac.Text = Format(decFac, "##0.0000")
                    Try : strVecCon = darCon3.GetString(9).Trim : Catch ex As Exception
                        ' Default is a string of 100 "0" characters.
                        strVecCon = StrDup(100, "0")
                    End Try
                    Try : strTip = darCon3.GetString(10).Trim : Catch ex As Exception
                        strTip = "0"
                    End Try
                    Try : strEspOpc = darCon3.GetString(16).Trim : Catch ex As Exception
                        strEspOpc = "0"
                    End Try
                    Try : strEspSue = darCon3.GetString(17).Trim : Catch ex As Exception
                        strEspSue = "0"
                    End Try
                    Try : decEspPor = darCon3.GetDecimal(18) : Catch ex As Exception
                        decEspPor = 0
                    End Try
                    Try : decEspFij = darCon3.GetDecimal(19) : Catch ex As Exception
                        decEspFij = 0
                    End Try
                    bolExisteCon3 = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message)
        Finally
            cmdCon3.Dispose()
            dapCon3.Dispose()
            darCon3.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The defaults "0" and "00" stay when no row is found. strCveTipX is overwritten with strTip
    ''' once the row is read.
    ''' </summary>
    Private Sub Leer_Con2()
        'Codigo para leer la tabla NomCon2 y asignar los valores a las varibles globales estaticas
        strCveTipX = strCveTip
        strCveConX = strCveCon

        strCveTipX = "0"
        strCveFolX = "00"
        Try
            bolExisteCon = False
            ' In multicompany mode the connection is neither opened nor closed here, so the caller
            ' owns it. The same rule holds in Leer_Cxc, Leer_Cxp, Leer_Nemp and Carga_FormatoCdx.
            If bolMul = False Then 'Si NO es multicompania
                cnnBDNomCon2.ConnectionString = modstrcnnBDNom  'Indico la cadena de conexion
                cnnBDNomCon2.Open()                             'Abro la conexion
            End If
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(strCveTip) & _
                    " AND NomCon_Pos = " & PreparaStr(strCveCon)
            cmdCon = New SqlCommand(strCon, cnnBDNomCon2)
            dapCon.SelectCommand = New SqlCommand(strCon, cnnBDNomCon2)
            darCon = cmdCon.ExecuteReader()                 'Consulto las cucentas
            If darCon.HasRows Then                          'Si existe el registro...
                If darCon.Read() Then
                    'Obtengo los datos del registro
                    Try : strDesCon = darCon.GetString(4).Trim : Catch ex As Exception
                        strDesCon = ""
                    End Try
                    Try : strTip = darCon.GetString(10).Trim : Catch ex As Exception
                        strTip = "0"
                    End Try
                    strCveTipX = strTip
                    Try : strCveFolX = darCon.GetString(11).Trim : Catch ex As Exception
                        strCveFolX = "00"
                    End Try
                    Try : strMod = darCon.GetString(12).Trim : Catch ex As Exception
                        strMod = "0"
                    End Try
                    bolExisteCon = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
            If bolMul = False Then          'Si NO es multicompania
                cnnBDNomCon2.Close()        'Cierro la conexion
                cnnBDNomCon2.Dispose()      'Libero recursos
            End If
        End Try
    End Sub    'Leer_Con2

#End Region

    ''' <summary>
    ''' Cleared first, so an unknown folio leaves strDesc empty. Leer_Cxp writes the same variable,
    ''' so read it before calling the other.
    ''' </summary>
    Private Sub Leer_Cxc()
        'Codigo para leer la tabla encabezado y asignar valores a las variables globales estaticas
        strDesc = ""
        Try
            bolExisteCxc = False
            If bolMul = False Then 'Si NO es multicompania
                cnnBDNomCxc2.ConnectionString = modstrcnnBDNom  'Indico la cadena de conexion
                cnnBDNomCxc2.Open()                             'Abro la conexion
            End If
            strCxc = "SELECT * FROM NomCxc WHERE NomCxc_Cve = " & PreparaStr(strFolio)
            cmdCxc = New SqlCommand(strCxc, cnnBDNomCxc2)
            dapCxc.SelectCommand = New SqlCommand(strCxc, cnnBDNomCxc2)
            darCxc = cmdCxc.ExecuteReader()                 'Consulto las cuentas
            If darCxc.HasRows Then                          'Si existe el registro...
                If darCxc.Read() Then
                    'Obtengo los datos del registro
                    Try : strDesc = darCxc.GetString(10).Trim : Catch ex As Exception
                        strDesc = ""
                    End Try
                    bolExisteCxc = True
                End If
            End If
        Catch Exc As Exception      'Si hay error...
            MessageBox.Show(Exc.Message)
        Finally
            cmdCxc.Dispose()
            dapCxc.Dispose()
            darCxc.Close()
            If bolMul = False Then                  'Si NO es multicompania
                cnnBDNomCxc2.Close()    'Cierro la conexion
                cnnBDNomCxc2.Dispose()  'Libero recursos
            End If
        End Try
    End Sub    'Leer_Cxc

    Private Sub Leer_Cxp()
        'Codigo para leer la tabla encabezado y asignar valores a las variables globales estaticas
        strDesc = ""
        Try
            bolExisteCxp = False
            If bolMul = False Then 'Si NO es multicompania
                cnnBDNomCxp2.ConnectionString = modstrcnnBDNom  'Indico la cadena de conexion
                cnnBDNomCxp2.Open()                             'Abro la conexion
            End If
            strCxp = "SELECT * FROM NomCxp WHERE NomCxp_Cve = " & PreparaStr(strFolio)
            cmdCxp = New SqlCommand(strCxp, cnnBDNomCxp2)
            dapCxp.SelectCommand = New SqlCommand(strCxp, cnnBDNomCxp2)
            darCxp = cmdCxp.ExecuteReader()                 'Consulto las cuentas
            If darCxp.HasRows Then                          'Si existe el registro...
                If darCxp.Read() Then
                    'Obtengo los datos del registro
                    Try : strDesc = darCxp.GetString(9).Trim : Catch ex As Exception
                        strDesc = ""
                    End Try
                    bolExisteCxp = True
                End If
            End If
        Catch Exc As Exception      'Si hay error...
            MessageBox.Show(Exc.Message)
        Finally
            cmdCxp.Dispose()
            dapCxp.Dispose()
            darCxp.Close()
            If bolMul = False Then                  'Si NO es multicompania
                cnnBDNomCxp2.Close()    'Cierro la conexion
                cnnBDNomCxp2.Dispose()  'Libero recursos
            End If
        End Try
    End Sub    'Leer_Cxp

    ''' <summary>
    ''' intEmp stays 0 when no row matches. bolExisteEmp is cleared first, so a miss leaves it
    ''' False.
    ''' </summary>
    Private Sub Leer_Nemp()
        'Codigo para leer la tabla de Emp y retornar número de empleado
        intEmp = 0
        Try
            bolExisteEmp = False
            If bolMul = False Then 'Si NO es multicompania
                cnnBDNomEmp2.ConnectionString = modstrcnnBDNom  'Indico la cadena de conexion
                cnnBDNomEmp2.Open()                             'Abro la conexion
            End If
            strEmp = "SELECT * FROM vwNomNe WHERE aFol = " & PreparaStr(txtCve.Text)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp2)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp2)
            darEmp = cmdEmp.ExecuteReader()                 'Consulto las cuentas
            If darEmp.HasRows Then                          'Si existe el registro...
                If darEmp.Read() Then
                    'Obtengo los datos del registro
                    Try : intEmp = darEmp.GetInt32(1) : Catch ex As Exception
                        intEmp = 0
                    End Try
                    bolExisteEmp = True
                End If
            End If
        Catch Exc As Exception      'Si hay error...
            MessageBox.Show(Exc.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            If bolMul = False Then                  'Si NO es multicompania
                cnnBDNomEmp2.Close()    'Cierro la conexion
                cnnBDNomEmp2.Dispose()  'Libero recursos
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reads a time-clock export through fixed file number 1, so no other open file may hold that
    ''' number. Lines with errors show a message and the loop moves on to the next line; one bad
    ''' line does not stop the import.
    ''' </summary>
    Private Sub Carga_NomProtReloj()
        '----------------------------------------------------------------------------------------
        'Código para cargar las nóminas tal cual viene de los checadores electornicos de tiempo
        '----------------------------------------------------------------------------------------
        FileOpen(1, strTxt, OpenMode.Input)        'Abro el archivo de texto para leerlo
        Try
        intLinea = 0
        dasNomPro.Clear()                        'Vacío el DataSet de conceptos...
        davNomPro = New DataView          'Creo nuevamente el vist donde meteré mi información
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom      'Indico la conexión a usar
        cnnBDNomEmp.Open()                         'Abro la conexión
        While EOF(1) = False                       'Recorro todos los conceptos en el archivo de texto
            strLinea = LineInput(1)                'Obtengo cada uno de los registros
            If intLinea <> 0 Then           'Si esta no es la primera línea te la trabajo, sinó me la brinco
                ' Asignar_Variables must run before Asignar_strCve, because each concept key is
                ' chosen from the hours it reads.
                Asignar_Variables() 'Asigno las variables del registro de nóminas contenido en strLinea
                Asignar_strCve()
                Dim drwNomPro As DataRowView                    ' Los agregro como claves 
                Try     'Verifico que el registro no porte tipo de concepto no válido.
                    ' New rows go into davNomPro2, the view bound by Carga_NomProt2, so that load
                    ' must run first. Clearing dasNomPro above does not touch these rows.
                    drwNomPro = davNomPro2.AddNew()
                    drwNomPro.BeginEdit()                       ' Inicio Edición de registro.
                    ' "000" is the same key Carga_NomProt2 filters on, so imported rows match the
                    ' grid's reload filter.
                    drwNomPro("aCve") = "000"                 'Nomina para mostrar 
                    drwNomPro("aEmp") = strCveEmpReloj      'Número de empleado
                    drwNomPro("aNemp") = strNomCom          'Nombre del empleado
                    drwNomPro("aCla") = strCveCla    'Clave de la clase
                    drwNomPro("aDep") = strCveDep    'Clave del departamento  
                    drwNomPro("aPue") = strCvePue    'Clave del puesto
                    drwNomPro("aGpo") = strCveGpo         'grupo
                    drwNomPro("aCon0") = modCveOrd             'Clave del concepto ordinario
                    drwNomPro("aCon1") = strCve03           'Clave del concepto03 Horas Extra
                    drwNomPro("aCon2") = strCve06           'Clave del concepto06  
                    drwNomPro("aCon3") = strCve07           'Clave del concepto07 
                    drwNomPro("aCon4") = strCve46           'Clave del concepto46
                    drwNomPro("aCon5") = strCve05           'Clave del concepto05 
                    drwNomPro("aCon6") = strCve47           'Clave del concepto47  
                    ' Only seven concept/quantity pairs come from the clock file; slots 7 to 9 are
                    ' always blank keys with zero quantity.
                    drwNomPro("aCon7") = ""
                    drwNomPro("aCon8") = ""
                    drwNomPro("aCon9") = ""
                    drwNomPro("aCan0") = decHrsReloj            'Hrs trabajadas
                    drwNomPro("aCan1") = decHrsExtReloj         'Hrs Extras 
                    drwNomPro("aCan2") = decHrsCumpReloj          'Hrs cumpleanios
                    drwNomPro("aCan3") = decHrsPerGoceSueReloj         'Hrs  permiso goce sueldo
                    drwNomPro("aCan4") = decHrsDescLabReloj         'Hrs descanso laboral
                    drwNomPro("aCan5") = decHrsDiaFestReloj         'Hrs dia festivo
                    drwNomPro("aCan6") = decHrsFestLabReloj         'Hrs festivo laboral
                    drwNomPro("aCan7") = 0
                    drwNomPro("aCan8") = 0
                    drwNomPro("aCan9") = 0
                    drwNomPro("aTab") = cmbTab.SelectedIndex.ToString           'Tabulador
                    drwNomPro("aDes") = strDesc 'Descripcion del concepto
                    ' If cmbTab has no selection, SelectedItem is Nothing, ToString throws, and
                    ' the catch skips this line.
                    drwNomPro("aDesTab") = cmbTab.SelectedItem.ToString  'Descripcion del tabulador
                    drwNomPro.EndEdit()                      'Indico a la tabla que ya concluí de definir el registro, salvalo
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
            intLinea += 1                               'Paso a la siguiente línea
        End While

        Finally
        FileClose(1)                             'Cierro el archivo de texto
        cnnBDNomEmp.Close()                        'Cierro la conexión
        cnnBDNomEmp.Dispose()
        End Try
    End Sub        'Carga_NomProtReloj

    Private Sub Asignar_Variables()
        'Asigna las variables del archivo de texto, tal como viene de los checadores electronicos
        Dim aChecador() As String

        aChecador = Split(strLinea, strDelim)

        Try : strCveEmpReloj = aChecador(0) : Catch ex As Exception
            strCveEmpReloj = "0"
        End Try
        ' Left-pads the employee number to five characters, e.g. "42" becomes "00042". A value
        ' longer than five is left as it is.
        If Len(strCveEmpReloj) < 5 Then strCveEmpReloj = StrDup(5 - Len(strCveEmpReloj), "0") & strCveEmpReloj 'le agrego ceros
        ' Runs after padding, so Leer_Emp2 sees the five-character key.
        Leer_Emp2()
        ' A missing column raises an index error, which is caught and becomes 0. Val reads only
        ' the leading number, so "7.5h" gives 7.5 and "abc" gives 0.
        Try : decHrsReloj = CDec(Val(aChecador(1))) : Catch ex As Exception
            decHrsReloj = CDec(0)
        End Try
        Try : decHrsExtReloj = CDec(Val(aChecador(2))) : Catch ex As Exception
            decHrsExtReloj = CDec(0)
        End Try
        Try : decHrsCumpReloj = CDec(Val(aChecador(3))) : Catch ex As Exception
            decHrsCumpReloj = CDec(0)
        End Try
        Try : decHrsPerGoceSueReloj = CDec(Val(aChecador(4))) : Catch ex As Exception
            decHrsPerGoceSueReloj = CDec(0)
        End Try
        Try : decHrsDescLabReloj = CDec(Val(aChecador(5))) : Catch ex As Exception
            decHrsDescLabReloj = CDec(0)
        End Try
        Try : decHrsDiaFestReloj = CDec(Val(aChecador(6))) : Catch ex As Exception
            decHrsDiaFestReloj = CDec(0)
        End Try
        Try : decHrsFestLabReloj = CDec(Val(aChecador(7))) : Catch ex As Exception
            decHrsFestLabReloj = CDec(0)
        End Try
    End Sub

    ''' <summary>
    ''' A zero quantity gives an empty key, so that slot shows no concept. Overtime takes its key
    ''' from modCveHorExt; the other keys are fixed literals.
    ''' </summary>
    Private Sub Asignar_strCve()
        'Asigna las claves de concepto segun las horas leidas de los checadores electronicos
        If decHrsExtReloj = CDec(0) Then strCve03 = "" Else strCve03 = modCveHorExt
        If decHrsCumpReloj = CDec(0) Then strCve06 = "" Else strCve06 = "06"
        If decHrsPerGoceSueReloj = CDec(0) Then strCve07 = "" Else strCve07 = "07"
        If decHrsDescLabReloj = CDec(0) Then strCve46 = "" Else strCve46 = "46"
        If decHrsDiaFestReloj = CDec(0) Then strCve05 = "" Else strCve05 = "05"
        If decHrsFestLabReloj = CDec(0) Then strCve47 = "" Else strCve47 = "47"

    End Sub

    ''' <summary>
    ''' Uses file number 2 so it does not collide with file 1 in Carga_NomProtReloj. The count
    ''' includes the header line, so intMax is data rows plus one. Read errors are swallowed, and
    ''' intMax then holds the lines counted before the failure.
    ''' </summary>
    Private Sub Calcular_Registros()
        intReg = 0                                      'Iniciaizo mi contador
        Try
            FileOpen(2, strTxt, OpenMode.Input)         'Abro archivo de texto
            While Not EOF(2)                        'Mientras existan registros los voy a contando
                strLinea = LineInput(2)
                intReg += 1
            End While
        Catch ex As Exception
        Finally
            FileClose(2)                            'Cierro el archivo de texto
        End Try
        intMax = intReg                                 'Me guardos el valor del máximo
    End Sub   'Calcular_Registros

#Region " Carga Navegacion "

    Private Sub Carga_NomProt()
        Dim bolGrdEmp As Boolean = True
        Try
            dasNomPro.Clear()                                                           'Vacio el DataSet...
            cnnBDNomPro.ConnectionString = modstrcnnBDNom                               'Indico la cadena de conexion
            cnnBDNomPro.Open()                                                          'Abro la conexion
            ' Case bolGrdEmp compares against True, so a True bolNomVales selects the folio query.
            ' Its GROUP BY returns one row per employee and folio.
            Select Case bolNomVales
                Case False      'Por Clave de nómina 
                    strNomPro = "SELECT * FROM vwPro WHERE aCve  = " & PreparaStr(modClavePro)
                Case bolGrdEmp  'Por folio de vales
                    strNomPro = "SELECT NomNom_Emp AS aEmp, NomNom_FolNom AS aFol FROM NomNom GROUP BY NomNom_Emp, NomNom_FolNom HAVING NomNom_FolNom = " & PreparaStr(modClaveNomVales)
            End Select
            dapNomPro.SelectCommand = New SqlCommand(strNomPro, cnnBDNomPro)
            dapNomPro.Fill(dasNomPro, "tblNomPro")                                      'Lleno el DataSet    
            davNomPro = New DataView()                                                  'Creo el nuevo DataView...
            davNomPro = dasNomPro.Tables("tblNomPro").DefaultView                       'Apunto DataGrid al DataView
            grdNomPro.DataSource = davNomPro                                            'Hago que el DataGrid se alimente del DataView

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapNomPro.Dispose()
            cnnBDNomPro.Close()
            cnnBDNomPro.Dispose()
        End Try
    End Sub

    Private Sub Carga_NomProt2()
        'Llena grid de nómina con los empleados de la nómina produjo
        Try
            dasNomPro2.Clear()                                                           'Vacio el DataSet...
            cnnBDNomPro2.ConnectionString = modstrcnnBDNom                               'Indico la cadena de conexion
            cnnBDNomPro2.Open()                                                          'Abro la conexion
            strNomPro2 = "SELECT * FROM vwPro2 WHERE aCve  = " & PreparaStr("000")
            dapNomPro2.SelectCommand = New SqlCommand(strNomPro2, cnnBDNomPro2)
            dapNomPro2.Fill(dasNomPro2, "tblNomPro2")                                      'Lleno el DataSet    
            davNomPro2 = New DataView()                                                  'Creo el nuevo DataView...
            davNomPro2 = dasNomPro2.Tables("tblNomPro2").DefaultView                       'Apunto DataGrid al DataView
            grdNomPro2.DataSource = davNomPro2                                            'Hago que el DataGrid se alimente del DataView
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapNomPro2.Dispose()
            cnnBDNomPro2.Close()
            cnnBDNomPro2.Dispose()
        End Try
    End Sub

#End Region

    Private Sub Exhibe_Imagen()
        Try
            If Not IsNothing(imgImagen) Then            'Si la foto está asignada...
                ' Hidden before disposal so the PictureBox does not paint an image that has
                ' already been disposed.
                picEmp.Hide()
                imgImagen.Dispose()                     'Libero la foto anterior
            End If
            ' Image.FromFile keeps the file locked until disposed, which is why the previous image
            ' is disposed first. If loading fails, the error is swallowed and the picture stays
            ' hidden.
            imgImagen = System.Drawing.Image.FromFile(modPathEmpleados & strEmpImg)
            picEmp.Image = imgImagen
            picEmp.Show()                               'Despliego la foto
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Releases the file lock held by the last photo loaded in Exhibe_Imagen.
    ''' </summary>
    Private Sub Dispose_Imagen()
        Try
            If Not IsNothing(imgImagen) Then            'Si la foto está asignada...
                picEmp.Hide()
                imgImagen.Dispose()                     'Libero la foto
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region " Carga Formatos "

    Private Sub Botones_ImprimeModifica()
        ' Button 2 is also toggled by ActivarInactivar_Grabar, so the last caller decides its
        ' state.
        If davCdx.Count > 0 Then tbaPrincipal.Buttons(2).Enabled = True Else tbaPrincipal.Buttons(2).Enabled = False
    End Sub

    Private Sub Carga_FormatoCdx()
        strClave = StrDup(5, "0")   'Las claves deben ser de 5 caracteres numericos y rellenos con ceros, los inicializo
        Try
            dasCdx.Clear()                                          'Vacio el DataSet de claves indeterminadas...
            If bolMul = False Then 'Si NO es multicompania
                cnnBDNomCdx.ConnectionString = modstrcnnBDNom       'Indico la cadena de conexion
                cnnBDNomCdx.Open()                                  'Abro la conexion
            End If
            strCdx = "SELECT * FROM vwNom WHERE aEmp  = " & PreparaStr(strClave)              'Genero string que contenga el SELECT
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")                           'Lleno el DataSet    
            davCdx = New DataView()                                 'Creo el nuevo DataView...
            davCdx = dasCdx.Tables("tblCdx").DefaultView      'Apunto DataGrid al DataView
            grdCdx.DataSource = davCdx                              'Hago que el DataGrid se alimente del DataView
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            If bolMul = False Then  'Si NO es multicompañía
                cnnBDNomCdx.Close()                                 'Cierro conexion
                cnnBDNomCdx.Dispose()                               'Libero recursos
            End If
        End Try
    End Sub

#End Region

#Region " Carga sueldo neto "

    Private Sub Carga_SueNet()
        'Carga el grid del sueldo neto
        Try
            dasSueNet.Clear()                                                           'Vacio el DataSet...
            cnnBDNomSueNet.ConnectionString = modstrcnnBDNom                             'Indico la cadena de conexion
            cnnBDNomSueNet.Open()                                                       'Abro la conexion
            ' A constant SELECT with no table returns exactly one row of fourteen zero columns.
            ' Suffixes 1 and 2 are two parallel sets of figures, and the row gives the grid a
            ' bound row to display.
            strSueNet = "SELECT 0.00 AS aSue1, " & _
                                        "0.00 AS aIsp1, " & _
                                        "0.00 AS aIms1, " & _
                                        "0.00 AS aNet1, " & _
                                        "0.00 AS aSueDia1, " & _
                                        "0.00 AS aSueInt1, " & _
                                        "0.00 as aPor1, " & _
                                        "0.00 AS aSue2, " & _
                                        "0.00 AS aIsp2, " & _
                                        "0.00 AS aIms2, " & _
                                        "0.00 AS aNet2, " & _
                                        "0.00 AS aSueDia2, " & _
                                        "0.00 AS aSueInt2, " & _
                                        "0.00 as aPor2"
            dapSueNet.SelectCommand = New SqlCommand(strSueNet, cnnBDNomSueNet)
            dapSueNet.Fill(dasSueNet, "tabSueNet")                                      'Lleno el DataSet    
            davSueNet = New DataView()                                                  'Creo el nuevo DataView...
            davSueNet = dasSueNet.Tables("tabSueNet").DefaultView                       'Apunto DataGrid al DataView
            grdSueNet.DataSource = davSueNet                                            'Hago que el DataGrid se alimente del DataView
            ' Exit Sub inside Try still runs Finally, so the connection is closed.
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapSueNet.Dispose()
            cnnBDNomSueNet.Close()
            cnnBDNomSueNet.Dispose()
        End Try
    End Sub

#End Region

#Region " Inicializa datos "

    Private Sub Inicializar_Registro()
        'Inicializa todos los datos no fijos del formulario.
        txtCon.Enabled = True
        txtCon.Text = ""
        ActivarInactivar_Registro(False)
    End Sub

    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        'ACtiva el botón de grabar por si requiere ser grabado alguna información del diseño anterior que se desee conservar
        tbaPrincipal.Buttons(2).Enabled = bolValor
    End Sub

    Private Sub Inicializa_Totales()
        txtTotSub.Text = ""
        lblTotIng.Text = ""
        lblTotDed.Text = ""
        lblTotNom.Text = ""
        lblIng.Text = ""
        lblDed.Text = ""
        fraSub.Visible = False
    End Sub

    Private Sub Inicializa_Fec()
        'inicializa todos los datos no fijos del formulario
        dtpFec1.Value = Today
        dtpFec2.Value = Today
        cmbTab.Enabled = False
        dtpFec1.Enabled = False
        dtpFec2.Enabled = False
        btnEmp.Visible = False
        lblNumEmp.Text = ""
    End Sub

    ''' <summary>
    ''' Verifica_Borrar runs before any field is cleared. picEmp.Image is set to Nothing without
    ''' disposing imgImagen; Dispose_Imagen releases it.
    ''' </summary>
    Private Sub Inicializa_RegEmp()
        'inicializa todos los datos no fijos del formulario relativos al empleado
        Verifica_Borrar()
        mnuCalcFiniquito.Enabled = False
        decPriDom = 0
        bolStaOrd = False
        bolGrabar = False
        With nupPag
            ' The page counter goes back to 1 before being disabled, so the next employee starts
            ' on the first page.
            .Value = 1
            .Enabled = False
        End With
        txtEmp.Text = ""
        lblEmp.Text = ""
        lblCla.Text = ""
        lblDesCla.Text = ""
        lblDep.Text = ""
        lblDesDep.Text = ""
        lblPue.Text = ""
        lblDesPue.Text = ""
        lblSue.Text = ""
        lblInt.Text = ""     'Integrado
        lblBas.Text = ""     'Base
        'limpio la entrada de datos
        picEmp.Image = Nothing
        ErrorProv.SetError(txtEmp, "")
        txtEmp.Enabled = False
        btnCalcDed.Visible = False
    End Sub

#End Region

End Class
