' Maps the MovFunc table onto an ADO-style entity. Typed and string properties read and write the
' current row, and the load, insert, update and delete commands are all built from one set of
' parameter definitions. Nested clause classes add where, aggregate and join conditions to the
' base query. Parameters builds a parameter for a column on each read, ColumnNames holds the
' column strings, and CreateParameters fixes their order, which keeps INSERT columns, placeholders
' and bound values lined up. The Info-based AddNew, Insert and Alter validate the MovFuncInfo
' first, and the two Delete overloads remove the row from the table and then from the loaded set.
' Where, Aggregate and Joins are created on first use and kept for the entity's lifetime, so their
' conditions build up until the matching reset.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' Base entity for the MovFunc table, whose key is NumCapRH_MovF plus Num_MovF. All SQL is
''' built from QuerySource. ColumnNames, Parameters, MyFields, the typed properties and
''' CreateParameters list the same 16 columns and must be kept in step.
''' </summary>
Public MustInherit Class _MovFunc
	Inherits SqlClientEntity

	''' <summary>
	''' There is one MyFields per entity, created with it and never replaced. Every typed property
	''' of this entity takes its Field slot from this one instance, so reads and writes of the same
	''' column go through the same slot.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' The SELECT, INSERT and DELETE built here, and every where condition WhereClause registers,
	''' all read QuerySource, so a different table name set after this constructor redirects all of
	''' them. The join tear-offs pass the literal "MovFunc" and would not follow such a change.
	''' </summary>
	Public Sub New()
		' QuerySource is the table name used by every statement and query clause built here.
		Me.QuerySource = "MovFunc"
	End Sub

	''' <summary>
	''' Only forwards to the base row creation. The AddNew(MovFuncInfo) overload calls MyBase.AddNew
	''' directly, so code added here would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table. The Boolean comes straight from LoadFromSql, so it means
	''' whatever the base loader reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		' Declare variables
		Dim parameters As ListDictionary = Nothing



		' Unlike the other statements, the table name is not bracketed here. Passing Nothing
		' for the parameters means there is nothing to declare.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads at most the one row with this composite key. No match leaves the entity with no
	''' rows.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_MovF As Int32, ByVal Num_MovF As Int32) As Boolean

		' The dictionary maps each Parameter object to the value to bind. ListDictionary
		' enumerates in insertion order, so anything that walks it sees NumCapRH_MovF before
		' Num_MovF.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlAccess As String = ""
		' Each read of a Parameters property calls CriaADODBAParameter. The keys are therefore the
		' parameter objects built here, and they carry the "@" names that the WHERE text below
		' refers to.
		parameters.Add(_MovFunc.Parameters.NumCapRH_MovF, NumCapRH_MovF)
		parameters.Add(_MovFunc.Parameters.Num_MovF, Num_MovF)

		' The text from CriaDeclaracaoParametros goes before the SELECT, which refers to
		' @NumCapRH_MovF and @Num_MovF by name. Those names must match the ones in Parameters.
		sqlAccess = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' The SELECT is appended to the declaration text in the same string, so declarations and
		' query go to LoadFromSql as one command text. The column names in this WHERE are not
		' bracketed.
		sqlAccess += _
		 "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _
		  "NumCapRH_MovF = @NumCapRH_MovF AND " + _
		  "Num_MovF = @Num_MovF"

		' adCmdText marks the string as literal SQL, not a stored procedure name. The same
		' dictionary goes along so the values can be bound to the declared names.
		Return MyBase.LoadFromSql(sqlAccess, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Each property calls CriaADODBAParameter on every read; nothing is cached in this class.
	''' The name after "@" must equal the column name, because the INSERT takes its column list
	''' from it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' The Int SQL type pairs with the Int32 typed property and the GetInteger and SetInteger
		''' calls. A size of 0 is passed for every fixed-width type in this class.
		''' </summary>
		Public Shared ReadOnly Property NumCapRH_MovF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_MovF", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_MovF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_MovF", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' MesMov_MovF is the one column ValidaDadosNotNull inspects. AddNew and GetInfoData copy
		''' it without a NULL check, so the info must always carry a month.
		''' </summary>
		Public Shared ReadOnly Property MesMov_MovF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MesMov_MovF", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt columns, this one included, map to Byte properties and to GetByte and SetByte,
		''' so values must fit the Byte range 0 to 255.
		''' </summary>
		Public Shared ReadOnly Property SemanaMov_MovF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SemanaMov_MovF", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoMov_MovF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoMov_MovF", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' CodProvDesc_MovF is one of the two SmallInt columns, the other being NumFer_MovF. Both
		''' map to Int16 properties, which range from -32768 to 32767.
		''' </summary>
		Public Shared ReadOnly Property CodProvDesc_MovF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_MovF", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_MovF() As UAUADODB.Parameter
			Get
				' The 18, 6 passed with adDouble are the size arguments used for all three
				' numeric quantity and value columns.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_MovF", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_MovF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_MovF", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' UsrAlt_MovF is the only text column. It maps to String in both the typed property and
		''' its s_ form, and its size is given only in this parameter definition.
		''' </summary>
		Public Shared ReadOnly Property UsrAlt_MovF() As UAUADODB.Parameter
			Get
				' The 8 passed with VarChar is the size given for the user-name column.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_MovF", SqlDbType.VarChar, 8)
			End Get
		End Property

		''' <summary>
		''' DateTime columns map to DateTime properties. DataAlt_MovF may be NULL: AddNew carries
		''' NULL across for it, and GetInfoData skips it when NULL.
		''' </summary>
		Public Shared ReadOnly Property DataAlt_MovF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_MovF", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_MovF() As UAUADODB.Parameter
			Get
				' Anexos_MovF is TinyInt like SemanaMov_MovF, TipoMov_MovF and ParametroQtde_MovF,
				' and maps to a Byte property in the same way.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_MovF", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumFer_MovF() As UAUADODB.Parameter
			Get
				' NumFer_MovF shares the SmallInt definition of CodProvDesc_MovF. Unlike that
				' column, it may be NULL in AddNew and GetInfoData.
				Return UAUADODBUtil.CriaADODBAParameter("@NumFer_MovF", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAnoAq_MovF() As UAUADODB.Parameter
			Get
				' DataAnoAq_MovF is the third DateTime column. It is nullable on the Info paths,
				' unlike MesMov_MovF.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAq_MovF", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' QtdeReal_MovF uses the same adDouble definition as Qtde_MovF and Valor_MovF and maps to
		''' a Double property.
		''' </summary>
		Public Shared ReadOnly Property QtdeReal_MovF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeReal_MovF", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ParametroQtde_MovF() As UAUADODB.Parameter
			Get
				' ParametroQtde_MovF is the last TinyInt column. Its value reaches the row through
				' SetByte.
				Return UAUADODBUtil.CriaADODBAParameter("@ParametroQtde_MovF", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumReaj_MovF() As UAUADODB.Parameter
			Get
				' NumReaj_MovF is the last parameter both here and in CreateParameters. It is
				' therefore the last column and binds to the last "?" of the INSERT.
				Return UAUADODBUtil.CriaADODBAParameter("@NumReaj_MovF", SqlDbType.Int, 0)
			End Get
		End Property


	End Class

	''' <summary>
	''' Each constant equals its own identifier. IsColumnNull, SetColumnNull, the where and
	''' aggregate parameters and the bare join condition keys all take their column names from here.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		Public Const NumCapRH_MovF As String = "NumCapRH_MovF"
		Public Const Num_MovF As String = "Num_MovF"
		Public Const MesMov_MovF As String = "MesMov_MovF"
		Public Const SemanaMov_MovF As String = "SemanaMov_MovF"
		Public Const TipoMov_MovF As String = "TipoMov_MovF"
		Public Const CodProvDesc_MovF As String = "CodProvDesc_MovF"
		Public Const Qtde_MovF As String = "Qtde_MovF"
		Public Const Valor_MovF As String = "Valor_MovF"
		Public Const UsrAlt_MovF As String = "UsrAlt_MovF"
		Public Const DataAlt_MovF As String = "DataAlt_MovF"
		Public Const Anexos_MovF As String = "Anexos_MovF"
		Public Const NumFer_MovF As String = "NumFer_MovF"
		Public Const DataAnoAq_MovF As String = "DataAnoAq_MovF"
		Public Const QtdeReal_MovF As String = "QtdeReal_MovF"
		Public Const ParametroQtde_MovF As String = "ParametroQtde_MovF"
		Public Const NumReaj_MovF As String = "NumReaj_MovF"

	End Class

	''' <summary>
	''' One Field slot per column. Each slot is handed to GetField together with the column
	''' name, and every typed property must use the slot and name of the same column.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Each slot starts as Nothing. This class only stores and returns a slot; it never
		''' inspects one.
		''' </summary>
		Private _NumCapRH_MovF As UAUADODB.Field
		Private _Num_MovF As UAUADODB.Field
		Private _MesMov_MovF As UAUADODB.Field
		Private _SemanaMov_MovF As UAUADODB.Field
		Private _TipoMov_MovF As UAUADODB.Field
		Private _CodProvDesc_MovF As UAUADODB.Field
		Private _Qtde_MovF As UAUADODB.Field
		Private _Valor_MovF As UAUADODB.Field
		Private _UsrAlt_MovF As UAUADODB.Field
		Private _DataAlt_MovF As UAUADODB.Field
		Private _Anexos_MovF As UAUADODB.Field
		Private _NumFer_MovF As UAUADODB.Field
		Private _DataAnoAq_MovF As UAUADODB.Field
		Private _QtdeReal_MovF As UAUADODB.Field
		Private _ParametroQtde_MovF As UAUADODB.Field
		Private _NumReaj_MovF As UAUADODB.Field

		Public Property NumCapRH_MovF() As UAUADODB.Field
			Get
				Return _NumCapRH_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCapRH_MovF = Value
			End Set
		End Property

		''' <summary>
		''' The slot properties hold no logic. They exist so that each typed property can hand its
		''' own slot to GetField.
		''' </summary>
		Public Property Num_MovF() As UAUADODB.Field
			Get
				Return _Num_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_MovF = Value
			End Set
		End Property

		Public Property MesMov_MovF() As UAUADODB.Field
			Get
				Return _MesMov_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_MesMov_MovF = Value
			End Set
		End Property

		Public Property SemanaMov_MovF() As UAUADODB.Field
			Get
				Return _SemanaMov_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_SemanaMov_MovF = Value
			End Set
		End Property

		Public Property TipoMov_MovF() As UAUADODB.Field
			Get
				Return _TipoMov_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoMov_MovF = Value
			End Set
		End Property

		Public Property CodProvDesc_MovF() As UAUADODB.Field
			Get
				Return _CodProvDesc_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodProvDesc_MovF = Value
			End Set
		End Property

		Public Property Qtde_MovF() As UAUADODB.Field
			Get
				Return _Qtde_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Qtde_MovF = Value
			End Set
		End Property

		Public Property Valor_MovF() As UAUADODB.Field
			Get
				Return _Valor_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Valor_MovF = Value
			End Set
		End Property

		Public Property UsrAlt_MovF() As UAUADODB.Field
			Get
				Return _UsrAlt_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_MovF = Value
			End Set
		End Property

		Public Property DataAlt_MovF() As UAUADODB.Field
			Get
				Return _DataAlt_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAlt_MovF = Value
			End Set
		End Property

		Public Property Anexos_MovF() As UAUADODB.Field
			Get
				Return _Anexos_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_MovF = Value
			End Set
		End Property

		Public Property NumFer_MovF() As UAUADODB.Field
			Get
				Return _NumFer_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumFer_MovF = Value
			End Set
		End Property

		Public Property DataAnoAq_MovF() As UAUADODB.Field
			Get
				Return _DataAnoAq_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAnoAq_MovF = Value
			End Set
		End Property

		Public Property QtdeReal_MovF() As UAUADODB.Field
			Get
				Return _QtdeReal_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_QtdeReal_MovF = Value
			End Set
		End Property

		Public Property ParametroQtde_MovF() As UAUADODB.Field
			Get
				Return _ParametroQtde_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ParametroQtde_MovF = Value
			End Set
		End Property

		Public Property NumReaj_MovF() As UAUADODB.Field
			Get
				Return _NumReaj_MovF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumReaj_MovF = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' The Static local is kept per entity instance. The first call creates the object, and
	''' later calls return the same one.
	''' </summary>
	Public Function ColumnNamesCOM() As MovFuncColumnNames

		Static adp As MovFuncColumnNames

		If adp Is Nothing Then adp = New MovFuncColumnNames

		Return adp

	End Function

	''' <summary>
	''' Exposes the ColumnNames constants as read-only properties for COM clients, which see
	''' properties but not Const fields. Each property must return the ColumnNames entry of the
	''' same name.
	''' </summary>
	<ComClass()>
	Public Class MovFuncColumnNames

		''' <summary>
		''' Each COM property returns the ColumnNames constant of the same name. A new column needs
		''' a property here too, or COM clients will not see its name.
		''' </summary>
		Public ReadOnly Property NumCapRH_MovF() As String
			Get

				Return ColumnNames.NumCapRH_MovF

			End Get
		End Property

		Public ReadOnly Property Num_MovF() As String
			Get

				Return ColumnNames.Num_MovF

			End Get
		End Property

		Public ReadOnly Property MesMov_MovF() As String
			Get

				Return ColumnNames.MesMov_MovF

			End Get
		End Property

		Public ReadOnly Property SemanaMov_MovF() As String
			Get

				Return ColumnNames.SemanaMov_MovF

			End Get
		End Property

		Public ReadOnly Property TipoMov_MovF() As String
			Get

				Return ColumnNames.TipoMov_MovF

			End Get
		End Property

		Public ReadOnly Property CodProvDesc_MovF() As String
			Get

				Return ColumnNames.CodProvDesc_MovF

			End Get
		End Property

		Public ReadOnly Property Qtde_MovF() As String
			Get

				Return ColumnNames.Qtde_MovF

			End Get
		End Property

		Public ReadOnly Property Valor_MovF() As String
			Get

				Return ColumnNames.Valor_MovF

			End Get
		End Property

		Public ReadOnly Property UsrAlt_MovF() As String
			Get

				Return ColumnNames.UsrAlt_MovF

			End Get
		End Property

		Public ReadOnly Property DataAlt_MovF() As String
			Get

				Return ColumnNames.DataAlt_MovF

			End Get
		End Property

		Public ReadOnly Property Anexos_MovF() As String
			Get

				Return ColumnNames.Anexos_MovF

			End Get
		End Property

		Public ReadOnly Property NumFer_MovF() As String
			Get

				Return ColumnNames.NumFer_MovF

			End Get
		End Property

		Public ReadOnly Property DataAnoAq_MovF() As String
			Get

				Return ColumnNames.DataAnoAq_MovF

			End Get
		End Property

		Public ReadOnly Property QtdeReal_MovF() As String
			Get

				Return ColumnNames.QtdeReal_MovF

			End Get
		End Property

		Public ReadOnly Property ParametroQtde_MovF() As String
			Get

				Return ColumnNames.ParametroQtde_MovF

			End Get
		End Property

		Public ReadOnly Property NumReaj_MovF() As String
			Get

				Return ColumnNames.NumReaj_MovF

			End Get
		End Property


	End Class

	''' <summary>
	''' Typed access to the current row through GetField.
	''' </summary>
	Public Overridable Property NumCapRH_MovF() As Int32
		Get
			' Every read goes through GetField with this slot and the column name, and GetInteger
			' then converts the Field value. The setter uses the same pair, so the getter and
			' setter must name the same column.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_MovF, "NumCapRH_MovF"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_MovF, "NumCapRH_MovF"), Value)
		End Set
	End Property

	Public Overridable Property Num_MovF() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_MovF, "Num_MovF"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_MovF, "Num_MovF"), Value)
		End Set
	End Property

	''' <summary>
	''' Date columns use GetDateTime and SetDateTime. The s_ form further down gives the string
	''' view, in which NULL reads as an empty string.
	''' </summary>
	Public Overridable Property MesMov_MovF() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.MesMov_MovF, "MesMov_MovF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.MesMov_MovF, "MesMov_MovF"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte columns use GetByte and SetByte. A value above 255 cannot reach this setter, because
	''' its parameter is typed Byte.
	''' </summary>
	Public Overridable Property SemanaMov_MovF() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.SemanaMov_MovF, "SemanaMov_MovF"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.SemanaMov_MovF, "SemanaMov_MovF"), Value)
		End Set
	End Property

	Public Overridable Property TipoMov_MovF() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoMov_MovF, "TipoMov_MovF"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoMov_MovF, "TipoMov_MovF"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 columns use GetShort and SetShort. Callers holding an Int32 must narrow it before
	''' assigning.
	''' </summary>
	Public Overridable Property CodProvDesc_MovF() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_MovF, "CodProvDesc_MovF"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_MovF, "CodProvDesc_MovF"), Value)
		End Set
	End Property

	''' <summary>
	''' Double columns use GetDouble and SetDouble. This one shares its parameter definition with
	''' Valor_MovF and QtdeReal_MovF.
	''' </summary>
	Public Overridable Property Qtde_MovF() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_MovF, "Qtde_MovF"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_MovF, "Qtde_MovF"), Value)
		End Set
	End Property

	Public Overridable Property Valor_MovF() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_MovF, "Valor_MovF"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_MovF, "Valor_MovF"), Value)
		End Set
	End Property

	''' <summary>
	''' UsrAlt_MovF is the only String-typed property. Its s_ form turns an empty string into NULL
	''' instead of storing it.
	''' </summary>
	Public Overridable Property UsrAlt_MovF() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_MovF, "UsrAlt_MovF"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_MovF, "UsrAlt_MovF"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_MovF() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_MovF, "DataAlt_MovF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_MovF, "DataAlt_MovF"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_MovF() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_MovF, "Anexos_MovF"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_MovF, "Anexos_MovF"), Value)
		End Set
	End Property

	Public Overridable Property NumFer_MovF() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumFer_MovF, "NumFer_MovF"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumFer_MovF, "NumFer_MovF"), Value)
		End Set
	End Property

	Public Overridable Property DataAnoAq_MovF() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAq_MovF, "DataAnoAq_MovF"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAq_MovF, "DataAnoAq_MovF"), Value)
		End Set
	End Property

	Public Overridable Property QtdeReal_MovF() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeReal_MovF, "QtdeReal_MovF"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeReal_MovF, "QtdeReal_MovF"), Value)
		End Set
	End Property

	Public Overridable Property ParametroQtde_MovF() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ParametroQtde_MovF, "ParametroQtde_MovF"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ParametroQtde_MovF, "ParametroQtde_MovF"), Value)
		End Set
	End Property

	''' <summary>
	''' The last typed property, which maps Int to Int32 like the two key columns.
	''' </summary>
	Public Overridable Property NumReaj_MovF() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumReaj_MovF, "NumReaj_MovF"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumReaj_MovF, "NumReaj_MovF"), Value)
		End Set
	End Property


	''' <summary>
	''' String form of the column. NULL reads as an empty string, and writing an empty string
	''' sets the column to NULL, so the two round-trip.
	''' </summary>
	Public Overridable Property s_NumCapRH_MovF() As String
		Get
			' IsColumnNull is checked by column name before GetField is reached, so a NULL column
			' never gets to GetIntegerAsString.
			If IsColumnNull(ColumnNames.NumCapRH_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetIntegerAsString( _
				  MyBase.GetField(fields.NumCapRH_MovF, "NumCapRH_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string is never converted. It only sets the column to NULL and leaves
			' the property.
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.NumCapRH_MovF)
				Exit Property
			End If
			' Assigning through Me runs the Overridable typed property, so a subclass override of
			' NumCapRH_MovF also sees values set through this string form. SetIntegerAsString
			' turns the text into the Int32 that the typed setter stores.
			Me.NumCapRH_MovF = _
			 MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	Public Overridable Property s_Num_MovF() As String
		Get
			If IsColumnNull(ColumnNames.Num_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetIntegerAsString( _
				  MyBase.GetField(fields.Num_MovF, "Num_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Num_MovF)
				Exit Property
			End If
			Me.Num_MovF = _
			 MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Date columns convert with GetDateTimeAsString and SetDateTimeAsString. Text written back
	''' must be a form SetDateTimeAsString accepts.
	''' </summary>
	Public Overridable Property s_MesMov_MovF() As String
		Get
			If IsColumnNull(ColumnNames.MesMov_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetDateTimeAsString( _
				  MyBase.GetField(fields.MesMov_MovF, "MesMov_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.MesMov_MovF)
				Exit Property
			End If
			Me.MesMov_MovF = _
			 MyBase.SetDateTimeAsString(Value)
		End Set
	End Property

	''' <summary>
	''' For Byte columns the text passes through SetByteAsString before the typed setter, so the
	''' converted value must fit a Byte.
	''' </summary>
	Public Overridable Property s_SemanaMov_MovF() As String
		Get
			If IsColumnNull(ColumnNames.SemanaMov_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetByteAsString( _
				  MyBase.GetField(fields.SemanaMov_MovF, "SemanaMov_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.SemanaMov_MovF)
				Exit Property
			End If
			Me.SemanaMov_MovF = _
			 MyBase.SetByteAsString(Value)
		End Set
	End Property

	Public Overridable Property s_TipoMov_MovF() As String
		Get
			If IsColumnNull(ColumnNames.TipoMov_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetByteAsString( _
				  MyBase.GetField(fields.TipoMov_MovF, "TipoMov_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.TipoMov_MovF)
				Exit Property
			End If
			Me.TipoMov_MovF = _
			 MyBase.SetByteAsString(Value)
		End Set
	End Property

	''' <summary>
	''' SmallInt columns convert through the Short helpers. A non-empty text must give a value in
	''' the Int16 range before the typed setter stores it.
	''' </summary>
	Public Overridable Property s_CodProvDesc_MovF() As String
		Get
			If IsColumnNull(ColumnNames.CodProvDesc_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetShortAsString( _
				  MyBase.GetField(fields.CodProvDesc_MovF, "CodProvDesc_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.CodProvDesc_MovF)
				Exit Property
			End If
			Me.CodProvDesc_MovF = _
			 MyBase.SetShortAsString(Value)
		End Set
	End Property

	''' <summary>
	''' For Double columns an empty string stays distinct from zero, because empty means NULL here,
	''' while "0" stores a zero value.
	''' </summary>
	Public Overridable Property s_Qtde_MovF() As String
		Get
			If IsColumnNull(ColumnNames.Qtde_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetDoubleAsString( _
				  MyBase.GetField(fields.Qtde_MovF, "Qtde_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Qtde_MovF)
				Exit Property
			End If
			Me.Qtde_MovF = _
			 MyBase.SetDoubleAsString(Value)
		End Set
	End Property

	Public Overridable Property s_Valor_MovF() As String
		Get
			If IsColumnNull(ColumnNames.Valor_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetDoubleAsString( _
				  MyBase.GetField(fields.Valor_MovF, "Valor_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Valor_MovF)
				Exit Property
			End If
			Me.Valor_MovF = _
			 MyBase.SetDoubleAsString(Value)
		End Set
	End Property

	''' <summary>
	''' The read uses GetStringAsString even though the column is already text, which keeps the same
	''' shape as the other columns.
	''' </summary>
	Public Overridable Property s_UsrAlt_MovF() As String
		Get
			If IsColumnNull(ColumnNames.UsrAlt_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetStringAsString( _
				  MyBase.GetField(fields.UsrAlt_MovF, "UsrAlt_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty user name cannot be stored as a value through this property; it becomes
			' NULL.
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.UsrAlt_MovF)
				Exit Property
			End If
			Me.UsrAlt_MovF = _
			 MyBase.SetStringAsString(Value)
		End Set
	End Property

	Public Overridable Property s_DataAlt_MovF() As String
		Get
			If IsColumnNull(ColumnNames.DataAlt_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetDateTimeAsString( _
				  MyBase.GetField(fields.DataAlt_MovF, "DataAlt_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.DataAlt_MovF)
				Exit Property
			End If
			Me.DataAlt_MovF = _
			 MyBase.SetDateTimeAsString(Value)
		End Set
	End Property

	Public Overridable Property s_Anexos_MovF() As String
		Get
			If IsColumnNull(ColumnNames.Anexos_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetByteAsString( _
				  MyBase.GetField(fields.Anexos_MovF, "Anexos_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Anexos_MovF)
				Exit Property
			End If
			Me.Anexos_MovF = _
			 MyBase.SetByteAsString(Value)
		End Set
	End Property

	Public Overridable Property s_NumFer_MovF() As String
		Get
			If IsColumnNull(ColumnNames.NumFer_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetShortAsString( _
				  MyBase.GetField(fields.NumFer_MovF, "NumFer_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.NumFer_MovF)
				Exit Property
			End If
			Me.NumFer_MovF = _
			 MyBase.SetShortAsString(Value)
		End Set
	End Property

	Public Overridable Property s_DataAnoAq_MovF() As String
		Get
			If IsColumnNull(ColumnNames.DataAnoAq_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetDateTimeAsString( _
				  MyBase.GetField(fields.DataAnoAq_MovF, "DataAnoAq_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.DataAnoAq_MovF)
				Exit Property
			End If
			Me.DataAnoAq_MovF = _
			 MyBase.SetDateTimeAsString(Value)
		End Set
	End Property

	Public Overridable Property s_QtdeReal_MovF() As String
		Get
			If IsColumnNull(ColumnNames.QtdeReal_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetDoubleAsString( _
				  MyBase.GetField(fields.QtdeReal_MovF, "QtdeReal_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.QtdeReal_MovF)
				Exit Property
			End If
			Me.QtdeReal_MovF = _
			 MyBase.SetDoubleAsString(Value)
		End Set
	End Property

	Public Overridable Property s_ParametroQtde_MovF() As String
		Get
			If IsColumnNull(ColumnNames.ParametroQtde_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetByteAsString( _
				  MyBase.GetField(fields.ParametroQtde_MovF, "ParametroQtde_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.ParametroQtde_MovF)
				Exit Property
			End If
			Me.ParametroQtde_MovF = _
			 MyBase.SetByteAsString(Value)
		End Set
	End Property

	''' <summary>
	''' The same pattern as the key columns is applied to the last Int32 column.
	''' </summary>
	Public Overridable Property s_NumReaj_MovF() As String
		Get
			If IsColumnNull(ColumnNames.NumReaj_MovF) Then
				Return String.Empty
			Else
				Return _
				 MyBase.GetIntegerAsString( _
				  MyBase.GetField(fields.NumReaj_MovF, "NumReaj_MovF"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.NumReaj_MovF)
				Exit Property
			End If
			Me.NumReaj_MovF = _
			 MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Stays Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Created on first access. The entity then keeps one WhereClause, so its cached conditions
	''' last until WhereClauseReset.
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
	''' Stays Nothing until Aggregate is first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Created on first access. The entity then keeps one AggregateClause, so its cached
	''' aggregates last until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get

			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause

		End Get
	End Property

	''' <summary>
	''' Builds the column list from the parameter names with "@" removed. Each parameter name
	''' must therefore match its column name exactly, as ColumnNames does.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' Each call builds a new Command, so the parameters that CreateParameters appends belong
		' to this command alone.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sColunas As Text.StringBuilder = New Text.StringBuilder
		Dim sValores As Text.StringBuilder = New Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim P As UAUADODB.Parameter
		' The loop walks the command's own collection, so columns come out in append order. After
		' two passes sColunas holds "[NumCapRH_MovF],[Num_MovF]," and sValores holds "?,?,". After
		' all sixteen passes the trailing commas are dropped, and the text reads "INSERT INTO
		' [MovFunc] ([NumCapRH_MovF],...,[NumReaj_MovF]) VALUES (?,...,?)".
		For Each P In cmd.Parameters

			sColunas.Append("[")
			' Replace removes every "@" in the name. For "@Qtde_MovF" this gives "Qtde_MovF",
			' which is written as "[Qtde_MovF]".
			sColunas.Append(P.Name.Replace("@", ""))
			sColunas.Append("],")
			' One positional "?" is added per parameter in the same loop as its column, so
			' placeholders and columns stay in step. 16 parameters give 16 columns and 16
			' placeholders.
			sValores.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters
		' always appends 16 parameters, so neither list is empty here.
		cmd.CommandText = _
		String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
		 Me.QuerySource, sColunas.ToString(0, sColunas.Length - 1), sValores.ToString(0, sValores.Length - 1))

		' The parameters were appended before the text was set, and they stay on the command in
		' that order for the positional "?" binding.
		Return cmd

	End Function

	''' <summary>
	''' All 16 parameters, keys included, are handed to GetSQLUpdate. The parameter list comes
	''' from the same CreateParameters as the INSERT.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		' Like the INSERT, each call builds a new Command with all sixteen parameters appended in
		' the same order.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


		CreateParameters(cmd)
		' GetSQLUpdate receives the full collection, so the UPDATE text comes from the same names
		' and order as the INSERT. Adding a column to CreateParameters changes both.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the two key parameters are appended, in the order GetPrimaryKeyFields lists the key
	''' columns.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sColunas As Text.StringBuilder = New Text.StringBuilder

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the two key parameters are appended, in key order. The other fourteen columns play
		' no part in the DELETE.
		cmd.Parameters.Append(_MovFunc.Parameters.NumCapRH_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.Num_MovF)

		' The text from CriaDeclaracaoParametros is placed first, and the DELETE is appended
		' after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
			' QuerySource is bracketed here as in the INSERT and LoadByPrimaryKey. The condition
			' after WHERE is supplied by GetWherePrimaryKey.
			.CommandText += _
			   "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		End With

		Return cmd

	End Function

	''' <summary>
	''' The append order fixes the column order of the INSERT and the position each "?" binds
	''' to. Any reordering must keep the values bound in this same order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' The keys come first, so the first two "?" of the INSERT bind NumCapRH_MovF and Num_MovF.
		cmd.Parameters.Append(_MovFunc.Parameters.NumCapRH_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.Num_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.MesMov_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.SemanaMov_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.TipoMov_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.CodProvDesc_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.Qtde_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.Valor_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.UsrAlt_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.DataAlt_MovF)
		' Anexos_MovF is eleventh, which makes it the eleventh column and the eleventh "?".
		cmd.Parameters.Append(_MovFunc.Parameters.Anexos_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.NumFer_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.DataAnoAq_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.QtdeReal_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.ParametroQtde_MovF)
		cmd.Parameters.Append(_MovFunc.Parameters.NumReaj_MovF)

	End Sub

	''' <summary>
	''' Composite primary key. The order NumCapRH_MovF then Num_MovF matches the parameters in
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		' These strings must equal the ColumnNames entries for the key. They are written here as
		' literals, so renaming a key column means changing both places.
		Return New String() {"NumCapRH_MovF", "Num_MovF"}

	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row. Index 2 rewinds and calls MoveNext twice, landing
	''' on the third row. Zero or a negative index stops on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Every branch starts with Rewind, so the result never depends on where the cursor was
		' before the call.
		Dim i As Integer

		' An index at or past RowCount calls MoveNext RowCount - 1 times from the first row.
		' With 5 rows this makes four moves and leaves the cursor on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With zero rows the upper bound is -2 and the loop body never runs, so the cursor
			' stays where Rewind leaves it on an empty set.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Exit Sub
		End If

		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If

		MyBase.Rewind()
		' Index calls to MoveNext from the first row land on the row at that zero-based position.
		' With 5 rows and Index 3, the loop runs for i = 0, 1 and 2 and stops on the fourth row.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next

	End Sub

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' The clause keeps the entity it was built with and registers every condition through that
		''' entity's Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffWhereParameter

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get

				' One tear-off exists per clause, created on first use. It holds a reference back
				' to this clause so it can reach the entity.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff

			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read of a tear-off property adds a new equality condition to the query. Two
			''' reads give two conditions on the same column.
			''' </summary>
			Public ReadOnly Property NumCapRH_MovF() As WhereParameter
				Get
					' The column name is paired with a newly built parameter of the column's type
					' and the Equal operand. The condition is registered under QuerySource before
					' it is returned, so it stays part of the query even if the caller discards
					' it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_MovF, Parameters.NumCapRH_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_MovF, Parameters.Num_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesMov_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MesMov_MovF, Parameters.MesMov_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SemanaMov_MovF() As WhereParameter
				Get
					' Same pattern as the key columns: every read registers another condition,
					' here with the TinyInt parameter of SemanaMov_MovF.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SemanaMov_MovF, Parameters.SemanaMov_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMov_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoMov_MovF, Parameters.TipoMov_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_MovF, Parameters.CodProvDesc_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_MovF, Parameters.Qtde_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_MovF, Parameters.Valor_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MovF() As WhereParameter
				Get
					' The text column is compared with the VarChar parameter from Parameters, so
					' its size comes along with the condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_MovF, Parameters.UsrAlt_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_MovF, Parameters.DataAlt_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_MovF, Parameters.Anexos_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFer_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFer_MovF, Parameters.NumFer_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAq_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAq_MovF, Parameters.DataAnoAq_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeReal_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeReal_MovF, Parameters.QtdeReal_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParametroQtde_MovF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParametroQtde_MovF, Parameters.ParametroQtde_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReaj_MovF() As WhereParameter
				Get
					' The last tear-off property. Like the other fifteen, it always adds a new
					' condition and never looks up an existing one.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReaj_MovF, Parameters.NumReaj_MovF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause

		End Class

		''' <summary>
		''' One cached condition per column. Each is Nothing until its property is first read, and
		''' again after WhereClauseReset.
		''' </summary>
		Private _NumCapRH_MovF_W As WhereParameter = Nothing
		Private _Num_MovF_W As WhereParameter = Nothing
		Private _MesMov_MovF_W As WhereParameter = Nothing
		Private _SemanaMov_MovF_W As WhereParameter = Nothing
		Private _TipoMov_MovF_W As WhereParameter = Nothing
		Private _CodProvDesc_MovF_W As WhereParameter = Nothing
		Private _Qtde_MovF_W As WhereParameter = Nothing
		Private _Valor_MovF_W As WhereParameter = Nothing
		Private _UsrAlt_MovF_W As WhereParameter = Nothing
		Private _DataAlt_MovF_W As WhereParameter = Nothing
		Private _Anexos_MovF_W As WhereParameter = Nothing
		Private _NumFer_MovF_W As WhereParameter = Nothing
		Private _DataAnoAq_MovF_W As WhereParameter = Nothing
		Private _QtdeReal_MovF_W As WhereParameter = Nothing
		Private _ParametroQtde_MovF_W As WhereParameter = Nothing
		Private _NumReaj_MovF_W As WhereParameter = Nothing

		''' <summary>
		''' The first read creates one WhereParameter and registers it with the query. Later
		''' reads return that same object, so setting its value again changes the condition and
		''' does not add another one.
		''' </summary>
		Public ReadOnly Property NumCapRH_MovF() As WhereParameter
			Get
				If _NumCapRH_MovF_W Is Nothing Then
					' The tear-off both builds and registers the condition, so this cache only
					' records what the query already holds.
					_NumCapRH_MovF_W = TearOff.NumCapRH_MovF
				End If
				Return _NumCapRH_MovF_W
			End Get
		End Property

		Public ReadOnly Property Num_MovF() As WhereParameter
			Get
				If _Num_MovF_W Is Nothing Then
					_Num_MovF_W = TearOff.Num_MovF
				End If
				Return _Num_MovF_W
			End Get
		End Property

		Public ReadOnly Property MesMov_MovF() As WhereParameter
			Get
				If _MesMov_MovF_W Is Nothing Then
					_MesMov_MovF_W = TearOff.MesMov_MovF
				End If
				Return _MesMov_MovF_W
			End Get
		End Property

		Public ReadOnly Property SemanaMov_MovF() As WhereParameter
			Get
				If _SemanaMov_MovF_W Is Nothing Then
					_SemanaMov_MovF_W = TearOff.SemanaMov_MovF
				End If
				Return _SemanaMov_MovF_W
			End Get
		End Property

		Public ReadOnly Property TipoMov_MovF() As WhereParameter
			Get
				If _TipoMov_MovF_W Is Nothing Then
					_TipoMov_MovF_W = TearOff.TipoMov_MovF
				End If
				Return _TipoMov_MovF_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_MovF() As WhereParameter
			Get
				' The same first-read registration as for the keys, here with the SmallInt
				' parameter.
				If _CodProvDesc_MovF_W Is Nothing Then
					_CodProvDesc_MovF_W = TearOff.CodProvDesc_MovF
				End If
				Return _CodProvDesc_MovF_W
			End Get
		End Property

		Public ReadOnly Property Qtde_MovF() As WhereParameter
			Get
				If _Qtde_MovF_W Is Nothing Then
					_Qtde_MovF_W = TearOff.Qtde_MovF
				End If
				Return _Qtde_MovF_W
			End Get
		End Property

		Public ReadOnly Property Valor_MovF() As WhereParameter
			Get
				If _Valor_MovF_W Is Nothing Then
					_Valor_MovF_W = TearOff.Valor_MovF
				End If
				Return _Valor_MovF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MovF() As WhereParameter
			Get
				If _UsrAlt_MovF_W Is Nothing Then
					_UsrAlt_MovF_W = TearOff.UsrAlt_MovF
				End If
				Return _UsrAlt_MovF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_MovF() As WhereParameter
			Get
				If _DataAlt_MovF_W Is Nothing Then
					_DataAlt_MovF_W = TearOff.DataAlt_MovF
				End If
				Return _DataAlt_MovF_W
			End Get
		End Property

		Public ReadOnly Property Anexos_MovF() As WhereParameter
			Get
				If _Anexos_MovF_W Is Nothing Then
					_Anexos_MovF_W = TearOff.Anexos_MovF
				End If
				Return _Anexos_MovF_W
			End Get
		End Property

		Public ReadOnly Property NumFer_MovF() As WhereParameter
			Get
				If _NumFer_MovF_W Is Nothing Then
					_NumFer_MovF_W = TearOff.NumFer_MovF
				End If
				Return _NumFer_MovF_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_MovF() As WhereParameter
			Get
				If _DataAnoAq_MovF_W Is Nothing Then
					_DataAnoAq_MovF_W = TearOff.DataAnoAq_MovF
				End If
				Return _DataAnoAq_MovF_W
			End Get
		End Property

		Public ReadOnly Property QtdeReal_MovF() As WhereParameter
			Get
				If _QtdeReal_MovF_W Is Nothing Then
					_QtdeReal_MovF_W = TearOff.QtdeReal_MovF
				End If
				Return _QtdeReal_MovF_W
			End Get
		End Property

		Public ReadOnly Property ParametroQtde_MovF() As WhereParameter
			Get
				If _ParametroQtde_MovF_W Is Nothing Then
					_ParametroQtde_MovF_W = TearOff.ParametroQtde_MovF
				End If
				Return _ParametroQtde_MovF_W
			End Get
		End Property

		Public ReadOnly Property NumReaj_MovF() As WhereParameter
			Get
				If _NumReaj_MovF_W Is Nothing Then
					' The last cached where property, cleared with the others by WhereClauseReset.
					_NumReaj_MovF_W = TearOff.NumReaj_MovF
				End If
				Return _NumReaj_MovF_W
			End Get
		End Property

		''' <summary>
		''' Both steps are needed. Clearing only the cached fields would leave the old
		''' conditions in the query. Flushing only the query would make later reads return
		''' parameters the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			' All sixteen caches must be cleared here. A field left set would hand back a
			' condition that the flush below has taken out of the query.
			_NumCapRH_MovF_W = Nothing
			_Num_MovF_W = Nothing
			_MesMov_MovF_W = Nothing
			_SemanaMov_MovF_W = Nothing
			_TipoMov_MovF_W = Nothing
			_CodProvDesc_MovF_W = Nothing
			_Qtde_MovF_W = Nothing
			_Valor_MovF_W = Nothing
			_UsrAlt_MovF_W = Nothing
			_DataAlt_MovF_W = Nothing
			_Anexos_MovF_W = Nothing
			_NumFer_MovF_W = Nothing
			_DataAnoAq_MovF_W = Nothing
			_QtdeReal_MovF_W = Nothing
			_ParametroQtde_MovF_W = Nothing
			_NumReaj_MovF_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		''' <summary>
		''' Holds the entity so that tear-off reads can add aggregates to its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get

				' Created once per AggregateClause. It keeps a reference to this clause to reach
				' the entity.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff

			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read adds a new aggregate parameter to the query. The properties of
			''' AggregateClause below cache one per column instead.
			''' </summary>
			Public ReadOnly Property NumCapRH_MovF() As AggregateParameter
				Get
					' Unlike where conditions, aggregates are added without QuerySource. Only the
					' column name and the parameter go into the AggregateParameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_MovF, Parameters.NumCapRH_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_MovF, Parameters.Num_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesMov_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesMov_MovF, Parameters.MesMov_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SemanaMov_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SemanaMov_MovF, Parameters.SemanaMov_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMov_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoMov_MovF, Parameters.TipoMov_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_MovF() As AggregateParameter
				Get
					' Same pattern: each read of a tear-off property adds another aggregate for
					' this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_MovF, Parameters.CodProvDesc_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_MovF, Parameters.Qtde_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_MovF, Parameters.Valor_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_MovF, Parameters.UsrAlt_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_MovF, Parameters.DataAlt_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_MovF, Parameters.Anexos_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFer_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFer_MovF, Parameters.NumFer_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAq_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAq_MovF, Parameters.DataAnoAq_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeReal_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeReal_MovF, Parameters.QtdeReal_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParametroQtde_MovF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParametroQtde_MovF, Parameters.ParametroQtde_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReaj_MovF() As AggregateParameter
				Get
					' The last aggregate tear-off, built from the Int parameter of NumReaj_MovF.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReaj_MovF, Parameters.NumReaj_MovF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause

		End Class

		''' <summary>
		''' One cached aggregate per column, filled on the first read of its property and cleared by
		''' AggregateClauseReset.
		''' </summary>
		Private _NumCapRH_MovF_W As AggregateParameter = Nothing
		Private _Num_MovF_W As AggregateParameter = Nothing
		Private _MesMov_MovF_W As AggregateParameter = Nothing
		Private _SemanaMov_MovF_W As AggregateParameter = Nothing
		Private _TipoMov_MovF_W As AggregateParameter = Nothing
		Private _CodProvDesc_MovF_W As AggregateParameter = Nothing
		Private _Qtde_MovF_W As AggregateParameter = Nothing
		Private _Valor_MovF_W As AggregateParameter = Nothing
		Private _UsrAlt_MovF_W As AggregateParameter = Nothing
		Private _DataAlt_MovF_W As AggregateParameter = Nothing
		Private _Anexos_MovF_W As AggregateParameter = Nothing
		Private _NumFer_MovF_W As AggregateParameter = Nothing
		Private _DataAnoAq_MovF_W As AggregateParameter = Nothing
		Private _QtdeReal_MovF_W As AggregateParameter = Nothing
		Private _ParametroQtde_MovF_W As AggregateParameter = Nothing
		Private _NumReaj_MovF_W As AggregateParameter = Nothing

		Public ReadOnly Property NumCapRH_MovF() As AggregateParameter
			Get
				If _NumCapRH_MovF_W Is Nothing Then
					' The first read registers through the tear-off. Later reads return this
					' object without adding another aggregate.
					_NumCapRH_MovF_W = TearOff.NumCapRH_MovF
				End If
				Return _NumCapRH_MovF_W
			End Get
		End Property

		Public ReadOnly Property Num_MovF() As AggregateParameter
			Get
				If _Num_MovF_W Is Nothing Then
					_Num_MovF_W = TearOff.Num_MovF
				End If
				Return _Num_MovF_W
			End Get
		End Property

		Public ReadOnly Property MesMov_MovF() As AggregateParameter
			Get
				If _MesMov_MovF_W Is Nothing Then
					_MesMov_MovF_W = TearOff.MesMov_MovF
				End If
				Return _MesMov_MovF_W
			End Get
		End Property

		Public ReadOnly Property SemanaMov_MovF() As AggregateParameter
			Get
				If _SemanaMov_MovF_W Is Nothing Then
					_SemanaMov_MovF_W = TearOff.SemanaMov_MovF
				End If
				Return _SemanaMov_MovF_W
			End Get
		End Property

		Public ReadOnly Property TipoMov_MovF() As AggregateParameter
			Get
				If _TipoMov_MovF_W Is Nothing Then
					_TipoMov_MovF_W = TearOff.TipoMov_MovF
				End If
				Return _TipoMov_MovF_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_MovF() As AggregateParameter
			Get
				If _CodProvDesc_MovF_W Is Nothing Then
					_CodProvDesc_MovF_W = TearOff.CodProvDesc_MovF
				End If
				Return _CodProvDesc_MovF_W
			End Get
		End Property

		Public ReadOnly Property Qtde_MovF() As AggregateParameter
			Get
				If _Qtde_MovF_W Is Nothing Then
					_Qtde_MovF_W = TearOff.Qtde_MovF
				End If
				Return _Qtde_MovF_W
			End Get
		End Property

		Public ReadOnly Property Valor_MovF() As AggregateParameter
			Get
				' Reads the Valor_MovF aggregate from the cache after the first registration, in
				' the same way as the key columns.
				If _Valor_MovF_W Is Nothing Then
					_Valor_MovF_W = TearOff.Valor_MovF
				End If
				Return _Valor_MovF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MovF() As AggregateParameter
			Get
				If _UsrAlt_MovF_W Is Nothing Then
					_UsrAlt_MovF_W = TearOff.UsrAlt_MovF
				End If
				Return _UsrAlt_MovF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_MovF() As AggregateParameter
			Get
				If _DataAlt_MovF_W Is Nothing Then
					_DataAlt_MovF_W = TearOff.DataAlt_MovF
				End If
				Return _DataAlt_MovF_W
			End Get
		End Property

		Public ReadOnly Property Anexos_MovF() As AggregateParameter
			Get
				If _Anexos_MovF_W Is Nothing Then
					_Anexos_MovF_W = TearOff.Anexos_MovF
				End If
				Return _Anexos_MovF_W
			End Get
		End Property

		Public ReadOnly Property NumFer_MovF() As AggregateParameter
			Get
				If _NumFer_MovF_W Is Nothing Then
					_NumFer_MovF_W = TearOff.NumFer_MovF
				End If
				Return _NumFer_MovF_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_MovF() As AggregateParameter
			Get
				If _DataAnoAq_MovF_W Is Nothing Then
					_DataAnoAq_MovF_W = TearOff.DataAnoAq_MovF
				End If
				Return _DataAnoAq_MovF_W
			End Get
		End Property

		Public ReadOnly Property QtdeReal_MovF() As AggregateParameter
			Get
				If _QtdeReal_MovF_W Is Nothing Then
					_QtdeReal_MovF_W = TearOff.QtdeReal_MovF
				End If
				Return _QtdeReal_MovF_W
			End Get
		End Property

		Public ReadOnly Property ParametroQtde_MovF() As AggregateParameter
			Get
				If _ParametroQtde_MovF_W Is Nothing Then
					_ParametroQtde_MovF_W = TearOff.ParametroQtde_MovF
				End If
				Return _ParametroQtde_MovF_W
			End Get
		End Property

		Public ReadOnly Property NumReaj_MovF() As AggregateParameter
			Get
				If _NumReaj_MovF_W Is Nothing Then
					' The last cached aggregate property.
					_NumReaj_MovF_W = TearOff.NumReaj_MovF
				End If
				Return _NumReaj_MovF_W
			End Get
		End Property


		''' <summary>
		''' Mirrors WhereClauseReset: both the cached aggregate parameters and the ones
		''' registered with the query are cleared.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Each cache field is cleared so the next read registers again after the flush below.
			_NumCapRH_MovF_W = Nothing
			_Num_MovF_W = Nothing
			_MesMov_MovF_W = Nothing
			_SemanaMov_MovF_W = Nothing
			_TipoMov_MovF_W = Nothing
			_CodProvDesc_MovF_W = Nothing
			_Qtde_MovF_W = Nothing
			_Valor_MovF_W = Nothing
			_UsrAlt_MovF_W = Nothing
			_DataAlt_MovF_W = Nothing
			_Anexos_MovF_W = Nothing
			_NumFer_MovF_W = Nothing
			_DataAnoAq_MovF_W = Nothing
			_QtdeReal_MovF_W = Nothing
			_ParametroQtde_MovF_W = Nothing
			_NumReaj_MovF_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' A JoinClause wraps one JoinParameter. Conditions and result columns added through it are
		''' stored in that parameter, not in the clause.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get

				If _tearOff Is Nothing Then
					' Unlike the where and aggregate tear-offs, this one receives the
					' JoinParameter itself, because the conditions live there.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff

			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCapRH_MovF() As JoinCondition
				Get


					' Conditions for this table are keyed by bare column name. A second read
					' returns the condition already held by the join parameter, so no
					' duplicate is added.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.NumCapRH_MovF)
					Else

						' The last argument names the table with the literal "MovFunc", not
						' QuerySource. Each column property passes the empty string, False and
						' Nothing in the same way.
						Dim cJoinCond As New JoinCondition(ColumnNames.NumCapRH_MovF, Parameters.NumCapRH_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property Num_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.Num_MovF)
					Else

						' Same lookup-then-create pattern under the key "Num_MovF", so conditions
						' added through another JoinClause over the same parameter are reused.
						Dim cJoinCond As New JoinCondition(ColumnNames.Num_MovF, Parameters.Num_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property MesMov_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.MesMov_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.MesMov_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.MesMov_MovF, Parameters.MesMov_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property SemanaMov_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.SemanaMov_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.SemanaMov_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.SemanaMov_MovF, Parameters.SemanaMov_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property TipoMov_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoMov_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.TipoMov_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.TipoMov_MovF, Parameters.TipoMov_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property CodProvDesc_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.CodProvDesc_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.CodProvDesc_MovF, Parameters.CodProvDesc_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property Qtde_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.Qtde_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.Qtde_MovF, Parameters.Qtde_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property Valor_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.Valor_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.Valor_MovF, Parameters.Valor_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property UsrAlt_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.UsrAlt_MovF)
					Else

						' The text column's condition carries the VarChar parameter. Its key is
						' the bare "UsrAlt_MovF".
						Dim cJoinCond As New JoinCondition(ColumnNames.UsrAlt_MovF, Parameters.UsrAlt_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property DataAlt_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.DataAlt_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.DataAlt_MovF, Parameters.DataAlt_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property Anexos_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.Anexos_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.Anexos_MovF, Parameters.Anexos_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property NumFer_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumFer_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.NumFer_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.NumFer_MovF, Parameters.NumFer_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property DataAnoAq_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAnoAq_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.DataAnoAq_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.DataAnoAq_MovF, Parameters.DataAnoAq_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property QtdeReal_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeReal_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.QtdeReal_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.QtdeReal_MovF, Parameters.QtdeReal_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property ParametroQtde_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ParametroQtde_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.ParametroQtde_MovF)
					Else

						Dim cJoinCond As New JoinCondition(ColumnNames.ParametroQtde_MovF, Parameters.ParametroQtde_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property

			Public ReadOnly Property NumReaj_MovF() As JoinCondition
				Get


					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumReaj_MovF) Then
						Return Me._clause.JoinConditions.Item(ColumnNames.NumReaj_MovF)
					Else

						' The last join tear-off. It is created only if no condition under
						' "NumReaj_MovF" is already stored.
						Dim cJoinCond As New JoinCondition(ColumnNames.NumReaj_MovF, Parameters.NumReaj_MovF, "", WhereParameter.Operand.Equal, False, Nothing, "MovFunc")
						Me._clause.AddJoinCondition(cJoinCond)
						Return cJoinCond

					End If


				End Get

			End Property


			Private _clause As JoinParameter

		End Class

		''' <summary>
		''' Adds a column of the joined table to the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)

			' ColumnName is passed to the JoinParameter unchanged. Nothing here checks it against
			' ColumnNames.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			' Clears the result columns that AddResultColumn added on this join parameter.
			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' This method is Protected, so only JoinClause and classes derived from it can clear the
		''' conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()

			' The join parameter's dictionary is cleared and the _J fields of this
			' JoinClause are set back to Nothing.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCapRH_MovF_J = Nothing
			Me._Num_MovF_J = Nothing
			Me._MesMov_MovF_J = Nothing
			Me._SemanaMov_MovF_J = Nothing
			Me._TipoMov_MovF_J = Nothing
			Me._CodProvDesc_MovF_J = Nothing
			Me._Qtde_MovF_J = Nothing
			Me._Valor_MovF_J = Nothing
			Me._UsrAlt_MovF_J = Nothing
			Me._DataAlt_MovF_J = Nothing
			Me._Anexos_MovF_J = Nothing
			Me._NumFer_MovF_J = Nothing
			Me._DataAnoAq_MovF_J = Nothing
			Me._QtdeReal_MovF_J = Nothing
			Me._ParametroQtde_MovF_J = Nothing
			Me._NumReaj_MovF_J = Nothing

		End Sub


		''' <summary>
		''' Adds a condition on one column of this join. When FromJoinClause is given, the condition
		''' is tied to another join's alias.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim sKey As String

			If FromJoinClause Is Nothing Then
				' With no source join the key is the bare column name, the same form the tear-off
				' properties use. A condition added here for "@Num_MovF" is therefore the one
				' Num_MovF returns later.
				sKey = ColumnParameter.Name.Replace("@", "")
			Else

				' A join condition from another join is keyed as "[alias].[column]". Alias F
				' and @NumCapRH_MovF give "[F].[NumCapRH_MovF]". Without FromJoinClause the
				' key is the bare column name, so the two forms never share an entry.
				sKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim newJoinCondiiton As JoinCondition

			' An existing condition under the same key is returned and not replaced. The
			' Operand of a second call is then ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(sKey) Then

				' The stored condition is returned as it is, including its original operand.
				newJoinCondiiton = Me._joinparameter.JoinConditions.Item(sKey)

			Else

				' Unlike the tear-offs, the condition is created with Nothing as its last argument
				' instead of "MovFunc", and with the caller's Operand, which is Equal by default.
				newJoinCondiiton = New JoinCondition(sKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(newJoinCondiiton)

			End If

			' On both branches, the condition returned is the one now held in the join parameter's
			' dictionary.
			Return newJoinCondiiton

		End Function

		''' <summary>
		''' These caches belong to this JoinClause only and are cleared by ClearJoinConditions.
		''' </summary>
		Private _NumCapRH_MovF_J As JoinCondition = Nothing
		Private _Num_MovF_J As JoinCondition = Nothing
		Private _MesMov_MovF_J As JoinCondition = Nothing
		Private _SemanaMov_MovF_J As JoinCondition = Nothing
		Private _TipoMov_MovF_J As JoinCondition = Nothing
		Private _CodProvDesc_MovF_J As JoinCondition = Nothing
		Private _Qtde_MovF_J As JoinCondition = Nothing
		Private _Valor_MovF_J As JoinCondition = Nothing
		Private _UsrAlt_MovF_J As JoinCondition = Nothing
		Private _DataAlt_MovF_J As JoinCondition = Nothing
		Private _Anexos_MovF_J As JoinCondition = Nothing
		Private _NumFer_MovF_J As JoinCondition = Nothing
		Private _DataAnoAq_MovF_J As JoinCondition = Nothing
		Private _QtdeReal_MovF_J As JoinCondition = Nothing
		Private _ParametroQtde_MovF_J As JoinCondition = Nothing
		Private _NumReaj_MovF_J As JoinCondition = Nothing

		''' <summary>
		''' The cache lives in this JoinClause only. JoinsProxy.Item builds a new JoinClause on
		''' every access, so repeated lookups rely on the key check in TearOffJoinParameter, not
		''' on this field.
		''' </summary>
		Public ReadOnly Property NumCapRH_MovF() As JoinCondition
			Get
				If _NumCapRH_MovF_J Is Nothing Then
					_NumCapRH_MovF_J = TearOff.NumCapRH_MovF()
				End If
				Return _NumCapRH_MovF_J
			End Get
		End Property

		Public ReadOnly Property Num_MovF() As JoinCondition
			Get
				If _Num_MovF_J Is Nothing Then
					' If another JoinClause over the same JoinParameter added the "Num_MovF"
					' condition first, the tear-off returns that one, and it is cached here.
					_Num_MovF_J = TearOff.Num_MovF()
				End If
				Return _Num_MovF_J
			End Get
		End Property

		Public ReadOnly Property MesMov_MovF() As JoinCondition
			Get
				If _MesMov_MovF_J Is Nothing Then
					_MesMov_MovF_J = TearOff.MesMov_MovF()
				End If
				Return _MesMov_MovF_J
			End Get
		End Property

		Public ReadOnly Property SemanaMov_MovF() As JoinCondition
			Get
				If _SemanaMov_MovF_J Is Nothing Then
					_SemanaMov_MovF_J = TearOff.SemanaMov_MovF()
				End If
				Return _SemanaMov_MovF_J
			End Get
		End Property

		Public ReadOnly Property TipoMov_MovF() As JoinCondition
			Get
				If _TipoMov_MovF_J Is Nothing Then
					_TipoMov_MovF_J = TearOff.TipoMov_MovF()
				End If
				Return _TipoMov_MovF_J
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_MovF() As JoinCondition
			Get
				If _CodProvDesc_MovF_J Is Nothing Then
					_CodProvDesc_MovF_J = TearOff.CodProvDesc_MovF()
				End If
				Return _CodProvDesc_MovF_J
			End Get
		End Property

		Public ReadOnly Property Qtde_MovF() As JoinCondition
			Get
				If _Qtde_MovF_J Is Nothing Then
					_Qtde_MovF_J = TearOff.Qtde_MovF()
				End If
				Return _Qtde_MovF_J
			End Get
		End Property

		Public ReadOnly Property Valor_MovF() As JoinCondition
			Get
				If _Valor_MovF_J Is Nothing Then
					_Valor_MovF_J = TearOff.Valor_MovF()
				End If
				Return _Valor_MovF_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MovF() As JoinCondition
			Get
				If _UsrAlt_MovF_J Is Nothing Then
					_UsrAlt_MovF_J = TearOff.UsrAlt_MovF()
				End If
				Return _UsrAlt_MovF_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_MovF() As JoinCondition
			Get
				If _DataAlt_MovF_J Is Nothing Then
					_DataAlt_MovF_J = TearOff.DataAlt_MovF()
				End If
				Return _DataAlt_MovF_J
			End Get
		End Property

		Public ReadOnly Property Anexos_MovF() As JoinCondition
			Get
				If _Anexos_MovF_J Is Nothing Then
					_Anexos_MovF_J = TearOff.Anexos_MovF()
				End If
				Return _Anexos_MovF_J
			End Get
		End Property

		Public ReadOnly Property NumFer_MovF() As JoinCondition
			Get
				If _NumFer_MovF_J Is Nothing Then
					_NumFer_MovF_J = TearOff.NumFer_MovF()
				End If
				Return _NumFer_MovF_J
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_MovF() As JoinCondition
			Get
				If _DataAnoAq_MovF_J Is Nothing Then
					_DataAnoAq_MovF_J = TearOff.DataAnoAq_MovF()
				End If
				Return _DataAnoAq_MovF_J
			End Get
		End Property

		Public ReadOnly Property QtdeReal_MovF() As JoinCondition
			Get
				If _QtdeReal_MovF_J Is Nothing Then
					_QtdeReal_MovF_J = TearOff.QtdeReal_MovF()
				End If
				Return _QtdeReal_MovF_J
			End Get
		End Property

		Public ReadOnly Property ParametroQtde_MovF() As JoinCondition
			Get
				If _ParametroQtde_MovF_J Is Nothing Then
					_ParametroQtde_MovF_J = TearOff.ParametroQtde_MovF()
				End If
				Return _ParametroQtde_MovF_J
			End Get
		End Property

		Public ReadOnly Property NumReaj_MovF() As JoinCondition
			Get
				If _NumReaj_MovF_J Is Nothing Then
					' The last cached join property, reset with the others by ClearJoinConditions.
					_NumReaj_MovF_J = TearOff.NumReaj_MovF()
				End If
				Return _NumReaj_MovF_J
			End Get
		End Property


		''' <summary>
		''' The only state the clause and its tear-off share.
		''' </summary>
		Private _joinparameter As JoinParameter

	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Nothing is set up here. All join state lives in the base list.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must test the
		''' result before use.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so MyBase.Item is only read for an alias that the
				' list holds.
				If Me.Contains(JoinedAlias) Then
					' Each access wraps the stored JoinParameter in a new JoinClause. Conditions
					' persist anyway, because they are kept in that parameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property

	End Class


	''' <summary>
	''' Stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' On first access the proxy is created and registered with the query through SetJoins.
	''' Later accesses return the same proxy, so registration happens only once per entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get

			' SetJoins receives the same object that is stored in _joins, so later changes to the
			' proxy reach the query through that reference.
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy
				MyBase.Query.SetJoins(Me._joins)

			End If
			Return Me._joins

		End Get
	End Property

	Private Sub ValidaDados(ByVal objMovFuncInfo As MovFuncInfo)

		Try

			' All checks are in ValidaDadosNotNull. ValidaDados is the single entry point that
			' AddNew, Insert and Alter call.
			Me.ValidaDadosNotNull(objMovFuncInfo)

		Catch ex As Exception
			' Throw with no argument passes the same exception on with its stack trace intact.
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal NumCapRH_MovF As Int32, ByVal Num_MovF As Int32)

	End Sub

	''' <summary>
	''' MesMov_MovF is the only column checked. Each failing column name goes into a
	''' comma-terminated list, for example "MesMov_MovF,", and the list is passed to
	''' ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objMovFuncInfo As MovFuncInfo)

		' The list starts empty, and each failing column appends its name followed by a comma.
		Dim strColumnNull As String = ""

		Try

			' The month is compared with the literal shown. A match is treated as a missing month,
			' and the column name is added to the list.
			If objMovFuncInfo.MesMov_MovF = "#12:00:00 AM#" Then
				strColumnNull &= "MesMov_MovF,"
			End If

			' An empty list means every checked column passed, and nothing is thrown.
			If strColumnNull <> "" Then

				' The list keeps its trailing comma when it is passed on.
				Throw New ExceptionValoresInvalidos("", strColumnNull)

			End If

		Catch ex As Exception
			' Rethrows unchanged both ExceptionValoresInvalidos and anything raised while reading
			' the info.
			Throw
		End Try

	End Sub

	''' <summary>
	''' Fills the current row from objMovFuncInfo. Validation runs first, so invalid data never
	''' leaves a blank row behind. Key, month, TipoMov_MovF and CodProvDesc_MovF are copied as
	''' they are; every other column copies NULL across through SetColumnNull.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objMovFuncInfo As MovFuncInfo)

		Try

			' If validation throws, the method leaves before any row is added or found, so the
			' loaded set is not touched.
			Me.ValidaDados(objMovFuncInfo)

			' A nonzero RowCount means rows are loaded. A row already loaded with the same key
			' is overwritten in place instead of being added a second time. With nothing
			' loaded, a new row is always added.
			If Me.RowCount Then

				' Older versions of this class didn't permit logical deletes
				' so we'll search for an existing row before inserting a new one
				' This should work for most companies, those who had many problems
				' with the busines layer AddNew override should consider using
				' the older template: BusinessEntities_VB10_v1.zgt instead of this
				' one.
				Me.FindByPrimaryKey(objMovFuncInfo)
				' If the key was found, the current row is the existing one and the
				' assignments below overwrite it.
				If Me.DefaultView.EOF Then MyBase.AddNew()
			Else
				' With no rows loaded there is nothing to search, so a new row is added without a
				' lookup.
				MyBase.AddNew()

			End If

			' The key is written on both paths, to a found row as well as to a newly added one.
			Me.NumCapRH_MovF = objMovFuncInfo.NumCapRH_MovF
			Me.Num_MovF = objMovFuncInfo.Num_MovF
			' The month is copied without a NULL check. It has already passed ValidaDadosNotNull.
			Me.MesMov_MovF = objMovFuncInfo.MesMov_MovF
			' The info's IsColumnNull decides. Its ColumnNames string is passed to this entity's
			' SetColumnNull, so both must spell the column the same way.
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.SemanaMov_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.SemanaMov_MovF)
			Else
				Me.SemanaMov_MovF = objMovFuncInfo.SemanaMov_MovF
			End If
			' TipoMov_MovF and CodProvDesc_MovF are copied directly, with no NULL branch, just as
			' the key and the month are.
			Me.TipoMov_MovF = objMovFuncInfo.TipoMov_MovF
			Me.CodProvDesc_MovF = objMovFuncInfo.CodProvDesc_MovF
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.Qtde_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.Qtde_MovF)
			Else
				Me.Qtde_MovF = objMovFuncInfo.Qtde_MovF
			End If
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.Valor_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.Valor_MovF)
			Else
				Me.Valor_MovF = objMovFuncInfo.Valor_MovF
			End If
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.UsrAlt_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.UsrAlt_MovF)
			Else
				Me.UsrAlt_MovF = objMovFuncInfo.UsrAlt_MovF
			End If
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.DataAlt_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.DataAlt_MovF)
			Else
				Me.DataAlt_MovF = objMovFuncInfo.DataAlt_MovF
			End If
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.Anexos_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.Anexos_MovF)
			Else
				Me.Anexos_MovF = objMovFuncInfo.Anexos_MovF
			End If
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.NumFer_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.NumFer_MovF)
			Else
				Me.NumFer_MovF = objMovFuncInfo.NumFer_MovF
			End If
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.DataAnoAq_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.DataAnoAq_MovF)
			Else
				Me.DataAnoAq_MovF = objMovFuncInfo.DataAnoAq_MovF
			End If
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.QtdeReal_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.QtdeReal_MovF)
			Else
				Me.QtdeReal_MovF = objMovFuncInfo.QtdeReal_MovF
			End If
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.ParametroQtde_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.ParametroQtde_MovF)
			Else
				Me.ParametroQtde_MovF = objMovFuncInfo.ParametroQtde_MovF
			End If
			If (objMovFuncInfo.IsColumnNull(objMovFuncInfo.ColumnNames.NumReaj_MovF)) Then
				SetColumnNull(objMovFuncInfo.ColumnNames.NumReaj_MovF)
			Else
				' The last of the twelve nullable columns, handled like the others: NULL in the
				' info becomes NULL in the row.
				Me.NumReaj_MovF = objMovFuncInfo.NumReaj_MovF
			End If


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	'''	<para>
	''' Utilizar o método AddNew(MovFuncInfo info) para adição de novos registros. O Insert(MovFuncInfo info) 
	''' apresenta bugs já conhecidos quando se utiliza o processamento em Batch. 
	'''	</para>
	'''	<para>
	''' Adds a new MovFuncInfo into the database.
	''' </para>
	''' </summary>
	''' <remarks>Utilizar o método AddNew(MovFuncInfo info) para adição de novos registros. O Insert(MovFuncInfo info) apresenta bugs já conhecidos quando se utiliza o processamento em Batch.</remarks>
	Public Overloads Sub Insert(ByVal objMovFuncInfo As MovFuncInfo)

		Try

			' Validation runs before MyBase.Insert, so an info without a movement month is
			' rejected before anything is written.
			Me.ValidaDados(objMovFuncInfo)

			' The info is passed on unchanged once validation has passed.
			MyBase.Insert(objMovFuncInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Runs the same validation as AddNew and Insert before MyBase.Alter writes the change.
	''' </summary>
	Public Overloads Sub Alter(ByVal objMovFuncInfo As MovFuncInfo)

		Try

			Me.ValidaDados(objMovFuncInfo)

			' Alter receives the same info that was validated. A rejected info never reaches it.
			MyBase.Alter(objMovFuncInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Delete(ByVal NumCapRH_MovF As Int32, ByVal Num_MovF As Int32)

		'A validação abaixa refere-se a integridade referêncial e apenas para CASCADE
		Try

			' ValidaDELETE is called here and again in the Delete(MovFuncInfo) overload, so on
			' this path it runs twice.
			Me.ValidaDELETE(NumCapRH_MovF, Num_MovF)

			' Only the key columns are set. They are all the delete path reads from the info.
			Dim objMovFuncInfo As New MovFuncInfo
			' Only the two key values are set on the new info. Every other column of it is left as
			' created.
			objMovFuncInfo.NumCapRH_MovF = NumCapRH_MovF
			objMovFuncInfo.Num_MovF = Num_MovF
			' Delegates to the info overload, which deletes from the table first and then from the
			' loaded rows.
			Delete(objMovFuncInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Removes the row from the table through MyBase.Delete, then, if rows are loaded, also
	''' drops the matching row from the loaded set so later reads and saves do not see a row the
	''' table no longer has.
	''' </summary>
	Public Overloads Sub Delete(ByVal objMovFuncInfo As MovFuncInfo)

		Dim objMovFunc As New MovFunc
		'Essa informação poderia, através de uma mudança de template ser utilizada para preencher os
		'campos de um InfoObject que estaria funcionando como PKInfo

		Try

			'A validação abaixa refere-se a integridade referêncial e apenas para CASCADE
			Me.ValidaDELETE(objMovFuncInfo.NumCapRH_MovF, objMovFuncInfo.Num_MovF)

			' The table row goes first. If this throws, the local removal below never runs and the
			' loaded set stays as it was.
			MyBase.Delete(objMovFuncInfo)

			' RowCount is an Integer used as a condition, so any nonzero count is True. With
			' nothing loaded there is no local row to remove.
			If Me.RowCount Then

				' Position and filter are stored before FindByPrimaryKey, because the search
				' moves the cursor. They are put back at the end so the caller's current row
				' and filter are as they were.
				Me.ArmazenarPosicaoEFiltro()
				Dim objMovFuncInfo2 As New MovFuncInfo

				' A separate info carrying only the two key values is used for the search, so no
				' other value of the caller's info is used in matching.
				objMovFuncInfo2.NumCapRH_MovF = objMovFuncInfo.NumCapRH_MovF
				objMovFuncInfo2.Num_MovF = objMovFuncInfo.Num_MovF


				Me.FindByPrimaryKey(objMovFuncInfo2)

				' EOF after the search means no loaded row has this key. In that case only the
				' table row has been deleted.
				If Me.DefaultView.EOF = False Then

					' The DELETE statement has already run in MyBase.Delete. These two calls
					' only remove the row from the loaded set and do not leave the removal
					' pending there.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whenever rows were loaded, whether or not the key was found, so position
				' and filter are always restored after the search.
				Me.RestaurarPosicaoFiltro()

			End If


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new MovFuncInfo. With no current row, where BOF or EOF is
	''' True, it yields a MovFuncInfo with nothing assigned.
	''' </summary>
	Public Function GetInfoData() As MovFuncInfo

		Dim objMovFuncInfo As MovFuncInfo = New MovFuncInfo()

		' EOF and BOF are both checked, so an empty set or a cursor outside the rows gives an info
		' that is not filled in.
		If Me.DefaultView.EOF = False And Me.DefaultView.BOF = False Then

			' The key, the month, TipoMov_MovF and CodProvDesc_MovF are read with no NULL check.
			' These are the same four columns AddNew copies without one.
			objMovFuncInfo.NumCapRH_MovF = Me.NumCapRH_MovF
			objMovFuncInfo.Num_MovF = Me.Num_MovF
			objMovFuncInfo.MesMov_MovF = Me.MesMov_MovF
			' For a NULL column the info's value is left as it was created.
			If Not Me.IsColumnNull(ColumnNames.SemanaMov_MovF) Then
				objMovFuncInfo.SemanaMov_MovF = Me.SemanaMov_MovF
			End If
			objMovFuncInfo.TipoMov_MovF = Me.TipoMov_MovF
			objMovFuncInfo.CodProvDesc_MovF = Me.CodProvDesc_MovF
			If Not Me.IsColumnNull(ColumnNames.Qtde_MovF) Then
				objMovFuncInfo.Qtde_MovF = Me.Qtde_MovF
			End If
			If Not Me.IsColumnNull(ColumnNames.Valor_MovF) Then
				objMovFuncInfo.Valor_MovF = Me.Valor_MovF
			End If
			If Not Me.IsColumnNull(ColumnNames.UsrAlt_MovF) Then
				objMovFuncInfo.UsrAlt_MovF = Me.UsrAlt_MovF
			End If
			If Not Me.IsColumnNull(ColumnNames.DataAlt_MovF) Then
				objMovFuncInfo.DataAlt_MovF = Me.DataAlt_MovF
			End If
			If Not Me.IsColumnNull(ColumnNames.Anexos_MovF) Then
				objMovFuncInfo.Anexos_MovF = Me.Anexos_MovF
			End If
			If Not Me.IsColumnNull(ColumnNames.NumFer_MovF) Then
				objMovFuncInfo.NumFer_MovF = Me.NumFer_MovF
			End If
			If Not Me.IsColumnNull(ColumnNames.DataAnoAq_MovF) Then
				objMovFuncInfo.DataAnoAq_MovF = Me.DataAnoAq_MovF
			End If
			If Not Me.IsColumnNull(ColumnNames.QtdeReal_MovF) Then
				objMovFuncInfo.QtdeReal_MovF = Me.QtdeReal_MovF
			End If
			If Not Me.IsColumnNull(ColumnNames.ParametroQtde_MovF) Then
				objMovFuncInfo.ParametroQtde_MovF = Me.ParametroQtde_MovF
			End If
			If Not Me.IsColumnNull(ColumnNames.NumReaj_MovF) Then
				' The last optional column. Like the others, it is copied only when the loaded row
				' holds a value.
				objMovFuncInfo.NumReaj_MovF = Me.NumReaj_MovF
			End If


		End If

		' A new MovFuncInfo is returned on every call, with values copied out of the row, so
		' changing it does not change the loaded row.
		Return objMovFuncInfo

	End Function

End Class
