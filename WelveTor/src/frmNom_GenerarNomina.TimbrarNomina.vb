' Computes payroll amounts from the database and drives stamping of one payroll receipt as XML.
' Calcular_DiasTrab and Calcular_PercepDeduc each run one scalar query and store the result in a
' shared field. Timbrar_Nomina resets the stamped flag, builds certificate, output and template
' paths from form-level settings, and works out the tax and subsidy figures. If a connection is
' available, it then runs the XML build, attach, whitespace, sign and validate steps in a fixed
' order. CrearCfdi fills the loaded base template's header, issuer, receiver and single concept
' from form-level values.
Imports System.Data.SqlClient
Imports System.Xml
Imports WelveTor.SF_ConectorWS_TypeLib

Partial Public Class frmNom_GenerarNomina
    Inherits Form

    '************************ parte de timbrado *****************************

    Private Sub Calcular_DiasTrab()
        ' The query text goes into the shared strSum, so the statement this method leaves behind
        ' is what Calcular_PercepDeduc runs unless a caller replaces it first.
        strSum = "SELECT aCan FROM vwNom" &
                 " WHERE aFolNom = @aFolNom" &
                 " and aEmp = @aEmp" &
                 " and aTip = @aTip" &
                 " AND aPos = @aPos"
        cmdSum = New SqlCommand(strSum, cnnBDNomEmp2)
        ' A value that is Nothing is replaced by an empty string, so each parameter is always
        ' bound to a string.
        cmdSum.Parameters.AddWithValue("@aFolNom", If(txtCve.Text, ""))
        cmdSum.Parameters.AddWithValue("@aEmp", If(strCveEmp, ""))
        cmdSum.Parameters.AddWithValue("@aTip", If(strTipD, ""))
        cmdSum.Parameters.AddWithValue("@aPos", If(strPosD, ""))
        ' A DBNull result leaves decSub at 0; database errors are raised to the caller.
        Try
            decSub = CDec(cmdSum.ExecuteScalar)
        Catch ex As InvalidCastException
            decSub = 0
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever statement strSum holds on the cnnBDNomSum connection, so the caller must set
    ''' strSum and have that connection open before calling.
    ''' </summary>
    Private Sub Calcular_PercepDeduc()
        cmdSum = New SqlCommand(strSum, cnnBDNomSum)
        Try
            decSum = CDec(cmdSum.ExecuteScalar)
        Catch ex As InvalidCastException
            decSum = 0
        End Try
    End Sub

    Private Sub Timbrar_Nomina()

        ' The flag is cleared first, so a run that stops early never reports a previous success.
        bolTimbrado = False

        claveCertSello = mFeSelPsw
        ' The .pfx path comes from the .cer path by text replacement, for example
        ' "C:\x\emisor.cer" becomes "C:\x\emisor.pfx".
        certificadoSello = Replace(mFeRutCer, ".cer", ".pfx")

        ' Mid$ keeps the drive letter and colon of the current directory, so with "D:\Apps" the
        ' folder is "D:\SierraDocs\FE\Nomina\Cfd\" plus modAno.
        strPathCfd = Mid$(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Cfd\" & modAno & "\"
        strPathXmlTemp = Mid$(CurDir(), 1, 2) & "\SierraDocs\"

        NominaBase = strPf & strDirSie & strDirCfdi & "\nomina-base12.xml"
        xsltCadenaoriginal = strPf & strDirSie & strDirCfdi & "\cadenaoriginal_4_0.xslt"
        esquemaCFDv3 = strPf & strDirSie & strDirCfdi & "\cfdv40.xsd"
        ' Deductions of zero or less select the "z" complement template.
        If decDedu > 0 Then
            strComplementoBase = strPf & strDirSie & strDirCfdi & "\nominaComp-base12.xml"
        Else
            strComplementoBase = strPf & strDirSie & strDirCfdi & "\nominaComp-base12z.xml"
        End If

        If IsConnectionAvailable() Then

            NominaCfdi = New XmlDocument()
            NominaComplemento = New XmlDocument
            NominaCompleta = New XmlDocument()
            NominaTimbrada = New XmlDocument()

            ' Example: subsidy caused 200, employee subsidy 150 and salary tax 300 give 350, and
            ' since 200 <= 350 decSubSat becomes 0; with 500, 500 and 0 the result is 0, so
            ' decSubSat takes the employee subsidy 500.
            decIsptReal = CDec(mTotSubCau - mTotSubEmp + mTotIsptSal)
            If mTotSubCau > 0 Then
                If mTotSubCau <= decIsptReal Then
                    decSubSat = 0
                Else
                    decSubSat = CDec(mTotSubEmp)
                End If
            Else
                ' With no subsidy caused, decIsptReal is zeroed and decSubSat keeps whatever value
                ' it already had.
                decIsptReal = 0
            End If

            CreaCFDI40Nomina_XMLWriter()

            CreaComplementoNom()

            AdjuntaComplementoNom40()

            remueveBlancos40()

            FirmaNom40()

            ' Stamping is attempted only when validation returns True.
            If Valida40() Then
                TimbraNom40()
            End If

        Else
            strMsgTim = "No Hay internet"
        End If

    End Sub

    Public Sub CrearCfdi()
        ' NominaBase and NominaCfdi must already be set, as Timbrar_Nomina does, before this
        ' method is called.
        NominaCfdi.Load(NominaBase)
        NominaCfdi.PreserveWhitespace = False

        Dim attrcol As XmlAttributeCollection, attr As XmlAttribute, nodoConceptos As XmlNode
        Dim nodo As XmlElement

        Dim r As New Random
        Dim aleatorio = r.Next(1, 10000)

        mFecCreaXml = Format(Now, "yyyy-MM-dd") & "T" & Format(TimeOfDay, "HH:mm:ss")

        mForPag = "En una sola exhibición"
        mMoneda = "MXN"
        mTipoComprobante = "egreso"
        strMetPag = "NA"

        ' Each lookup takes the first matching element in the CFDI 4 namespace, so the template
        ' must contain that element and every attribute set here.
        attrcol = NominaCfdi.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes
        attrcol.Item("version").Value = "3.2"
        attrcol.Item("serie").Value = mFeSer
        attrcol.Item("folio").Value = mFolioRecNom
        attrcol.Item("fecha").Value = mFecCreaXml
        attrcol.Item("formaDePago").Value = mForPag
        attrcol.Item("subTotal").Value = CStr(decPerc)
        attrcol.Item("descuento").Value = CStr(decDedu)
        attrcol.Item("Moneda").Value = mMoneda
        attrcol.Item("total").Value = mNeto
        attrcol.Item("tipoDeComprobante").Value = mTipoComprobante
        attrcol.Item("metodoDePago").Value = strMetPag
        attrcol.Item("LugarExpedicion").Value = mCpEmisor

        ' Revisa_Rfc works through strRfc, so the value is copied in, checked, and copied back.
        strRfc = mRfcEmisor : Revisa_Rfc() : mRfcEmisor = strRfc
        attrcol = NominaCfdi.GetElementsByTagName("Emisor", "http://www.sat.gob.mx/cfd/4")(0).Attributes
        attrcol.Item("rfc").Value = mRfcEmisor
        attrcol.Item("nombre").Value = mNombreEmisor

        attrcol = NominaCfdi.GetElementsByTagName("RegimenFiscal", "http://www.sat.gob.mx/cfd/4")(0).Attributes
        attrcol.Item("Regimen").Value = mRegFis

        strRfc = mRfcReceptor : Revisa_Rfc() : mRfcReceptor = strRfc

        attrcol = NominaCfdi.GetElementsByTagName("Receptor", "http://www.sat.gob.mx/cfd/4")(0).Attributes
        attrcol.Item("rfc").Value = mRfcReceptor
        attrcol.Item("nombre").Value = mNombreReceptor

        nodoConceptos = NominaCfdi.GetElementsByTagName("Conceptos", "http://www.sat.gob.mx/cfd/4")(0)

        ' A single concept of quantity 1 is added, whose unit value and amount are the same text
        ' as subTotal.
        nodo = NominaCfdi.CreateElement("cfdi", "Concepto", "http://www.sat.gob.mx/cfd/4")
        attr = NominaCfdi.CreateAttribute("cantidad")
        attr.Value = "1"
        nodo.Attributes.Append(attr)
        attr = NominaCfdi.CreateAttribute("unidad")
        attr.Value = "ACT"
        nodo.Attributes.Append(attr)
        attr = NominaCfdi.CreateAttribute("descripcion")
        attr.Value = "Pago de nómina"
        nodo.Attributes.Append(attr)
        attr = NominaCfdi.CreateAttribute("valorUnitario")
        attr.Value = CStr(decPerc)
        nodo.Attributes.Append(attr)
        attr = NominaCfdi.CreateAttribute("importe")
        attr.Value = CStr(decPerc)
        nodo.Attributes.Append(attr)
        nodoConceptos.AppendChild(nodo)

    End Sub
End Class
