' Holds the constructor, disposal and instance-level state of this form. Most data areas get their
' own SqlConnection plus an adapter, data set, command, view and table, all created empty when the
' form is built. Because they are instance fields of a partial class, every part of the class
' shares the same objects. The constructor must run InitializeComponent before the designer's
' controls are touched. Dispose frees the designer's component container before the base form
' cleans up.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmNom_ConsultarModSal2
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' In Visual Basic, the field initializers below run after MyBase.New and before
    ''' InitializeComponent, so every field already exists when the designer code runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call; managed components are released only
        ' then, never from the finalizer path.
        If disposing Then
            ' components stays Nothing when the designer created no components, so the check
            ' avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' Both helper objects are created once per form instance, so frmImp is one report form reused
    ''' for this form's whole lifetime.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmImp As New frmNom_ImpReportes

    ''' <summary>
    ''' These connections are created without a connection string, so none of them can be opened
    ''' until ConnectionString is set.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomAbm As New SqlConnection
    Dim cnnBDNom2 As New SqlConnection
    Dim cnnBDTabVacAgu As New SqlConnection
    Dim cnnBDAcu As New SqlConnection
    Dim cnnBDConIng As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomClaCon As New SqlConnection
    Dim cnnBDNomFolio As New SqlConnection

    Dim cnnBDNomCon As New SqlConnection
    Dim cnnBDNomIngr As New SqlConnection
    Dim cnnBDNomEgre As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomCiu As New SqlConnection
    ''' <summary>
    ''' Each group pairs an adapter and command with the data set, view and table they fill, keyed
    ''' by the same suffix.
    ''' </summary>
    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlCommand
    Dim davNom As New DataView
    Dim datNom As New DataTable    'cuando son 2 tablas

    Dim dapTabVacAgu As New SqlDataAdapter
    Dim dasTabVacAgu As New DataSet
    Dim cmdTabVacAgu As New SqlCommand
    Dim davTabVacAgu As New DataView
    Dim datTabVacAgu As New DataTable    'cuando son 2 tablas

    Dim dapConIng As New SqlDataAdapter
    Dim dasConIng As New DataSet
    Dim cmdConIng As New SqlCommand
    Dim davConIng As New DataView
    Dim datConIng As New DataTable    'cuando son 2 tablas

    Dim dapAcu As New SqlDataAdapter
    Dim dasAcu As New DataSet
    Dim cmdAcu As New SqlCommand
    Dim davAcu As New DataView
    Dim datAcu As New DataTable    'cuando son 2 tablas

    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim davEmp As New DataView
    Dim datEmp As New DataTable    'cuando son 2 tablas
    ''' <summary>
    ''' The Cdx2 group has the same five roles, only declared in a different order.
    ''' </summary>
    Dim dapCdx2 As New SqlDataAdapter
    Dim cmdCdx2 As New SqlCommand
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable    'cuando son 2 tablas
    Dim davCdx2 As New DataView

    Dim dapIngr As New SqlDataAdapter
    Dim dasIngr As New DataSet
    Dim cmdIngr As New SqlCommand
    Dim davIngr As New DataView
    Dim datIngr As New DataTable    'cuando son 2 tablas

    Dim dapEgre As New SqlDataAdapter
    Dim dasEgre As New DataSet
    Dim cmdEgre As New SqlCommand
    Dim davEgre As New DataView
    Dim datEgre As New DataTable

    ''' <summary>
    ''' The Cla group has only an adapter, command and data set, with no view or table.
    ''' </summary>
    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim dasCla As New DataSet

    Dim dapPue As New SqlDataAdapter
    Dim dasPue As New DataSet
    Dim cmdPue As New SqlCommand
    Dim davPue As New DataView
    Dim datPue As New DataTable    'cuando son 2 tablas

    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim davDep As New DataView
    Dim datDep As New DataTable    'cuando son 2 tablas

    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim davGpo As New DataView
    Dim datGpo As New DataTable    'cuando son 2 tablas

    Dim dapCiu As New SqlDataAdapter
    Dim dasCiu As New DataSet
    Dim cmdCiu As New SqlCommand
    Dim davCiu As New DataView
    Dim datCiu As New DataTable    'cuando son 2 tablas

    Dim dapAbm As New SqlDataAdapter
    Dim dasAbm As New DataSet
    Dim cmdAbm As New SqlCommand
    Dim davAbm As New DataView
    Dim datAbm As New DataTable    'cuando son 2 tablas

    Dim dapCon As New SqlDataAdapter
    Dim dasCon As New DataSet
    Dim cmdCon As New SqlCommand
    Dim davCon As New DataView
    Dim datCon As New DataTable    'cuando son 2 tablas

    Dim dapClaCon As New SqlDataAdapter
    Dim dasClaCon As New DataSet
    Dim cmdClaCon As New SqlCommand
    Dim davClaCon As New DataView
    Dim datClaCon As New DataTable    'cuando son 2 tablas
    ''' <summary>
    ''' dapCdx has no matching command or data set, and cmdSum, cmdDatos and cmdFolio stand alone
    ''' without adapters.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter
    Dim cmdSum As New SqlCommand
    Dim cmdDatos As New SqlCommand
    Dim cmdFolio As New SqlCommand

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' bLoad starts True for each new instance of the form.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim opfExplorador As New System.Windows.Forms.OpenFileDialog
    Dim proProc As New System.Diagnostics.Process
    ''' <summary>
    ''' The path begins with a backslash and has no drive letter, so on Windows it resolves from the
    ''' root of the current drive unless it is combined with another path.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de datos SQL"
End Class
