' Builds, seals, checks and stamps a CFDI 4.0 payroll receipt, then records the stamp in the
' database. CreaCFDI40Nomina_XMLWriter writes the base Comprobante into NominaCfdi.
' AdjuntaComplementoNom40 appends the NominaComplemento root to it and produces NominaCompleta,
' which remueveBlancos40, FirmaNom40, Valida40 and TimbraNom40 read or rewrite. FirmaNom40 and
' TimbraNom40 leave their results in the mFe fields, and Grabar_Timbre inserts all of them as one
' NomTim row. btnTim_Click sits behind a date-derived password and empties NomTim, then resets its
' identity, through Borrar_Tabla_Iniciar, Actualiza_DatosNom and Inicializar_consecutivo.
Option Strict Off
Option Explicit On

Imports ZXing
Imports System
Imports System.IO
Imports System.Text
Imports System.Linq
Imports System.Xml
Imports System.Drawing
Imports System.Security
Imports System.Xml.Xsl
Imports System.Xml.Linq
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports SF_ConectorWS_TypeLib

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

#Region " Codigo generado por el Diseñador de Windows Forms "

#End Region

    ''' <summary>
    ''' Inserts one NomTim row from the values left by FirmaNom40 (certificate number, seal,
    ''' certificate text) and by TimbraNom40 (UUID, QR, SAT seal, SAT certificate, stamp date,
    ''' original string, stamped CFDI). Both must have run first, or the row holds stale or empty
    ''' values.
    ''' </summary>
    Private Sub Grabar_Timbre()
        ' strFechaG is written twice in the row, as the third and the last value, both as an
        ' eight-digit year-month-day string.
        strFechaG = Format(Now, "yyyyMMdd")

        ' The amount stored in the row is the net pay decNeto.
        mFeImp = decNeto

        Try
            With Me
                ' The statement gives no column list, so its sixteen values must keep the same
                ' order as the NomTim columns. Adding or moving a column in the table breaks this
                ' insert. The fifteenth value is a fixed 0.
                .strCdx = "INSERT INTO NomTim " _
                            & "VALUES (" _
                            & PreparaStr(.strCveFol) & "," _
                            & PreparaStr(.strCveEmp) & "," _
                            & PreparaStr(.strFechaG) & "," _
                            & PreparaStr(mFeNumCerEmi) & "," _
                            & PreparaStr(mFeSelDigEmi) & "," _
                            & PreparaStr(mFeCerPemEmi) & "," _
                            & PreparaStr(mFeUuid) & "," _
                            & PreparaStr(mFeQrCode) & "," _
                            & PreparaStr(mFeCadOriSat) & "," _
                            & PreparaStr(mFeSelSat) & "," _
                            & PreparaStr(mFeCerSat) & "," _
                            & PreparaStr(mFeFecSat) & "," _
                            & PreparaStr(mFeCfdi) & "," _
                            & PreparaStr(CStr(mFeImp)) & "," _
                            & PreparaStr("0") & "," _
                            & PreparaStr(.strFechaG) & ")"

                ' The command is only attached to dapCdx. The statement itself is passed on to
                ' Actualiza_datos3 through strDatos.
                dapCdx.InsertCommand() = New SqlClient.SqlCommand(Me.strCdx, cnnBDNomTim)

                Me.strDatos = Me.strCdx

                Me.Actualiza_datos3()
            End With
        Catch ex As Exception
            ' Errors are shown and swallowed, so the caller gets no sign that the row was not
            ' written.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lets a privileged user wipe NomTim, but only after a password check and a confirmation.
    ''' </summary>
    Private Sub btnTim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTim.Click
        Beep()

        strPsw = InputBox("Para uso exclusivo de Velmora...", "Clave de acceso...")

        ' The expected password is the decimal string of the current year, month and day added
        ' together plus a fixed offset, so it changes every day. Any other entry stops here,
        ' including the empty string InputBox returns on Cancel.
        If strPsw <> (Now.Year + Now.Month + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The default button is No, so an accidental Enter keeps the table.
        Respuesta = MessageBox.Show("Este proceso borra la tabla de timbres. " & Chr(13) & "Confirmar...", "Proceso...", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)

        ' MessageBox returns a DialogResult, and its Yes has the same value as MsgBoxResult.Yes,
        ' which is why this comparison works.
        If Respuesta = MsgBoxResult.Yes Then
            ' Both statements are kept in form fields and run later in this order: the truncate
            ' first, then the identity reseed, so new stamps start counting again.
            strNom = "TRUNCATE TABLE NomTim "
            strTabla = "DBCC CHECKIDENT(NomTim,RESEED,1)"

            Borrar_Tabla_Iniciar()

            Beep()
            MessageBox.Show("Timbres borrados...")
        End If
    End Sub

    ''' <summary>
    ''' Runs strNom through Actualiza_DatosNom, then strTabla through Inicializar_consecutivo. The
    ''' reseed only makes sense once the truncate has emptied the table.
    ''' </summary>
    Private Sub Borrar_Tabla_Iniciar()

        Try
            ' The DeleteCommand is only set on the adapter. The statement actually runs in
            ' Actualiza_DatosNom, which reads it from strDatos.
            dapNom.DeleteCommand() = New SqlClient.SqlCommand(Me.strNom, cnnBDNom)

            strDatos = strNom

            Actualiza_DatosNom()

            Inicializar_consecutivo()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes whatever SQL is in strDatos on cnnBDNom, opening the connection and closing it
    ''' again within the call.
    ''' </summary>
    Private Sub Actualiza_DatosNom()
        Try
            ' The connection string is set again on every call because the Finally below disposes
            ' this same cnnBDNom object, which the next call (such as the reseed after the
            ' truncate) then reuses.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDNom)

            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            ' Errors are only shown, so Borrar_Tabla_Iniciar goes on to the reseed even when the
            ' truncate failed.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Borrar_Tabla_Iniciar: the adapter command is set, but the
    ''' statement runs through strDatos and Actualiza_DatosNom.
    ''' </summary>
    Private Sub Inicializar_consecutivo()
        Try
            dapTabla.DeleteCommand() = New SqlClient.SqlCommand(Me.strTabla, cnnBDNom)

            Me.strDatos = strTabla

            Actualiza_DatosNom()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTabla.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the unsealed Comprobante, with emitter, receiver and a single payroll concept, into
    ''' NominaCfdi and a temp file. Sello, Certificado and NoCertificado are left empty for
    ''' FirmaNom40 to fill.
    ''' </summary>
    Sub CreaCFDI40Nomina_XMLWriter()
        'se utilizan los mismo nombes de variables que en los otros procesos para reutilizar codigo
        mMoneda = "MXN"
        mTipoComprobante = "N"
        ' Each combo item starts with a three-character catalog code, and only that prefix is
        ' used: here for MetodoPago, and later for RegimenFiscal.
        strMetPag = Mid(cmbMetPag.SelectedItem, 1, 3)
        strForPag = "99"
        strCveSat = "84111505"

        ' RFCs are stripped of spaces, hyphens, periods and commas, so 'ABC-010101 XY1' becomes
        ' 'ABC010101XY1'.
        mRfcEmisor = mRfcEmisor.Replace(" ", "")
        mRfcEmisor = mRfcEmisor.Replace("-", "")
        mRfcEmisor = mRfcEmisor.Replace(".", "")
        mRfcEmisor = mRfcEmisor.Replace(",", "")

        mRfcReceptor = mRfcReceptor.Replace(" ", "")
        mRfcReceptor = mRfcReceptor.Replace("-", "")
        mRfcReceptor = mRfcReceptor.Replace(".", "")
        mRfcReceptor = mRfcReceptor.Replace(",", "")

        Try
            Dim sw As New StringWriter()
            Dim prefix As String = "cfdi"
            Dim namespaceUri As String = "http://www.sat.gob.mx/cfd/4"
            Dim settings As New System.Xml.XmlWriterSettings()

            settings.Indent = True
            settings.IndentChars = ("    ")
            settings.Encoding = Encoding.UTF8
            Dim fecha As String = DateTime.Now.ToString("s")

            Dim writer As XmlWriter = XmlWriter.Create(sw, settings)
            writer.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")
            writer.WriteStartElement(prefix, "Comprobante", namespaceUri)
            writer.WriteAttributeString("xsi", "schemaLocation", "http://www.w3.org/2001/XMLSchema-instance", "http://www.sat.gob.mx/cfd/4 http://www.sat.gob.mx/sitio_internet/cfd/4/cfdv40.xsd")
            writer.WriteAttributeString("Version", "4.0")
            writer.WriteAttributeString("Fecha", mFecCreaXml)
            writer.WriteAttributeString("Folio", mFolioRecNom)
            writer.WriteAttributeString("Serie", mFeSer)
            ' These attributes are written empty here. FirmaNom40 sets their values on
            ' NominaCompleta before sealing.
            writer.WriteAttributeString("Sello", "")
            writer.WriteAttributeString("Certificado", "")
            writer.WriteAttributeString("Moneda", mMoneda)
            writer.WriteAttributeString("NoCertificado", "")
            writer.WriteAttributeString("TipoDeComprobante", mTipoComprobante)
            writer.WriteAttributeString("MetodoPago", Mid(cmbMetPag.SelectedItem, 1, 3))
            writer.WriteAttributeString("LugarExpedicion", mCpEmisor)

            writer.WriteAttributeString("Exportacion", "01")
            ' The '##0.00' format always gives two decimals and at least one integer digit: 0.5
            ' becomes 0.50, and 1234.5 becomes 1234.50.
            writer.WriteAttributeString("Descuento", decDedu.ToString("##0.00"))


            ' When mTotSubCau is positive, decSubSat is added to both Total and SubTotal. Example:
            ' decPerc 10000, decPrest 0, decOtrPag 0, decSubSat 200 and mNeto 8500 give SubTotal
            ' 10200.00 and Total 8700.00. With mTotSubCau at 0 the same inputs give 10000.00 and
            ' 8500.00. Descuento stays decDedu either way.
            If mTotSubCau > 0 Then
                writer.WriteAttributeString("Total", (CDec(mNeto) + decSubSat).ToString("##0.00"))
                writer.WriteAttributeString("SubTotal", (decPerc + decPrest + decOtrPag + decSubSat).ToString("##0.00"))


            Else

                writer.WriteAttributeString("Total", CDec(mNeto).ToString("##0.00"))
                writer.WriteAttributeString("SubTotal", (decPerc + decPrest + decOtrPag).ToString("##0.00"))
            End If


            writer.WriteStartElement(prefix, "Emisor", namespaceUri)
            writer.WriteAttributeString("Rfc", mRfcEmisor)

            writer.WriteAttributeString("Nombre", mNomEmpXml)
            writer.WriteAttributeString("RegimenFiscal", Mid(cmbRegFis.SelectedItem, 1, 3))
            writer.WriteEndElement()

            writer.WriteStartElement(prefix, "Receptor", namespaceUri)
            writer.WriteAttributeString("Rfc", mRfcReceptor)
            writer.WriteAttributeString("Nombre", mNombreReceptor)
            writer.WriteAttributeString("RegimenFiscalReceptor", strRegFis)
            writer.WriteAttributeString("DomicilioFiscalReceptor", mCpReceptor)
            Dim strValida As String
            Try
                strValida = "CN01"
            Catch ex As Exception
                strValida = ""
            End Try
            writer.WriteAttributeString("UsoCFDI", strValida)
            writer.WriteEndElement()

            writer.WriteStartElement(prefix, "Conceptos", namespaceUri)
            writer.WriteStartElement(prefix, "Concepto", namespaceUri)
            writer.WriteAttributeString("ClaveProdServ", strCveSat)
            writer.WriteAttributeString("Cantidad", "1")
            writer.WriteAttributeString("ClaveUnidad", "ACT")
            writer.WriteAttributeString("Descripcion", "Pago de nómina")

            ' Uses the same rule as the header, so the single concept's ValorUnitario and Importe
            ' both equal SubTotal.
            If mTotSubCau > 0 Then
                writer.WriteAttributeString("ValorUnitario", (decPerc + decPrest + decOtrPag + decSubSat).ToString("##0.00"))
                writer.WriteAttributeString("Importe", (decPerc + decPrest + decOtrPag + decSubSat).ToString("##0.00"))
            Else

                writer.WriteAttributeString("ValorUnitario", (decPerc + decPrest + decOtrPag).ToString("##0.00"))
                writer.WriteAttributeString("Importe", (decPerc + decPrest + decOtrPag).ToString("##0.00"))
            End If

            writer.WriteAttributeString("Descuento", decDedu.ToString("##0.00"))
            writer.WriteAttributeString("ObjetoImp", "01")
            ' These three calls close Concepto, Conceptos and Comprobante, in that order.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteEndDocument()
            writer.Flush()
            writer.Close()
            ' Any error in building or loading is reported by the Catch. The temp file is
            ' then not written.
            NominaCfdi.LoadXml(sw.ToString)
            NominaCfdi.PreserveWhitespace = False
            NominaCfdi.Save(strPathXmlTemp & "CFDINoTimbrado.xml")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends NominaCompleta to the stamping service through the COM connector. On success it keeps
    ''' the SAT data in the mFe fields, writes the QR as a JPEG and saves the stamped CFDI under the
    ''' employee's file name. bolTimbrado and strMsgTim report the outcome to the caller.
    ''' </summary>
    Sub TimbraNom40() 'Usando la referencia a COM
        Dim strValorUnitario As String

        Dim objTimbrado As String
        strValorUnitario = 0

        Dim objServicio As New SF_ConectorWS_TypeLib.Timbrar
        bolTimbrado = False
        Try
            strDocXml = strPathXmlTemp & "NominaNoTimbrada.xml"
            ' The service takes a file path, so NominaCompleta must be saved before the call.
            ' mStaDemo is passed through along with the user and password.
            NominaCompleta.Save(strDocXml)
            objTimbrado = objServicio.timbrarCFDI(mUsuPac, mPswPac, strDocXml, mStaDemo)

            ' The reply is XML text holding the status and mensaje elements and the stamp fields
            ' read below.
            NominaTimbrada.LoadXml(objTimbrado)
            NominaTimbrada.PreserveWhitespace = False

            'Se revisa si hay respuesta cero (0)
            'Se va a NominaTimbrada y se revisa si la respuesta cero es 0 y la respuesta 1 es 200, lo que significa que se timbro correctamente

            If NominaTimbrada.GetElementsByTagName("status")(0).InnerText = 200 Then

                ' Both the first and the second status element must read 200. Under Option Strict
                ' Off the text is converted to a number for the comparison, so non-numeric text
                ' throws and ends in the Catch.
                If NominaTimbrada.GetElementsByTagName("status")(1).InnerText = 200 Then

                    mFeUuid = NominaTimbrada.GetElementsByTagName("UUID")(0).InnerText
                    mFeQrCode = NominaTimbrada.GetElementsByTagName("QRCode")(0).InnerText
                    mFeSelSat = NominaTimbrada.GetElementsByTagName("SelloSAT")(0).InnerText
                    mFeFecSat = NominaTimbrada.GetElementsByTagName("FechaTimbrado")(0).InnerText
                    mFeCadOriSat = NominaTimbrada.GetElementsByTagName("CadenaOriginal")(0).InnerText
                    mFeCerSat = NominaTimbrada.GetElementsByTagName("CertificadoSAT")(0).InnerText
                    ' strTemp gets a re-decoded copy of the CFDI text, while mFeCfdi keeps the
                    ' text exactly as received.
                    strTemp = System.Text.Encoding.UTF8.GetString(System.Text.Encoding.Default.GetBytes(NominaTimbrada.GetElementsByTagName("CFDI")(0).InnerText))
                    mFeCfdi = NominaTimbrada.GetElementsByTagName("CFDI")(0).InnerText
                    'Los siguientes pasos son para tener el QR como imagen para poder agregarlo al cfdi y poderlo imprimir
                    Dim bytes() As Byte = Convert.FromBase64String(NominaTimbrada.GetElementsByTagName("QRCode")(0).InnerText)
                    ' The QR arrives as base64 image bytes. Here it is opened as a bitmap and read
                    ' with ZXing.
                    Dim ms As MemoryStream = New MemoryStream(bytes, 0, bytes.Length)
                    Dim results(1) As String

                    Dim barReader As BarcodeReader = New BarcodeReader()
                    Dim bmp As Bitmap = New Bitmap(ms)
                    Dim result As Object = barReader.Decode(bmp)
                    bmp.Dispose()
                    ms.Dispose()

                    ' A second stream is built from the same base64 text for the JPEG copy,
                    ' because the first stream has already been disposed.
                    Dim bytes2() As Byte = Convert.FromBase64String(NominaTimbrada.GetElementsByTagName("QRCode")(0).InnerText)
                    Dim ms2 As MemoryStream = New MemoryStream(bytes2, 0, bytes2.Length)

                    Dim img As Image = System.Drawing.Image.FromStream(ms2)

                    'Aquí se carga la imagen del QR en un archivo jpg
                    Dim qrTextFile As String = strPathXmlTemp & "QRNomina.jpg"
                    img.Save(qrTextFile, System.Drawing.Imaging.ImageFormat.Jpeg)
                    img.Dispose()
                    ms2.Dispose()

                    ' Periods, hyphens, commas and apostrophes become spaces, then double spaces
                    ' are collapsed in a single pass. For example, 'LOPEZ, J.' becomes 'LOPEZ  J '
                    ' and then 'LOPEZ J '.
                    mEmp = Replace(mEmp, ".", " ")
                    mEmp = Replace(mEmp, "-", " ")
                    mEmp = Replace(mEmp, ",", " ")
                    mEmp = Replace(mEmp, "'", " ")
                    mEmp = Replace(mEmp, "  ", " ")

                    Try
                        ' Any earlier file for the same employee and date is removed first. The
                        ' empty Catch ignores the error raised when no such file exists.
                        strCfd = mPathCfd & mCveEmp & " " & mFec & " " & mEmp & ".xml"
                        Kill(strCfd)
                    Catch ex As Exception
                    End Try

                    ' NominaTimbrada is replaced by the stamped CFDI taken from the reply, so
                    ' after this line it no longer holds the service reply.
                    NominaTimbrada.LoadXml(NominaTimbrada.GetElementsByTagName("CFDI")(0).InnerText)
                    NominaTimbrada.Save(mPathCfd & mCveEmp & " " & mFec & " " & mEmp & ".xml")
                    bolTimbrado = True
                Else
                    bolTimbrado = False
                    ' When the stamp is rejected, the first two mensaje texts are joined for the
                    ' caller.
                    strMsgTim = NominaTimbrada.GetElementsByTagName("mensaje")(0).InnerText & "  " & NominaTimbrada.GetElementsByTagName("mensaje")(1).InnerText
                End If
            Else
                bolTimbrado = False
                strMsgTim = NominaTimbrada.GetElementsByTagName("mensaje")(0).InnerText & "  " & NominaTimbrada.GetElementsByTagName("mensaje")(1).InnerText
            End If
        Catch ex As Exception
            bolTimbrado = False
            ' Any exception ends here with bolTimbrado False, including a missing element or a
            ' failed save.
            strMsgTim = ex.Message & vbCr & "No existe XML No Timbrado"
        End Try
        ' When bolStatus is set, a failed stamp pauses here so the temp file can be copied before
        ' it is deleted.
        If bolStatus = True AndAlso bolTimbrado = False Then
            Beep()
            MessageBox.Show("Pausa para copiar C:\VelmoraDocs\NominaNoTimbrada.Xml", "Status")
        End If
        Try
            ' Windows file names ignore case, so this removes the NominaNoTimbrada.xml saved
            ' above. Errors are ignored.
            File.Delete(strPathXmlTemp & "nominaNoTimbrada.xml")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills NoCertificado and Certificado in NominaCompleta from the signing certificate. It then
    ''' derives the original string with xsltCadenaoriginal, signs it, and stores the seal in Sello
    ''' and in mFeSelDigEmi, next to mFeNumCerEmi and mFeCerPemEmi, for Grabar_Timbre.
    ''' </summary>
    Sub FirmaNom40()
        ' Exportable is needed so the private key parameters can be copied into a new
        ' RSACryptoServiceProvider further down.
        Dim certSello As New X509Certificate2(Me.certificadoSello, Me.claveCertSello, X509KeyStorageFlags.Exportable)
        Dim noCertificadoCSD As String = certSello.GetSerialNumberString()
        Dim noCertificado As String = ""
        Dim certcadena As String
        Dim comprobanteComoString As String
        Dim selloEnBase64 As String
        Dim intCar As Short
        Dim writer As XmlTextWriter

        ' Keeps the characters at positions 1, 3, 5 and so on of the serial string. For example, a
        ' serial text '3330303031' gives '30001'.
        For intCar = 1 To noCertificadoCSD.Length Step 1
            If intCar Mod 2 = 1 Then
                noCertificado += noCertificadoCSD.Chars(intCar)
            End If
        Next

        ' Both attributes are set before the document is saved to the stream, so the original
        ' string and the seal cover them.
        NominaCompleta.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes("NoCertificado").Value = noCertificado

        certcadena = System.Convert.ToBase64String(certSello.Export(X509ContentType.Cert))

        NominaCompleta.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes("Certificado").Value = certcadena

        Dim stream As New MemoryStream()
        writer = New XmlTextWriter(stream, Me.UTF8withoutBOM)

        NominaCompleta.Save(writer)

        Dim streamOut As New MemoryStream()
        Dim writerCadena As New XmlTextWriter(streamOut, Me.UTF8withoutBOM)
        Dim xslt As New XslCompiledTransform()
        xslt.Load(Me.xsltCadenaoriginal)
        ' The stream is rewound because saving left its position at the end.
        stream.Position = 0
        Dim reader As New XPathDocument(stream)
        xslt.Transform(reader, writerCadena)

        Dim sha1 As New SHA1CryptoServiceProvider()

        streamOut.Position = 0
        Dim sello As RSACryptoServiceProvider = certSello.PrivateKey
        comprobanteComoString = System.Text.Encoding.UTF8.GetString(streamOut.ToArray)
        ' These replacements turn the five standard XML entities in the transform output back into
        ' their characters, so the signed bytes are the plain original string.
        comprobanteComoString = Replace(comprobanteComoString, "&amp;", "&")
        comprobanteComoString = Replace(comprobanteComoString, "&lt;", "<")
        comprobanteComoString = Replace(comprobanteComoString, "&gt;", ">")
        comprobanteComoString = Replace(comprobanteComoString, "&quot;", """")
        comprobanteComoString = Replace(comprobanteComoString, "&apos;", "'")
        streamOut = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(comprobanteComoString))
        ' A SHA-1 seal is computed first. The Try below replaces it with a SHA-256 seal, and the
        ' SHA-1 value remains only if that block throws.
        selloEnBase64 = System.Convert.ToBase64String(sello.SignData(streamOut.ToArray, sha1))
        Try
            Dim signedStr As [String] = [String].Empty
            Dim privateKey As RSACryptoServiceProvider = certSello.PrivateKey
            Dim signer As New RSACryptoServiceProvider()
            ' The key is copied into a fresh RSACryptoServiceProvider so that SignData can use
            ' SHA256 whatever provider the certificate key was loaded into.
            signer.ImportParameters(privateKey.ExportParameters(True))
            Dim original As Byte() = System.Text.Encoding.UTF8.GetBytes(comprobanteComoString)
            Dim signature__1 As Byte() = signer.SignData(original, "SHA256")
            signedStr = System.Convert.ToBase64String(signature__1)
            selloEnBase64 = signedStr
        Catch ex As Exception
        End Try

        NominaCompleta.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes("Sello").Value = selloEnBase64
        ' These copies are the values Grabar_Timbre later inserts.
        mFeNumCerEmi = noCertificado
        mFeCerPemEmi = certcadena
        mFeSelDigEmi = selloEnBase64
    End Sub


    ''' <summary>
    ''' Returns True only when all of these hold: the embedded certificate parses, it holds no
    ''' private key, its serial matches NoCertificado, and its public key verifies Sello over a
    ''' freshly derived original string. Every check after the parse still runs once an earlier one
    ''' has set False.
    ''' </summary>
    Function Valida40() As Boolean
        Dim noCertificado As String
        Dim certificadoCSD As X509Certificate2
        Dim certcadena As String
        Dim intCar As Short
        Dim noCertificadoCSD As String
        Dim atributos As XmlAttributeCollection
        Dim stream As New MemoryStream()
        Dim writer As New XmlTextWriter(stream, Me.UTF8withoutBOM)

        Valida40 = True

        NominaCompleta.Save(writer)

        atributos = NominaCompleta.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes
        Try
            ' A certificate that cannot be read returns False at once, since every later check
            ' needs it.
            certificadoCSD = New X509Certificate2(Convert.FromBase64String(atributos("Certificado").Value))
        Catch e As Exception
            Valida40 = False
            Exit Function
        End Try

        If certificadoCSD.HasPrivateKey Then
            'Se determinó que si el certificado incluye llave privada se está migrando el SSL
            Valida40 = False
        End If

        noCertificado = ""
        noCertificadoCSD = certificadoCSD.GetSerialNumberString()

        ' Uses the same odd-position extraction as FirmaNom40, so the result can be compared with
        ' the value FirmaNom40 wrote.
        For intCar = 1 To noCertificadoCSD.Length Step 1
            If intCar Mod 2 = 1 Then
                noCertificado += noCertificadoCSD.Chars(intCar)
            End If
        Next
        If noCertificado = atributos("NoCertificado").Value Then
        Else
            Valida40 = False
        End If

        ' The original string is rebuilt exactly as in FirmaNom40. Any change to one routine must
        ' be mirrored in the other, or verification fails.
        Dim streamOut As New MemoryStream()
        Dim writerCadena As New XmlTextWriter(streamOut, Me.UTF8withoutBOM)
        Dim xslt As New XslCompiledTransform()
        xslt.Load(Me.xsltCadenaoriginal)
        stream.Position = 0
        Dim reader As New XPathDocument(stream)
        xslt.Transform(reader, writerCadena)

        Dim sha1 As New SHA1CryptoServiceProvider()

        streamOut.Position = 0

        Dim comprobanteComoString As String = System.Text.Encoding.UTF8.GetString(streamOut.ToArray)
        comprobanteComoString = Replace(comprobanteComoString, "&amp;", "&")
        comprobanteComoString = Replace(comprobanteComoString, "&lt;", "<")
        comprobanteComoString = Replace(comprobanteComoString, "&gt;", ">")
        comprobanteComoString = Replace(comprobanteComoString, "&quot;", """")
        comprobanteComoString = Replace(comprobanteComoString, "&apos;", "'")
        streamOut = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(comprobanteComoString))

        ' An exception in this block makes Valida40 False.
        Try
            ' The local signing certificate is opened and its key copied, but verification below
            ' uses only the public key of the embedded certificate. A failure opening the local
            ' one still makes the result False.
            Dim privateKey As New X509Certificate2(Me.certificadoSello, Me.claveCertSello, X509KeyStorageFlags.Exportable)
            Dim rsaCryptoServiceProvider As RSACryptoServiceProvider = privateKey.PrivateKey
            Dim Signer As New RSACryptoServiceProvider
            Dim Signature() As Byte
            Dim signedStr As String
            Dim [Original] As Byte() = System.Text.Encoding.UTF8.GetBytes(comprobanteComoString)

            Signer.ImportParameters(rsaCryptoServiceProvider.ExportParameters(True))

            Signature = System.Convert.FromBase64String(atributos("Sello").Value)
            signedStr = System.Convert.ToBase64String(Signature)
            Dim publica As RSACryptoServiceProvider = certificadoCSD.PublicKey.Key
            ' Verification uses SHA256, so a seal left at the SHA-1 value from FirmaNom40 fails
            ' here.
            Dim verificado As Boolean = publica.VerifyData([Original], "SHA256", Signature)

            ''Si verificado es igual a Verdadero valida el sellos
            If verificado = True Then
            Else
                Valida40 = False
            End If
        Catch ex2 As Exception
            Valida40 = False
        End Try
    End Function
    ''' <summary>
    ''' Rewrites NominaCompleta through RemoveAllemptys and then adds back an XML declaration, which
    ''' loading from an element reader does not supply. It must run before FirmaNom40, since any
    ''' removal after sealing would change the original string the seal covers.
    ''' </summary>
    Sub remueveBlancos40()
        'Precondicion
        '-Comprobante SIN SELLO

        Dim docAux As XDocument
        Dim nodoRaiz As XElement

        docAux = XDocument.Load(NominaCompleta.CreateNavigator().ReadSubtree())
        nodoRaiz = docAux.Root

        nodoRaiz = RemoveAllemptys(docAux.Root, True)

        NominaCompleta.Load(nodoRaiz.CreateReader())

        Dim dclr As XmlDeclaration = NominaCompleta.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        Dim root As XmlElement = NominaCompleta.DocumentElement
        NominaCompleta.InsertBefore(dclr, root)

        NominaCompleta.PreserveWhitespace = False
    End Sub

    ''' <summary>
    ''' Builds NominaCompleta by appending a deep copy of the NominaComplemento root to the
    ''' NominaCfdi root. ImportNode is needed because that node belongs to another document.
    ''' </summary>
    Sub AdjuntaComplementoNom40()
        Dim nodoFirmado As XmlNode
        Dim strCadena As String

        nodoFirmado = NominaCfdi.ImportNode(NominaComplemento.DocumentElement, True)
        NominaCfdi.DocumentElement.AppendChild(nodoFirmado)

        'Se convirtió el nodoComprobante a cadena para eliminar prefijo xmlns    
        strCadena = NominaCfdi.OuterXml
        ' The serialized text is patched so that any 'cfdi--Complemento>' tag name reads
        ' 'cfdi:Complemento>' before it is reloaded.
        strCadena = strCadena.Replace("cfdi--Complemento>", "cfdi:Complemento>")
        NominaCompleta.LoadXml(strCadena)
        NominaCompleta.PreserveWhitespace = False
        ' A copy is saved as NomAdjuntada.xml in the temp folder, while the later steps work on
        ' NominaCompleta in memory.
        NominaCompleta.Save(strPathXmlTemp & "NomAdjuntada.xml")

    End Sub


End Class
