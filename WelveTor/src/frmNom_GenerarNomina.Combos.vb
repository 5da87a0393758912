' Fills four combo boxes on the payroll form with fixed code-and-description entries for payment
' form, payment method, fiscal regime and CFDI use, and toggles a Boolean flag when the logo
' picture is clicked. Carga_Combos clears each list before adding to it, and it ends with all four
' combos hidden. The logo click handler does nothing but flip bolStatus between True and False.
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports CrystalDecisions.Shared
Imports System.ServiceModel
Imports WelveTor.com.sifactura

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

#Region "COMBOS"

    ''' <summary>
    ''' Each entry is a single string made of the code, a space, then its description. The code is
    ''' therefore the text before the first space, for example "03" from "03 Transferencia
    ''' electrónica de fondos". Items are added in the order written, so an item's index in Items
    ''' follows this sequence.
    ''' </summary>
    Private Sub Carga_Combos()

        '-- Forma de Pago
        cmbForPag.Items.Clear()
        ' The Items.Clear call above runs first, so calling this method again rebuilds the list
        ' instead of doubling it. Payment-form codes are two digits and are added in ascending
        ' order from 01 to 99.
        cmbForPag.Items.Add("01 Efectivo")
        cmbForPag.Items.Add("02 Cheque nominativo")
        cmbForPag.Items.Add("03 Transferencia electrónica de fondos")
        cmbForPag.Items.Add("04 Tarjeta de crédito")
        cmbForPag.Items.Add("05 Monedero electrónico")
        cmbForPag.Items.Add("06 Dinero electrónico")
        cmbForPag.Items.Add("08 Vales de despensa")
        cmbForPag.Items.Add("12 Dación en pago")
        cmbForPag.Items.Add("13 Pago por subrogación")
        cmbForPag.Items.Add("14 Pago por consignación")
        cmbForPag.Items.Add("15 Condonación")
        cmbForPag.Items.Add("17 Compensación")
        cmbForPag.Items.Add("23 Novación")
        cmbForPag.Items.Add("24 Confusión")
        cmbForPag.Items.Add("25 Remisión de deuda")
        cmbForPag.Items.Add("26 Prescripción o caducidad")
        cmbForPag.Items.Add("27 A satisfacción del acreedor")
        cmbForPag.Items.Add("28 Tarjeta de débito")
        cmbForPag.Items.Add("29 Tarjeta de servicios")
        cmbForPag.Items.Add("30 Aplicacion de anticipos")
        cmbForPag.Items.Add("99 Por Definir")

        '-- Metodo de Pago
        cmbForPag.Visible = False
        ' Although it sits under the payment-method heading, the line above hides cmbForPag.
        ' cmbMetPag is hidden separately once its two items are in.
        cmbMetPag.Items.Clear()
        ' Only two method codes are offered, so any selection here is either PUE or PPD.
        cmbMetPag.Items.Add("PUE Pago en una sola exhibición")
        cmbMetPag.Items.Add("PPD Pago en parcialidades o diferido")
        cmbMetPag.Visible = False

        '-- Regimen Fiscal
        cmbRegFis.Items.Clear()
        ' Regime codes are all three digits, from 601 to 626, listed in ascending order.
        cmbRegFis.Items.Add("601 General de Ley Personas Morales")
        cmbRegFis.Items.Add("603 Personas Morales con Fines no Lucrativos")
        cmbRegFis.Items.Add("605 Sueldos y Salarios e Ingresos Asimilables a Salarios")
        cmbRegFis.Items.Add("606 Arrendamiento")
        cmbRegFis.Items.Add("607 Régimen de Enajenacion o Adquisición de Bienes")
        cmbRegFis.Items.Add("608 Demás ingresos")
        cmbRegFis.Items.Add("609 Consolidación")
        cmbRegFis.Items.Add("610 Residentes en el Extranjero sin Establecimiento Permanente en México")
        cmbRegFis.Items.Add("611 Ingresos por Dividendos (socios y accionistas)")
        cmbRegFis.Items.Add("612 Personas Físicas con Actividades Empresariales y Profesionales")
        cmbRegFis.Items.Add("614 Ingresos por intereses")
        cmbRegFis.Items.Add("615 Régimen de los ingresos por obtencion de premios")
        cmbRegFis.Items.Add("616 Sin obligaciones fiscales")
        cmbRegFis.Items.Add("620 Sociedades Cooperativas de Producción que optan por diferir sus ingresos")
        cmbRegFis.Items.Add("621 Incorporación Fiscal")
        cmbRegFis.Items.Add("622 Actividades Agrícolas, Ganaderas, Silvícolas y Pequeras")
        cmbRegFis.Items.Add("623 Opcional para Grupos de Sociedades")
        cmbRegFis.Items.Add("624 Coordinados")
        cmbRegFis.Items.Add("625 Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas")
        cmbRegFis.Items.Add("626 Régimen Simplificado de Confianza")
        cmbRegFis.Visible = False

        '-- Uso CFDI
        cmbUsoCfdi.Items.Clear()
        ' Use codes vary in length, for example "G01" is three characters and "CP01" is four. The
        ' code cannot be read as a fixed-width prefix, but splitting at the first space works for
        ' every entry.
        cmbUsoCfdi.Items.Add("G01 Adquisición de mercancías")
        cmbUsoCfdi.Items.Add("G02 Devoluciones,descuentos o bonificaciones")
        cmbUsoCfdi.Items.Add("G03 Gastos en general")
        cmbUsoCfdi.Items.Add("I01 Construcciones")
        cmbUsoCfdi.Items.Add("I02 Mobiliario y equipo de oficina por inversiones")
        cmbUsoCfdi.Items.Add("I03 Equipo de transporte")
        cmbUsoCfdi.Items.Add("I04 Equipo de computo y accesorios")
        cmbUsoCfdi.Items.Add("I05 Dados, troquels, moldes, matrices y herramental")
        cmbUsoCfdi.Items.Add("I06 Comunicaciones telefónicas")
        cmbUsoCfdi.Items.Add("I07 Comunicaciones satelitales")
        cmbUsoCfdi.Items.Add("I08 Otra maquinaria y equipo")
        cmbUsoCfdi.Items.Add("D01 Honorarios médicos, dentales y gastos hospitalarios")
        cmbUsoCfdi.Items.Add("D02 Gastos médicos por incapacidad o discapacidad")
        cmbUsoCfdi.Items.Add("D03 Gastos funerales")
        cmbUsoCfdi.Items.Add("D04 Donativos")
        cmbUsoCfdi.Items.Add("D05 Intereses reales efectivamente pagados por créditos hipotecrios (casa habitación")
        cmbUsoCfdi.Items.Add("D06 Aportaciones voluntarias al SAR")
        cmbUsoCfdi.Items.Add("D07 Primas por seguros de gastos médicos")
        cmbUsoCfdi.Items.Add("D08 Gastos de transportación escolar obligatoria")
        cmbUsoCfdi.Items.Add("D09 Depósitos en cuentas para el ahorro, primas que tengan con base planes de pensiones")
        cmbUsoCfdi.Items.Add("D10 Pagos por servicios educativos (colegiaturas)")
        cmbUsoCfdi.Items.Add("P01 Por definir")
        cmbUsoCfdi.Items.Add("S01 Sin efectos fiscales")
        cmbUsoCfdi.Items.Add("CP01 Pagos")
        cmbUsoCfdi.Items.Add("CN01 Nómina")

        ' Like the other three combos, this one is filled but left hidden, so its items are
        ' present even though the user cannot see the control.
        cmbUsoCfdi.Visible = False

    End Sub

#End Region

    Private Sub PicLogo_Click(sender As Object, e As EventArgs) Handles PicLogo.Click

        ' Selecting on the Boolean works as a toggle: False becomes True and True becomes False,
        ' the same result as bolStatus = Not bolStatus on every click.
        Select Case bolStatus
            Case False
                bolStatus = True
            Case True
                bolStatus = False

        End Select

    End Sub


End Class
