' Declares the constructor, disposal and form-level data-access fields of this consultation form.
' The constructor runs InitializeComponent first, and Dispose releases the designer's components
' container before handing cleanup to the base Form. The remaining fields are SqlConnection,
' SqlCommand, SqlDataAdapter, DataSet, DataView and DataTable objects grouped by a shared name
' suffix. They are created when the form is constructed and are visible to every method of the
' partial class; nothing here opens, links or fills them.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Management


Partial Public Class frmNom_ConsultarIngresosYdeducciones
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on an explicit Dispose (disposing True), not on the
        ' finalizer path; components is Nothing when the designer added none, hence the check.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether disposing is True or False, so the base Form still performs its own cleanup
        ' in both cases.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms


#End Region

#Region "Declaraciones"

#Region "Instancias a Formularios"

    ''' <summary>
    ''' Both objects are built once, at form construction, rather than each time they are used.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmImp As New frmNom_ImpReportes

#End Region

#Region "Conexiones y Comando"

    ''' <summary>
    ''' With As New on a list of names, Visual Basic creates a separate SqlConnection for every
    ''' name, so no two of these variables share a connection; each starts closed with no connection
    ''' string.
    ''' </summary>
    Dim cnnBDNom, cnnBDNom2, cnnBDNomIngVar, cnnBDNomCon2, cnnBDTabVacAgu, cnnBDAcu As New SqlConnection
    Dim cnnBDConIng, cnnBDNomEmp, cnnBDNomClaCon As New SqlConnection
    Dim cnnBDNomFolio As New SqlConnection
    Dim cnnBDNomCon, cnnBDNomIngr, cnnBDNomEgre, cnnBDNomDep, cnnBDNomPue As New SqlConnection
    Dim cnnBDNomGpo, cnnBDNomCla, cnnBDNomCiu, cnnBDNomNom, cnnBDSum As New SqlConnection
    ''' <summary>
    ''' Each suffix names a set of adapter, DataSet, command, view and table, but they stay
    ''' independent until code assigns a command to an adapter or a table to a view.
    ''' </summary>
    Dim dapNom, dapIms, dapTabVacAgu As New SqlDataAdapter
    Dim dasNom, dasIms, dasTabVacAgu As New DataSet
    Dim cmdNom, cmdIms, cmdTabVacAgu As New SqlCommand
    Dim davNom, davTabVacAgu As New DataView
    Dim datNom, datTabVacAgu As New DataTable

    Dim dapConIng As New SqlDataAdapter
    Dim dasConIng As New DataSet
    Dim cmdConIng As New SqlCommand
    Dim davConIng As New DataView
    Dim datConIng As New DataTable

    Dim dapNomNom As New SqlDataAdapter
    Dim dasNomNom As New DataSet
    Dim cmdNomNom As New SqlCommand
    Dim davNomNom As New DataView
    Dim datNomNom As New DataTable

    Dim dapAcu As New SqlDataAdapter
    Dim dasAcu As New DataSet
    Dim cmdAcu As New SqlCommand
    Dim davAcu As New DataView
    Dim datAcu As New DataTable

    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    Dim dapIngVar As New SqlDataAdapter
    Dim dasIngVar As New DataSet
    Dim cmdIngVar As New SqlCommand
    Dim davIngVar As New DataView
    Dim datIngVar As New DataTable

    Dim dapIngr As New SqlDataAdapter
    Dim dasIngr As New DataSet
    Dim cmdIngr As New SqlCommand
    Dim davIngr As New DataView
    Dim datIngr As New DataTable

    Dim dapEgre As New SqlDataAdapter
    Dim dasEgre As New DataSet
    Dim cmdEgre As New SqlCommand
    Dim davEgre As New DataView
    Dim datEgre As New DataTable

    ''' <summary>
    ''' Cla gets an adapter, DataSet and command only; unlike Pue, it has no DataView or DataTable
    ''' of its own.
    ''' </summary>
    Dim dapCla, dapPue As New SqlDataAdapter
    Dim dasCla, dasPue As New DataSet
    Dim cmdCla, cmdPue As New SqlCommand
    Dim davPue As New DataView
    Dim datPue As New DataTable

    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim davDep As New DataView
    Dim datDep As New DataTable

    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim davGpo As New DataView
    Dim datGpo As New DataTable

    Dim dapCiu As New SqlDataAdapter
    Dim dasCiu As New DataSet
    Dim cmdCiu As New SqlCommand
    Dim davCiu As New DataView
    Dim datCiu As New DataTable

    Dim dapCon As New SqlDataAdapter
    Dim dasCon As New DataSet
    Dim cmdCon As New SqlCommand
    Dim davCon As New DataView
    Dim datCon As New DataTable

    Dim dapCon2 As New SqlDataAdapter
    Dim dasCon2 As New DataSet
    Dim cmdCon2 As New SqlCommand
    Dim davCon2 As New DataView
    Dim datCon2 As New DataTable

    Dim dapClaCon As New SqlDataAdapter
    Dim dasClaCon As New DataSet
    Dim cmdClaCon As New SqlCommand
    Dim davClaCon As New DataView
    Dim datClaCon As New DataTable

    ''' <summary>
    ''' Unlike the groups above, dapCdx and cmdSum stand alone, with no matching DataSet, view or
    ''' table.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter
    Dim cmdSum As New SqlCommand

    Dim cmdDatos As New SqlCommand
    Dim cmdFolio As New SqlCommand

#End Region

#Region "Seguridad"

    Dim claRegSeg As New claseRegistraSeguridad  'Registrar Seguridad

    ''' <summary>
    ''' Starts as True when the form is constructed, so it already holds True before the Load event
    ''' runs.
    ''' </summary>
    Dim bLoad As Boolean = True  'Se usa para controlar el Load del Formulario
    ' Se usa para no dar mensaje
    '  cuando se navega por los  Usuarios

#End Region

#End Region

End Class
