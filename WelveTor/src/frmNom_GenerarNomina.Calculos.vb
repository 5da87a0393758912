' Computes payroll amounts for one employee and turns that employee's payroll XML into a signed
' and stamped electronic invoice file. The calculation routines read sums and rows from the
' payroll database or the current grid row, and leave their results in form-level fields such as
' decIngresoGravable, decHrsExt, strTipInc and intDiasHe. The XML routines share the documents
' NominaCfdi, NominaComplemento, NominaCompleta and NominaTimbrada. AdjuntaComplementoNom builds
' NominaCompleta, remueveBlancos strips empty attributes but keeps the seal and certificate ones,
' FirmaNom fills those three attributes, and TimbraNom sends the file out for stamping. Outcome
' messages land in strMsgTim, which Grabar_ArchivoTxt writes to a log that Exhibe_ArchivoTxt
' opens.
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Xml
Imports System.Drawing.Color
Imports System.Text
Imports System.ServiceModel

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Taxable income over all of the employee's NomNom rows with NomNom_Tip "0": the sum of
    ''' NomNom_Ext minus the sum of NomNom_Exe, stored in decIngresoGravable. For example, 10000
    ''' total and 2500 exempt give 7500.
    ''' </summary>
    Private Sub Calcular_IngresoGravable1()

        cnnBDSum.ConnectionString = modstrcnnBDNom
        cnnBDSum.Open()
        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(mNumEmp) & " AND NomNom_Tip = " & PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' SUM over no matching rows returns NULL, and converting that DBNull to a decimal
            ' throws, so the Catch turns "no rows" into 0.
            DecTotIngresos = cmdSum.ExecuteScalar()
        Catch exc As System.Exception
            DecTotIngresos = 0
        End Try


        strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(mNumEmp) & " AND NomNom_Tip = " & PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotExento = cmdSum.ExecuteScalar()
        Catch exc As System.Exception
            decTotExento = 0
        End Try

        decIngresoGravable = (DecTotIngresos - decTotExento)

        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Same taxable-income rule as Calcular_IngresoGravable1, but only NomNom_Pos "16" and "17"
    ''' rows are counted. For example, incomes 3000 and 1000 with exemptions 500 and 0 give 3500.
    ''' </summary>
    Private Sub Calcular_IngresoGravable2()

        cnnBDSum.ConnectionString = modstrcnnBDNom
        cnnBDSum.Open()

        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(mNumEmp) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr("16")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decIng16 = cmdSum.ExecuteScalar()
        Catch exc As System.Exception
            decIng16 = 0
        End Try

        strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(mNumEmp) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr("16")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decExe16 = cmdSum.ExecuteScalar()
        Catch exc As System.Exception
            decExe16 = 0
        End Try

        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(mNumEmp) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr("17")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decIng17 = cmdSum.ExecuteScalar()
        Catch exc As System.Exception
            decIng17 = 0
        End Try

        strSum = "SELECT SUM(NomNom_Exe) FROM NomNom WHERE NomNom_Emp = " & PreparaStr(mNumEmp) & " AND NomNom_Tip = " & PreparaStr("0") & " AND NomNom_Pos = " & PreparaStr("17")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decExe17 = cmdSum.ExecuteScalar()
        Catch exc As System.Exception
            decExe17 = 0
        End Try

        ' Each of the four sums falls back to 0 on NULL or error, so a missing position simply
        ' drops out of the result.
        decIngresoGravable = (decIng16 + decIng17) - decExe16 - decExe17

        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Finds the employee's incapacity record with the latest NomInc_Fef and keeps its type in
    ''' strTipInc as a two-character code. bolExisteInc tells callers whether any record was found.
    ''' </summary>
    Private Sub Leer_TipoIncapacidad()
        Try

            bolExisteInc = False
            ' Valor por default = Enfermedad General
            strTipInc = "01"

            cnnBDNomInc.ConnectionString = modstrcnnBDNom
            cnnBDNomInc.Open()


            ' Descending order on the end date makes the single Read below return the most recent
            ' record.
            strInc = "SELECT NomInc_Cve AS aCve, NomInc_Emp AS aEmp, '-' AS aNomc, NomInc_Fei AS aFei, " & "NomInc_Fef AS aFef, NomInc_Dia AS aDia, NomInc_Tip AS aTip, '-' AS aDtip, NomInc_SalInt AS aSalInt FROM NomInc " & "WHERE NomInc_Emp = " & PreparaStr(mNumEmp) & "ORDER BY aFef DESC"
            cmdInc = New SqlCommand(strInc, cnnBDNomInc)
            dapInc.SelectCommand = New SqlCommand(strInc, cnnBDNomInc)
            darInc = cmdInc.ExecuteReader()
            If darInc.HasRows Then
                If darInc.Read() Then
                    Try
                        ' Column 6 is aTip. A NULL or non-string value lands in the Catch and
                        ' keeps the default.
                        strTipInc = darInc.GetString(6).Trim
                    Catch exc As System.Exception
                        strTipInc = "01"
                    End Try
                    ' Left-pads with zeros to two characters, so "1" becomes "01".
                    strTipInc = StrDup(2 - Len(strTipInc), "0") & strTipInc
                    bolExisteInc = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            ' The Finally releases the command, adapter, reader and connection whether or not a
            ' row was read.
            cmdInc.Dispose()
            dapInc.Dispose()
            darInc.Close()
            cnnBDNomInc.Close()
            cnnBDNomInc.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Prices overtime hours from the aCan column of the current grid row, using an hourly wage of
    ''' decSueDia / decHorPorDia, and then sets intDiasHe through Calcular_intDiasHe. A zero or
    ''' negative decHorPorDia gives zero pay.
    ''' </summary>
    Private Sub Calcular_HrsExt()

        Try
            decCan = CDec(davIngr.Item(grdIng.CurrentRowIndex)("aCan"))
        Catch exc As System.Exception
            decCan = 0
        End Try

        ' Only concept "03" with more than 9 hours splits the hours. In every other case all hours
        ' are paid at double rate.
        If strPosCon = "03" Then
            If decCan > 9 Then
                decCanD = 9
                decCanT = decCan - 9
                ' Calcula horas Sencillas
                If decHorPorDia > 0 Then
                    ' The first 9 hours are paid at double rate, which is 18 hourly wages. With
                    ' decSueDia 400 and decHorPorDia 8 that is 18 × 50 = 900.
                    decHrsExt = (18 * (decSueDia / decHorPorDia))
                Else
                    decHrsExt = 0
                End If
                ' Calcula horas Triples
                If decHorPorDia > 0 Then
                    ' This adds the triple-rate part to the value from the line above: with
                    ' decCan 12 and hourly wage 50, it adds 3 × 3 × 50 =
                    ' 450.
                    decHrsExt = decHrsExt + (3 * decCanT) * (decSueDia / decHorPorDia)
                Else
                    decHrsExt = 0
                End If
                ' From here on decCan holds only the hours beyond 9, so the day count is based on
                ' those hours, not on the full amount.
                decCan = decCanT
                Calcular_intDiasHe()
            Else
                'RetroCalcula Sencillas
                decHrsExt = If(decHorPorDia > 0, (2 * decCan) * (decSueDia / decHorPorDia), 0)
                Calcular_intDiasHe()
            End If
        Else
            'RetroCalcula Sencillas
            decHrsExt = If(decHorPorDia > 0, (2 * decCan) * (decSueDia / decHorPorDia), 0)
            Calcular_intDiasHe()
        End If

    End Sub

    ''' <summary>
    ''' Strips spaces, hyphens, dots, commas and apostrophes from strRfc in place. For example,
    ''' "ABC-123 4" becomes "ABC1234".
    ''' </summary>
    Private Sub Revisa_Rfc()
        Try
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
        Catch exc As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same character stripping to strImss.
    ''' </summary>
    Private Sub Revisa_Imss()
        Try
            strImss = Replace(strImss, "  ", "")
            strImss = Replace(strImss, " ", "")
            strImss = Replace(strImss, "-", "")
            strImss = Replace(strImss, ".", "")
            strImss = Replace(strImss, ",", "")
            strImss = Replace(strImss, "'", "")
        Catch exc As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds NominaCompleta without empty attributes and puts a UTF-8 declaration before its
    ''' root element.
    ''' </summary>
    Sub remueveBlancos()
        ' Para dejar el xml en una sola linea, ya que el Timbrado no acepta espacios en blanco
        Dim xDoc2 As XDocument = XDocument.Load(NominaCompleta.CreateNavigator().ReadSubtree())
        Dim Root As XElement = xDoc2.Root
        ' RemoveAllemptys edits the element in place and returns it. The true flag extends the
        ' cleanup to every descendant.
        Root = RemoveAllemptys(xDoc2.Root, True)
        Dim declaration1 As XmlDeclaration
        NominaCompleta.Load(Root.CreateReader())
        declaration1 = NominaCompleta.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        Dim elemento As XmlElement = NominaCompleta.DocumentElement
        NominaCompleta.InsertBefore(declaration1, elemento)
        NominaCompleta.PreserveWhitespace = False
    End Sub

    ''' <summary>
    ''' Signs NominaCompleta. It serializes the document, runs the xsltCadenaoriginal transform to
    ''' get the string to be signed, signs it with the private key of the certificadoSello
    ''' certificate, and writes the certificate number, certificate and seal into the Comprobante
    ''' attributes. Those attributes must already exist; RemoveAllemptys keeps them even when they
    ''' are empty.
    ''' </summary>
    Sub FirmaNom()

        ' Firma la Nomina
        Dim elementoFirma As String
        Dim ms As MemoryStream = New MemoryStream()
        Dim writer2 As XmlTextWriter = New XmlTextWriter(ms, UTF8withoutBOM)
        NominaCompleta.Save(writer2)

        Dim certificate2 As System.Security.Cryptography.X509Certificates.X509Certificate2 = New System.Security.Cryptography.X509Certificates.X509Certificate2(certificadoSello, claveCertSello)
        Dim noCertificadoCFDi As String = ""
        Dim serial1 As String = certificate2.GetSerialNumberString
        Dim a1 As Int16
        ' Keeps the characters at odd indexes, which is the second character of each pair. For
        ' example, "3330" gives "30".
        For a1 = 1 To serial1.Length
            If a1 Mod 2 = 1 Then
                noCertificadoCFDi += serial1.Chars(a1)
            End If
        Next
        Dim derBuffer As Byte() = certificate2.Export(System.Security.Cryptography.X509Certificates.X509ContentType.Cert)
        ' The certificate attribute is the Base64 text of the DER-encoded certificate, without the
        ' private key.
        Dim numeroCertificadoPFX As String = Convert.ToBase64String(derBuffer)

        ' Cargando el xml
        Dim cadenaOriginalMemoryStream As MemoryStream = New MemoryStream()
        Dim Cadena_xml As XmlTextWriter = New XmlTextWriter(cadenaOriginalMemoryStream, UTF8withoutBOM)

        ' Primero se realiza la transformacion
        Dim cadtransform As System.Xml.Xsl.XslCompiledTransform = New System.Xml.Xsl.XslCompiledTransform()
        cadtransform.Load(xsltCadenaoriginal)

        ' Ahora si se puede hacer la transformacion
        ms.Position = 0
        Dim cadXpath As XPath.XPathDocument = New XPath.XPathDocument(ms)
        cadtransform.Transform(cadXpath, Cadena_xml)

        ' Obtenemos los bytes para realizar el sellado

        'Generar el sello digital
        Dim nominaSignatureProvider As System.Security.Cryptography.SHA256CryptoServiceProvider = New System.Security.Cryptography.SHA256CryptoServiceProvider()

        cadenaOriginalMemoryStream.Position = 0

        ' The cast needs the certificate's private key to be an RSACryptoServiceProvider. Any
        ' other key type fails here.
        Dim snkPrivada As System.Security.Cryptography.RSACryptoServiceProvider = CType(certificate2.PrivateKey, System.Security.Cryptography.RSACryptoServiceProvider)
        Dim dataOriginalToString As String = System.Text.Encoding.UTF8.GetString(cadenaOriginalMemoryStream.ToArray())

        ' The signed string must be the plain text, so entity references in the transform output
        ' are turned back into characters. The signature is RSA over a SHA-256 digest of the UTF-8
        ' bytes.
        dataOriginalToString = Replace(dataOriginalToString, "&amp;", "&")
        dataOriginalToString = Replace(dataOriginalToString, "&lt;", "<")
        dataOriginalToString = Replace(dataOriginalToString, "&gt;", ">")
        dataOriginalToString = Replace(dataOriginalToString, "&quot;", Chr(34))
        dataOriginalToString = Replace(dataOriginalToString, "&apos;", "'")

        cadenaOriginalMemoryStream = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(dataOriginalToString))
        elementoFirma = Convert.ToBase64String(snkPrivada.SignData(cadenaOriginalMemoryStream.ToArray(), nominaSignatureProvider))

        'Se sustituyen los atributos del comprobante
        NominaCompleta.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes("noCertificado").Value = noCertificadoCFDi
        NominaCompleta.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes("certificado").Value = numeroCertificadoPFX
        NominaCompleta.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes("sello").Value = elementoFirma
        ' The three values are also kept in the mFe fields, so other code can use them without
        ' reading the XML.
        mFeNumCerEmi = noCertificadoCFDi
        mFeCerPemEmi = numeroCertificadoPFX
        mFeSelDigEmi = elementoFirma

    End Sub

    ''' <summary>
    ''' Saves NominaCompleta to a temporary file and passes its path, with mUsuPac, mPswPac and
    ''' mStaDemo, to the stamping connector. On success it stores the stamp data in the mFe fields,
    ''' saves the stamped invoice under mPathCfd, and sets bolTimbrado. On failure strMsgTim holds
    ''' the reason.
    ''' </summary>
    Sub TimbraNom()
        Dim peticion As String = CStr(0)
        Dim respuesta As String
        Dim objSF_ConectorWSClient As SF_ConectorWS_TypeLib.Timbrar = New SF_ConectorWS_TypeLib.TimbrarClass()

        bolTimbrado = False
        Try
            strDocXml = strPathXmlTemp & "NominaNoTimbrada.xml"
            NominaCompleta.Save(strDocXml)
            respuesta = objSF_ConectorWSClient.timbrarCFDI(mUsuPac, mPswPac, strDocXml, mStaDemo)

            Dim strTimbrada As String = respuesta
            ' Removes the wrapper element's opening and closing tags before the response is
            ' parsed.
            Dim strLimpia As String = strTimbrada.Replace("<CFDIResultadoCertificacion>", "")
            strTimbrada = strLimpia
            strLimpia = strTimbrada.Replace("</CFDIResultadoCertificacion>", "")

            NominaTimbrada.LoadXml(strLimpia)
            NominaTimbrada.PreserveWhitespace = False
            ' Both the first and the second "status" elements must read 200. The text is compared
            ' to the number through late-bound conversion.
            If NominaTimbrada.GetElementsByTagName("status")(0).InnerText = 200 Then
                If NominaTimbrada.GetElementsByTagName("status")(1).InnerText = 200 Then
                    mFeUuid = NominaTimbrada.GetElementsByTagName("UUID")(0).InnerText
                    mFeQrCode = NominaTimbrada.GetElementsByTagName("QRCode")(0).InnerText
                    mFeSelSat = NominaTimbrada.GetElementsByTagName("SelloSAT")(0).InnerText
                    mFeFecSat = NominaTimbrada.GetElementsByTagName("FechaTimbrado")(0).InnerText
                    mFeCadOriSat = NominaTimbrada.GetElementsByTagName("CadenaOriginal")(0).InnerText
                    mFeCerSat = NominaTimbrada.GetElementsByTagName("CertificadoSAT")(0).InnerText
                    strTemp = System.Text.Encoding.UTF8.GetString(System.Text.Encoding.Default.GetBytes(NominaTimbrada.GetElementsByTagName("CFDI")(0).InnerText))
                    mFeCfdi = NominaTimbrada.GetElementsByTagName("CFDI")(0).InnerText
                    ' Makes the name fit for a file name. The single pass over double spaces turns
                    ' "S.A. de C.V." into "S A de C V ".
                    mEmp = Replace(mEmp, ".", " ")
                    mEmp = Replace(mEmp, "-", " ")
                    mEmp = Replace(mEmp, ",", " ")
                    mEmp = Replace(mEmp, "'", " ")
                    mEmp = Replace(mEmp, "  ", " ")
                    Try
                        strCfd = mPathCfd & mCveEmp & " " & mFec & " " & mEmp & ".xml"
                        ' Removes any earlier file with the same name. The Catch ignores the case
                        ' where no such file exists.
                        Kill(strCfd)
                    Catch exc As Exception
                    End Try
                    ' The CFDI element's text is the stamped invoice XML itself, so it replaces
                    ' the response in NominaTimbrada before being saved.
                    NominaTimbrada.LoadXml(NominaTimbrada.GetElementsByTagName("CFDI")(0).InnerText)
                    NominaTimbrada.Save(mPathCfd & mCveEmp & " " & mFec & " " & mEmp & ".xml")
                    bolTimbrado = True
                Else
                    strMsgTim = NominaTimbrada.GetElementsByTagName("mensaje")(0).InnerText & "  " & NominaTimbrada.GetElementsByTagName("mensaje")(1).InnerText

                End If
            Else
                strMsgTim = NominaTimbrada.GetElementsByTagName("mensaje")(0).InnerText & "  " & NominaTimbrada.GetElementsByTagName("mensaje")(1).InnerText
            End If

        Catch exc As System.Exception
            ' Any exception, including a missing element in the response, ends here, and
            ' bolTimbrado stays False.
            strMsgTim = exc.Message & Chr(13) & "No existe XML No Timbrado"
        End Try
        Try
            ' The temporary unstamped file is deleted whether or not stamping succeeded.
            File.Delete(strPathXmlTemp & "nominaNoTimbrada.xml")
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Maps decCan to a day count: up to 3 gives 1 (0 included), up to 6 gives 2, and anything
    ''' higher gives 3. For example, 7 gives 3.
    ''' </summary>
    Private Sub Calcular_intDiasHe()
        intDiasHe = 0
        Select Case decCan
            Case Is <= 3
                intDiasHe = 1
            Case Is <= 6
                intDiasHe = 2
            Case Is <= 9
                intDiasHe = 3
            Case Else
                intDiasHe = 3
        End Select
    End Sub

    ''' <summary>
    ''' Deep-imports NominaComplemento's root into NominaCfdi and appends it as the last child of
    ''' the root. The result is then re-parsed into NominaCompleta, the document that
    ''' remueveBlancos, FirmaNom and TimbraNom work on.
    ''' </summary>
    Sub AdjuntaComplementoNom()
        Dim node As XmlNode = NominaCfdi.ImportNode(NominaComplemento.DocumentElement, True)
        NominaCfdi.DocumentElement.AppendChild(node)
        Dim cfdiString As String
        cfdiString = NominaCfdi.OuterXml
        ' The pattern ends in ">", so both "<cfdi--Complemento>" and "</cfdi--Complemento>" become
        ' the prefixed element name.
        cfdiString = cfdiString.Replace("cfdi--Complemento>", "cfdi:Complemento>")
        NominaCompleta.LoadXml(cfdiString)
        NominaCompleta.PreserveWhitespace = False
    End Sub


    ''' <summary>
    ''' Tries one request to a fixed public web address. Any exception shows its full text and
    ''' returns False.
    ''' </summary>
    Function IsConnectionAvailable() As Boolean
        ' Returns True if connection is availible 
        Dim objUrl As New System.Uri("http://www.google.com/")
        Dim objWebReq As System.Net.WebRequest
        objWebReq = System.Net.WebRequest.Create(objUrl)
        Dim objResp As System.Net.WebResponse
        Try
            objResp = objWebReq.GetResponse
            objResp.Close()
            objWebReq = Nothing
            Return True
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            objWebReq = Nothing
            Return False
        End Try
    End Function

    '---------------------------------
    Sub graba_xmlString(ByVal FILE_NAME As String, ByVal cadena As String)
        'Escribe el archivo xml desde el proceso inline
        Try
            ' Passing False overwrites an existing file instead of appending. Write errors are
            ' kept in strMsg instead of being raised.
            Dim objWriter As New System.IO.StreamWriter(FILE_NAME, False)
            objWriter.Write(cadena)
            objWriter.Close()
        Catch exc As System.Exception
            strMsg = exc.Message
        End Try
    End Sub

    '===== Funcion para borrar todos los elementos vacios
    Private Function RemoveAllemptys(ByVal el As XElement, Optional ByVal includeChildNodes As Boolean = False) As XElement
        ' Attributes are walked from last to first, and the previous one is saved before Remove,
        ' because a removed attribute no longer links to its siblings.
        Dim attr As Object = el.LastAttribute
        Dim _prev As Object
        While attr IsNot Nothing
            _prev = attr.PreviousAttribute
            ' elimina todos los atributos que son incorrectos.
            If attr.Value = "" AndAlso
                attr.Name.ToString.ToUpper <> "SELLO" AndAlso
                attr.Name.ToString.ToUpper <> "NOCERTIFICADO" AndAlso
                attr.Name.ToString.ToUpper <> "CERTIFICADO" Then
                attr.Remove()
            End If
            attr = _prev
        End While

        If includeChildNodes Then
            Dim l As Object
            ' Descendants already covers every depth, so each element is visited once, with
            ' attributes only.
            For Each l In el.Descendants
                RemoveAllemptys(l, False)
            Next
        End If
        Return el
    End Function

    ''' <summary>
    ''' Writes one log line to file number 1: strCveEmp, the receiver name fixed to 40 characters,
    ''' and strMsgTim. The file has to be open when this runs.
    ''' </summary>
    Private Sub Grabar_ArchivoTxt()

        ChDir(strPathDocs)

        intMaxNom = 40
        Try
            intLen = Len(mNombreReceptor)
        Catch exc As System.Exception
            intLen = 0
        End Try
        ' Longer names are cut to 40 characters and shorter ones are padded with spaces. A
        ' 10-character name gets 30 spaces, which keeps the message column aligned.
        If intLen > intMaxNom Then
            strNomEmp = Mid(mNombreReceptor, 1, intMaxNom)
        Else
            strNomEmp = mNombreReceptor & Space(intMaxNom - intLen)
        End If
        Try
            Print(1, strCveEmp & " " & strNomEmp & " " & strMsgTim)
        Catch exc As System.Exception
            MessageBox.Show(exc.Message)
        End Try
        ' Print does not end the record, so PrintLine finishes the line.
        PrintLine(1)

    End Sub

    ''' <summary>
    ''' Opens strArchNoTim in notepad and blocks the form until that window is closed.
    ''' </summary>
    Private Sub Exhibe_ArchivoTxt()

        ' Sets the working directory so that a relative strArchNoTim resolves against strPathDocs.
        ChDir(strPathDocs)

        Try
            proProc = New Process()
            proProc.StartInfo.FileName = strPf & strDirUti & "\notepad.exe"
            proProc.StartInfo.Arguments = strArchNoTim
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()
        Catch exc As System.Exception
            MessageBox.Show(exc.Message)
        End Try

    End Sub

End Class
