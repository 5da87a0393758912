Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    '************************************************************************************
    '* DECLARACION DE VARIABLES GLOBALES DE CLASE.
    '************************************************************************************
    '= = = = = = = = = F I N     V A R I A B L E S     G L O B A L E S = = = = = = = =

    '************************************************************************************
    '* SE CARGAN LOS REGISTROS DE PERCEPCIONES Y DEDUCCIONES, 
    '* TODOS LOS DEPARTAMENTOS
    '************************************************************************************
    Private Sub Cargar_NominaDep()
        '* Carga el DataView (davDep) con los registros de Departamentos.
        Cargar_Dep()

        '* Se crea el DataView (davNom) para almacenar los registros del grid (Acumulados).
        '***** (Ver sección "DECLARACION DE ESTRUCTURA DE DataView (davNom)")
        Crear_davNom()

        '* Inicializando la Conexión a la BD (cnnBDNomDep)
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        ' The income and deduction loads attach cnnBDNomIngr and cnnBDNomEgre to their commands.
        ' All four connections stay open until after the department loop.
        cnnBDNomDep.Open()
        '* Inicializando la Conexión a la BD (cnnBDNomIngr)
        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()
        '* Inicializando la Conexión a la BD (cnnBDNomEgre)
        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()
        '* Inicializando la Conexión a la BD (cnnBDNomCon)
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()

        '* Inicializando variables.
        intMax = davDep.Count
        ' intMax holds the department count before Parametros_ProgressBar runs; the loop then
        ' calls PerformStep once per department.
        Parametros_ProgressBar()
        ' intCri is saved here and restored after the loop, so any change made to it while loading
        ' departments does not outlast this run.
        intCriAnt = intCri

        '* Inicia ciclo filtrando cada Departamento.
        For intI = 0 To davDep.Count - 1
            ' Stepping before the Try advances the bar even when a department fails.
            PBar1.PerformStep()
            Try
                '* Obtiene los datos del Departamento actual.
                dr2 = dasDep.Tables("tabDep").Rows(intI)
                strClave = dr2.Item("aCve")  '* Clave del Departamento.
                strNomc = dr2.Item("aDes")   '* Nombre del Departamento.
                '* Se carga "Ingresos" (Percepciones).
                Carga_davIngrDep()
                '***** (Ver sección "ESTRUCTURA DE FUNCION Carga_davIngrDep")
                Carga_ConIngr()
                '* Se carga "Egresos" (Deducciones).
                Carga_davEgreDep()
                '***** (Ver sección "ESTRUCTURA DE FUNCION Carga_davEgreDep")
                Carga_ConEgre()

                '* Se verifica si el DataView(Percepciones) tiene un mayor número de registros.
                If davIngr.Count > davEgre.Count Then
                    '* Entonces el ciclo lo hará dependiendo las Percepciones ("Ingresos").
                    For intIngr = 0 To davIngr.Count - 1
                        ' The outer Catch covers reading the row itself; the inner one covers the
                        ' field conversions and the grid insert. Either shows its message and
                        ' continues with the next index.
                        Try
                            '* Se genera un DataRow con la información del régistro actual (Percepciones).
                            dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                            Try
                                '* Se gerán variables con la información del DataRow Ingresos.
                                strConI = dr1.Item("aPos") '* Clave del Concepto.
                                strNconI = dr1.Item("aDcon") '* Nombre del Concepto.
                                ' A DBNull in any of these columns makes the conversion throw. The
                                ' inner Catch shows the message, no grid row is added for this
                                ' index, and the loop moves on.
                                decCanI = dr1.Item("aCan") '* Cantidad.
                                strUnidI = dr1.Item("aUni") '* Clave de la Unidad en la que está medido el Concepto.
                                If decCanI = 0 Then '* No hay cantidad en Percepciones.
                                    decUniI = dr1.Item("aExt") '* Valor Unitario (Monto).
                                Else
                                    decUniI = dr1.Item("aExt") / decCanI '* Valor Unitario (Monto dividido entre la Cantidad).
                                End If
                                decExtI = dr1.Item("aExt") '* Valor (Monto del Concepto).

                                '* Se compara la contabilidad vs. las Deducciones.
                                If intIngr > davEgre.Count - 1 Then  '* No hay suficientes Deducciones.
                                    '* Si ya no hay deducciones, se inicializan las del concepto de Egresos.
                                    strConE = "" '* Clave del Concepto.
                                    strNconE = "" '* Nombre del Concepto.
                                    decCanE = 0 '* Cantidad.
                                    strUnidE = ""
                                    decUniE = 0
                                    decExtE = 0
                                    decSub = 0
                                Else  '* Hay registros suficientes de Deducciones.
                                    '* Se lee el registro de la Deducción.
                                    dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)
                                    '* Se gerán variables con la información del DataRow Egresos.
                                    strConE = dr2.Item("aPos") '* Clave del Concepto.
                                    strNconE = dr2.Item("aDcon") '* Nombre del Concepto.
                                    decCanE = dr2.Item("aCan") '* Cantidad.
                                    strUnidE = dr2.Item("aUni") '* Clave de la Unidad en la que está medido el Concepto.
                                    ' The unit value is the amount over the quantity: aExt 1500
                                    ' with aCan 3 gives 500. A zero quantity takes the full amount
                                    ' instead, so the division never runs with a zero divisor.
                                    If decCanE = 0 Then '* No hay cantidad en Deducciones.
                                        decUniE = dr2.Item("aExt") '* Valor Unitario (Monto).
                                    Else
                                        decUniE = dr2.Item("aExt") / decCanE '* Valor Unitario (Monto dividido entre la Cantidad).
                                    End If
                                    decExtE = dr2.Item("aExt") '* Valor (Monto del Concepto).
                                    ' The subsidy is read only for the concept whose key equals
                                    ' modCveIspt. Every other deduction carries 0, so no earlier
                                    ' subsidy reaches its row.
                                    If modCveIspt = strConE Then '* La clave es la del Impuesto Sobre la Renta.
                                        decSub = dr2.Item("aSub") '* Se obtiene el valor del Subsidio al Empleo.
                                    Else
                                        decSub = 0
                                    End If
                                End If

                                '* Se carga la información al DataGrid.
                                Registrar_EnGrid()
                                '***** (Ver sección "ESTRUCTURA DE SUBRUTINA Registrar_EnGrid")
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Next intIngr
                Else '* Se verifica si el DataView(Deducciones) tiene un mayor número de registros.
                    '* Entonces el ciclo lo hará dependiendo de las Deducciones ("Egresos").
                    For intEgre = 0 To davEgre.Count - 1
                        Try
                            '* Se genera un DataRow con la información del régistro actual (Deducciones).
                            dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                            Try
                                '* Se gerán variables con la información del DataRow Egresos.
                                strConE = dr1.Item("aPos") '* Clave del Concepto.
                                strNconE = dr1.Item("aDcon") '* Nombre del Concepto.
                                decCanE = dr1.Item("aCan") '* Cantidad.
                                strUnidE = dr1.Item("aUni") '* Clave de la Unidad en la que está medido el Concepto.
                                If decCanE = 0 Then '* No hay cantidad en Deducciones.
                                    decUniE = dr1.Item("aExt") '* Valor Unitario (Monto).
                                Else
                                    decUniE = dr1.Item("aExt") / decCanE '* Valor Unitario (Monto dividido entre la Cantidad).
                                End If
                                decExtE = dr1.Item("aExt") '* Valor (Monto del Concepto).
                                ' The subsidy is kept only for the modCveIspt concept; every other
                                ' deduction carries 0.
                                If modCveIspt = strConE Then '* La clave es la del Impuesto Sobre la Renta.
                                    decSub = dr1.Item("aSub") '* Se obtiene el valor del Subsidio al Empleo.
                                Else
                                    decSub = 0
                                End If

                                '* Se compara la contabilidad vs. las Percepciones.
                                If intEgre > davIngr.Count - 1 Then  '* No hay suficientes Percepciones ("Ingresos").
                                    '* Si ya no hay percepciones, se inicializan las del concepto de Ingresos.
                                    strConI = "" '* Clave del Concepto.
                                    strNconI = "" '* Nombre del Concepto.
                                    decCanI = 0 '* Cantidad.
                                    strUnidI = ""
                                    decUniI = 0
                                    decExtI = 0
                                Else  '* Hay registros suficientes de Percepciones.
                                    '* Se lee el registro de la Percepción.
                                    dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)
                                    '* Se gerán variables con la información del DataRow Ingresos.
                                    strConI = dr2.Item("aPos") '* Clave del Concepto.
                                    strNconI = dr2.Item("aDcon") '* Nombre del Concepto.
                                    decCanI = dr2.Item("aCan") '* Cantidad.
                                    strUnidI = dr2.Item("aUni") '* Clave de la Unidad en la que está medido el Concepto.
                                    ' Same rule as for deductions: amount over quantity, or the
                                    ' full amount when the quantity is zero.
                                    If decCanI = 0 Then '* No hay cantidad en Percepciones.
                                        decUniI = dr2.Item("aExt") '* Valor Unitario (Monto).
                                    Else
                                        decUniI = dr2.Item("aExt") / decCanI '* Valor Unitario (Monto dividido entre la Cantidad).
                                    End If
                                    decExtI = dr2.Item("aExt") '* Valor (Monto del Concepto).
                                End If

                                '* Se carga la información al DataGrid.
                                Registrar_EnGrid()
                                '***** (Ver sección "ESTRUCTURA DE SUBRUTINA Registrar_EnGrid")
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Next intEgre
                End If
            Catch ex As Exception
                ' A failure for one department shows its message, and the loop continues with the
                ' next department.
                MessageBox.Show(ex.Message)
            End Try
            ' The grid's current row moves by one per department, however many rows
            ' Registrar_EnGrid added for it.
            grdEmp.UnSelect(grdEmp.CurrentRowIndex)
            grdEmp.CurrentRowIndex = intI + 1
        Next intI
        ' The value saved before the loop is restored here, before the connections are closed.
        intCri = intCriAnt
        '* Cerrando las Conexiones.
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        '* Cerrando las Conexiones.
        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()
        '* Cerrando las Conexiones.
        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()
        '* Cerrando las Conexiones.
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        ' The bar is hidden only after all connections are closed. Cargar_NominaTot hides it the
        ' same way without stepping it.
        PBar1.Visible = False
    End Sub

    '************************************************************************************
    '* SE CARGAN LOS REGISTROS DE PERCEPCIONES Y DEDUCCIONES, 
    '* SIN DEPARTAMENTO.
    '************************************************************************************
    Private Sub Cargar_NominaTot()
        '* Se crea el DataView (davNom) para almacenar los registros del grid (Acumulados).
        '***** (Ver sección "DECLARACION DE ESTRUCTURA DE DataView (davNom)")
        Crear_davNom()

        '* Inicializando la Conexión a la BD (cnnBDNomDep)
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        '* Inicializando la Conexión a la BD (cnnBDNomIngr)
        cnnBDNomIngr.ConnectionString = modstrcnnBDNom
        cnnBDNomIngr.Open()
        '* Inicializando la Conexión a la BD (cnnBDNomEgre)
        cnnBDNomEgre.ConnectionString = modstrcnnBDNom
        cnnBDNomEgre.Open()
        '* Inicializando la Conexión a la BD (cnnBDNomCon)
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()

        '* Inicializando variables.
        intCriAnt = intCri
        '* Se carga "Ingresos" (Percepciones).
        Carga_davIngrTot()
        '***** (Ver sección "ESTRUCTURA DE FUNCION Carga_davIngrTot")
        Carga_ConIngr()
        '* Se carga "Egresos" (Deducciones).
        Carga_davEgreTot()
        '***** (Ver sección "ESTRUCTURA DE FUNCION Carga_davEgreTot")
        Carga_ConEgre()

        ' This is set after Crear_davNom, which overwrites strClave, so this key and label reach
        ' every grid row of the totals run.
        strClave = "000"
        ' This label and the key "000" mark the single combined group in place of a department.
        strNomc = "TOTAL DEPARTAMENTOS"

        '* Se verifica si el DataView(Percepciones) tiene un mayor número de registros.
        If davIngr.Count > davEgre.Count Then
            '* Entonces el ciclo lo hará dependiendo las Percepciones ("Ingresos").
            For intIngr = 0 To davIngr.Count - 1
                Try
                    '* Se genera un DataRow con la información del régistro actual (Percepciones).
                    dr1 = dasIngr.Tables("tabIngr").Rows(intIngr)
                    Try
                        '* Se gerán variables con la información del DataRow Ingresos.
                        strConI = dr1.Item("aPos") '* Clave del Concepto.
                        strNconI = dr1.Item("aDcon") '* Nombre del Concepto.
                        decCanI = dr1.Item("aCan") '* Cantidad.
                        strUnidI = dr1.Item("aUni") '* Clave de la Unidad en la que está medido el Concepto.
                        If decCanI = 0 Then '* No hay cantidad en Percepciones.
                            decUniI = dr1.Item("aExt") '* Valor Unitario (Monto).
                        Else
                            decUniI = dr1.Item("aExt") / decCanI '* Valor Unitario (Monto dividido entre la Cantidad).
                        End If
                        decExtI = dr1.Item("aExt") '* Valor (Monto del Concepto).

                        '* Se compara la contabilidad vs. las Deducciones.
                        If intIngr > davEgre.Count - 1 Then  '* No hay suficientes Deducciones.
                            '* Si ya no hay deducciones, se inicializan las del concepto de Egresos.
                            strConE = "" '* Clave del Concepto.
                            strNconE = "" '* Nombre del Concepto.
                            decCanE = 0 '* Cantidad.
                            strUnidE = ""
                            decUniE = 0
                            decExtE = 0
                            decSub = 0
                        Else  '* Hay registros suficientes de Deducciones.
                            '* Se lee el registro de la Deducción.
                            dr2 = dasEgre.Tables("tabEgre").Rows(intIngr)
                            '* Se gerán variables con la información del DataRow Egresos.
                            strConE = dr2.Item("aPos") '* Clave del Concepto.
                            strNconE = dr2.Item("aDcon") '* Nombre del Concepto.
                            decCanE = dr2.Item("aCan") '* Cantidad.
                            strUnidE = dr2.Item("aUni") '* Clave de la Unidad en la que está medido el Concepto.
                            ' Amount over quantity, or the full amount when the quantity is zero.
                            If decCanE = 0 Then '* No hay cantidad en Deducciones.
                                decUniE = dr2.Item("aExt") '* Valor Unitario (Monto).
                            Else
                                decUniE = dr2.Item("aExt") / decCanE '* Valor Unitario (Monto dividido entre la Cantidad).
                            End If
                            decExtE = dr2.Item("aExt") '* Valor (Monto del Concepto).
                            ' The subsidy is kept only for the modCveIspt concept; every other
                            ' deduction carries 0.
                            If modCveIspt = strConE Then '* La clave es la del Impuesto Sobre la Renta.
                                decSub = dr2.Item("aSub") '* Se obtiene el valor del Subsidio al Empleo.
                            Else
                                decSub = 0
                            End If
                        End If

                        '* Se carga la información al DataGrid.
                        Registrar_EnGrid()
                        '***** (Ver sección "ESTRUCTURA DE SUBRUTINA Registrar_EnGrid")
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next intIngr
        Else '* Se verifica si el DataView(Deducciones) tiene un mayor número de registros.
            '* Entonces el ciclo lo hará dependiendo de las Deducciones ("Egresos").
            For intEgre = 0 To davEgre.Count - 1
                Try
                    '* Se genera un DataRow con la información del régistro actual (Deducciones).
                    dr1 = dasEgre.Tables("tabEgre").Rows(intEgre)
                    Try
                        '* Se gerán variables con la información del DataRow Egresos.
                        strConE = dr1.Item("aPos") '* Clave del Concepto.
                        strNconE = dr1.Item("aDcon") '* Nombre del Concepto.
                        decCanE = dr1.Item("aCan") '* Cantidad.
                        strUnidE = dr1.Item("aUni") '* Clave de la Unidad en la que está medido el Concepto.
                        If decCanE = 0 Then '* No hay cantidad en Deducciones.
                            decUniE = dr1.Item("aExt") '* Valor Unitario (Monto).
                        Else
                            decUniE = dr1.Item("aExt") / decCanE '* Valor Unitario (Monto dividido entre la Cantidad).
                        End If
                        decExtE = dr1.Item("aExt") '* Valor (Monto del Concepto).
                        ' The subsidy is kept only for the modCveIspt concept; every other
                        ' deduction carries 0.
                        If modCveIspt = strConE Then '* La clave es la del Impuesto Sobre la Renta.
                            decSub = dr1.Item("aSub") '* Se obtiene el valor del Subsidio al Empleo.
                        Else
                            decSub = 0
                        End If

                        '* Se compara la contabilidad vs. las Percepciones.
                        If intEgre > davIngr.Count - 1 Then  '* No hay suficientes Percepciones ("Ingresos").
                            '* Si ya no hay percepciones, se inicializan las del concepto de Ingresos.
                            strConI = "" '* Clave del Concepto.
                            strNconI = "" '* Nombre del Concepto.
                            decCanI = 0 '* Cantidad.
                            strUnidI = ""
                            decUniI = 0
                            decExtI = 0
                        Else  '* Hay registros suficientes de Percepciones.
                            '* Se lee el registro de la Percepción.
                            dr2 = dasIngr.Tables("tabIngr").Rows(intEgre)
                            '* Se gerán variables con la información del DataRow Ingresos.
                            strConI = dr2.Item("aPos") '* Clave del Concepto.
                            strNconI = dr2.Item("aDcon") '* Nombre del Concepto.
                            decCanI = dr2.Item("aCan") '* Cantidad.
                            strUnidI = dr2.Item("aUni") '* Clave de la Unidad en la que está medido el Concepto.
                            ' Amount over quantity, or the full amount when the quantity is zero.
                            If decCanI = 0 Then '* No hay cantidad en Percepciones.
                                decUniI = dr2.Item("aExt") '* Valor Unitario (Monto).
                            Else
                                decUniI = dr2.Item("aExt") / decCanI '* Valor Unitario (Monto dividido entre la Cantidad).
                            End If
                            decExtI = dr2.Item("aExt") '* Valor (Monto del Concepto).
                        End If

                        '* Se carga la información al DataGrid.
                        Registrar_EnGrid()
                        '***** (Ver sección "ESTRUCTURA DE SUBRUTINA Registrar_EnGrid")
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next intEgre
        End If

        intCri = intCriAnt
        '* Cerrando las Conexiones.
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        '* Cerrando las Conexiones.
        cnnBDNomIngr.Close()
        cnnBDNomIngr.Dispose()
        '* Cerrando las Conexiones.
        cnnBDNomEgre.Close()
        cnnBDNomEgre.Dispose()
        '* Cerrando las Conexiones.
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        PBar1.Visible = False
    End Sub

    '************************************************************************************
    '* ESTRUCTURA DE SUBRUTINA Registrar_EnGrid
    '* Se agrega un registro al DataView (davNom) con los valores actuales.
    '************************************************************************************
    Private Sub Registrar_EnGrid()
        Try
            ' Every column is taken from class-level fields, so a field not assigned for the
            ' current pairing keeps the value it had for the previous row.
            Dim drvNom As DataRowView = davNom.AddNew()
            drvNom.BeginEdit()
            drvNom("aCve") = strClave
            ' Trim on a Nothing string throws. The Catch shows the message before EndEdit runs.
            drvNom("aNom") = strNomc.Trim()
            drvNom("aIngCve") = strConI
            drvNom("aIngNom") = strNconI.Trim()
            drvNom("aIngCan") = decCanI
            drvNom("aIngUnid") = strUnidI
            drvNom("aIngUnit") = decUniI
            drvNom("aIngExe") = decExe
            drvNom("aIngExt") = decExtI
            drvNom("aEgrCve") = strConE.Trim()
            drvNom("aEgrNom") = strNconE.Trim()
            drvNom("aEgrCan") = decCanE
            drvNom("aEgrUnid") = strUnidE
            drvNom("aEgrUnit") = decUniE
            drvNom("aEgrExt") = decExtE
            drvNom("aRfc") = strRfc
            drvNom("aCurp") = strCur
            drvNom("aIms") = strIms
            drvNom("aCla") = strCveCla
            drvNom("aNcla") = strNomCla
            drvNom("aPue") = strCvePue
            drvNom("aNpue") = strNomPue
            drvNom("aDep") = strCveDep
            drvNom("aNdep") = strNomDep
            drvNom("aGpo") = strCveGpo
            drvNom("aNgpo") = strNomGpo
            drvNom("aFecIng") = strFecIng
            drvNom("aSalDia") = decSueDia
            drvNom("aSalInt") = decSueInt
            drvNom("aSub") = decSub
            drvNom("aFecBaj") = strFecBaj
            ' These repeat the department key and name, trimmed, alongside aCve and aNom.
            drvNom("aDepNom") = strClave.Trim()
            drvNom("aNdepNom") = strNomc.Trim()
            ' EndEdit commits the row started by AddNew into tabNom; without it the row stays
            ' pending in the view.
            drvNom.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    '************************************************************************************
    '* DECLARACION DE ESTRUCTURA DE DataView (davNom)
    '************************************************************************************
    Private Sub Crear_davNom()
        ' This overwrites strClave, so callers must set the department key after calling
        ' Crear_davNom. davNom takes its columns from vwNomina, and Registrar_EnGrid writes to
        ' those column names, so each one must exist in the view.
        strClave = "00000"
        Try
            '* Inicializando la Conexión a la BD (cnnBDNom)
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT * FROM vwNomina WHERE aCve = @aCve"
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            ' A Nothing key is sent as DBNull.Value so the parameter is always present.
            dapNom.SelectCommand.Parameters.AddWithValue("@aCve", If(CObj(strClave), DBNull.Value))
            dasNom = New DataSet
            dapNom.Fill(dasNom, "tabNom")
            datNom = dasNom.Tables("tabNom")
            If Not dasNom Is Nothing Then
                davNom = New DataView
                davNom = dasNom.Tables("tabNom").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '* ESTRUCTURA DE FUNCION Carga_davIngr
    '* Se cargan las Percepciones del Empleado.
    '************************************************************************************
    Private Sub Carga_davIngr()
        Try
            ' Both cases build the same call. For any other modTipRep the adapter keeps whatever
            ' SelectCommand it already had.
            Select Case modTipRep
                Case 0, 1
                    dapIngr.SelectCommand = CrearComandoSp("sp_AcumEmp3", cnnBDNomIngr, strFec1, strFec2, strClave, "0", "1")
                Case 2
                    dapIngr.SelectCommand = CrearComandoSp("sp_AcumEmp3", cnnBDNomIngr, strFec1, strFec2, strClave, "0", "1")
            End Select
            strIngr = dapIngr.SelectCommand.CommandText
            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")
            datIngr = dasIngr.Tables("tabIngr")
            If Not dasIngr Is Nothing Then
                davIngr = New DataView
                ' Callers take the count from davIngr and the rows from dasIngr.Tables("tabIngr"),
                ' so both must come from the same Fill. If Fill throws, davIngr becomes an empty
                ' view, as the new DataSet is empty.
                davIngr = dasIngr.Tables("tabIngr").DefaultView
            End If
        Catch ex As Exception
            davIngr = New DataView(New DataTable("tabIngr"))
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' davIngr is still read by the caller after this Finally runs.
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '* ESTRUCTURA DE FUNCION Carga_davIngrDep
    '* Se cargan las Percepciones del Departamento.
    '************************************************************************************
    Private Sub Carga_davIngrDep()
        Try
            dapIngr.SelectCommand = CrearComandoSp("sp_AcumDepto", cnnBDNomIngr, strFec1, strFec2, strClave, "0", "1")
            strIngr = dapIngr.SelectCommand.CommandText
            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")
            datIngr = dasIngr.Tables("tabIngr")
            If Not dasIngr Is Nothing Then
                davIngr = New DataView
                davIngr = dasIngr.Tables("tabIngr").DefaultView
            End If
        Catch ex As Exception
            davIngr = New DataView(New DataTable("tabIngr"))
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '* ESTRUCTURA DE FUNCION Carga_davIngrTot
    '* Se cargan las Percepciones totales (o del Departamento capturado).
    '************************************************************************************
    Private Sub Carga_davIngrTot()
        Try
            ' Only an exactly empty text selects the all-departments procedure. Any other text,
            ' including spaces, is passed to sp_AcumDepto as its department key.
            If txtDep.Text = "" Then
                dapIngr.SelectCommand = CrearComandoSp("sp_AcumTot2", cnnBDNomIngr, strFec1, strFec2, "0", "1")
            Else
                dapIngr.SelectCommand = CrearComandoSp("sp_AcumDepto", cnnBDNomIngr, strFec1, strFec2, txtDep.Text, "0", "1")
            End If
            strIngr = dapIngr.SelectCommand.CommandText
            dasIngr = New DataSet
            dapIngr.Fill(dasIngr, "tabIngr")
            datIngr = dasIngr.Tables("tabIngr")
            If Not dasIngr Is Nothing Then
                davIngr = New DataView
                davIngr = dasIngr.Tables("tabIngr").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIngr.Dispose()
            dasIngr.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '* ESTRUCTURA DE FUNCION Carga_davEgre
    '* Se cargan las Deducciones del Empleado.
    '************************************************************************************
    Private Sub Carga_davEgre()
        Try
            ' The fourth value is "1" for deductions, where Carga_davIngr passes "0"; the rest of
            ' the call is the same.
            dapEgre.SelectCommand = CrearComandoSp("sp_AcumEmp3", cnnBDNomEgre, strFec1, strFec2, strClave, "1", "1")
            strEgre = dapEgre.SelectCommand.CommandText
            dasEgre = New DataSet
            dapEgre.Fill(dasEgre, "tabEgre")
            datEgre = dasEgre.Tables("tabEgre")
            If Not dasEgre Is Nothing Then
                davEgre = New DataView
                davEgre = dasEgre.Tables("tabEgre").DefaultView
            End If
        Catch ex As Exception
            davEgre = New DataView(New DataTable("tabEgre"))
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '* ESTRUCTURA DE FUNCION Carga_davEgreDep
    '* Se cargan las Deducciones del Departamento.
    '************************************************************************************
    Private Sub Carga_davEgreDep()
        Try
            ' The fourth value is "1" here and "0" in Carga_davIngrDep; that flag is the only
            ' difference between the two calls.
            dapEgre.SelectCommand = CrearComandoSp("sp_AcumDepto", cnnBDNomEgre, strFec1, strFec2, strClave, "1", "1")
            strEgre = dapEgre.SelectCommand.CommandText
            dasEgre = New DataSet
            dapEgre.Fill(dasEgre, "tabEgre")
            datEgre = dasEgre.Tables("tabEgre")
            If Not dasEgre Is Nothing Then
                davEgre = New DataView
                davEgre = dasEgre.Tables("tabEgre").DefaultView
            End If
        Catch ex As Exception
            davEgre = New DataView(New DataTable("tabEgre"))
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEgre.Dispose()
            dasEgre.Dispose()
        End Try
    End Sub

    Private Function CrearComandoSp(ByVal strSp As String, ByVal cnn As SqlConnection, ByVal ParamArray valores() As String) As SqlCommand
        Dim cmd As New SqlCommand()
        Dim nombres(valores.Length - 1) As String
        cmd.Connection = cnn
        For i As Integer = 0 To valores.Length - 1
            nombres(i) = "@p" & i.ToString()
            cmd.Parameters.AddWithValue(nombres(i), If(CObj(valores(i)), DBNull.Value))
        Next
        ' Only the values travel as parameters; the procedure name goes into the text exactly as
        ' passed. With no values the text ends right after the name.
        cmd.CommandText = "EXEC " & strSp & " " & String.Join(", ", nombres)
        Return cmd
    End Function

End Class
