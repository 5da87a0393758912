#Region "Imports"
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports ControlTextBoxStringNup
Imports ControlTextBoxDecimal
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Xml
#End Region

Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as Nothing. Any code that disposes the form's components through this field has to
    ''' test it for Nothing first, because calling Dispose on Nothing throws NullReferenceException.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region "Declaraciones"
#Region "Conexiones"
#End Region
#Region "SqlDataAdapter"
#End Region
#Region "SqlCommand"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' Readers are fields, so they outlive the method that opens them. Each one has to be closed
    ''' before its connection runs another command, and before that connection is closed or reused.
    ''' </summary>
    Private darInc As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataSet"
#End Region
#Region "Strings"
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. Concatenation treats Nothing as
    ''' empty, but calling a member such as Length or Trim on it throws NullReferenceException.
    ''' </summary>
    Private strInc As String
#End Region
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "DataView"
#End Region
#Region "Strings"
    ''' <summary>
    ''' Like every Private field here, this string can be read and written by any method of the
    ''' form. A value one action leaves here is still present when a later action reads it, unless
    ''' that action assigns it first.
    ''' </summary>
    Private strNom As String
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' SqlDataReader reads forward only. Each Read call moves one row ahead and returns False after
    ''' the last row, and reading a column after that throws InvalidOperationException.
    ''' </summary>
    Private darNom As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#Region "Catalogo Sat"
    ''' <summary>
    ''' HasRows reports whether the result has any rows without moving the reader, so it can be
    ''' checked before the first Read. On an empty result it is False, and Read also returns False
    ''' at once.
    ''' </summary>
    Private darCatSat As System.Data.SqlClient.SqlDataReader
    Private strCatSat As String
#End Region
#Region "Parametros"
#Region "SqlDataAdapter"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' Reading a DBNull column through a typed getter such as GetString or GetDecimal throws
    ''' SqlNullValueException. IsDBNull has to be checked first, or the value read through the
    ''' indexer has to be compared with DBNull.Value.
    ''' </summary>
    Private darPrm As System.Data.SqlClient.SqlDataReader
#End Region
#Region "SqlCommand"
#End Region
#End Region
#Region "Catalogo Patronal"
    ''' <summary>
    ''' The indexer by column name tries an exact match and then a match that ignores case. When no
    ''' column has that name, it throws IndexOutOfRangeException.
    ''' </summary>
    Private darPat As System.Data.SqlClient.SqlDataReader
    Private strPat As String
#End Region
#Region "Catalogo Pago"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    ''' <summary>
    ''' In Visual Basic, comparing a String with = treats Nothing as empty, so strPag = "" is True
    ''' both when the field is Nothing and when it holds an empty string. Calling strPag.Equals("")
    ''' on Nothing throws instead.
    ''' </summary>
    Private strPag As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' A connection allows only one open reader at a time unless its connection string turns on
    ''' multiple active result sets. Without that setting, executing another command on it while
    ''' this reader is open throws InvalidOperationException.
    ''' </summary>
    Private darPag As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo Ciudades"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' Close can be called again on a reader that is already closed and then does nothing. Calling
    ''' it on a field that is still Nothing throws NullReferenceException.
    ''' </summary>
    Private darCiudades As System.Data.SqlClient.SqlDataReader
#End Region
#Region "Strings"
    Private strCiudades As String
#End Region
#End Region
#Region "Catalogo Folio"
#Region "SqlDataAdapter"
#End Region
#Region "SqlCommand"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' IsClosed tells whether this reader has been closed. While the field is still Nothing,
    ''' reading IsClosed itself throws NullReferenceException, so a test for Nothing has to come
    ''' first.
    ''' </summary>
    Private darFol As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataSet"
#End Region
#Region "Strings"
    Private strFol As String
#End Region
#End Region
#Region "Catalogo Bancos"
#Region "SqlDataAdapters"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    ''' <summary>
    ''' String.Length is 0 for an empty string but throws on Nothing. Len(strBan) returns 0 in both
    ''' cases.
    ''' </summary>
    Private strBan As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' FieldCount gives the number of columns even before the first Read. Ordinals run from 0 to
    ''' FieldCount - 1, and an ordinal outside that range throws IndexOutOfRangeException.
    ''' </summary>
    Private darBan As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo Tipo de Nomina"
#Region "SqlDataAdapter"
#End Region
#Region "SqlCommand"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' Dispose closes the reader the same way Close does, so either call releases the connection
    ''' for the next command.
    ''' </summary>
    Private darTipo As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataSet"
#End Region
#Region "Strings"
#End Region
#Region "DataView"
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Tipos de Polizas"
#Region "SqlDataAdapter"
#End Region
#Region "SqlCommand"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' When the command returned no rows, Read returns False on its first call. A loop driven by it
    ''' then runs zero times, and any field the loop would have set keeps its value from before.
    ''' </summary>
    Private darTipPol As System.Data.SqlClient.SqlDataReader
#End Region
#Region "Strings"
    Private strTipPol As String
#End Region
#End Region
#Region "Catalogo Cuentas por Pagar"
#Region "SqlDataAdapter"
#End Region
#Region "SqlCommand"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' RecordsAffected stays -1 for a SELECT. It counts rows only for INSERT, UPDATE and DELETE,
    ''' and its value is final only after the reader is closed.
    ''' </summary>
    Private darCxp As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataSet"
#End Region
#Region "Strings"
    Private strCxp As String
#End Region
#Region "DataView"
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Empleados"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    Private strEmp As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' GetDecimal needs the column to be SQL decimal, numeric or money. An int or float column
    ''' makes it throw InvalidCastException, while Convert.ToDecimal applied to the indexer value
    ''' accepts any numeric type.
    ''' </summary>
    Private darEmp As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Timbres"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    Private strTim As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' When one command returns several result sets, NextResult moves to the next one. Any rows of
    ''' the current set that were not read before the move can no longer be reached.
    ''' </summary>
    Private darTim As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Ingresos"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    Private strIngr As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' GetString on a char(n) column returns the value padded with trailing spaces to the column
    ''' width. For example, "ABC" in char(5) comes back as "ABC  " and is not equal to "ABC" until
    ''' it is trimmed.
    ''' </summary>
    Private darIngr As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Egresos"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    Private strEgre As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' GetString on a varchar column returns the stored text exactly, trailing spaces included.
    ''' Equality with a literal therefore depends on how the value was stored.
    ''' </summary>
    Private darEgre As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Tabla 2 de Contabilidad"
#Region "SqlDataAdapters"
#End Region
#Region "DataSet"
#End Region
#Region "DataTable"
#End Region
#Region "Strings"
    Private strCdx2 As String
#End Region
#Region "SqlCommand"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' GetDateTime returns a Date with no offset. For a SQL date column, the time part is midnight.
    ''' </summary>
    Private darCdx2 As System.Data.SqlClient.SqlDataReader
#End Region
#End Region
#Region "Catalogo de Cuentas Contables"
#Region "SqlDataAdapters"
#End Region
#Region "DataSet"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' Item(name) looks the column up by name on every access. GetOrdinal returns that same index
    ''' once, and GetValue(index) then reads by number.
    ''' </summary>
    Private darCnt As System.Data.SqlClient.SqlDataReader
#End Region
#Region "SqlCommand"
#End Region
#Region "DataView"
#End Region
#Region "Strings"
    Private strCnt As String
#End Region
#End Region
#Region "Catalogo Antes de Poliza Contable"
#Region "SqlDataAdapters"
#End Region
#Region "DataSet"
#End Region
#Region "SqlDataReader"
    Private darApc As System.Data.SqlClient.SqlDataReader
#End Region
#Region "SqlCommand"
#End Region
#Region "DataView"
#End Region
#Region "DataTable"
#End Region
#Region "Strings"
    Private strApc As String
#End Region
#End Region
#Region "Catalogo de Clases"
#Region "SqlDataAdapter"
#End Region
#Region "SqlCommand"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' GetValue returns Object. A DBNull column comes back as DBNull.Value, not Nothing, so a test
    ''' with Is Nothing does not detect it.
    ''' </summary>
    Private darCla As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataSet"
#End Region
#Region "Strings"
    Private strCla As String
#End Region
#End Region
#Region "Catalogo de Puestos"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    Private strPue As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    Private darPue As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Cuentas"
    Private strCta As String
    Private darCta As System.Data.SqlClient.SqlDataReader
#End Region
#Region "Catalogo 2 de cuenta"
    Private strCuenta As String
    Private darCuenta As System.Data.SqlClient.SqlDataReader
#End Region
#Region "Catalogo de Departamentos"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    Private strDep As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' A reader field keeps pointing at the same reader after it is closed. Using it again needs a
    ''' new ExecuteReader assigned to the field, because a closed reader cannot be reopened.
    ''' </summary>
    Private darDep As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Ingresos Egresos"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    Private strIngEgr As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    Private darIngEgr As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Grupos"
#Region "SqlDataAdapter"
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "Strings"
    Private strGpo As String
#End Region
#Region "DataView"
#End Region
#Region "SqlDataReader"
    Private darGpo As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Ciudades"
#Region "SqlDataAdapter"
#End Region
#Region "SqlDataReader"
    Private darCiu As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommad"
#End Region
#Region "Strings"
    Private strCiu As String
#End Region
#Region "DataView"
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "Catalogo de Conceptos"
#Region "SqlDataAdapter"
#End Region
#Region "SqlDataReader"
    ''' <summary>
    ''' Read returns True for each row that remains, so a While loop over it visits each row once.
    ''' For example, three rows give three passes and then a False that ends the loop.
    ''' </summary>
    Private darCon As System.Data.SqlClient.SqlDataReader
#End Region
#Region "DataSet"
#End Region
#Region "SqlCommand"
#End Region
#Region "String"
    Private strCon As String
#End Region
#Region "DataView"
#End Region
#Region "DataTable"
#End Region
#End Region
#Region "dapCdx"
#End Region
#Region "dapPol"
#End Region
#Region "Strings"
    Private strCdx As String
    Private strPol As String
#End Region
#Region "cmdSum"
#End Region
#Region "Strings"
    Private strSum As String
#End Region
#Region "cmdDatos"
#End Region
#Region "Strings"
    Private strDatos As String
#End Region
#Region "Strings"
    Private strIncFolio As String
#End Region
#Region "cmdFolio"
    Private strFolio As String
#End Region
#Region "Cat Catalogo de Bases de Datos"
#Region "SqlDataAdapter"
#End Region
#Region "Strings"
    Private strTabla As String
#End Region
#End Region
    Private strFiltro As String
    Private strFilNombre As String
    Private strNomCom As String
    Private strCveCiu As String
    Private strCvePue As String
    Private strCveDep As String
    Private strCveGpo As String
    Private strTem As String
    Private strTra As String
    Private strPla As String
    Private strTip As String
    Private strTur As String
    Private strSex As String
    Private strEci As String
    Private strUni As String
    Private strBas As String
    Private strNomCiu As String
    Private strNomEdo As String
    Private strCiuEdo As String
    Private strCiuEdoNac As String
    Private strNomImg As String
    Private strMsg As String
    Private strTipSan As String
    Private staCnx As String
    Private strPrm As String
    Private strClavePol As String
    ''' <summary>
    ''' Being a field rather than a local, this integer is shared across methods. If one method
    ''' calls another that also assigns intI, the caller sees the changed value when the call
    ''' returns.
    ''' </summary>
    Private intI As Integer
    Private intEdad As Integer
    Private intAntig As Integer
    Private intIngr As Integer
    Private intEgre As Integer
    ''' <summary>
    ''' CInt applied to a String throws InvalidCastException when the text is empty or not numeric.
    ''' A fractional string such as "7.5" rounds to 8, because ties go to the even number.
    ''' </summary>
    Private intFolio As Integer
    Private intReg As Integer
    ''' <summary>
    ''' Integer holds up to 2,147,483,647. Under Visual Basic's default integer checks, adding 1 to
    ''' that value throws OverflowException instead of wrapping to a negative number.
    ''' </summary>
    Private intMax As Integer
    Private intKont As Integer
    Private intCveFol As Integer
    Private intJ As Integer
    ''' <summary>
    ''' Boolean fields start False and are not reset when an action on the open form begins. A flag
    ''' that one pass sets to True stays True for the next pass unless it is set back.
    ''' </summary>
    Private bolExisteCiu As Boolean
    Private bolExisteEmp As Boolean
    Private bolExisteDep As Boolean
    Private bolExistePue As Boolean
    Private bolExisteCla As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteFolNom As Boolean
    Private bolExisteCon As Boolean
    Private bolExisteRegistro As Boolean
    Private bolNuevoCdx As Boolean
    Private bolExisteCta As Boolean
    Private bolExisteCnt As Boolean
    Private bolExisteBan As Boolean
    Private bolErrorPol As Boolean
    Private strRfc As String
    Private strMat As String
    Private strDom As String
    Private strExt As String
    Private strInt As String
    Private strEmp2 As String
    Private strPos As String
    Private strCol As String
    Private strCp As String
    Private strEmpImg As String
    Private strTel As String
    Private strEma As String
    Private strIms As String
    Private strNomCla As String
    Private strCtaBan As String
    Private strDesCtaBan As String
    Private strCur As String
    Private strNomPue As String
    Private strNomDep As String
    Private strNomGpo As String
    Private strCiuNac As String
    Private strEdad As String
    Private strFecIng As String
    Private strNumCli As String
    Private strNomc As String
    Private strUnid As String
    Private strConI As String
    Private strConE As String
    Private strNconI As String
    Private strNconE As String
    Private strUnidI As String
    Private strUnidE As String
    ''' <summary>
    ''' Date.Parse and CDate read a date string by the current culture's order. "03/04" therefore
    ''' becomes the fourth of March under month-first settings and the third of April under
    ''' day-first settings.
    ''' </summary>
    Private strFec As String
    Private strFilCla As String
    Private strFilDep As String
    Private strFilPue As String
    Private strFilNom As String
    Private strFilTip As String
    Private strFilGpo As String
    Private strPreAho As String
    Private strFecG As String
    ''' <summary>
    ''' Decimal fields start at 0. Multiplying two Decimals adds their scales, so 2.50 * 3.25 gives
    ''' 8.1250. Math.Round(8.1250, 2) then gives 8.12 because it rounds ties to even by default,
    ''' while MidpointRounding.AwayFromZero gives 8.13.
    ''' </summary>
    Private decCanI As Decimal
    Private decUniI As Decimal
    Private decExtI As Decimal
    ''' <summary>
    ''' Dividing Decimals keeps as many digits as fit in 28 or 29 significant digits, so 100 / 3
    ''' gives 33.333... cut off there. Multiplying that result by 3 gives 99.999... rather than 100.
    ''' </summary>
    Private decSueDia As Decimal
    Private decSueInt As Decimal
    Private decTot As Decimal
    ''' <summary>
    ''' Dividing a Decimal by zero throws DivideByZeroException. Double returns Infinity or NaN in
    ''' the same case.
    ''' </summary>
    Private decDif As Decimal
    ''' <summary>
    ''' Totals are Decimal, which is base 10, so 0.10 + 0.20 gives exactly 0.30. Double would give
    ''' 0.30000000000000004, and two columns summed that way can differ by a fraction even when the
    ''' entries match.
    ''' </summary>
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decCanE As Decimal
    Private decUniE As Decimal
    Private decExtE As Decimal
    ''' <summary>
    ''' Decimal equality ignores scale, so 3.3 = 3.30 is True. ToString still shows each value with
    ''' its own scale: "3.3" and "3.30".
    ''' </summary>
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decSub As Decimal
    Private decTotal As Decimal
    ''' <summary>
    ''' Decimal range reaches about 7.9E+28. A sum past that limit throws OverflowException rather
    ''' than losing precision.
    ''' </summary>
    Private decTotCar As Decimal
    Private decTotAbo As Decimal
    Private strFechaG As String
    Private strCveFol As String
    Private strNum As String
    Private strCveEmp As String
    Private strCtaContab As String
    Private strDCtaContab As String
    Private strRef As String
    Private strCveTip As String
    ''' <summary>
    ''' Integer.ToString does not pad, so 5 becomes "5". ToString("00") gives "05", which keeps day
    ''' and month strings at two characters.
    ''' </summary>
    Private strDia As String
    Private strMes As String
    Private strAno As String
    Private strNumSuc As String
    ''' <summary>
    ''' A Decimal turned into a String with ToString or CStr uses the current culture's separators.
    ''' For example, 1234.5 becomes "1234.5" under a culture with a decimal point and "1234,5" under
    ''' one with a decimal comma.
    ''' </summary>
    Private strTotCar As String
    Private strTotAbo As String
    Private strImp As String
    Private strCtaBanco As String
    Private strClaveFol As String
    Private strPagMas As String
    Private strTipBan As String '<------Indica el tipo de archivo que se exportara hacia el banco de HSBC(Estatal o Foraneo)
    Private strNmes As String '-----Guarda el Bimestre del Numero de Mes
    Private strNbim As String '-----Guarda el Numero de Bimestre para la generacion de la nomina
    Private strNtri As String '-----Guarda el Numero de Trimestre para la generacion de la nomina
    Private strDesCon As String
    Private strFolioCon As String
    Private strFolio1 As String
    Private strFolio2 As String
    Private intDia As Integer
    Private intMes As Integer
    Private intAno As Integer
    Private intEmp As Integer
    ''' <summary>
    ''' These counters are fields and keep their values between runs on the same open form. A count
    ''' for one pass has to start again from zero, or totals from an earlier pass carry over.
    ''' </summary>
    Private intTimbrados As Integer
    Private intYaTimbrados As Integer
    Private strMun As String
    Private strEdo As String
    Private strPai As String
    ''' <summary>
    ''' XmlDocument.LoadXml throws XmlException when the text is empty or not well-formed XML. A
    ''' string field that is still Nothing makes it throw ArgumentNullException.
    ''' </summary>
    Private strDocXml As String
    Private strCmbUni As String
    Private strNomCon As String
    Private strPsw As String
    ''' <summary>
    ''' Strings compare character by character, so "10" sorts before "9" because '1' is less than
    ''' '9'. Numeric order holds only when both strings have the same length, as in "09" and "10".
    ''' </summary>
    Private strConsec As String
    ''' <summary>
    ''' Date is a value type, so this field is never Nothing. Until it is assigned, it holds
    ''' Date.MinValue (1/1/0001 12:00:00 AM), which compares earlier than any real date instead of
    ''' failing.
    ''' </summary>
    Private datFec As Date
    Private decImp As Decimal
    Private decHorPorDia As Decimal 'Almacena el valor de Horas extras por Dia
    ''' <summary>
    ''' Declared Decimal despite its prefix, so it holds fractional day counts. Integer values mixed
    ''' into it are widened to Decimal.
    ''' </summary>
    Private intDiasHe As Decimal
    ''' <summary>
    ''' Subtracting one Date from another gives a TimeSpan. Its Days property truncates, so a gap of
    ''' 1 day 23 hours gives Days = 1 while TotalDays gives about 1.958.
    ''' </summary>
    Private datFec1 As Date
    Private datFec2 As Date
    Private bolVal As Boolean    'Indica si se dara de alta el registro
    Private bolGrabar As Boolean
    Private bolExisteCxp As Boolean
    Private bolExisteFol As Boolean
    Private bolHorExt As Boolean 'Bandera que almacenara que le valor indicado en Horas Extras por Dia
    ''' <summary>
    ''' An Object field can hold any value, and value types stored in it are boxed. Comparisons on
    ''' it are resolved at run time, and it is Nothing until assigned.
    ''' </summary>
    Private Respuesta As Object
    Private datFecNac As Date
    Private datFecIng As Date
    ''' <summary>
    ''' A DataRow belongs to the DataTable that created it; adding it to another table throws
    ''' ArgumentException, while ImportRow copies it. Reading a column of a deleted row throws
    ''' DeletedRowInaccessibleException.
    ''' </summary>
    Private dr1 As System.Data.DataRow
    Private dr2 As System.Data.DataRow
    ''' <summary>
    ''' The stream and reader are fields, so the file stays open until they are closed. Closing the
    ''' BinaryReader also closes the FileStream under it, and that stream cannot be read again
    ''' afterwards.
    ''' </summary>
    Private fs As FileStream
    Private br As System.IO.BinaryReader
    Private strFue As String
    Private strDes As String
    Private strPf As String
    Private strPath As String
    Private strLinea As String
    Private strRep As String
    Private strArch As String
    Private strTot As String
    Private strTipNom As String
    Private strNumEmp As String
    Private strCtaEmp As String
    Private strNomE As String
    Private strApeP As String
    Private strApeM As String
    Private strPrg As String
    Private strTxt As String
    Private strCveCxp As String
    Private strFolioTemp As String
    Private strCveX As String
    Private strCtaBanBanco As String
    Private strCad As String
    Private strNomPai As String
    Private strCmbPla As String
    Private strCmbTur As String
    Private strTabIspt As String
    Private strPerPago As String
    Private strTxtNoTim As String
    Private strUuid As String
    Private strNomEmp As String
    Private strTipInc As String    'Guarda el tipo de incapacidad
    Private strStaTotEmp As String
    Private strStaYaTim As String
    Private strStaNoTim As String
    Private strStaTim As String
    Private strTemp As String
    Private strMsgSta As String 'Mensaje de los Status
    Private strPathCfd As String
    Private strCveSat As String
    ''' <summary>
    ''' A stream returned by OpenFileDialog.OpenFile keeps the chosen file open until it is closed.
    ''' </summary>
    Private stmRuta As System.IO.Stream
    Private intCon As Integer
    ''' <summary>
    ''' Visual Basic's Mid counts from 1 and accepts a length past the end, so Mid("ABC", 2, 10)
    ''' gives "BC". String.Substring counts from 0 and throws ArgumentOutOfRangeException when the
    ''' length passes the end.
    ''' </summary>
    Private intLen As Integer
    Private certificadoSello As String
    Private claveCertSello As String
    Private NominaBase As String
    Private xsltCadenaoriginal As String
    Private esquemaCFDv3 As String
    Private strPathXmlTemp As String
    Private strComplementoBase As String
    Private diasincapacidad As Integer
    ''' <summary>
    ''' Integer, unlike decHrsExt, so only whole values fit. A fractional Decimal assigned here is
    ''' rounded with ties to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private horasextras As Integer
    Private intNoTimbrados As Integer
    Private intMaxNom As Integer
    Private intW As Integer
    Private intNodoXml As Integer
    Private intConsec As Integer
    Private intTotEmp As Integer
    Private intRecTim As Integer
    Private intNum As Integer
    Private strMsgTim As String
    Private strCmbBas As String
    Private strCveCon As String
    Private strPosCon As String
    Private strTipPerDed As String
    Private strFolNom As String
    Private strPdf As String
    Private strCfd As String
    Private strEmiNom As String
    Private bolTimbrado As Boolean
    Private bolExisteTimbre As Boolean
    Private bolExisteTipPol As Boolean
    Private bolExisteCatSat As Boolean
    Private strTotEmp As String
    Private strNomEm As String
    Private strAppEm As String
    Private strApmEm As String
    Private strTipD As String
    Private strPosD As String
    Private strClave As String
    Private strDescPol As String
    Private strMetPag As String
    Private strTipoNomina As String
    Private decIng As Decimal
    Private decEgr As Decimal
    Private decNeto As Decimal
    Private decSum As Decimal
    Private decSuePer As Decimal
    Private decExe As Decimal
    Private decSalBaseCotApor As Decimal
    Private decCan As Decimal
    Private decCan1 As Decimal
    Private decCanD As Decimal
    Private decCanT As Decimal
    Private decHrsExt As Decimal
    Private decTotGrav As Decimal
    Private decTotExe As Decimal
    Private decDebX As Decimal
    Private decTotOtrDed As Decimal
    Private decTotImpRet As Decimal
    Private strCurp As String
    Private strAntigEmp As String
    Private strTipCto As String
    Private strTipoJorEmp As String
    Private strCmbTra As String
    Private strTipRegEmp As String
    Private strDesSat As String
    Private strSatEntFed As String
    Private strImss As String
    Private bolIndem As Boolean
    Private bolExisteInc As Boolean  ' Bandera para indicar si existe algun registro de Incapacidades para pintar en color rojo
    Private bolIncapacidad As Boolean
    Private bolIndemnizacion As Boolean
    Private bolStatus As Boolean
    Private decCanX As Decimal
    Private decImpX As Decimal
    Private decIndemnizacion As Decimal
    Private decPrimaAntiguedad As Decimal
    Private decDiasServicio As Decimal
    Private decAnosServicio As Decimal
    Private decUltSueldo As Decimal
    Private decIngresoAcumulable As Decimal
    Private DecTotIngresos As Decimal
    Private decTotExento As Decimal
    Private decOtrPag As Decimal
    Private decTotPerc As Decimal
    Private decIngresoNoAcumulable As Decimal
    Private decIngresoGravable As Decimal
    Private decExento As Decimal
    Private decIng16 As Decimal
    Private decIng17 As Decimal
    Private decExe16 As Decimal
    Private decExe17 As Decimal
    Private decIsptReal As Decimal
    Private decSubSat As Decimal
    Private decExeI As Decimal
    Private decPrest As Decimal
    Private decIsptFavor As Decimal
    Private decIsptSaldo As Decimal
    Private decIsptSalPag1 As Decimal
    Private decIsptSalPag2 As Decimal
    Private decTotX As Decimal
    Private strForPag As String
    Private strTabNom As String
    Private strLey As String
    Private strImpTot As String
    Private strLote As String
    Private strReg As String
    Private strVecEmp As String
    Private strRegFis As String
#End Region

#Region "Controles Windows"
    ''' <summary>
    ''' WithEvents fields let Handles clauses bind to these controls. Assigning a new object to one
    ''' of these fields moves its handlers to that object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A ToolBar raises one ButtonClick event for all of its buttons. The event argument's Button
    ''' property identifies which button was pressed.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' One ToolTip serves many controls. SetToolTip stores a separate text for each control, and an
    ''' empty string removes that control's tip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text never returns Nothing; a cleared box gives an empty string. This differs from
    ''' the String fields, which stay Nothing until assigned.
    ''' </summary>
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    ''' <summary>
    ''' An Image loaded with Image.FromFile keeps its file locked until that Image is disposed.
    ''' Replacing the picture without disposing the old one leaves the file locked.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A table style applies only when its MappingName matches the name of the list bound to the
    ''' grid. When they differ, the grid shows default columns instead.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' Item(row, column) reads a cell by its position in the grid's current view, which follows any
    ''' sort the user applied. An index past the last row or column throws.
    ''' </summary>
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents Rfc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Int As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Col As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imagen As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefono As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Puesto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Depto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNac As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoNac As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanco As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Trabajo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Planta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Turno As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Empleado As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaIms As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sexo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCiv As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBase As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuePer As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIng As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Baja As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecBaj As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecModif As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Edad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Antiguedad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Check boxes are independent, so chkPol and chkPolRes can both be checked at once. The
    ''' control itself does nothing to make them exclude each other.
    ''' </summary>
    Friend WithEvents chkPol As System.Windows.Forms.CheckBox
    Friend WithEvents chkPolRes As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ClaveN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImssN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PuestoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DeptoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GrupoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNacN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdadN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiudEdoNacN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SexoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCivN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIngN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AntiguedadN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaCon As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' A ContextMenu opens when the control it is assigned to is right-clicked. SourceControl tells
    ''' which of the controls sharing the menu opened it.
    ''' </summary>
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' SetError with an empty string clears the icon on that control. Until then, a message that
    ''' was set stays shown.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPue As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDep As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCla As System.Windows.Forms.TextBox
    Friend WithEvents cmnuPue As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPue As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCla As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCla As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDep As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDep As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing while no entry is selected. Reading a member
    ''' of SelectedItem in that state throws NullReferenceException.
    ''' </summary>
    Friend WithEvents cmbNom As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDescNom As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Generar As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Toolbar buttons refer to images by ImageIndex in this list. An index outside the list shows
    ''' the button with no image instead of failing.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Setting Enabled to False on a GroupBox disables every control inside it, and setting Visible
    ''' to False hides them. The children's own properties are left as they were.
    ''' </summary>
    Friend WithEvents fraPoliza As System.Windows.Forms.GroupBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents fraPoliza2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents lblHaber As System.Windows.Forms.Label
    ''' <summary>
    ''' A Label shows only text, so a Decimal must be converted before display. For example,
    ''' ToString("N2") shows 1234.5 as "1,234.50" under a culture that uses a comma for thousands
    ''' and a point for decimals.
    ''' </summary>
    Friend WithEvents lblDebe As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value always holds a date together with a time of day, often the moment the picker was set.
    ''' Comparing it with a date-only value needs Value.Date, and setting Value outside MinDate to
    ''' MaxDate throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblArch As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtArch As System.Windows.Forms.TextBox
    Friend WithEvents lblBan As System.Windows.Forms.Label
    Friend WithEvents lblNomBan As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Value outside the range Minimum to Maximum raises ArgumentOutOfRangeException.
    ''' Maximum has to cover the number of steps before the bar is advanced through them.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents CtaBan As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents picBanamex As System.Windows.Forms.PictureBox
    Friend WithEvents picBajio As System.Windows.Forms.PictureBox
    Friend WithEvents picBanregio As System.Windows.Forms.PictureBox
    Friend WithEvents picScotiabank As System.Windows.Forms.PictureBox
    Friend WithEvents picSantander As System.Windows.Forms.PictureBox
    Friend WithEvents picHsbc As System.Windows.Forms.PictureBox
    Friend WithEvents picBanorte As System.Windows.Forms.PictureBox
    Friend WithEvents picBancomer As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Each ContextMenuStrip raises Opening before it is shown, and setting e.Cancel to True there
    ''' stops it from showing. SourceControl tells which control opened it.
    ''' </summary>
    Friend WithEvents cmsBmx As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ValBmx As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnvBmx As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsBmr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents valBmr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnvBmr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsBte As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents valBte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents envBte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsHsb As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents valHsb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents envhsb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSan As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents valSan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents envSan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSco As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents valSco As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents envSco As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smsReg As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents valreg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents envReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsBaj As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents valBaj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents envBaj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Exhibir As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdCxp As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Format applies a format string such as N2 only to the displayed text. The bound value keeps
    ''' its full Decimal precision.
    ''' </summary>
    Friend WithEvents Cuenta As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Descripcion As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Concepto As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Debe As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Haber As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Haber2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concepto2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcon2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cuenta2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Timbrar As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' With a DropDownStyle that allows typing, the user can enter text that matches no item. Text
    ''' then holds what was typed while SelectedIndex stays -1.
    ''' </summary>
    Friend WithEvents cmbMetPag As System.Windows.Forms.ComboBox
    Friend WithEvents cmbForPag As System.Windows.Forms.ComboBox
    Friend WithEvents lblDemo As System.Windows.Forms.Label
    Friend WithEvents cmbCondPago As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPla As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTur As System.Windows.Forms.ComboBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
    ''' <summary>
    ''' A disabled Button raises no Click event. Setting Enabled to False therefore blocks its
    ''' handler until Enabled is set back to True.
    ''' </summary>
    Friend WithEvents btnTim As System.Windows.Forms.Button
    Friend WithEvents grdEgr As System.Windows.Forms.DataGrid
    Friend WithEvents grdIng As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle4 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTableStyle5 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Once DataSource is set, adding to or removing from Items throws ArgumentException. Items can
    ''' be edited directly only while DataSource is Nothing.
    ''' </summary>
    Friend WithEvents cmbUsoCfdi As ComboBox
    Friend WithEvents cmbRegFis As ComboBox
    Friend WithEvents picAfirme As PictureBox
    Friend WithEvents CrearArch As ToolBarButton
#End Region

    ''' <summary>
    ''' When text like this is written through XmlWriter or as an XmlDocument attribute value,
    ''' characters such as &amp; and &lt; are escaped automatically. When it is joined into XML by
    ''' string concatenation, they are left unescaped.
    ''' </summary>
    Private strNomEmpXml As String
    Private strNomEmpA As String 'Nombre del Receptor

End Class
