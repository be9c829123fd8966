' Maps the FinanciamentoEtapa table onto an ADO-based entity. Typed and string properties read and
' write the current row's columns, and the load methods fill the rows. Command builders override
' the base class's hooks to produce the INSERT, UPDATE and DELETE text. The nested Parameters and
' ColumnNames classes supply the parameter objects and column names that loads, filters,
' aggregates, joins and writes all reuse, so each column is named the same way everywhere. Where,
' Aggregate and Joins lazily build clause objects that register conditions on the entity's Query
' before a load. The Info-based methods (AddNew, Insert, Alter, Delete, GetInfoData) move data
' between a FinanciamentoEtapaInfo and the current row, checking the two required columns first.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB
''' <summary>
''' MustInherit, so callers work through a derived type. The table-specific SQL, parameters and
''' column mapping for FinanciamentoEtapa live here. Row storage, cursor movement and SQL execution
''' come from the SqlClientEntity chain through the MyBase calls.
''' </summary>
Public MustInherit Class _FinanciamentoEtapa
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, shared by every typed and string property of this instance. Each
	''' property hands its slot to GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name read by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands and every Where tear-off registration, so changing it here retargets all the
		' generated SQL.
		Me.QuerySource = "FinanciamentoEtapa"
	End Sub

	''' <summary>
	''' Only delegates to the base. The overload taking a FinanciamentoEtapaInfo, further down,
	''' calls MyBase.AddNew directly and does not pass through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	
	''' <summary>
	''' Selects every column of every row in QuerySource with no parameters to bind. The Boolean
	''' comes straight from LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Nothing rather than an empty ListDictionary, since the statement has no placeholders.
		Dim listParameters As ListDictionary = Nothing

		' The table name is concatenated without brackets here, while LoadByPrimaryKey and the
		' command builders wrap it in square brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose single key column NumBloco_FinEt equals the argument. It is Overridable,
	''' so a derived entity can change the lookup.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumBloco_FinEt As Integer) as Boolean

		' The list maps each Parameter object to the value it should carry. Here it holds one
		' entry, the key.
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim sqlColumns As String = ""
		listParameters.Add(_FinanciamentoEtapa.Parameters.NumBloco_FinEt, NumBloco_FinEt)

		' CriaDeclaracaoParametros turns the parameter list into the text that opens the script.
		' The SELECT is appended after it, so the whole lookup travels as one command string.
		Dim scriptSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters) 
			
		' At this point sqlColumns is still the empty string, so this line only adds the SELECT
		' and the WHERE keyword.
		scriptSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlColumns
		' The actual key condition comes from GetWherePrimaryKey and is appended in the Return
		' below, right after the WHERE keyword. The script therefore ends in 'SELECT * FROM
		' [FinanciamentoEtapa] WHERE ' followed by that condition.
		sqlColumns = Me.GetWherePrimaryKey()

		' The same list that produced the declaration is passed again, so LoadFromSql binds the
		' key value to the parameter the script declared.
		Return MyBase.LoadFromSql(scriptSql + sqlColumns, listParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on first use by ColumnNamesCOM and then reused for the life of the entity.
	''' </summary>
	Private _columnNamesCOM As FinanciamentoEtapaColumnNames

	''' <summary>
	''' Hands COM callers the column-name object. Because of the lazy check, every call after the
	''' first returns the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As FinanciamentoEtapaColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New FinanciamentoEtapaColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	#Region """Parameters"""

	''' <summary>
	''' Hidden from COM. Every getter calls CriaADODBAParameter again, so no Parameter is cached
	''' here and each caller gets the result of its own call. CreateParameters, GetDeleteCommand,
	''' LoadByPrimaryKey and the Where, Aggregate and Join tear-offs all take their parameters from
	''' this class.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' The key parameter. Its name, with the '@' removed, is the column text used by the
		''' generated INSERT and by AddJoinCondition.
		''' </summary>
		Public Shared ReadOnly Property NumBloco_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumBloco_FinEt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TxJuros_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TxJuros_FinEt", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property TxJurosAno_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TxJurosAno_FinEt", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_FinEt() As Parameter
			Get
				' Typed as TinyInt to match the Byte property Tipo_FinEt.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_FinEt", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorPrincipal_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorPrincipal_FinEt", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcExec_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcExec_FinEt", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property PorcFin_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcFin_FinEt", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumCatFin_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCatFin_FinEt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCatTAC_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCatTAC_FinEt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCatJuros_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCatJuros_FinEt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCatFinPgto_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCatFinPgto_FinEt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMven_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMven_FinEt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataPgtoFin_FinEt() As Parameter
			Get
				' The three DateTime parameters (payment, creation and change dates) are built the
				' same way, each with 0 as the third argument.
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgtoFin_FinEt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcPgtoFin_FinEt() As Parameter
			Get
				' SmallInt, matching the Short property NumParcPgtoFin_FinEt.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcPgtoFin_FinEt", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcTAC_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcTAC_FinEt", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ValorTAC_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTAC_FinEt", DataTypeEnum.adDouble, 18, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_FinEt() As Parameter
			Get
				' UsrCad_FinEt and UsrAlt_FinEt are the only VarChar parameters, and they are
				' built alike.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_FinEt", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_FinEt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_FinEt", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_FinEt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_FinEt", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class

	#End Region

	#Region """ColumnNames"""

	''' <summary>
	''' Exposed to COM through ComClass with instance properties, because the constant-based
	''' ColumnNames below is marked ComVisible(False). Each property returns the same text as the
	''' matching constant, so both routes name the columns identically.
	''' </summary>
	<ComClass()> _
	Public Class FinanciamentoEtapaColumnNames

		Public ReadOnly Property NumBloco_FinEt() As String
			Get
				Return "NumBloco_FinEt"
			End Get
		End Property

		Public ReadOnly Property TxJuros_FinEt() As String
			Get
				Return "TxJuros_FinEt"
			End Get
		End Property

		Public ReadOnly Property TxJurosAno_FinEt() As String
			Get
				Return "TxJurosAno_FinEt"
			End Get
		End Property

		Public ReadOnly Property Tipo_FinEt() As String
			Get
				Return "Tipo_FinEt"
			End Get
		End Property

		Public ReadOnly Property ValorPrincipal_FinEt() As String
			Get
				Return "ValorPrincipal_FinEt"
			End Get
		End Property

		Public ReadOnly Property PorcExec_FinEt() As String
			Get
				Return "PorcExec_FinEt"
			End Get
		End Property

		Public ReadOnly Property PorcFin_FinEt() As String
			Get
				Return "PorcFin_FinEt"
			End Get
		End Property

		Public ReadOnly Property NumCatFin_FinEt() As String
			Get
				Return "NumCatFin_FinEt"
			End Get
		End Property

		Public ReadOnly Property NumCatTAC_FinEt() As String
			Get
				Return "NumCatTAC_FinEt"
			End Get
		End Property

		Public ReadOnly Property NumCatJuros_FinEt() As String
			Get
				Return "NumCatJuros_FinEt"
			End Get
		End Property

		Public ReadOnly Property NumCatFinPgto_FinEt() As String
			Get
				Return "NumCatFinPgto_FinEt"
			End Get
		End Property

		Public ReadOnly Property NumMven_FinEt() As String
			Get
				Return "NumMven_FinEt"
			End Get
		End Property

		Public ReadOnly Property DataPgtoFin_FinEt() As String
			Get
				Return "DataPgtoFin_FinEt"
			End Get
		End Property

		Public ReadOnly Property NumParcPgtoFin_FinEt() As String
			Get
				Return "NumParcPgtoFin_FinEt"
			End Get
		End Property

		Public ReadOnly Property PorcTAC_FinEt() As String
			Get
				Return "PorcTAC_FinEt"
			End Get
		End Property

		Public ReadOnly Property ValorTAC_FinEt() As String
			Get
				Return "ValorTAC_FinEt"
			End Get
		End Property

		Public ReadOnly Property UsrCad_FinEt() As String
			Get
				Return "UsrCad_FinEt"
			End Get
		End Property

		Public ReadOnly Property DataCad_FinEt() As String
			Get
				Return "DataCad_FinEt"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FinEt() As String
			Get
				Return "UsrAlt_FinEt"
			End Get
		End Property

		Public ReadOnly Property DataAlt_FinEt() As String
			Get
				Return "DataAlt_FinEt"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used as column names and dictionary keys by the Where, Aggregate and Join
	''' tear-offs. The typed and string properties repeat the same text as literals instead of using
	''' these constants, so a rename has to be made in both places.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumBloco_FinEt As String = "NumBloco_FinEt"
		Public Const TxJuros_FinEt As String = "TxJuros_FinEt"
		Public Const TxJurosAno_FinEt As String = "TxJurosAno_FinEt"
		Public Const Tipo_FinEt As String = "Tipo_FinEt"
		Public Const ValorPrincipal_FinEt As String = "ValorPrincipal_FinEt"
		Public Const PorcExec_FinEt As String = "PorcExec_FinEt"
		Public Const PorcFin_FinEt As String = "PorcFin_FinEt"
		Public Const NumCatFin_FinEt As String = "NumCatFin_FinEt"
		Public Const NumCatTAC_FinEt As String = "NumCatTAC_FinEt"
		Public Const NumCatJuros_FinEt As String = "NumCatJuros_FinEt"
		Public Const NumCatFinPgto_FinEt As String = "NumCatFinPgto_FinEt"
		Public Const NumMven_FinEt As String = "NumMven_FinEt"
		Public Const DataPgtoFin_FinEt As String = "DataPgtoFin_FinEt"
		Public Const NumParcPgtoFin_FinEt As String = "NumParcPgtoFin_FinEt"
		Public Const PorcTAC_FinEt As String = "PorcTAC_FinEt"
		Public Const ValorTAC_FinEt As String = "ValorTAC_FinEt"
		Public Const UsrCad_FinEt As String = "UsrCad_FinEt"
		Public Const DataCad_FinEt As String = "DataCad_FinEt"
		Public Const UsrAlt_FinEt As String = "UsrAlt_FinEt"
		Public Const DataAlt_FinEt As String = "DataAlt_FinEt"
	End Class

	#End Region

	#Region """Fields"""

	''' <summary>
	''' Private holder for the Field handles, one per column, with plain get/set properties. Only
	''' the owning entity reaches it, through the fields member.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Every slot starts as Nothing. In this class the slots are read only as the first
		''' argument of GetField in the typed and string properties.
		''' </summary>
		Private _NumBloco_FinEt As Field
		Private _TxJuros_FinEt As Field
		Private _TxJurosAno_FinEt As Field
		Private _Tipo_FinEt As Field
		Private _ValorPrincipal_FinEt As Field
		Private _PorcExec_FinEt As Field
		Private _PorcFin_FinEt As Field
		Private _NumCatFin_FinEt As Field
		Private _NumCatTAC_FinEt As Field
		Private _NumCatJuros_FinEt As Field
		Private _NumCatFinPgto_FinEt As Field
		Private _NumMven_FinEt As Field
		Private _DataPgtoFin_FinEt As Field
		Private _NumParcPgtoFin_FinEt As Field
		Private _PorcTAC_FinEt As Field
		Private _ValorTAC_FinEt As Field
		Private _UsrCad_FinEt As Field
		Private _DataCad_FinEt As Field
		Private _UsrAlt_FinEt As Field
		Private _DataAlt_FinEt As Field

		Public Property NumBloco_FinEt() As Field
			Get
				Return _NumBloco_FinEt
			End Get
			Set
				_NumBloco_FinEt = value
			End Set
		End Property

		Public Property TxJuros_FinEt() As Field
			Get
				Return _TxJuros_FinEt
			End Get
			Set
				_TxJuros_FinEt = value
			End Set
		End Property

		Public Property TxJurosAno_FinEt() As Field
			Get
				Return _TxJurosAno_FinEt
			End Get
			Set
				_TxJurosAno_FinEt = value
			End Set
		End Property

		Public Property Tipo_FinEt() As Field
			Get
				Return _Tipo_FinEt
			End Get
			Set
				_Tipo_FinEt = value
			End Set
		End Property

		Public Property ValorPrincipal_FinEt() As Field
			Get
				Return _ValorPrincipal_FinEt
			End Get
			Set
				_ValorPrincipal_FinEt = value
			End Set
		End Property

		Public Property PorcExec_FinEt() As Field
			Get
				Return _PorcExec_FinEt
			End Get
			Set
				_PorcExec_FinEt = value
			End Set
		End Property

		Public Property PorcFin_FinEt() As Field
			Get
				Return _PorcFin_FinEt
			End Get
			Set
				_PorcFin_FinEt = value
			End Set
		End Property

		Public Property NumCatFin_FinEt() As Field
			Get
				Return _NumCatFin_FinEt
			End Get
			Set
				_NumCatFin_FinEt = value
			End Set
		End Property

		Public Property NumCatTAC_FinEt() As Field
			Get
				Return _NumCatTAC_FinEt
			End Get
			Set
				_NumCatTAC_FinEt = value
			End Set
		End Property

		Public Property NumCatJuros_FinEt() As Field
			Get
				Return _NumCatJuros_FinEt
			End Get
			Set
				_NumCatJuros_FinEt = value
			End Set
		End Property

		Public Property NumCatFinPgto_FinEt() As Field
			Get
				Return _NumCatFinPgto_FinEt
			End Get
			Set
				_NumCatFinPgto_FinEt = value
			End Set
		End Property

		Public Property NumMven_FinEt() As Field
			Get
				Return _NumMven_FinEt
			End Get
			Set
				_NumMven_FinEt = value
			End Set
		End Property

		Public Property DataPgtoFin_FinEt() As Field
			Get
				Return _DataPgtoFin_FinEt
			End Get
			Set
				_DataPgtoFin_FinEt = value
			End Set
		End Property

		Public Property NumParcPgtoFin_FinEt() As Field
			Get
				Return _NumParcPgtoFin_FinEt
			End Get
			Set
				_NumParcPgtoFin_FinEt = value
			End Set
		End Property

		Public Property PorcTAC_FinEt() As Field
			Get
				Return _PorcTAC_FinEt
			End Get
			Set
				_PorcTAC_FinEt = value
			End Set
		End Property

		Public Property ValorTAC_FinEt() As Field
			Get
				Return _ValorTAC_FinEt
			End Get
			Set
				_ValorTAC_FinEt = value
			End Set
		End Property

		Public Property UsrCad_FinEt() As Field
			Get
				Return _UsrCad_FinEt
			End Get
			Set
				_UsrCad_FinEt = value
			End Set
		End Property

		Public Property DataCad_FinEt() As Field
			Get
				Return _DataCad_FinEt
			End Get
			Set
				_DataCad_FinEt = value
			End Set
		End Property

		Public Property UsrAlt_FinEt() As Field
			Get
				Return _UsrAlt_FinEt
			End Get
			Set
				_UsrAlt_FinEt = value
			End Set
		End Property

		Public Property DataAlt_FinEt() As Field
			Get
				Return _DataAlt_FinEt
			End Get
			Set
				_DataAlt_FinEt = value
			End Set
		End Property

	End Class

	#End Region
	
	#Region """Class Data Fields"""
	''' <summary>
	''' The typed accessors read and write the current row through the base helpers. GetField
	''' resolves the Field from the slot and the column name, and GetInteger/SetInteger do the
	''' conversion. All of them are Overridable, and the string properties and the Info-based AddNew
	''' assign through them, so an override here also runs on those paths.
	''' </summary>
	Public Overridable Property NumBloco_FinEt() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumBloco_FinEt,"NumBloco_FinEt"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumBloco_FinEt,"NumBloco_FinEt"), value)
		End Set
	End Property

	''' <summary>
	''' Double columns (rates, percentages and amounts) all use GetDouble and SetDouble and differ
	''' only in the slot and name they pass.
	''' </summary>
	Public Overridable Property TxJuros_FinEt() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.TxJuros_FinEt,"TxJuros_FinEt"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.TxJuros_FinEt,"TxJuros_FinEt"), value)
		End Set
	End Property

	Public Overridable Property TxJurosAno_FinEt() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.TxJurosAno_FinEt,"TxJurosAno_FinEt"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.TxJurosAno_FinEt,"TxJurosAno_FinEt"), value)
		End Set
	End Property

	''' <summary>
	''' A Byte, matching the TinyInt parameter. Under VB conversion rules, assigning a value outside
	''' 0 to 255 raises an overflow before SetByte is reached.
	''' </summary>
	Public Overridable Property Tipo_FinEt() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_FinEt,"Tipo_FinEt"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_FinEt,"Tipo_FinEt"), value)
		End Set
	End Property

	Public Overridable Property ValorPrincipal_FinEt() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorPrincipal_FinEt,"ValorPrincipal_FinEt"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorPrincipal_FinEt,"ValorPrincipal_FinEt"), value)
		End Set
	End Property

	Public Overridable Property PorcExec_FinEt() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcExec_FinEt,"PorcExec_FinEt"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcExec_FinEt,"PorcExec_FinEt"), value)
		End Set
	End Property

	Public Overridable Property PorcFin_FinEt() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcFin_FinEt,"PorcFin_FinEt"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcFin_FinEt,"PorcFin_FinEt"), value)
		End Set
	End Property

	''' <summary>
	''' The four NumCat columns and NumMven_FinEt are Integer columns handled exactly like the key.
	''' </summary>
	Public Overridable Property NumCatFin_FinEt() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCatFin_FinEt,"NumCatFin_FinEt"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCatFin_FinEt,"NumCatFin_FinEt"), value)
		End Set
	End Property

	Public Overridable Property NumCatTAC_FinEt() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCatTAC_FinEt,"NumCatTAC_FinEt"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCatTAC_FinEt,"NumCatTAC_FinEt"), value)
		End Set
	End Property

	Public Overridable Property NumCatJuros_FinEt() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCatJuros_FinEt,"NumCatJuros_FinEt"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCatJuros_FinEt,"NumCatJuros_FinEt"), value)
		End Set
	End Property

	Public Overridable Property NumCatFinPgto_FinEt() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCatFinPgto_FinEt,"NumCatFinPgto_FinEt"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCatFinPgto_FinEt,"NumCatFinPgto_FinEt"), value)
		End Set
	End Property

	Public Overridable Property NumMven_FinEt() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMven_FinEt,"NumMven_FinEt"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMven_FinEt,"NumMven_FinEt"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime offers no null marker of its own. Callers that need to tell a null date apart check
	''' IsColumnNull or read s_DataPgtoFin_FinEt, which gives an empty string for a null column.
	''' </summary>
	Public Overridable Property DataPgtoFin_FinEt() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPgtoFin_FinEt,"DataPgtoFin_FinEt"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPgtoFin_FinEt,"DataPgtoFin_FinEt"), value)
		End Set
	End Property

	''' <summary>
	''' A Short, matching the SmallInt parameter, so values outside the Short range cannot be
	''' assigned.
	''' </summary>
	Public Overridable Property NumParcPgtoFin_FinEt() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumParcPgtoFin_FinEt,"NumParcPgtoFin_FinEt"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.NumParcPgtoFin_FinEt,"NumParcPgtoFin_FinEt"), value)
		End Set
	End Property

	Public Overridable Property PorcTAC_FinEt() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcTAC_FinEt,"PorcTAC_FinEt"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcTAC_FinEt,"PorcTAC_FinEt"), value)
		End Set
	End Property

	Public Overridable Property ValorTAC_FinEt() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorTAC_FinEt,"ValorTAC_FinEt"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorTAC_FinEt,"ValorTAC_FinEt"), value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString and SetString. Their null handling lives in the s_
	''' counterparts.
	''' </summary>
	Public Overridable Property UsrCad_FinEt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_FinEt,"UsrCad_FinEt"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_FinEt,"UsrCad_FinEt"), value)
		End Set
	End Property

	Public Overridable Property DataCad_FinEt() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_FinEt,"DataCad_FinEt"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_FinEt,"DataCad_FinEt"), value)
		End Set
	End Property

	Public Overridable Property UsrAlt_FinEt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_FinEt,"UsrAlt_FinEt"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_FinEt,"UsrAlt_FinEt"), value)
		End Set
	End Property

	''' <summary>
	''' DataAlt_FinEt and UsrAlt_FinEt are among the eleven columns that AddNew and GetInfoData
	''' treat as nullable.
	''' </summary>
	Public Overridable Property DataAlt_FinEt() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_FinEt,"DataAlt_FinEt"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_FinEt,"DataAlt_FinEt"), value)
		End Set
	End Property


	#End Region	

	#Region """String Properties"""

	''' <summary>
	''' The string view of each column follows one rule. A null column reads as String.Empty, and
	''' assigning String.Empty stores null instead of converting. Any other text is parsed by the
	''' matching SetXAsString helper and written through the typed property, so it passes through
	''' any override of that property. For example, assigning '42' stores 42, while assigning ''
	''' nulls the column and reading it back gives ''.
	''' </summary>
	Public Overridable Property s_NumBloco_FinEt() As String
		Get
			Return If(Me.IsColumnNull("NumBloco_FinEt"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumBloco_FinEt,"NumBloco_FinEt")))
		End Get
		Set
			' Under VB string comparison, Nothing equals String.Empty, so assigning Nothing also
			' nulls the column. A string of spaces is not empty and is sent to the conversion
			' helper.
			If String.Empty = value Then
				Me.SetColumnNull("NumBloco_FinEt")
			Else
				Me.NumBloco_FinEt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TxJuros_FinEt() As String
		Get
			' Doubles come back as text through GetDoubleAsString, so the number format is
			' whatever that helper produces.
			Return If(Me.IsColumnNull("TxJuros_FinEt"), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.TxJuros_FinEt,"TxJuros_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("TxJuros_FinEt")
			Else
				Me.TxJuros_FinEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TxJurosAno_FinEt() As String
		Get
			Return If(Me.IsColumnNull("TxJurosAno_FinEt"), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.TxJurosAno_FinEt,"TxJurosAno_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("TxJurosAno_FinEt")
			Else
				Me.TxJurosAno_FinEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text for Tipo_FinEt is turned into a Byte by SetByteAsString before the typed setter runs,
	''' so the Byte range still applies.
	''' </summary>
	Public Overridable Property s_Tipo_FinEt() As String
		Get
			Return If(Me.IsColumnNull("Tipo_FinEt"), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_FinEt,"Tipo_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Tipo_FinEt")
			Else
				Me.Tipo_FinEt = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorPrincipal_FinEt() As String
		Get
			Return If(Me.IsColumnNull("ValorPrincipal_FinEt"), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorPrincipal_FinEt,"ValorPrincipal_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("ValorPrincipal_FinEt")
			Else
				Me.ValorPrincipal_FinEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcExec_FinEt() As String
		Get
			Return If(Me.IsColumnNull("PorcExec_FinEt"), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcExec_FinEt,"PorcExec_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("PorcExec_FinEt")
			Else
				Me.PorcExec_FinEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcFin_FinEt() As String
		Get
			Return If(Me.IsColumnNull("PorcFin_FinEt"), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcFin_FinEt,"PorcFin_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("PorcFin_FinEt")
			Else
				Me.PorcFin_FinEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCatFin_FinEt() As String
		Get
			Return If(Me.IsColumnNull("NumCatFin_FinEt"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCatFin_FinEt,"NumCatFin_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumCatFin_FinEt")
			Else
				Me.NumCatFin_FinEt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCatTAC_FinEt() As String
		Get
			Return If(Me.IsColumnNull("NumCatTAC_FinEt"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCatTAC_FinEt,"NumCatTAC_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumCatTAC_FinEt")
			Else
				Me.NumCatTAC_FinEt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCatJuros_FinEt() As String
		Get
			Return If(Me.IsColumnNull("NumCatJuros_FinEt"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCatJuros_FinEt,"NumCatJuros_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumCatJuros_FinEt")
			Else
				Me.NumCatJuros_FinEt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCatFinPgto_FinEt() As String
		Get
			Return If(Me.IsColumnNull("NumCatFinPgto_FinEt"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCatFinPgto_FinEt,"NumCatFinPgto_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumCatFinPgto_FinEt")
			Else
				Me.NumCatFinPgto_FinEt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMven_FinEt() As String
		Get
			Return If(Me.IsColumnNull("NumMven_FinEt"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMven_FinEt,"NumMven_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumMven_FinEt")
			Else
				Me.NumMven_FinEt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates use GetDateTimeAsString and SetDateTimeAsString. A read-then-write round trip works
	''' only if the setter helper can parse the text the getter helper produced.
	''' </summary>
	Public Overridable Property s_DataPgtoFin_FinEt() As String
		Get
			Return If(Me.IsColumnNull("DataPgtoFin_FinEt"), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataPgtoFin_FinEt,"DataPgtoFin_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataPgtoFin_FinEt")
			Else
				Me.DataPgtoFin_FinEt = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' A Short column. The text is converted by SetShortAsString and then assigned through the
	''' Short property.
	''' </summary>
	Public Overridable Property s_NumParcPgtoFin_FinEt() As String
		Get
			Return If(Me.IsColumnNull("NumParcPgtoFin_FinEt"), String.Empty, MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumParcPgtoFin_FinEt,"NumParcPgtoFin_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumParcPgtoFin_FinEt")
			Else
				Me.NumParcPgtoFin_FinEt = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcTAC_FinEt() As String
		Get
			Return If(Me.IsColumnNull("PorcTAC_FinEt"), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcTAC_FinEt,"PorcTAC_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("PorcTAC_FinEt")
			Else
				Me.PorcTAC_FinEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorTAC_FinEt() As String
		Get
			Return If(Me.IsColumnNull("ValorTAC_FinEt"), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorTAC_FinEt,"ValorTAC_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("ValorTAC_FinEt")
			Else
				Me.ValorTAC_FinEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_FinEt() As String
		Get
			' String columns still pass through the AsString helpers, so a non-empty value goes
			' through SetStringAsString before UsrCad_FinEt is assigned.
			Return If(Me.IsColumnNull("UsrCad_FinEt"), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_FinEt,"UsrCad_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_FinEt")
			Else
				Me.UsrCad_FinEt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_FinEt() As String
		Get
			Return If(Me.IsColumnNull("DataCad_FinEt"), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_FinEt,"DataCad_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_FinEt")
			Else
				Me.DataCad_FinEt = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_FinEt() As String
		Get
			Return If(Me.IsColumnNull("UsrAlt_FinEt"), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_FinEt,"UsrAlt_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("UsrAlt_FinEt")
			Else
				Me.UsrAlt_FinEt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same empty-means-null rule applies to the change date. This is the text form of one of
	''' the columns that GetInfoData copies only when it is not null.
	''' </summary>
	Public Overridable Property s_DataAlt_FinEt() As String
		Get
			Return If(Me.IsColumnNull("DataAlt_FinEt"), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_FinEt,"DataAlt_FinEt")))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataAlt_FinEt")
			Else
				Me.DataAlt_FinEt = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	#End Region	

	#Region """Where Clause"""	
	''' <summary>
	''' Created once per entity and cached in _whereClause, so conditions added through Where
	''' accumulate until WhereClauseReset clears them.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause 
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' The same lazy, cached pattern for aggregates. AggregateClauseReset drops what has been
	''' registered.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause 
		Get

			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
		
	#End Region	

	#Region """Where Clause"""	
	
	''' <summary>
	''' Builds filter conditions on the owning entity's Query. Each property of the TearOff object
	''' creates and registers a new WhereParameter on every read. The same-named properties on
	''' WhereClause itself cache the first one. So reading Where.NumBloco_FinEt twice registers one
	''' condition, while reading Where.TearOff.NumBloco_FinEt twice registers two.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Keeps the BusinessEntity whose Query and QuerySource the tear-offs use. The nested
		''' tear-off class reaches it through _entity.
		''' </summary>
		Sub New(ByVal entity As BusinessEntity) 

			Me._entity = entity

		End Sub
		
		''' <summary>
		''' The tear-off object is created once per WhereClause and reused. Only its properties
		''' allocate conditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
    			End If
    
    			Return _tearOff
			End Get
		End Property
		#Region """WhereParameter TearOff's"""
	
		<ComVisible(False)> _
		Public Class TearOffWhereParameter
	
			Sub New(ByVal clause As WhereClause) 
	
				Me._clause = clause
		
			End Sub
		
	
			''' <summary>
			''' Every tear-off property pairs the column name with the matching Parameters entry
			''' under the Equal operand. It registers the pair on the Query under the entity's
			''' QuerySource and then returns it, so the object the caller receives is the one the
			''' Query now holds.
			''' </summary>
			Public ReadOnly Property NumBloco_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBloco_FinEt, Parameters.NumBloco_FinEt, WhereParameter.Operand.Equal)
					' AddWhereParemeter also receives the QuerySource, tying the condition to this
					' entity's table.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TxJuros_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TxJuros_FinEt, Parameters.TxJuros_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TxJurosAno_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TxJurosAno_FinEt, Parameters.TxJurosAno_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_FinEt, Parameters.Tipo_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPrincipal_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPrincipal_FinEt, Parameters.ValorPrincipal_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcExec_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcExec_FinEt, Parameters.PorcExec_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcFin_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcFin_FinEt, Parameters.PorcFin_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatFin_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatFin_FinEt, Parameters.NumCatFin_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatTAC_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatTAC_FinEt, Parameters.NumCatTAC_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatJuros_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatJuros_FinEt, Parameters.NumCatJuros_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatFinPgto_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatFinPgto_FinEt, Parameters.NumCatFinPgto_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMven_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMven_FinEt, Parameters.NumMven_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgtoFin_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgtoFin_FinEt, Parameters.DataPgtoFin_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPgtoFin_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcPgtoFin_FinEt, Parameters.NumParcPgtoFin_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTAC_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTAC_FinEt, Parameters.PorcTAC_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTAC_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTAC_FinEt, Parameters.ValorTAC_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_FinEt, Parameters.UsrCad_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_FinEt, Parameters.DataCad_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_FinEt, Parameters.UsrAlt_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_FinEt() As WhereParameter	
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_FinEt, Parameters.DataAlt_FinEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the WhereClause, used to reach its entity.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' A cached accessor. The first read goes through TearOff, which registers the condition.
		''' Later reads return the same object without registering again, until WhereClauseReset
		''' sets the cache back to Nothing.
		''' </summary>
		Public ReadOnly Property NumBloco_FinEt() As WhereParameter 
			Get
				If _NumBloco_FinEt_W Is Nothing Then
					_NumBloco_FinEt_W = TearOff.NumBloco_FinEt
				End If
				Return _NumBloco_FinEt_W
			End Get
		End Property

		Public ReadOnly Property TxJuros_FinEt() As WhereParameter 
			Get
				If _TxJuros_FinEt_W Is Nothing Then
					_TxJuros_FinEt_W = TearOff.TxJuros_FinEt
				End If
				Return _TxJuros_FinEt_W
			End Get
		End Property

		Public ReadOnly Property TxJurosAno_FinEt() As WhereParameter 
			Get
				If _TxJurosAno_FinEt_W Is Nothing Then
					_TxJurosAno_FinEt_W = TearOff.TxJurosAno_FinEt
				End If
				Return _TxJurosAno_FinEt_W
			End Get
		End Property

		Public ReadOnly Property Tipo_FinEt() As WhereParameter 
			Get
				If _Tipo_FinEt_W Is Nothing Then
					_Tipo_FinEt_W = TearOff.Tipo_FinEt
				End If
				Return _Tipo_FinEt_W
			End Get
		End Property

		Public ReadOnly Property ValorPrincipal_FinEt() As WhereParameter 
			Get
				If _ValorPrincipal_FinEt_W Is Nothing Then
					_ValorPrincipal_FinEt_W = TearOff.ValorPrincipal_FinEt
				End If
				Return _ValorPrincipal_FinEt_W
			End Get
		End Property

		Public ReadOnly Property PorcExec_FinEt() As WhereParameter 
			Get
				If _PorcExec_FinEt_W Is Nothing Then
					_PorcExec_FinEt_W = TearOff.PorcExec_FinEt
				End If
				Return _PorcExec_FinEt_W
			End Get
		End Property

		Public ReadOnly Property PorcFin_FinEt() As WhereParameter 
			Get
				If _PorcFin_FinEt_W Is Nothing Then
					_PorcFin_FinEt_W = TearOff.PorcFin_FinEt
				End If
				Return _PorcFin_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatFin_FinEt() As WhereParameter 
			Get
				If _NumCatFin_FinEt_W Is Nothing Then
					_NumCatFin_FinEt_W = TearOff.NumCatFin_FinEt
				End If
				Return _NumCatFin_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatTAC_FinEt() As WhereParameter 
			Get
				If _NumCatTAC_FinEt_W Is Nothing Then
					_NumCatTAC_FinEt_W = TearOff.NumCatTAC_FinEt
				End If
				Return _NumCatTAC_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatJuros_FinEt() As WhereParameter 
			Get
				If _NumCatJuros_FinEt_W Is Nothing Then
					_NumCatJuros_FinEt_W = TearOff.NumCatJuros_FinEt
				End If
				Return _NumCatJuros_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatFinPgto_FinEt() As WhereParameter 
			Get
				If _NumCatFinPgto_FinEt_W Is Nothing Then
					_NumCatFinPgto_FinEt_W = TearOff.NumCatFinPgto_FinEt
				End If
				Return _NumCatFinPgto_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumMven_FinEt() As WhereParameter 
			Get
				If _NumMven_FinEt_W Is Nothing Then
					_NumMven_FinEt_W = TearOff.NumMven_FinEt
				End If
				Return _NumMven_FinEt_W
			End Get
		End Property

		Public ReadOnly Property DataPgtoFin_FinEt() As WhereParameter 
			Get
				If _DataPgtoFin_FinEt_W Is Nothing Then
					_DataPgtoFin_FinEt_W = TearOff.DataPgtoFin_FinEt
				End If
				Return _DataPgtoFin_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumParcPgtoFin_FinEt() As WhereParameter 
			Get
				If _NumParcPgtoFin_FinEt_W Is Nothing Then
					_NumParcPgtoFin_FinEt_W = TearOff.NumParcPgtoFin_FinEt
				End If
				Return _NumParcPgtoFin_FinEt_W
			End Get
		End Property

		Public ReadOnly Property PorcTAC_FinEt() As WhereParameter 
			Get
				If _PorcTAC_FinEt_W Is Nothing Then
					_PorcTAC_FinEt_W = TearOff.PorcTAC_FinEt
				End If
				Return _PorcTAC_FinEt_W
			End Get
		End Property

		Public ReadOnly Property ValorTAC_FinEt() As WhereParameter 
			Get
				If _ValorTAC_FinEt_W Is Nothing Then
					_ValorTAC_FinEt_W = TearOff.ValorTAC_FinEt
				End If
				Return _ValorTAC_FinEt_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_FinEt() As WhereParameter 
			Get
				If _UsrCad_FinEt_W Is Nothing Then
					_UsrCad_FinEt_W = TearOff.UsrCad_FinEt
				End If
				Return _UsrCad_FinEt_W
			End Get
		End Property

		Public ReadOnly Property DataCad_FinEt() As WhereParameter 
			Get
				If _DataCad_FinEt_W Is Nothing Then
					_DataCad_FinEt_W = TearOff.DataCad_FinEt
				End If
				Return _DataCad_FinEt_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FinEt() As WhereParameter 
			Get
				If _UsrAlt_FinEt_W Is Nothing Then
					_UsrAlt_FinEt_W = TearOff.UsrAlt_FinEt
				End If
				Return _UsrAlt_FinEt_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_FinEt() As WhereParameter 
			Get
				If _DataAlt_FinEt_W Is Nothing Then
					_DataAlt_FinEt_W = TearOff.DataAlt_FinEt
				End If
				Return _DataAlt_FinEt_W
			End Get
		End Property


		''' <summary>
		''' One cache slot per column. Nothing means no condition for that column has been
		''' registered through these properties since the last reset.
		''' </summary>
		Private _NumBloco_FinEt_W As WhereParameter = Nothing
		Private _TxJuros_FinEt_W As WhereParameter = Nothing
		Private _TxJurosAno_FinEt_W As WhereParameter = Nothing
		Private _Tipo_FinEt_W As WhereParameter = Nothing
		Private _ValorPrincipal_FinEt_W As WhereParameter = Nothing
		Private _PorcExec_FinEt_W As WhereParameter = Nothing
		Private _PorcFin_FinEt_W As WhereParameter = Nothing
		Private _NumCatFin_FinEt_W As WhereParameter = Nothing
		Private _NumCatTAC_FinEt_W As WhereParameter = Nothing
		Private _NumCatJuros_FinEt_W As WhereParameter = Nothing
		Private _NumCatFinPgto_FinEt_W As WhereParameter = Nothing
		Private _NumMven_FinEt_W As WhereParameter = Nothing
		Private _DataPgtoFin_FinEt_W As WhereParameter = Nothing
		Private _NumParcPgtoFin_FinEt_W As WhereParameter = Nothing
		Private _PorcTAC_FinEt_W As WhereParameter = Nothing
		Private _ValorTAC_FinEt_W As WhereParameter = Nothing
		Private _UsrCad_FinEt_W As WhereParameter = Nothing
		Private _DataCad_FinEt_W As WhereParameter = Nothing
		Private _UsrAlt_FinEt_W As WhereParameter = Nothing
		Private _DataAlt_FinEt_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached condition and then flushes the where parameters on the Query. Both
		''' halves are needed. Clearing only the caches would leave old conditions in the Query.
		''' Flushing only the Query would leave the properties handing back objects the Query no
		''' longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumBloco_FinEt_W = Nothing
		_TxJuros_FinEt_W = Nothing
		_TxJurosAno_FinEt_W = Nothing
		_Tipo_FinEt_W = Nothing
		_ValorPrincipal_FinEt_W = Nothing
		_PorcExec_FinEt_W = Nothing
		_PorcFin_FinEt_W = Nothing
		_NumCatFin_FinEt_W = Nothing
		_NumCatTAC_FinEt_W = Nothing
		_NumCatJuros_FinEt_W = Nothing
		_NumCatFinPgto_FinEt_W = Nothing
		_NumMven_FinEt_W = Nothing
		_DataPgtoFin_FinEt_W = Nothing
		_NumParcPgtoFin_FinEt_W = Nothing
		_PorcTAC_FinEt_W = Nothing
		_ValorTAC_FinEt_W = Nothing
		_UsrCad_FinEt_W = Nothing
		_DataCad_FinEt_W = Nothing
		_UsrAlt_FinEt_W = Nothing
		_DataAlt_FinEt_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

	End Class	

	''' <summary>
	''' Mirrors WhereClause for aggregate columns. Tear-off reads create an AggregateParameter with
	''' no operand and add it through AddAggregateParameter. The cached properties make repeated
	''' reads register a column only once.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Sub New(ByVal entity As BusinessEntity) 

			Me._entity = entity

		End Sub
		
		''' <summary>
		''' Built once per AggregateClause and reused by all the cached properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
    			End If
    
    			Return _tearOff
			End Get
		End Property
	
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Sub New(ByVal clause As AggregateClause) 
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Unlike the where tear-offs, no QuerySource is passed, because AddAggregateParameter
			''' takes only the parameter. The local is named 'where' but holds an
			''' AggregateParameter.
			''' </summary>
			Public ReadOnly Property NumBloco_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBloco_FinEt, Parameters.NumBloco_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TxJuros_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TxJuros_FinEt, Parameters.TxJuros_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TxJurosAno_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TxJurosAno_FinEt, Parameters.TxJurosAno_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_FinEt, Parameters.Tipo_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPrincipal_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPrincipal_FinEt, Parameters.ValorPrincipal_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcExec_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcExec_FinEt, Parameters.PorcExec_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcFin_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcFin_FinEt, Parameters.PorcFin_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatFin_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCatFin_FinEt, Parameters.NumCatFin_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatTAC_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCatTAC_FinEt, Parameters.NumCatTAC_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatJuros_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCatJuros_FinEt, Parameters.NumCatJuros_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatFinPgto_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCatFinPgto_FinEt, Parameters.NumCatFinPgto_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMven_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMven_FinEt, Parameters.NumMven_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgtoFin_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgtoFin_FinEt, Parameters.DataPgtoFin_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPgtoFin_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcPgtoFin_FinEt, Parameters.NumParcPgtoFin_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTAC_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTAC_FinEt, Parameters.PorcTAC_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTAC_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTAC_FinEt, Parameters.ValorTAC_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_FinEt, Parameters.UsrCad_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_FinEt, Parameters.DataCad_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_FinEt, Parameters.UsrAlt_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_FinEt() As AggregateParameter	
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_FinEt, Parameters.DataAlt_FinEt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' The first read registers through TearOff. Later reads return the cached
		''' AggregateParameter until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumBloco_FinEt() As AggregateParameter 
			Get
				If _NumBloco_FinEt_W Is Nothing Then
					_NumBloco_FinEt_W = TearOff.NumBloco_FinEt
				End If
				Return _NumBloco_FinEt_W
			End Get
		End Property

		Public ReadOnly Property TxJuros_FinEt() As AggregateParameter 
			Get
				If _TxJuros_FinEt_W Is Nothing Then
					_TxJuros_FinEt_W = TearOff.TxJuros_FinEt
				End If
				Return _TxJuros_FinEt_W
			End Get
		End Property

		Public ReadOnly Property TxJurosAno_FinEt() As AggregateParameter 
			Get
				If _TxJurosAno_FinEt_W Is Nothing Then
					_TxJurosAno_FinEt_W = TearOff.TxJurosAno_FinEt
				End If
				Return _TxJurosAno_FinEt_W
			End Get
		End Property

		Public ReadOnly Property Tipo_FinEt() As AggregateParameter 
			Get
				If _Tipo_FinEt_W Is Nothing Then
					_Tipo_FinEt_W = TearOff.Tipo_FinEt
				End If
				Return _Tipo_FinEt_W
			End Get
		End Property

		Public ReadOnly Property ValorPrincipal_FinEt() As AggregateParameter 
			Get
				If _ValorPrincipal_FinEt_W Is Nothing Then
					_ValorPrincipal_FinEt_W = TearOff.ValorPrincipal_FinEt
				End If
				Return _ValorPrincipal_FinEt_W
			End Get
		End Property

		Public ReadOnly Property PorcExec_FinEt() As AggregateParameter 
			Get
				If _PorcExec_FinEt_W Is Nothing Then
					_PorcExec_FinEt_W = TearOff.PorcExec_FinEt
				End If
				Return _PorcExec_FinEt_W
			End Get
		End Property

		Public ReadOnly Property PorcFin_FinEt() As AggregateParameter 
			Get
				If _PorcFin_FinEt_W Is Nothing Then
					_PorcFin_FinEt_W = TearOff.PorcFin_FinEt
				End If
				Return _PorcFin_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatFin_FinEt() As AggregateParameter 
			Get
				If _NumCatFin_FinEt_W Is Nothing Then
					_NumCatFin_FinEt_W = TearOff.NumCatFin_FinEt
				End If
				Return _NumCatFin_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatTAC_FinEt() As AggregateParameter 
			Get
				If _NumCatTAC_FinEt_W Is Nothing Then
					_NumCatTAC_FinEt_W = TearOff.NumCatTAC_FinEt
				End If
				Return _NumCatTAC_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatJuros_FinEt() As AggregateParameter 
			Get
				If _NumCatJuros_FinEt_W Is Nothing Then
					_NumCatJuros_FinEt_W = TearOff.NumCatJuros_FinEt
				End If
				Return _NumCatJuros_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatFinPgto_FinEt() As AggregateParameter 
			Get
				If _NumCatFinPgto_FinEt_W Is Nothing Then
					_NumCatFinPgto_FinEt_W = TearOff.NumCatFinPgto_FinEt
				End If
				Return _NumCatFinPgto_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumMven_FinEt() As AggregateParameter 
			Get
				If _NumMven_FinEt_W Is Nothing Then
					_NumMven_FinEt_W = TearOff.NumMven_FinEt
				End If
				Return _NumMven_FinEt_W
			End Get
		End Property

		Public ReadOnly Property DataPgtoFin_FinEt() As AggregateParameter 
			Get
				If _DataPgtoFin_FinEt_W Is Nothing Then
					_DataPgtoFin_FinEt_W = TearOff.DataPgtoFin_FinEt
				End If
				Return _DataPgtoFin_FinEt_W
			End Get
		End Property

		Public ReadOnly Property NumParcPgtoFin_FinEt() As AggregateParameter 
			Get
				If _NumParcPgtoFin_FinEt_W Is Nothing Then
					_NumParcPgtoFin_FinEt_W = TearOff.NumParcPgtoFin_FinEt
				End If
				Return _NumParcPgtoFin_FinEt_W
			End Get
		End Property

		Public ReadOnly Property PorcTAC_FinEt() As AggregateParameter 
			Get
				If _PorcTAC_FinEt_W Is Nothing Then
					_PorcTAC_FinEt_W = TearOff.PorcTAC_FinEt
				End If
				Return _PorcTAC_FinEt_W
			End Get
		End Property

		Public ReadOnly Property ValorTAC_FinEt() As AggregateParameter 
			Get
				If _ValorTAC_FinEt_W Is Nothing Then
					_ValorTAC_FinEt_W = TearOff.ValorTAC_FinEt
				End If
				Return _ValorTAC_FinEt_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_FinEt() As AggregateParameter 
			Get
				If _UsrCad_FinEt_W Is Nothing Then
					_UsrCad_FinEt_W = TearOff.UsrCad_FinEt
				End If
				Return _UsrCad_FinEt_W
			End Get
		End Property

		Public ReadOnly Property DataCad_FinEt() As AggregateParameter 
			Get
				If _DataCad_FinEt_W Is Nothing Then
					_DataCad_FinEt_W = TearOff.DataCad_FinEt
				End If
				Return _DataCad_FinEt_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FinEt() As AggregateParameter 
			Get
				If _UsrAlt_FinEt_W Is Nothing Then
					_UsrAlt_FinEt_W = TearOff.UsrAlt_FinEt
				End If
				Return _UsrAlt_FinEt_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_FinEt() As AggregateParameter 
			Get
				If _DataAlt_FinEt_W Is Nothing Then
					_DataAlt_FinEt_W = TearOff.DataAlt_FinEt
				End If
				Return _DataAlt_FinEt_W
			End Get
		End Property


		''' <summary>
		''' Nothing in a slot means that column has not been added as an aggregate since the last
		''' reset.
		''' </summary>
		Private _NumBloco_FinEt_W As AggregateParameter = Nothing
		Private _TxJuros_FinEt_W As AggregateParameter = Nothing
		Private _TxJurosAno_FinEt_W As AggregateParameter = Nothing
		Private _Tipo_FinEt_W As AggregateParameter = Nothing
		Private _ValorPrincipal_FinEt_W As AggregateParameter = Nothing
		Private _PorcExec_FinEt_W As AggregateParameter = Nothing
		Private _PorcFin_FinEt_W As AggregateParameter = Nothing
		Private _NumCatFin_FinEt_W As AggregateParameter = Nothing
		Private _NumCatTAC_FinEt_W As AggregateParameter = Nothing
		Private _NumCatJuros_FinEt_W As AggregateParameter = Nothing
		Private _NumCatFinPgto_FinEt_W As AggregateParameter = Nothing
		Private _NumMven_FinEt_W As AggregateParameter = Nothing
		Private _DataPgtoFin_FinEt_W As AggregateParameter = Nothing
		Private _NumParcPgtoFin_FinEt_W As AggregateParameter = Nothing
		Private _PorcTAC_FinEt_W As AggregateParameter = Nothing
		Private _ValorTAC_FinEt_W As AggregateParameter = Nothing
		Private _UsrCad_FinEt_W As AggregateParameter = Nothing
		Private _DataCad_FinEt_W As AggregateParameter = Nothing
		Private _UsrAlt_FinEt_W As AggregateParameter = Nothing
		Private _DataAlt_FinEt_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears all twenty cached aggregate slots and then flushes the Query's aggregate
		''' parameters, for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumBloco_FinEt_W = Nothing
		_TxJuros_FinEt_W = Nothing
		_TxJurosAno_FinEt_W = Nothing
		_Tipo_FinEt_W = Nothing
		_ValorPrincipal_FinEt_W = Nothing
		_PorcExec_FinEt_W = Nothing
		_PorcFin_FinEt_W = Nothing
		_NumCatFin_FinEt_W = Nothing
		_NumCatTAC_FinEt_W = Nothing
		_NumCatJuros_FinEt_W = Nothing
		_NumCatFinPgto_FinEt_W = Nothing
		_NumMven_FinEt_W = Nothing
		_DataPgtoFin_FinEt_W = Nothing
		_NumParcPgtoFin_FinEt_W = Nothing
		_PorcTAC_FinEt_W = Nothing
		_ValorTAC_FinEt_W = Nothing
		_UsrCad_FinEt_W = Nothing
		_DataCad_FinEt_W = Nothing
		_UsrAlt_FinEt_W = Nothing
		_DataAlt_FinEt_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
	
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	''' <summary>
	''' Wraps one JoinParameter, so conditions are stored in that JoinParameter's JoinConditions
	''' dictionary, keyed by column text. JoinsProxy builds a new JoinClause on each lookup, so the
	''' _J caches below start empty every time. The dictionary lookup in TearOffJoinParameter still
	''' returns conditions added earlier.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Holds a reference rather than a copy, so every change made through this clause lands on
		''' the JoinParameter passed in.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter) 

			Me._joinparameter = JParameter
						
		End Sub
	
		''' <summary>
		''' Created once per JoinClause, around the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
    			End If
    
    			Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards to the JoinParameter, which decides how the column joins the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as string)

			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		''' <summary>
		''' Forwards the clearing of result columns to the JoinParameter. The join conditions are
		''' left untouched.
		''' </summary>
		Public Sub ClearResultColumn()

			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub	
		''' <summary>
		''' Empties the dictionary and the twenty cached conditions together. If the caches were
		''' kept, the properties would keep handing out conditions the JoinParameter no longer
		''' holds. It is Protected, so only derived clauses can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumBloco_FinEt_J = Nothing
			Me._TxJuros_FinEt_J = Nothing
			Me._TxJurosAno_FinEt_J = Nothing
			Me._Tipo_FinEt_J = Nothing
			Me._ValorPrincipal_FinEt_J = Nothing
			Me._PorcExec_FinEt_J = Nothing
			Me._PorcFin_FinEt_J = Nothing
			Me._NumCatFin_FinEt_J = Nothing
			Me._NumCatTAC_FinEt_J = Nothing
			Me._NumCatJuros_FinEt_J = Nothing
			Me._NumCatFinPgto_FinEt_J = Nothing
			Me._NumMven_FinEt_J = Nothing
			Me._DataPgtoFin_FinEt_J = Nothing
			Me._NumParcPgtoFin_FinEt_J = Nothing
			Me._PorcTAC_FinEt_J = Nothing
			Me._ValorTAC_FinEt_J = Nothing
			Me._UsrCad_FinEt_J = Nothing
			Me._DataCad_FinEt_J = Nothing
			Me._UsrAlt_FinEt_J = Nothing
			Me._DataAlt_FinEt_J = Nothing
		End Sub	
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _ 
					   ByVal ColumnParameter As UAUADODB.Parameter, _ 
		 			   Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		 	Dim result as JoinCondition
			Dim fullname As String

			' A bare key has the same form the tear-off properties use as their key. So an
			' unqualified call with a Parameters entry returns the entry TearOff would, provided
			' the Parameter's Name is the text given to CriaADODBAParameter.
			If FromJoinClause Is Nothing then 
				fullname = ColumnParameter.Name.Replace("@","")
			else
				fullname = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" +  ColumnParameter.Name.Replace("@","") + "]"
			End If

			' For a key already present, the stored condition is returned unchanged and the
			' Operand argument is not applied. A new entry is created only for an unseen key, so
			' this method never adds a duplicate key.
			if Me._joinparameter.JoinConditions.ContainsKey(fullname) Then
				result = Me._joinparameter.JoinConditions(fullname)
			else
				' Built with Nothing as the last argument, where the tear-off properties pass the
				' table name 'FinanciamentoEtapa'.
				result = New JoinCondition(fullname, ColumnParameter, "", Operand, False, Nothing, Nothing)
		     	Me._joinparameter.AddJoinCondition(result)
			End if

			Return result

		End Function

		''' <summary>
		''' A cached join accessor. The first read finds or creates the entry through TearOff, and
		''' later reads on this JoinClause return the same object.
		''' </summary>
		Public ReadOnly Property NumBloco_FinEt() As JoinCondition
			Get
				If _NumBloco_FinEt_J Is Nothing Then
					_NumBloco_FinEt_J = TearOff.NumBloco_FinEt
				End If
				Return _NumBloco_FinEt_J
			End Get
		End Property

		Public ReadOnly Property TxJuros_FinEt() As JoinCondition
			Get
				If _TxJuros_FinEt_J Is Nothing Then
					_TxJuros_FinEt_J = TearOff.TxJuros_FinEt
				End If
				Return _TxJuros_FinEt_J
			End Get
		End Property

		Public ReadOnly Property TxJurosAno_FinEt() As JoinCondition
			Get
				If _TxJurosAno_FinEt_J Is Nothing Then
					_TxJurosAno_FinEt_J = TearOff.TxJurosAno_FinEt
				End If
				Return _TxJurosAno_FinEt_J
			End Get
		End Property

		Public ReadOnly Property Tipo_FinEt() As JoinCondition
			Get
				If _Tipo_FinEt_J Is Nothing Then
					_Tipo_FinEt_J = TearOff.Tipo_FinEt
				End If
				Return _Tipo_FinEt_J
			End Get
		End Property

		Public ReadOnly Property ValorPrincipal_FinEt() As JoinCondition
			Get
				If _ValorPrincipal_FinEt_J Is Nothing Then
					_ValorPrincipal_FinEt_J = TearOff.ValorPrincipal_FinEt
				End If
				Return _ValorPrincipal_FinEt_J
			End Get
		End Property

		Public ReadOnly Property PorcExec_FinEt() As JoinCondition
			Get
				If _PorcExec_FinEt_J Is Nothing Then
					_PorcExec_FinEt_J = TearOff.PorcExec_FinEt
				End If
				Return _PorcExec_FinEt_J
			End Get
		End Property

		Public ReadOnly Property PorcFin_FinEt() As JoinCondition
			Get
				If _PorcFin_FinEt_J Is Nothing Then
					_PorcFin_FinEt_J = TearOff.PorcFin_FinEt
				End If
				Return _PorcFin_FinEt_J
			End Get
		End Property

		Public ReadOnly Property NumCatFin_FinEt() As JoinCondition
			Get
				If _NumCatFin_FinEt_J Is Nothing Then
					_NumCatFin_FinEt_J = TearOff.NumCatFin_FinEt
				End If
				Return _NumCatFin_FinEt_J
			End Get
		End Property

		Public ReadOnly Property NumCatTAC_FinEt() As JoinCondition
			Get
				If _NumCatTAC_FinEt_J Is Nothing Then
					_NumCatTAC_FinEt_J = TearOff.NumCatTAC_FinEt
				End If
				Return _NumCatTAC_FinEt_J
			End Get
		End Property

		Public ReadOnly Property NumCatJuros_FinEt() As JoinCondition
			Get
				If _NumCatJuros_FinEt_J Is Nothing Then
					_NumCatJuros_FinEt_J = TearOff.NumCatJuros_FinEt
				End If
				Return _NumCatJuros_FinEt_J
			End Get
		End Property

		Public ReadOnly Property NumCatFinPgto_FinEt() As JoinCondition
			Get
				If _NumCatFinPgto_FinEt_J Is Nothing Then
					_NumCatFinPgto_FinEt_J = TearOff.NumCatFinPgto_FinEt
				End If
				Return _NumCatFinPgto_FinEt_J
			End Get
		End Property

		Public ReadOnly Property NumMven_FinEt() As JoinCondition
			Get
				If _NumMven_FinEt_J Is Nothing Then
					_NumMven_FinEt_J = TearOff.NumMven_FinEt
				End If
				Return _NumMven_FinEt_J
			End Get
		End Property

		Public ReadOnly Property DataPgtoFin_FinEt() As JoinCondition
			Get
				If _DataPgtoFin_FinEt_J Is Nothing Then
					_DataPgtoFin_FinEt_J = TearOff.DataPgtoFin_FinEt
				End If
				Return _DataPgtoFin_FinEt_J
			End Get
		End Property

		Public ReadOnly Property NumParcPgtoFin_FinEt() As JoinCondition
			Get
				If _NumParcPgtoFin_FinEt_J Is Nothing Then
					_NumParcPgtoFin_FinEt_J = TearOff.NumParcPgtoFin_FinEt
				End If
				Return _NumParcPgtoFin_FinEt_J
			End Get
		End Property

		Public ReadOnly Property PorcTAC_FinEt() As JoinCondition
			Get
				If _PorcTAC_FinEt_J Is Nothing Then
					_PorcTAC_FinEt_J = TearOff.PorcTAC_FinEt
				End If
				Return _PorcTAC_FinEt_J
			End Get
		End Property

		Public ReadOnly Property ValorTAC_FinEt() As JoinCondition
			Get
				If _ValorTAC_FinEt_J Is Nothing Then
					_ValorTAC_FinEt_J = TearOff.ValorTAC_FinEt
				End If
				Return _ValorTAC_FinEt_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_FinEt() As JoinCondition
			Get
				If _UsrCad_FinEt_J Is Nothing Then
					_UsrCad_FinEt_J = TearOff.UsrCad_FinEt
				End If
				Return _UsrCad_FinEt_J
			End Get
		End Property

		Public ReadOnly Property DataCad_FinEt() As JoinCondition
			Get
				If _DataCad_FinEt_J Is Nothing Then
					_DataCad_FinEt_J = TearOff.DataCad_FinEt
				End If
				Return _DataCad_FinEt_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FinEt() As JoinCondition
			Get
				If _UsrAlt_FinEt_J Is Nothing Then
					_UsrAlt_FinEt_J = TearOff.UsrAlt_FinEt
				End If
				Return _UsrAlt_FinEt_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_FinEt() As JoinCondition
			Get
				If _DataAlt_FinEt_J Is Nothing Then
					_DataAlt_FinEt_J = TearOff.DataAlt_FinEt
				End If
				Return _DataAlt_FinEt_J
			End Get
		End Property


		''' <summary>
		''' Works directly on a JoinParameter rather than on the JoinClause, keying each condition
		''' by the bare column name from ColumnNames.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Looks the column up first, so repeated reads return one shared condition. A new
			''' condition is built with Equal and the table name 'FinanciamentoEtapa', and added
			''' only when the key is missing.
			''' </summary>
			Public ReadOnly Property NumBloco_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumBloco_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.NumBloco_FinEt)
					else
						where = New JoinCondition(ColumnNames.NumBloco_FinEt, Parameters.NumBloco_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						' Added through the JoinParameter, so the entry is found by the
						' ContainsKey check on the next read.
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property TxJuros_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.TxJuros_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.TxJuros_FinEt)
					else
						where = New JoinCondition(ColumnNames.TxJuros_FinEt, Parameters.TxJuros_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property TxJurosAno_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.TxJurosAno_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.TxJurosAno_FinEt)
					else
						where = New JoinCondition(ColumnNames.TxJurosAno_FinEt, Parameters.TxJurosAno_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property Tipo_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.Tipo_FinEt)
					else
						where = New JoinCondition(ColumnNames.Tipo_FinEt, Parameters.Tipo_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property ValorPrincipal_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValorPrincipal_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.ValorPrincipal_FinEt)
					else
						where = New JoinCondition(ColumnNames.ValorPrincipal_FinEt, Parameters.ValorPrincipal_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property PorcExec_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcExec_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.PorcExec_FinEt)
					else
						where = New JoinCondition(ColumnNames.PorcExec_FinEt, Parameters.PorcExec_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property PorcFin_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcFin_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.PorcFin_FinEt)
					else
						where = New JoinCondition(ColumnNames.PorcFin_FinEt, Parameters.PorcFin_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property NumCatFin_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCatFin_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.NumCatFin_FinEt)
					else
						where = New JoinCondition(ColumnNames.NumCatFin_FinEt, Parameters.NumCatFin_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property NumCatTAC_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCatTAC_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.NumCatTAC_FinEt)
					else
						where = New JoinCondition(ColumnNames.NumCatTAC_FinEt, Parameters.NumCatTAC_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property NumCatJuros_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCatJuros_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.NumCatJuros_FinEt)
					else
						where = New JoinCondition(ColumnNames.NumCatJuros_FinEt, Parameters.NumCatJuros_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property NumCatFinPgto_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCatFinPgto_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.NumCatFinPgto_FinEt)
					else
						where = New JoinCondition(ColumnNames.NumCatFinPgto_FinEt, Parameters.NumCatFinPgto_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property NumMven_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumMven_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.NumMven_FinEt)
					else
						where = New JoinCondition(ColumnNames.NumMven_FinEt, Parameters.NumMven_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property DataPgtoFin_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataPgtoFin_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.DataPgtoFin_FinEt)
					else
						where = New JoinCondition(ColumnNames.DataPgtoFin_FinEt, Parameters.DataPgtoFin_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property NumParcPgtoFin_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcPgtoFin_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.NumParcPgtoFin_FinEt)
					else
						where = New JoinCondition(ColumnNames.NumParcPgtoFin_FinEt, Parameters.NumParcPgtoFin_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property PorcTAC_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcTAC_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.PorcTAC_FinEt)
					else
						where = New JoinCondition(ColumnNames.PorcTAC_FinEt, Parameters.PorcTAC_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property ValorTAC_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTAC_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.ValorTAC_FinEt)
					else
						where = New JoinCondition(ColumnNames.ValorTAC_FinEt, Parameters.ValorTAC_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property UsrCad_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.UsrCad_FinEt)
					else
						where = New JoinCondition(ColumnNames.UsrCad_FinEt, Parameters.UsrCad_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property DataCad_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.DataCad_FinEt)
					else
						where = New JoinCondition(ColumnNames.DataCad_FinEt, Parameters.DataCad_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property UsrAlt_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.UsrAlt_FinEt)
					else
						where = New JoinCondition(ColumnNames.UsrAlt_FinEt, Parameters.UsrAlt_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property

			Public ReadOnly Property DataAlt_FinEt() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_FinEt) Then
						where = _clause.JoinConditions(ColumnNames.DataAlt_FinEt)
					else
						where = New JoinCondition(ColumnNames.DataAlt_FinEt, Parameters.DataAlt_FinEt, "", WhereParameter.Operand.Equal, False, Nothing, "FinanciamentoEtapa")
						_clause.AddJoinCondition(where)
					End If

					Return where										
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose dictionary these properties read and fill.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Per-instance cache for join conditions. ClearJoinConditions sets them back to
		''' Nothing; otherwise the cached conditions live as long as this JoinClause.
		''' </summary>
		Private _NumBloco_FinEt_J As JoinCondition = Nothing
		Private _TxJuros_FinEt_J As JoinCondition = Nothing
		Private _TxJurosAno_FinEt_J As JoinCondition = Nothing
		Private _Tipo_FinEt_J As JoinCondition = Nothing
		Private _ValorPrincipal_FinEt_J As JoinCondition = Nothing
		Private _PorcExec_FinEt_J As JoinCondition = Nothing
		Private _PorcFin_FinEt_J As JoinCondition = Nothing
		Private _NumCatFin_FinEt_J As JoinCondition = Nothing
		Private _NumCatTAC_FinEt_J As JoinCondition = Nothing
		Private _NumCatJuros_FinEt_J As JoinCondition = Nothing
		Private _NumCatFinPgto_FinEt_J As JoinCondition = Nothing
		Private _NumMven_FinEt_J As JoinCondition = Nothing
		Private _DataPgtoFin_FinEt_J As JoinCondition = Nothing
		Private _NumParcPgtoFin_FinEt_J As JoinCondition = Nothing
		Private _PorcTAC_FinEt_J As JoinCondition = Nothing
		Private _ValorTAC_FinEt_J As JoinCondition = Nothing
		Private _UsrCad_FinEt_J As JoinCondition = Nothing
		Private _DataCad_FinEt_J As JoinCondition = Nothing
		Private _UsrAlt_FinEt_J As JoinCondition = Nothing
		Private _DataAlt_FinEt_J As JoinCondition = Nothing

		''' <summary>
		''' The same object the tear-off is built around, so both paths see one set of conditions.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class	

	''' <summary>
	''' The join list held by the entity's Query (see Joins). Looking up an alias returns a new
	''' JoinClause around the stored JoinParameter, or Nothing when the alias is absent. Callers
	''' must check for Nothing before reading join properties.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property GetJoin(ByVal JoinedAlias As String) As JoinClause

			Get
				
				If MyBase.Contains(JoinedAlias) Then
			
					' A fresh wrapper on every call. State that must survive lives in the
					' JoinParameter, not in the wrapper.
					Return New JoinClause(MyBase.Item(JoinedAlias))
					
				End If
				
				return Nothing

			End Get
		End Property
	End Class


	#End Region	

	''' <summary>
	''' Lazy caches behind Where and Aggregate. Each lives as long as this entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Builds a positional INSERT from the list CreateParameters appends. For each parameter, the
	''' name without '@' becomes a bracketed column and a '?' placeholder is added. Columns and
	''' placeholders therefore stay in the same order as the parameters they bind to.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim col1, col2 As System.Text.StringBuilder
		col1 = New System.Text.StringBuilder
		col2 = New  System.Text.StringBuilder
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Must run before the loop, since the column list is read back from the parameters just
		' appended.
		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			' Each pass leaves a trailing comma. The ToString(0, Length-1) calls below drop the
			' last one.
			col1.Append("["+p.Name.Replace( "@","")+"],")
			col2.Append("?,")
		Next

		' With the twenty parameters, the text reads INSERT INTO [FinanciamentoEtapa]
		' ([NumBloco_FinEt],[TxJuros_FinEt],…,[DataAlt_FinEt]) VALUES (?,?,…,?). An empty list
		' would make Length-1 equal -1 and ToString would throw. CreateParameters always appends
		' twenty, so that case does not arise here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, col1.ToString(0, col1.Length-1),col2.ToString(0, col2.Length-1))
		Return cmd
	End Function
	
	''' <summary>
	''' Appends the full parameter list and lets the base GetSQLUpdate write the statement text from
	''' it.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function		
	
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended, so the delete binds just NumBloco_FinEt.
		cmd.Parameters.Append(Parameters.NumBloco_FinEt)
		' The declaration text comes first and the DELETE is appended after it, forming one batch,
		' the same layout LoadByPrimaryKey uses.
		cmd.CommandText =UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The fixed order of all twenty columns. GetInsertCommand relies on it to pair column names
	''' with '?' placeholders, so a new column has to be added both here and in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.NumBloco_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.TxJuros_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.TxJurosAno_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.Tipo_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.ValorPrincipal_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.PorcExec_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.PorcFin_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.NumCatFin_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.NumCatTAC_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.NumCatJuros_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.NumCatFinPgto_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.NumMven_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.DataPgtoFin_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.NumParcPgtoFin_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.PorcTAC_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.ValorTAC_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.UsrCad_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.DataCad_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.UsrAlt_FinEt)
		cmd.Parameters.Append(_FinanciamentoEtapa.Parameters.DataAlt_FinEt)
	End Sub


	''' <summary>
	''' NumBloco_FinEt alone is the key. LoadByPrimaryKey, Delete(Integer) and GetDeleteCommand
	''' likewise take just this one value.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String () {"NumBloco_FinEt"}
	End Function	

	''' <summary>
	''' Positions the cursor on the row at zero-based Index by rewinding and stepping forward. It
	''' returns nothing and changes the current row for every typed property.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' An index at or past RowCount rewinds and then steps RowCount - 1 times, leaving the
		' cursor on the last row. With 3 rows and Index 5, it makes 2 moves.
		If Index >= Me.RowCount Then
		
			Me.Rewind()

			For ind As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		
		Elseif Index <= 0 then
		
			' Index 0, or any negative value, leaves the cursor on the first row.
			Me.Rewind()
		else
		
			Me.Rewind()

			' With Index - 1 as the upper bound, the loop makes Index moves. For example, Index 2
			' with 5 rows makes two MoveNext calls and ends on the third row.
			For ind As Integer = 0 To (Index - 1)
				Me.MoveNext()
			Next
		
		End if
	
	End Sub


	#Region """Custom Functions"""


   ''' <summary>
   ''' Created once. SetJoins is called only at creation, so the Query and this property keep
   ''' referring to the same JoinsProxy.
   ''' </summary>
   Public ReadOnly Property Joins() As JoinsProxy
      Get   
         If _joins Is Nothing Then
            _joins = New JoinsProxy()
            Me.Query.SetJoins(_joins)
         End If

         Return _joins
      End Get
   End Property
   
   Private _joins As JoinsProxy = Nothing
   ''' <summary>
   ''' Runs the not-null check. The Catch only rethrows with a bare Throw, which keeps the original
   ''' stack trace.
   ''' </summary>
   Private Sub ValidaDados( _
        ByVal objFinanciamentoEtapaInfo As FinanciamentoEtapaInfo )
	
		Try

			MyClass.ValidaDadosNotNull(objFinanciamentoEtapaInfo)

		Catch ex As Exception
			Throw
		End Try

		
	End Sub	
	
	Private Sub ValidaDELETE( _
        ByVal NumBloco_FinEt As Integer)
	
		Try
	

		Catch ex As Exception
			Throw
		End Try

		
	End Sub	
	
	
	''' <summary>
	''' Checks only UsrCad_FinEt and DataCad_FinEt, gathering every missing name before throwing
	''' once. For example, with both missing, 'UsrCad_FinEt,DataCad_FinEt,' (trailing comma
	''' included) is passed as the second argument of ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull( _
        ByVal objFinanciamentoEtapaInfo As FinanciamentoEtapaInfo )
	
		Dim strColumnsNotNull As String = ""

		Try	

			' Only Nothing counts as missing. An empty string passes.
			If objFinanciamentoEtapaInfo.UsrCad_FinEt Is Nothing Then
				strColumnsNotNull += "UsrCad_FinEt,"
			End If
			' DataCad_FinEt is a value type and cannot be Nothing, so it is compared against the
			' date CDate produces from this midnight literal instead.
			If objFinanciamentoEtapaInfo.DataCad_FinEt = CDate("#12:00:00 AM#") Then
				strColumnsNotNull += "DataCad_FinEt,"
			End If

			' When neither column is missing, the string stays empty and no exception is thrown.
			If strColumnsNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", strColumnsNotNull)
			End If
		Catch ex As Exception
			Throw
		End Try
		
	End Sub	
	
	
	''' <summary>
	''' Writes an Info into the entity's rows. It validates first, then either reuses the loaded row
	''' with the same key or adds a new one, and then copies every column across.
	''' </summary>
	Public Overloads Sub AddNew( _
		ByVal objFinanciamentoEtapaInfo As FinanciamentoEtapaInfo )

		Try	
			' BEGIN DDL CUSTOM CODE [FinanciamentoEtapa_INS_AddNewCustom]
			ValidaDados(objFinanciamentoEtapaInfo)

			' With rows loaded, FindByPrimaryKey moves to the row with the Info's key, and a new
			' row is added only when the search ends at EOF. Calling this with a key that is
			' already loaded therefore overwrites that row's values instead of adding a second row
			' with the same key.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objFinanciamentoEtapaInfo)

				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()
			End If


			' Nine columns are copied directly. The other eleven first ask the Info whether the
			' column is null and, if so, set the entity column to null instead of copying a value.
			' GetInfoData guards the same eleven columns.
			Me.NumBloco_FinEt = objFinanciamentoEtapaInfo.NumBloco_FinEt
			Me.TxJuros_FinEt = objFinanciamentoEtapaInfo.TxJuros_FinEt
			' The column name comes from the Info's own ColumnNames, so the Info and this entity
			' must use the same column text for SetColumnNull to hit the right column.
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.TxJurosAno_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.TxJurosAno_FinEt)
			Else
				Me.TxJurosAno_FinEt = objFinanciamentoEtapaInfo.TxJurosAno_FinEt
			End If
			Me.Tipo_FinEt = objFinanciamentoEtapaInfo.Tipo_FinEt
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.ValorPrincipal_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.ValorPrincipal_FinEt)
			Else
				Me.ValorPrincipal_FinEt = objFinanciamentoEtapaInfo.ValorPrincipal_FinEt
			End If
			Me.PorcExec_FinEt = objFinanciamentoEtapaInfo.PorcExec_FinEt
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.PorcFin_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.PorcFin_FinEt)
			Else
				Me.PorcFin_FinEt = objFinanciamentoEtapaInfo.PorcFin_FinEt
			End If
			Me.NumCatFin_FinEt = objFinanciamentoEtapaInfo.NumCatFin_FinEt
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumCatTAC_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumCatTAC_FinEt)
			Else
				Me.NumCatTAC_FinEt = objFinanciamentoEtapaInfo.NumCatTAC_FinEt
			End If
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumCatJuros_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumCatJuros_FinEt)
			Else
				Me.NumCatJuros_FinEt = objFinanciamentoEtapaInfo.NumCatJuros_FinEt
			End If
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumCatFinPgto_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumCatFinPgto_FinEt)
			Else
				Me.NumCatFinPgto_FinEt = objFinanciamentoEtapaInfo.NumCatFinPgto_FinEt
			End If
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumMven_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumMven_FinEt)
			Else
				Me.NumMven_FinEt = objFinanciamentoEtapaInfo.NumMven_FinEt
			End If
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.DataPgtoFin_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.DataPgtoFin_FinEt)
			Else
				Me.DataPgtoFin_FinEt = objFinanciamentoEtapaInfo.DataPgtoFin_FinEt
			End If
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumParcPgtoFin_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.NumParcPgtoFin_FinEt)
			Else
				Me.NumParcPgtoFin_FinEt = objFinanciamentoEtapaInfo.NumParcPgtoFin_FinEt
			End If
			Me.PorcTAC_FinEt = objFinanciamentoEtapaInfo.PorcTAC_FinEt
			Me.ValorTAC_FinEt = objFinanciamentoEtapaInfo.ValorTAC_FinEt
			' UsrCad_FinEt and DataCad_FinEt are copied without a null check, because ValidaDados
			' has already rejected an Info that lacks them.
			Me.UsrCad_FinEt = objFinanciamentoEtapaInfo.UsrCad_FinEt
			Me.DataCad_FinEt = objFinanciamentoEtapaInfo.DataCad_FinEt
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.UsrAlt_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.UsrAlt_FinEt)
			Else
				Me.UsrAlt_FinEt = objFinanciamentoEtapaInfo.UsrAlt_FinEt
			End If
			If objFinanciamentoEtapaInfo.IsColumnNull(objFinanciamentoEtapaInfo.ColumnNames.DataAlt_FinEt) Then
				MyBase.SetColumnNull(objFinanciamentoEtapaInfo.ColumnNames.DataAlt_FinEt)
			Else
				Me.DataAlt_FinEt = objFinanciamentoEtapaInfo.DataAlt_FinEt
			End If
			' END DDL CUSTOM CODE [FinanciamentoEtapa_INS_AddNewCustom]

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates, then hands the whole Info to the base Insert. A validation failure propagates
	''' before anything is sent.
	''' </summary>
	Public Sub Insert( _
		ByVal objFinanciamentoEtapaInfo As FinanciamentoEtapaInfo )

		Try	
			' BEGIN DDL CUSTOM CODE [FinanciamentoEtapa_INS_InsertCustom]
			ValidaDados(objFinanciamentoEtapaInfo)

			MyBase.Insert( objFinanciamentoEtapaInfo )

			' END DDL CUSTOM CODE [FinanciamentoEtapa_INS_InsertCustom]
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' The same order as Insert: the two required columns are checked before the base Alter
	''' receives the Info.
	''' </summary>
	Public Sub Alter( _
		ByVal objFinanciamentoEtapaInfo As FinanciamentoEtapaInfo )

		Try	
			' BEGIN DDL CUSTOM CODE [FinanciamentoEtapa_ALT_AlterCustom]
			ValidaDados(objFinanciamentoEtapaInfo)

			MyBase.Alter( objFinanciamentoEtapaInfo )

			' END DDL CUSTOM CODE [FinanciamentoEtapa_ALT_AlterCustom]
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an Info that carries only the key and passes it to the Info overload, so both delete
	''' paths share the same base call and local cleanup.
	''' </summary>
	Public Sub Delete( _
		ByVal NumBloco_FinEt As Integer )
		Try			
			' BEGIN DDL CUSTOM CODE [FinanciamentoEtapa_DEL_DeleteCustom]
			ValidaDELETE(NumBloco_FinEt)

			Dim objFinanciamentoEtapaInfo As FinanciamentoEtapaInfo = New FinanciamentoEtapaInfo()
			objFinanciamentoEtapaInfo.NumBloco_FinEt = NumBloco_FinEt
			Me.Delete(objFinanciamentoEtapaInfo)
			' END DDL CUSTOM CODE [FinanciamentoEtapa_DEL_DeleteCustom]
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then removes the same key from the locally loaded rows so they
	''' stay in step with the database.
	''' </summary>
	Public Sub Delete( _
		ByVal objFinanciamentoEtapaInfo As FinanciamentoEtapaInfo )
		Dim objFinanciamentoEtapa As FinanciamentoEtapa = new FinanciamentoEtapa()
		Try		
			' BEGIN DDL CUSTOM CODE [FinanciamentoEtapa_DEL_DeleteCustom]
			ValidaDELETE(objFinanciamentoEtapaInfo.NumBloco_FinEt)

			MyBase.Delete( objFinanciamentoEtapaInfo )

			' Skipped when nothing is loaded, since there is then no local row to remove.
			If MyBase.RowCount <> 0 Then
				' Saves the current position and filter first, because FindByPrimaryKey moves the
				' cursor. RestaurarPosicaoFiltro below puts them back.
				MyBase.ArmazenarPosicaoEFiltro()
				' Only the key is filled in for the search.
				Dim BusinessData As FinanciamentoEtapaInfo = new FinanciamentoEtapaInfo()
				BusinessData.NumBloco_FinEt = objFinanciamentoEtapaInfo.NumBloco_FinEt
				MyBase.FindByPrimaryKey(BusinessData)
				' If the key is not among the loaded rows, the search ends at EOF and nothing
				' local is touched.
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Applied to the current row only, right after that row is removed from the
					' view.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the row was found, so the caller's position and filter come
				' back either way.
				MyBase.RestaurarPosicaoFiltro()
			End If
			' END DDL CUSTOM CODE [FinanciamentoEtapa_DEL_DeleteCustom]
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info.
	''' </summary>
	Public Function GetInfoData() As FinanciamentoEtapaInfo

		Dim entitydataRetorno As FinanciamentoEtapaInfo = New FinanciamentoEtapaInfo()
		' The test fails when EOF or BOF is set, where there is no current row. The returned Info
		' then keeps its defaults.
		If ( Not Me.DefaultView.EOF) AndAlso ( Not Me.DefaultView.BOF)  Then

			entitydataRetorno.NumBloco_FinEt = Me.NumBloco_FinEt
			entitydataRetorno.TxJuros_FinEt = Me.TxJuros_FinEt
			' For the eleven nullable columns, a null is skipped, so that Info member keeps
			' whatever value its constructor gave it. The nine other columns are always copied.
			If Not MyBase.IsColumnNull("TxJurosAno_FinEt") Then
				entitydataRetorno.TxJurosAno_FinEt = Me.TxJurosAno_FinEt
			End If

			entitydataRetorno.Tipo_FinEt = Me.Tipo_FinEt
			If Not MyBase.IsColumnNull("ValorPrincipal_FinEt") Then
				entitydataRetorno.ValorPrincipal_FinEt = Me.ValorPrincipal_FinEt
			End If

			entitydataRetorno.PorcExec_FinEt = Me.PorcExec_FinEt
			If Not MyBase.IsColumnNull("PorcFin_FinEt") Then
				entitydataRetorno.PorcFin_FinEt = Me.PorcFin_FinEt
			End If

			entitydataRetorno.NumCatFin_FinEt = Me.NumCatFin_FinEt
			If Not MyBase.IsColumnNull("NumCatTAC_FinEt") Then
				entitydataRetorno.NumCatTAC_FinEt = Me.NumCatTAC_FinEt
			End If

			If Not MyBase.IsColumnNull("NumCatJuros_FinEt") Then
				entitydataRetorno.NumCatJuros_FinEt = Me.NumCatJuros_FinEt
			End If

			If Not MyBase.IsColumnNull("NumCatFinPgto_FinEt") Then
				entitydataRetorno.NumCatFinPgto_FinEt = Me.NumCatFinPgto_FinEt
			End If

			If Not MyBase.IsColumnNull("NumMven_FinEt") Then
				entitydataRetorno.NumMven_FinEt = Me.NumMven_FinEt
			End If

			If Not MyBase.IsColumnNull("DataPgtoFin_FinEt") Then
				entitydataRetorno.DataPgtoFin_FinEt = Me.DataPgtoFin_FinEt
			End If

			If Not MyBase.IsColumnNull("NumParcPgtoFin_FinEt") Then
				entitydataRetorno.NumParcPgtoFin_FinEt = Me.NumParcPgtoFin_FinEt
			End If

			entitydataRetorno.PorcTAC_FinEt = Me.PorcTAC_FinEt
			entitydataRetorno.ValorTAC_FinEt = Me.ValorTAC_FinEt
			entitydataRetorno.UsrCad_FinEt = Me.UsrCad_FinEt
			entitydataRetorno.DataCad_FinEt = Me.DataCad_FinEt
			If Not MyBase.IsColumnNull("UsrAlt_FinEt") Then
				entitydataRetorno.UsrAlt_FinEt = Me.UsrAlt_FinEt
			End If

			If Not MyBase.IsColumnNull("DataAlt_FinEt") Then
				entitydataRetorno.DataAlt_FinEt = Me.DataAlt_FinEt
			End If

		End If
	
		' Always a new Info, never Nothing, even when no row is current.
		Return entitydataRetorno
		
	End Function 



' BEGIN DDL CUSTOM CODE [FinanciamentoEtapa_FUN_FindExceptions]	
' END DDL CUSTOM CODE [FinanciamentoEtapa_FUN_FindExceptions]	
#End Region		
	
End Class		
