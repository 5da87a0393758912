' Holds the form-level state of a Windows Forms dialog: SQL Server connections, a group of data
' adapter, command, dataset and sometimes data view or table for each data area, helper objects,
' and a few limits and control arrays. Every field belongs to the form instance, so all methods of
' this partial class share these objects and see each other's changes. The constructor builds the
' controls through InitializeComponent. Dispose releases the component container before the base
' form cleans up. Connections and commands start unconfigured, so settings must be assigned before
' any query runs.
Partial Public Class frmNom_AltaConceptos
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    'Conexiones
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection is built with the parameterless constructor and is not opened here, so it
    ''' needs a connection string and an Open call before a command or adapter can use it.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomCon As New SqlClient.SqlConnection
    Dim cnnBDNomSat As New SqlClient.SqlConnection
    Dim cnnBDNomCdx3 As New SqlClient.SqlConnection
    Dim cnnBDNomPrv As New SqlClient.SqlConnection
    Dim cnnBDNomCom As New SqlClient.SqlConnection
    Dim cnnBDNomDoc As New SqlClient.SqlConnection
    Dim cnnBDNomCdx As New SqlClient.SqlConnection
    Dim cnnBDNomStk As New SqlClient.SqlConnection
    Dim cnnBDNomCdxTab As New SqlClient.SqlConnection
    Dim cnnBDNomPorIva As New SqlClient.SqlConnection
    Dim cnnBDNomfolio As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCntCdx As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim cnnBDCntfolio As New SqlClient.SqlConnection
    'Datos generales de la empresa
    Dim cmdNomCta As New SqlClient.SqlConnection
    Dim claImpTxt As New claseImporteAtexto
    'Variables de la empresa
    Dim dapCnt As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Adapters, commands and datasets are declared in groups that share a suffix, such as Cnt
    ''' here, and each starts empty until code assigns its command text and connection.
    ''' </summary>
    Dim dasCnt As New DataSet
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim davCnt As New DataView
    Dim dapTab As New SqlClient.SqlDataAdapter
    Dim cmdTab As New SqlClient.SqlCommand
    Dim dasTab As New DataSet
    Dim dapCon As New SqlClient.SqlDataAdapter
    Dim cmdCon As New SqlClient.SqlCommand
    Dim dasCon As New DataSet
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim cmdCdx2 As New SqlClient.SqlCommand
    Dim davCdx3 As New DataView
    Dim dapCdx3 As New SqlClient.SqlDataAdapter
    Dim dasCdx3 As New DataSet
    Dim datCdx3 As New DataTable
    Dim cmdCdx3 As New SqlClient.SqlCommand
    Dim davCdxTab As New DataView
    Dim dapCdxTab As New SqlClient.SqlDataAdapter
    Dim dasCdxTab As New DataSet
    Dim datCdxTab As New DataTable
    Dim cmdCdxTab As New SqlClient.SqlCommand
    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim dasAlm As New DataSet
    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim dasOpe As New DataSet
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim dasDoc As New DataSet
    Dim dapSat As New SqlClient.SqlDataAdapter
    Dim cmdSat As New SqlClient.SqlCommand
    Dim dasSat As New DataSet
    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim dasCompras As New DataSet
    'Variables de Facturas
    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim cmdIva As New SqlClient.SqlCommand
    Dim dasIva As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter
    'Variables de FacturasX
    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlClient.SqlDataAdapter
    'Variables de Sel
    Dim dapProveedores As New SqlClient.SqlDataAdapter
    Dim cmdProveedores As New SqlClient.SqlCommand
    Dim dasProveedores As New DataSet
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    'Variables para los grupos
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim dasGpo As New DataSet
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim dapPol As New SqlClient.SqlDataAdapter
    Dim cmdPol As New SqlClient.SqlCommand
    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    'Variables para Acceso al Reporte
    Dim frmImp As New frmNom_ImpReportes
    '
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    ''' <summary>
    ''' ctrlSel likewise holds eleven check boxes, 0 to 10, and intMax equals its upper bound, so
    ''' For i = 0 To intMax visits every slot.
    ''' </summary>
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    ''' <summary>
    ''' strMax is intMax written as three zero-padded digits, "010" for 10, so changing one without
    ''' the other makes them disagree.
    ''' </summary>
    Dim strMax As String = "010"
    Dim decPes As Decimal = 0.00

    Public Sub New()
        MyBase.New()
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, since on the finalizer path
        ' they may already have been collected.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form cleanup runs in both cases and comes after the components, so the form's
        ' own resources are released last.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The trailing space lets an argument be concatenated straight after the procedure name to
    ''' build the EXEC statement text.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlClient.SqlCommand
    Dim intMaxOpc As Integer = 6
    ''' <summary>
    ''' ctrlMenu(6) has seven slots, 0 to 6, and intMaxOpc equals its upper bound.
    ''' </summary>
    Dim ctrlMenu(6) As MenuItem
    Dim claRegSeg As New claseRegistraSeguridad

#End Region

End Class
