' Loads every row of the vwCto view into a grid, narrows it by a description prefix as the user
' types, and lets the user pick a contract, print the listed contracts, or print one contract with
' its positions. Picking writes the row's aCve into modClaveRep and closes the form. Printing goes
' through the shared frmImp dialog, which gets its inputs from module-level variables (modRep,
' modDataView, modImp, the m array) that must be set before ShowDialog. After each report, strTipo
' and strActividad are set and Registra_seguridad is called. Exhibe_grid must run first, because
' filtering and selection all act on the davGpo view it builds.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmNom_ConsultarContratos

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	Private claExhibeLogo As New WelveTor.claseExhibeLogo

	Private cnnBDNom As New SqlConnection
	Private cnnBDCt2 As New SqlConnection
	Private cnnBDCt3 As New SqlConnection
	Private dapGpo As New SqlDataAdapter
	Private dasGpo As New DataSet
	Private cmdGpo As New SqlCommand
	Private strGpo As String
	Private davGpo As New DataView
	Private datGpo As New DataTable

	Private dapCt2 As New SqlDataAdapter
	Private cmdCt2 As New SqlCommand
	Private darCt2 As SqlDataReader
	Private dasCt2 As New DataSet
	Private strCt2 As String
	Private davCt2 As New DataView
	Private datCt2 As New DataTable

	Private dapCt3 As New SqlDataAdapter
	Private cmdCt3 As New SqlCommand
	Private darCt3 As SqlDataReader
	Private dasCt3 As New DataSet
	Private strCt3 As String
	Private davCt3 As New DataView
	Private datCt3 As New DataTable

	Dim frmImp As New frmNom_ImpReportes

	Private claRegSeg As New WelveTor.claseRegistraSeguridad

	Dim strFiltro As String
	Dim strFilNombre As String

	Dim strRpt As String
	Dim strRep As String
	Dim strDes As String
	Dim strDesc As String

	Dim strPos As String

	''' <summary>
	''' Number of positions looked up when printing one contract; positions 01 through 20 each fill
	''' one slot of m.
	''' </summary>
	Dim intMax As Integer = 20
	Dim intI As Integer

	''' <summary>
	''' Set by Leer_Cdx to tell whether the last position lookup found a row.
	''' </summary>
	Dim bolExisteCt2 As Boolean

	Private Sub frmNom_ConsultarContratos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		claExhibeLogo.clase_ExhibeLogo()
		PicLogo.Image = claExhibeLogo.clase_imgLogo

		modClaveDep = ""

		Inicializar_filtros()
		Exhibe_grid()
		Tool_tips()

		modStrSort = "" '19Jun2006

		txtNombre.Focus()

		' Disabling button 4 also blocks double-click selection, because grdGpo_DoubleClick checks
		' that button's Enabled state.
		If modStaRep = 1 Then
			tbaPrincipal.Buttons(4).Enabled = False
		End If
	End Sub

	Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
		Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
			Case 2 'Exhibir todos los contratos definidos
				Cursor.Current = Cursors.WaitCursor
				Inicializar_filtros()
				Procesa_grid()
				Cursor.Current = Cursors.Default

			Case 4 'Se insertó el grupo
				Try
					Asigna_campos()
					Me.Close()
				Catch excError As Exception
					MessageBox.Show(excError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End Try

			Case 6 'Imprime directamente todos los contratos
				Cursor.Current = Cursors.WaitCursor

				' With chkDet checked, report 45 gets the whole vwCt2 view from Leer_Cdx2 rather
				' than the contract list. Exceptions in either branch are caught without a
				' message, so the cursor is still reset.
				If chkDet.Checked = True Then
					Try
						Leer_Cdx2()

						modRep = 45
						modDataView = davCt3
						frmImp.ShowDialog()

						strTipo = "R"
						strActividad = "Reporte: Contratos detalle."
						Registra_seguridad()
					Catch excError As Exception
					End Try
				Else
					Try
						modRep = 43
						' davGpo keeps its current RowFilter, so report 43 prints only the rows
						' visible in the grid.
						modDataView = davGpo
						frmImp.ShowDialog()

						strTipo = "R"
						strActividad = "Reporte: Contratos."
						Registra_seguridad()
					Catch excError As Exception
					End Try
				End If

				Cursor.Current = Cursors.Default

			Case 8 'Imprimir contrato seleccionado
				If grdGpo.CurrentRowIndex = -1 Then Exit Select
				strRpt = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
				modEtiNom = strRpt
				strDesc = davGpo.Item(grdGpo.CurrentRowIndex).Item("aDes").ToString.Trim

				Cursor.Current = Cursors.WaitCursor

				For intI = 1 To intMax
					' Pads the counter to two digits to match aPos: intI = 7 gives "07", and intI
					' = 12 gives "12".
					strPos = StrDup(2 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
					' Leer_Cdx reads strRpt and strPos and sets strDes and bolExisteCt2, so both
					' fields must be assigned before each call. An empty slot is written when a
					' position is missing, so text from an earlier contract does not remain in m.
					Leer_Cdx()
					If bolExisteCt2 Then
						m(intI) = strDes
					Else
						m(intI) = ""
					End If
				Next intI

				Try
					' Passes the chkImp state to the report form as "1" or "0".
					If chkImp.Checked = True Then
						modImp = "1"
					Else
						modImp = "0"
					End If

					modRep = 44
					frmImp.ShowDialog()

					strTipo = "R"
					strActividad = "Reporte: Contrato " & strRpt & " " & strDesc.Trim
					Registra_seguridad()
				Catch excError As Exception
					MessageBox.Show(excError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End Try

				Cursor.Current = Cursors.Default
		End Select
	End Sub

	Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
		Procesa_grid()
	End Sub

	''' <summary>
	''' Handles both CurrentCellChanged and Click, so moving between cells by keyboard or mouse
	''' highlights the whole row.
	''' </summary>
	Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.CurrentCellChanged, grdGpo.Click
		If grdGpo.CurrentRowIndex <> -1 Then
			grdGpo.Select(grdGpo.CurrentRowIndex)
		End If
	End Sub

	Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
		If grdGpo.CurrentRowIndex <> -1 AndAlso tbaPrincipal.Buttons(4).Enabled Then
			Asigna_campos()
			Me.Close()
		End If
	End Sub

	Private Sub Procesa_grid()
		Ejecuta_Proceso()
		grdGpo.DataSource = davGpo

		' Selects the first row only when the filtered view leaves the grid with a current row.
		If grdGpo.CurrentRowIndex <> -1 Then
			grdGpo.CurrentRowIndex = 0
			grdGpo.Select(0)
		End If

		lblReg.Text = davGpo.Count.ToString
	End Sub

	''' <summary>
	''' Opens and closes its own connection on every call, so printing one contract makes intMax
	''' round trips.
	''' </summary>
	Private Sub Leer_Cdx() '01Sep2005
		Try
			bolExisteCt2 = False

			cnnBDCt2.ConnectionString = modstrcnnBDNom
			cnnBDCt2.Open()

			strCt2 = "SELECT * FROM vwCt2 WHERE aCve = @aCve AND aPos = @aPos"
			cmdCt2 = New SqlCommand(strCt2, cnnBDCt2)
			' A blank key or position is sent as DBNull; an equality test against NULL matches no
			' row, so bolExisteCt2 stays False.
			cmdCt2.Parameters.AddWithValue("@aCve", If(strRpt.Trim = "", CObj(DBNull.Value), CObj(strRpt.Trim)))
			cmdCt2.Parameters.AddWithValue("@aPos", If(strPos.Trim = "", CObj(DBNull.Value), CObj(strPos.Trim)))

			dapCt2.SelectCommand = New SqlCommand(strCt2, cnnBDCt2)

			darCt2 = cmdCt2.ExecuteReader()
			If darCt2.HasRows Then
				If darCt2.Read Then
					Try
						' Only the first matching row is read, and its column at index 5 is taken
						' as the description. A null or non-string value lands in the catch and
						' yields "".
						strDes = darCt2.GetString(5).Trim
					Catch excError As Exception
						strDes = ""
					End Try

					bolExisteCt2 = True
				End If
			End If
		Catch excError As Exception
			MessageBox.Show(excError.Message)
		Finally
			cmdCt2.Dispose()
			dapCt2.Dispose()
			If darCt2 IsNot Nothing Then
				darCt2.Close()
			End If
			cnnBDCt2.Close()
			cnnBDCt2.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Loads every row of vwCt2, unfiltered, into davCt3 for the detail report.
	''' </summary>
	Private Sub Leer_Cdx2()
		Try
			bolExisteCt2 = False

			cnnBDCt3.ConnectionString = modstrcnnBDNom
			cnnBDCt3.Open()

			strCt3 = "SELECT * FROM vwCt2 "

			dapCt3.SelectCommand = New SqlCommand(strCt3, cnnBDCt3)

			dasCt3 = New DataSet()
			dapCt3.Fill(dasCt3, "tabCt3")
			datCt3 = dasCt3.Tables("tabCt3")
			If dasCt3 IsNot Nothing Then
				davCt3 = New DataView()
				davCt3 = dasCt3.Tables("tabCt3").DefaultView
			End If
		Catch excError As Exception
			MessageBox.Show(excError.Message)
		Finally
			dapCt3.Dispose()
			dasCt3.Dispose()
			cnnBDCt3.Close()
			cnnBDCt3.Dispose()
		End Try
	End Sub

	Private Sub Ejecuta_Proceso()
		' Builds a RowFilter such as (aDes LIKE 'ABC*'): the typed text goes through EscapaLike,
		' gets the * wildcard appended, and is quoted by PreparaStr.
		strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")" '16Nov2005

		strFiltro = ""

		' Empty text clears the filter so all rows show. The same filter string is copied to
		' modStrFiltro.
		If txtNombre.Text <> "" Then
			strFiltro = strFilNombre
		End If

		davGpo.RowFilter = strFiltro
		modStrFiltro = strFiltro
	End Sub

	Private Sub Inactivar_campos()
		grdGpo.Enabled = False
		tbaPrincipal.Buttons(2).Enabled = False
		tbaPrincipal.Buttons(4).Enabled = False
	End Sub

	Private Sub Asigna_campos()
		' The grid row index is used directly on davGpo, which lines up because the grid is bound
		' to that same view.
		modClaveRep = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
	End Sub

	Private Sub Tool_tips()
		ToolTip1.SetToolTip(Me.grdGpo, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
	End Sub

	Private Sub Exhibe_grid()
		Try
			cnnBDNom.ConnectionString = modstrcnnBDNom
			cnnBDNom.Open()

			strGpo = "SELECT * FROM vwCto "
			dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNom)

			dasGpo = New DataSet()
			dapGpo.Fill(dasGpo, "grdGpo")
			datGpo = dasGpo.Tables("grdGpo")

			If dasGpo IsNot Nothing Then
				davGpo = New DataView()
				davGpo = dasGpo.Tables("grdGpo").DefaultView

				grdGpo.DataSource = davGpo

				If grdGpo.CurrentRowIndex <> -1 Then
					grdGpo.CurrentRowIndex = 0
					grdGpo.Select(0)
				End If
			End If
		Catch excError As Exception
			MessageBox.Show(excError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			dapGpo.Dispose()
			dasGpo.Dispose()
			cnnBDNom.Close()
			cnnBDNom.Dispose()
		End Try

		lblReg.Text = davGpo.Count.ToString
	End Sub

	''' <summary>
	''' Setting the text raises TextChanged, and so Procesa_grid, only when the text actually
	''' changes. That is why toolbar case 2 also calls Procesa_grid directly.
	''' </summary>
	Private Sub Inicializar_filtros()
		txtNombre.Text = ""
	End Sub

	''' <summary>
	''' Returns the literal NULL for blank input. Otherwise it doubles single quotes and wraps the
	''' trimmed text in quotes: O'Neil* becomes 'O''Neil*'. The call in Ejecuta_Proceso always ends
	''' its argument with *, so that call never takes the NULL branch.
	''' </summary>
	Private Function PreparaStr(ByVal strValor As String) As String
		If strValor.Trim = "" Then
			PreparaStr = "NULL"
		Else
			strValor = Replace(strValor, "'", "''")
			PreparaStr = "'" & strValor.Trim & "'"
		End If
	End Function
End Class
