' Maps the RecebAuto table onto a row-set entity. Typed and string properties read and write the
' current row through cached Field slots, and LoadAll and LoadByPrimaryKey fill the row set.
' Where, Aggregate and Joins hand out lazily created builders whose column properties register
' conditions on the inherited Query. AddNew, Insert and Alter run ValidaDados on a RecebAutoInfo
' before deferring to the base class, while Delete works from the eight key values. The overridden
' command builders draw on the Parameters factory and the CreateParameters order, so column
' strings, parameter names and the key list must describe the same columns.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Base data-access entity for the RecebAuto table. Column names, parameter types, key list and SQL
''' text below must all agree on the same 22 columns and eight key columns.
''' </summary>
Public MustInherit Class _RecebAuto
	Inherits SqlClientEntity

		''' <summary>
		''' One MyFields per entity. The typed getter and setter of a column and its s_ string
		''' property all pass the same slot from here, so every access path for one column works
		''' from one slot. Replacing this object would throw away every cached slot for the entity
		''' at once.
		''' </summary>
		Private fields As MyFields = New MyFields()
		''' <summary>
		''' Stays Nothing until Where is first read, so an entity that never filters never builds a
		''' WhereClause. Once built, it lives as long as the entity and keeps its cached conditions.
		''' WhereClauseReset empties the clause but never sets this reference back to Nothing.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Same lifetime as _whereClause and set only by Aggregate. AggregateClauseReset clears the
		''' clause's cached aggregates and the query's registered ones, but this reference stays in
		''' place.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' Backing field for ColumnNamesCOM. It is Nothing until that method is first called, and
		''' it is assigned nowhere else in this class.
		''' </summary>
		Private anz As RecebAutoColumnNames

		Public Sub New() 
			' QuerySource is used as the table name in every statement this class builds,
			' including LoadAll, LoadByPrimaryKey, INSERT and DELETE, and in where-condition
			' registration.
			Me.QuerySource = "RecebAuto"
		End Sub

		''' <summary>
		''' Only forwards to the base class. The RecebAutoInfo overload further down calls
		''' MyBase.AddNew directly, so it adds rows through the base implementation and does not
		''' pass through this override, or through an override of it in a derived class.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
		
	''' <summary>
	''' Loads the whole table with no filter or ordering.
	''' </summary>
	Public Function LoadAll() As Boolean

		' Returns whatever LoadFromSql reports. Unlike LoadByPrimaryKey, the INSERT and the
		' DELETE, this statement does not wrap the table name in brackets, so QuerySource has to
		' be a name that is valid without quoting.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function

	''' <summary>
	''' Arguments follow the alphabetical key order, but the parameters are added to the dictionary
	''' in the CreateParameters order. ListDictionary keeps insertion order, so the generated
	''' declaration follows that order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Banco_Rea As Int16, ByVal Empresa_rea As Int16, ByVal NumParcGerPrc_Rea As Int32, ByVal NumParcPrc_Rea As Int32, ByVal NumVendPrc_Rea As Int32, ByVal ObraPrc_Rea As String, ByVal SeuNum_Rea As Int64, ByVal TipoPrc_Rea As String) As Boolean

		' Keys are the parameter objects and values are the caller's arguments. Every read of a
		' Parameters property returns a new object, so the eight entries have eight distinct keys
		' and none replaces another.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		
		' The Add order follows CreateParameters, not the argument list. For example, Banco_Rea is
		' the first argument but becomes the second entry, after SeuNum_Rea, in the declaration
		' text built from this dictionary.
		parameters.Add(_RecebAuto.Parameters.SeuNum_Rea , SeuNum_Rea	)
		parameters.Add(_RecebAuto.Parameters.Banco_Rea , Banco_Rea	)
		parameters.Add(_RecebAuto.Parameters.NumParcPrc_Rea , NumParcPrc_Rea	)
		parameters.Add(_RecebAuto.Parameters.TipoPrc_Rea , TipoPrc_Rea	)
		parameters.Add(_RecebAuto.Parameters.NumParcGerPrc_Rea , NumParcGerPrc_Rea	)
		parameters.Add(_RecebAuto.Parameters.Empresa_rea , Empresa_rea	)
		parameters.Add(_RecebAuto.Parameters.ObraPrc_Rea , ObraPrc_Rea	)
		parameters.Add(_RecebAuto.Parameters.NumVendPrc_Rea , NumVendPrc_Rea	)
		' The declaration text produced from the parameters is placed ahead of the SELECT, so the
		' statement runs in the same batch as those declarations.
		Dim strSQL As String =  Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' wherePrimaryKey is still empty here, so this line ends at "WHERE ". The key condition is
		' appended when the statement is passed to LoadFromSql below.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " +wherePrimaryKey

		' Taken from the base class after strSQL already ends in "WHERE ", so its text lands
		' directly after that keyword when the two are joined on the return line.
		wherePrimaryKey = Me.GetWherePrimaryKey() 

		' The combined text and the dictionary holding the eight argument values are passed
		' together, and the Boolean from LoadFromSql goes straight back to the caller.
		Return MyBase.LoadFromSql(strSQL + wherePrimaryKey, parameters)

	End Function

	''' <summary>
	''' Created on first call and reused afterwards, so all callers share one instance.
	''' </summary>
	Public Function ColumnNamesCOM() As RecebAutoColumnNames
		' This check and the assignment under it are the only writes to anz in this class. Every
		' later call skips the New and returns the instance made here.
		If anz Is Nothing Then
			anz = New RecebAutoColumnNames()
		End If

		Return anz
	End Function

#Region "_RecebAutocnz"
''' <summary>
''' Exposes the same column-name strings as ColumnNames through instance properties. The two lists
''' must stay identical, including the odd casing of Empresa_rea and DataGera_REa, because these
''' strings are matched against the column names used elsewhere.
''' </summary>
<ComClass()> Public Class RecebAutoColumnNames

		''' <summary>
		''' The first eight properties are the key columns, in the same order as CreateParameters.
		''' From Agrupado_Rea on they are the non-key columns. Each returns a fixed literal, so
		''' reading one never touches the row set or the query.
		''' </summary>
		Public ReadOnly Property SeuNum_Rea As String
			Get
				Return "SeuNum_Rea"
			End Get
		End Property
		Public ReadOnly Property Banco_Rea As String
			Get
				Return "Banco_Rea"
			End Get
		End Property
		Public ReadOnly Property NumParcPrc_Rea As String
			Get
				Return "NumParcPrc_Rea"
			End Get
		End Property
		Public ReadOnly Property TipoPrc_Rea As String
			Get
				Return "TipoPrc_Rea"
			End Get
		End Property
		Public ReadOnly Property NumParcGerPrc_Rea As String
			Get
				Return "NumParcGerPrc_Rea"
			End Get
		End Property
		Public ReadOnly Property Empresa_rea As String
			Get
				Return "Empresa_rea"
			End Get
		End Property
		Public ReadOnly Property ObraPrc_Rea As String
			Get
				Return "ObraPrc_Rea"
			End Get
		End Property
		Public ReadOnly Property NumVendPrc_Rea As String
			Get
				Return "NumVendPrc_Rea"
			End Get
		End Property
		Public ReadOnly Property Agrupado_Rea As String
			Get
				Return "Agrupado_Rea"
			End Get
		End Property
		Public ReadOnly Property DataEmis_Rea As String
			Get
				Return "DataEmis_Rea"
			End Get
		End Property
		Public ReadOnly Property ValorPar_Rea As String
			Get
				Return "ValorPar_Rea"
			End Get
		End Property
		Public ReadOnly Property Status_Rea As String
			Get
				Return "Status_Rea"
			End Get
		End Property
		Public ReadOnly Property ComRes_Rea As String
			Get
				Return "ComRes_Rea"
			End Get
		End Property
		Public ReadOnly Property ValRes_Rea As String
			Get
				Return "ValRes_Rea"
			End Get
		End Property
		Public ReadOnly Property DataGera_REa As String
			Get
				Return "DataGera_REa"
			End Get
		End Property
		Public ReadOnly Property NumArq_Rea As String
			Get
				Return "NumArq_Rea"
			End Get
		End Property
		Public ReadOnly Property Antecipado_Rea As String
			Get
				Return "Antecipado_Rea"
			End Get
		End Property
		Public ReadOnly Property StatusCarteira_Rea As String
			Get
				Return "StatusCarteira_Rea"
			End Get
		End Property
		Public ReadOnly Property ValDesc_Rea As String
			Get
				Return "ValDesc_Rea"
			End Get
		End Property
		Public ReadOnly Property ValRecebido_Rea As String
			Get
				Return "ValRecebido_Rea"
			End Get
		End Property
		Public ReadOnly Property ValDescontoCondicional_Rea As String
			Get
				Return "ValDescontoCondicional_Rea"
			End Get
		End Property
		''' <summary>
		''' Last of the 22 columns. A new column needs a property here, a constant in ColumnNames, a
		''' factory in Parameters, a slot in MyFields, typed and string properties, Where, Aggregate
		''' and join members, a line in CreateParameters, and copies in AddNew and GetInfoData.
		''' </summary>
		Public ReadOnly Property DataLimiteDescCond_Rea As String
			Get
				Return "DataLimiteDescCond_Rea"
			End Get
		End Property
End Class
''' <summary>
''' Column-name constants used to build where, aggregate and join conditions. A wrong string here
''' points those conditions at a column that does not exist.
''' </summary>
<ComVisible(False)>Public class ColumnNames

		''' <summary>
		''' These are Const, so any assembly that references them compiles the literal into its own
		''' code. A changed value takes effect there only after that assembly is rebuilt. The where,
		''' aggregate and join builders in this class all read their column names from here.
		''' </summary>
		Public Const SeuNum_Rea As String = "SeuNum_Rea"
		Public Const Banco_Rea As String = "Banco_Rea"
		Public Const NumParcPrc_Rea As String = "NumParcPrc_Rea"
		Public Const TipoPrc_Rea As String = "TipoPrc_Rea"
		Public Const NumParcGerPrc_Rea As String = "NumParcGerPrc_Rea"
		Public Const Empresa_rea As String = "Empresa_rea"
		Public Const ObraPrc_Rea As String = "ObraPrc_Rea"
		Public Const NumVendPrc_Rea As String = "NumVendPrc_Rea"
		Public Const Agrupado_Rea As String = "Agrupado_Rea"
		Public Const DataEmis_Rea As String = "DataEmis_Rea"
		Public Const ValorPar_Rea As String = "ValorPar_Rea"
		Public Const Status_Rea As String = "Status_Rea"
		Public Const ComRes_Rea As String = "ComRes_Rea"
		Public Const ValRes_Rea As String = "ValRes_Rea"
		Public Const DataGera_REa As String = "DataGera_REa"
		Public Const NumArq_Rea As String = "NumArq_Rea"
		Public Const Antecipado_Rea As String = "Antecipado_Rea"
		Public Const StatusCarteira_Rea As String = "StatusCarteira_Rea"
		Public Const ValDesc_Rea As String = "ValDesc_Rea"
		Public Const ValRecebido_Rea As String = "ValRecebido_Rea"
		Public Const ValDescontoCondicional_Rea As String = "ValDescontoCondicional_Rea"
		Public Const DataLimiteDescCond_Rea As String = "DataLimiteDescCond_Rea"
End Class
''' <summary>
''' Each read returns a new parameter object, so every command and condition gets its own instance
''' rather than sharing one. Types pair with the typed properties: BigInt with Int64, SmallInt with
''' Int16, Int with Int32, TinyInt with Byte and DateTime with DateTime.
''' </summary>
<ComVisible(False)>Public class Parameters 

		Public Shared ReadOnly Property SeuNum_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SeuNum_Rea", SqlDbType.BigInt, 0)
			End Get
		End Property
		''' <summary>
		''' SmallInt matches the Int16 type of Banco_Rea in the typed property and in the signatures
		''' of LoadByPrimaryKey and Delete. Empresa_rea uses the same pairing.
		''' </summary>
		Public Shared ReadOnly Property Banco_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_Rea", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumParcPrc_Rea As UAUADODB.Parameter
			Get
				' Int pairs with the five Int32 properties: NumParcPrc_Rea, NumParcGerPrc_Rea,
				' NumVendPrc_Rea, Status_Rea and NumArq_Rea.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcPrc_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoPrc_Rea As UAUADODB.Parameter
			Get
				' Length 3 here and 5 on ObraPrc_Rea are the string sizes declared for the
				' parameter; the value 0 on the other types marks a fixed-size type with no
				' length.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPrc_Rea", SqlDbType.VarChar, 3)
			End Get
		End Property
		Public Shared ReadOnly Property NumParcGerPrc_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGerPrc_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Empresa_rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_rea", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObraPrc_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraPrc_Rea", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property NumVendPrc_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVendPrc_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Agrupado_Rea As UAUADODB.Parameter
			Get
				' TinyInt is used for the four Byte properties: Agrupado_Rea, ComRes_Rea,
				' Antecipado_Rea and StatusCarteira_Rea.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Agrupado_Rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataEmis_Rea As UAUADODB.Parameter
			Get
				' DateTime is used for the three DateTime properties: DataEmis_Rea, DataGera_REa
				' and DataLimiteDescCond_Rea.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataEmis_Rea", SqlDbType.DateTime, 0)
			End Get
		End Property
		''' <summary>
		''' Unlike the calls that pass a SqlDbType, this one passes a UAUADODB.DataTypeEnum value
		''' plus two sizes, so it binds to a four-argument overload of CriaADODBAParameter.
		''' </summary>
		Public Shared ReadOnly Property ValorPar_Rea As UAUADODB.Parameter
			Get
				' The four monetary columns and ValRes_Rea use adDouble with 18 and 6 as
				' precision and scale, matching the Double properties that read and write them.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorPar_Rea", UAUADODB.DataTypeEnum.adDouble, 18 , 6)
			End Get
		End Property
		Public Shared ReadOnly Property Status_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ComRes_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ComRes_Rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValRes_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValRes_Rea", UAUADODB.DataTypeEnum.adDouble, 18 , 6)
			End Get
		End Property
		Public Shared ReadOnly Property DataGera_REa As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataGera_REa", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumArq_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumArq_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Antecipado_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Antecipado_Rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property StatusCarteira_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusCarteira_Rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValDesc_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDesc_Rea", UAUADODB.DataTypeEnum.adDouble, 18 , 6)
			End Get
		End Property
		Public Shared ReadOnly Property ValRecebido_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValRecebido_Rea", UAUADODB.DataTypeEnum.adDouble, 18 , 6)
			End Get
		End Property
		Public Shared ReadOnly Property ValDescontoCondicional_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescontoCondicional_Rea", UAUADODB.DataTypeEnum.adDouble, 18 , 6)
			End Get
		End Property
		Public Shared ReadOnly Property DataLimiteDescCond_Rea As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataLimiteDescCond_Rea", SqlDbType.DateTime, 0)
			End Get
		End Property
End Class
#End Region	

#Region "MyFields"
''' <summary>
''' One cached Field slot per column, filled by GetField on first access. Private so that only the
''' typed properties below reach the slots.
''' </summary>
Private Class MyFields
		Public Property SeuNum_Rea As Field
		Public Property Banco_Rea As Field
		Public Property NumParcPrc_Rea As Field
		Public Property TipoPrc_Rea As Field
		Public Property NumParcGerPrc_Rea As Field
		Public Property Empresa_rea As Field
		Public Property ObraPrc_Rea As Field
		Public Property NumVendPrc_Rea As Field
		Public Property Agrupado_Rea As Field
		Public Property DataEmis_Rea As Field
		Public Property ValorPar_Rea As Field
		Public Property Status_Rea As Field
		Public Property ComRes_Rea As Field
		Public Property ValRes_Rea As Field
		Public Property DataGera_REa As Field
		Public Property NumArq_Rea As Field
		Public Property Antecipado_Rea As Field
		Public Property StatusCarteira_Rea As Field
		Public Property ValDesc_Rea As Field
		Public Property ValRecebido_Rea As Field
		Public Property ValDescontoCondicional_Rea As Field
		Public Property DataLimiteDescCond_Rea As Field
End Class
#End Region	

#Region "Properties"
		''' <summary>
		''' Every typed property passes both its cache slot and its column name to GetField. The
		''' name string must match the column exactly, or the property reads a different column or
		''' none.
		''' </summary>
		Public Overridable Property SeuNum_Rea As Int64
			Get
				' The getter converts through GetLong and the setter through SetLong. Both pair
				' with Int64 and with the BigInt parameter, so changing this column's type means
				' changing the property type, the helper pair and the parameter type together.
				Return MyBase.GetLong(MyBase.GetField(fields.SeuNum_Rea, "SeuNum_Rea"))
			End Get
			Set(ByVal Value As Int64)
				' Overridable, so a derived class can intercept writes. The s_ setters and the
				' RecebAutoInfo overload of AddNew assign through Me and therefore reach such an
				' override as well.
				MyBase.SetLong(MyBase.GetField(fields.SeuNum_Rea, "SeuNum_Rea"), Value)
			End Set
		End Property

		Public Overridable Property Banco_Rea As Int16
			Get
				' GetShort and SetShort pair with Int16 and SmallInt, as for Empresa_rea below.
				Return MyBase.GetShort(MyBase.GetField(fields.Banco_Rea, "Banco_Rea"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Banco_Rea, "Banco_Rea"), Value)
			End Set
		End Property

		Public Overridable Property NumParcPrc_Rea As Int32
			Get
				' GetInteger and SetInteger serve every Int32 column. The name literal is repeated
				' in both accessors and must match in each.
				Return MyBase.GetInteger(MyBase.GetField(fields.NumParcPrc_Rea, "NumParcPrc_Rea"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumParcPrc_Rea, "NumParcPrc_Rea"), Value)
			End Set
		End Property

		Public Overridable Property TipoPrc_Rea As String
			Get
				' GetString and SetString are used only by TipoPrc_Rea and ObraPrc_Rea, the two
				' String key columns.
				Return MyBase.GetString(MyBase.GetField(fields.TipoPrc_Rea, "TipoPrc_Rea"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.TipoPrc_Rea, "TipoPrc_Rea"), Value)
			End Set
		End Property

		Public Overridable Property NumParcGerPrc_Rea As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGerPrc_Rea, "NumParcGerPrc_Rea"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumParcGerPrc_Rea, "NumParcGerPrc_Rea"), Value)
			End Set
		End Property

		Public Overridable Property Empresa_rea As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_rea, "Empresa_rea"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_rea, "Empresa_rea"), Value)
			End Set
		End Property

		Public Overridable Property ObraPrc_Rea As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ObraPrc_Rea, "ObraPrc_Rea"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ObraPrc_Rea, "ObraPrc_Rea"), Value)
			End Set
		End Property

		Public Overridable Property NumVendPrc_Rea As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumVendPrc_Rea, "NumVendPrc_Rea"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumVendPrc_Rea, "NumVendPrc_Rea"), Value)
			End Set
		End Property

		Public Overridable Property Agrupado_Rea As Byte
			Get
				' GetByte and SetByte pair with Byte and TinyInt. The same pattern repeats for the
				' other three Byte columns.
				Return MyBase.GetByte(MyBase.GetField(fields.Agrupado_Rea, "Agrupado_Rea"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Agrupado_Rea, "Agrupado_Rea"), Value)
			End Set
		End Property

		Public Overridable Property DataEmis_Rea As DateTime
			Get
				' GetDateTime and SetDateTime serve all three DateTime columns.
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmis_Rea, "DataEmis_Rea"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataEmis_Rea, "DataEmis_Rea"), Value)
			End Set
		End Property

		Public Overridable Property ValorPar_Rea As Double
			Get
				' GetDouble and SetDouble serve the five Double columns, whose parameters are
				' declared as adDouble with 18 and 6.
				Return MyBase.GetDouble(MyBase.GetField(fields.ValorPar_Rea, "ValorPar_Rea"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValorPar_Rea, "ValorPar_Rea"), Value)
			End Set
		End Property

		Public Overridable Property Status_Rea As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Status_Rea, "Status_Rea"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.Status_Rea, "Status_Rea"), Value)
			End Set
		End Property

		Public Overridable Property ComRes_Rea As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.ComRes_Rea, "ComRes_Rea"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ComRes_Rea, "ComRes_Rea"), Value)
			End Set
		End Property

		Public Overridable Property ValRes_Rea As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValRes_Rea, "ValRes_Rea"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValRes_Rea, "ValRes_Rea"), Value)
			End Set
		End Property

		Public Overridable Property DataGera_REa As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataGera_REa, "DataGera_REa"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataGera_REa, "DataGera_REa"), Value)
			End Set
		End Property

		Public Overridable Property NumArq_Rea As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumArq_Rea, "NumArq_Rea"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumArq_Rea, "NumArq_Rea"), Value)
			End Set
		End Property

		Public Overridable Property Antecipado_Rea As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Antecipado_Rea, "Antecipado_Rea"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Antecipado_Rea, "Antecipado_Rea"), Value)
			End Set
		End Property

		Public Overridable Property StatusCarteira_Rea As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.StatusCarteira_Rea, "StatusCarteira_Rea"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.StatusCarteira_Rea, "StatusCarteira_Rea"), Value)
			End Set
		End Property

		Public Overridable Property ValDesc_Rea As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDesc_Rea, "ValDesc_Rea"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDesc_Rea, "ValDesc_Rea"), Value)
			End Set
		End Property

		Public Overridable Property ValRecebido_Rea As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValRecebido_Rea, "ValRecebido_Rea"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValRecebido_Rea, "ValRecebido_Rea"), Value)
			End Set
		End Property

		Public Overridable Property ValDescontoCondicional_Rea As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoCondicional_Rea, "ValDescontoCondicional_Rea"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDescontoCondicional_Rea, "ValDescontoCondicional_Rea"), Value)
			End Set
		End Property

		Public Overridable Property DataLimiteDescCond_Rea As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataLimiteDescCond_Rea, "DataLimiteDescCond_Rea"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataLimiteDescCond_Rea, "DataLimiteDescCond_Rea"), Value)
			End Set
		End Property
#End Region

#Region "String Properties"
		''' <summary>
		''' An empty string stands for NULL in both directions: a NULL column reads as String.Empty,
		''' and assigning String.Empty sets the column to NULL. Any other text goes through the
		''' typed setter after conversion.
		''' </summary>
		Public Overridable Property s_SeuNum_Rea As String
			Get
				' IsColumnNull is asked by name rather than through the cached slot, so this
				' literal must match the one passed to GetField two lines down. A mismatch would
				' test one column and read another.
				If MyBase.IsColumnNull("SeuNum_Rea") Then
					Return String.Empty
				Else
					' Reached only for a non-NULL value. The text that comes back is whatever
					' GetLongAsString formats.
					Return MyBase.GetLongAsString(MyBase.GetField(fields.SeuNum_Rea, "SeuNum_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				' The VB = operator on strings treats Nothing as equal to String.Empty, so
				' assigning Nothing through this property also sets the column to NULL rather than
				' failing.
				If String.Empty = Value Then
					MyBase.SetColumnNull("SeuNum_Rea")
				Else
					' The converted value goes through the Overridable typed property, so any
					' override of SeuNum_Rea in a derived class also sees values set as text.
					Me.SeuNum_Rea = MyBase.SetLongAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Banco_Rea As String
			Get
				If MyBase.IsColumnNull("Banco_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_Rea, "Banco_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Banco_Rea")
				Else
					' SetShortAsString turns the text into an Int16 before the typed setter runs.
					' Int16 holds -32768 to 32767, and nothing here checks the text against that
					' range first.
					Me.Banco_Rea = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumParcPrc_Rea As String
			Get
				If MyBase.IsColumnNull("NumParcPrc_Rea") Then
					Return String.Empty
				Else
					' GetIntegerAsString is shared by all five Int32 columns. Each passes its own
					' slot and literal, so copying this block for a new column means changing
					' both.
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcPrc_Rea, "NumParcPrc_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("NumParcPrc_Rea")
				Else
					Me.NumParcPrc_Rea = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' For the string columns TipoPrc_Rea and ObraPrc_Rea this means an empty value cannot be
		''' stored through these properties; it always becomes NULL.
		''' </summary>
		Public Overridable Property s_TipoPrc_Rea As String
			Get
				If MyBase.IsColumnNull("TipoPrc_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPrc_Rea, "TipoPrc_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("TipoPrc_Rea")
				Else
					' A non-empty value such as "ABC" passes through SetStringAsString to the
					' typed setter, while String.Empty or Nothing becomes NULL. So these two key
					' columns cannot be set to an empty string this way.
					Me.TipoPrc_Rea = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumParcGerPrc_Rea As String
			Get
				If MyBase.IsColumnNull("NumParcGerPrc_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGerPrc_Rea, "NumParcGerPrc_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("NumParcGerPrc_Rea")
				Else
					Me.NumParcGerPrc_Rea = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Empresa_rea As String
			Get
				If MyBase.IsColumnNull("Empresa_rea") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_rea, "Empresa_rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Empresa_rea")
				Else
					Me.Empresa_rea = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObraPrc_Rea As String
			Get
				If MyBase.IsColumnNull("ObraPrc_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPrc_Rea, "ObraPrc_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ObraPrc_Rea")
				Else
					Me.ObraPrc_Rea = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumVendPrc_Rea As String
			Get
				If MyBase.IsColumnNull("NumVendPrc_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVendPrc_Rea, "NumVendPrc_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("NumVendPrc_Rea")
				Else
					Me.NumVendPrc_Rea = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Agrupado_Rea As String
			Get
				If MyBase.IsColumnNull("Agrupado_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Agrupado_Rea, "Agrupado_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Agrupado_Rea")
				Else
					' SetByteAsString yields the Byte for the typed setter. Byte holds only 0 to
					' 255, so text outside that range cannot be represented in the column.
					Me.Agrupado_Rea = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataEmis_Rea As String
			Get
				If MyBase.IsColumnNull("DataEmis_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEmis_Rea, "DataEmis_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("DataEmis_Rea")
				Else
					' SetDateTimeAsString parses the text into a DateTime. The accepted formats
					' are set by that base method, not here.
					Me.DataEmis_Rea = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValorPar_Rea As String
			Get
				If MyBase.IsColumnNull("ValorPar_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorPar_Rea, "ValorPar_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ValorPar_Rea")
				Else
					' The Double columns follow the same path: the text is converted by
					' SetDoubleAsString and then stored through the Overridable ValorPar_Rea
					' property.
					Me.ValorPar_Rea = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Status_Rea As String
			Get
				If MyBase.IsColumnNull("Status_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Status_Rea, "Status_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Status_Rea")
				Else
					Me.Status_Rea = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ComRes_Rea As String
			Get
				If MyBase.IsColumnNull("ComRes_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ComRes_Rea, "ComRes_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ComRes_Rea")
				Else
					Me.ComRes_Rea = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValRes_Rea As String
			Get
				If MyBase.IsColumnNull("ValRes_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRes_Rea, "ValRes_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ValRes_Rea")
				Else
					Me.ValRes_Rea = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataGera_REa As String
			Get
				If MyBase.IsColumnNull("DataGera_REa") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataGera_REa, "DataGera_REa"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("DataGera_REa")
				Else
					Me.DataGera_REa = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumArq_Rea As String
			Get
				If MyBase.IsColumnNull("NumArq_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumArq_Rea, "NumArq_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("NumArq_Rea")
				Else
					Me.NumArq_Rea = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Antecipado_Rea As String
			Get
				If MyBase.IsColumnNull("Antecipado_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Antecipado_Rea, "Antecipado_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Antecipado_Rea")
				Else
					Me.Antecipado_Rea = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_StatusCarteira_Rea As String
			Get
				If MyBase.IsColumnNull("StatusCarteira_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusCarteira_Rea, "StatusCarteira_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("StatusCarteira_Rea")
				Else
					Me.StatusCarteira_Rea = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValDesc_Rea As String
			Get
				If MyBase.IsColumnNull("ValDesc_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDesc_Rea, "ValDesc_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ValDesc_Rea")
				Else
					Me.ValDesc_Rea = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValRecebido_Rea As String
			Get
				If MyBase.IsColumnNull("ValRecebido_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecebido_Rea, "ValRecebido_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ValRecebido_Rea")
				Else
					Me.ValRecebido_Rea = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValDescontoCondicional_Rea As String
			Get
				If MyBase.IsColumnNull("ValDescontoCondicional_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoCondicional_Rea, "ValDescontoCondicional_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ValDescontoCondicional_Rea")
				Else
					Me.ValDescontoCondicional_Rea = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataLimiteDescCond_Rea As String
			Get
				If MyBase.IsColumnNull("DataLimiteDescCond_Rea") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataLimiteDescCond_Rea, "DataLimiteDescCond_Rea"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("DataLimiteDescCond_Rea")
				Else
					Me.DataLimiteDescCond_Rea = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property
#End Region

		''' <summary>
		''' Created once per entity, so conditions added through it persist until WhereClauseReset
		''' is called.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				' Passing Me ties the clause to this entity, whose Query receives every condition
				' the clause registers.
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If

				Return _whereClause
			End Get
		End Property

		''' <summary>
		''' Created once per entity, so aggregates added through it persist until
		''' AggregateClauseReset is called.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' Same lazy creation as Where. The AggregateClause keeps a reference to this
				' entity for as long as it exists.
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If

				Return _aggregateClause
			End Get
		End Property

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for this entity's query. Each column property registers a condition
    ''' on first read and then returns the same one. TearOff registers a new condition on every
    ''' read, which is needed to place two conditions on one column, such as both ends of a range.
    ''' </summary>
    <ComVisible(False)>Public Class WhereClause

        ''' <summary>
        ''' The entity is typed as BusinessEntity. The clause and its TearOff use only its Query and
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' TearOffWhereParameter holds nothing but the back-reference to this clause, so
				' one shared instance is enough. Creating it lazily means entities that never
				' filter never build it.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read registers a condition through TearOff and caches it. Later reads return
		''' the same condition, so setting a value twice changes one condition instead of adding
		''' two.
		''' </summary>
		Public ReadOnly Property SeuNum_Rea() As WhereParameter 
			Get
				' Nothing here means no condition for this column has been registered through the
				' cached path since construction or the last WhereClauseReset.
				If _SeuNum_Rea_W Is Nothing Then
					_SeuNum_Rea_W = TearOff.SeuNum_Rea
				End If
				Return _SeuNum_Rea_W
			End Get
		End Property

		Public ReadOnly Property Banco_Rea() As WhereParameter 
			Get
				If _Banco_Rea_W Is Nothing Then
					_Banco_Rea_W = TearOff.Banco_Rea
				End If
				Return _Banco_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Rea() As WhereParameter 
			Get
				If _NumParcPrc_Rea_W Is Nothing Then
					_NumParcPrc_Rea_W = TearOff.NumParcPrc_Rea
				End If
				Return _NumParcPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Rea() As WhereParameter 
			Get
				If _TipoPrc_Rea_W Is Nothing Then
					_TipoPrc_Rea_W = TearOff.TipoPrc_Rea
				End If
				Return _TipoPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Rea() As WhereParameter 
			Get
				If _NumParcGerPrc_Rea_W Is Nothing Then
					_NumParcGerPrc_Rea_W = TearOff.NumParcGerPrc_Rea
				End If
				Return _NumParcGerPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property Empresa_rea() As WhereParameter 
			Get
				If _Empresa_rea_W Is Nothing Then
					_Empresa_rea_W = TearOff.Empresa_rea
				End If
				Return _Empresa_rea_W
			End Get
		End Property

		Public ReadOnly Property ObraPrc_Rea() As WhereParameter 
			Get
				If _ObraPrc_Rea_W Is Nothing Then
					_ObraPrc_Rea_W = TearOff.ObraPrc_Rea
				End If
				Return _ObraPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumVendPrc_Rea() As WhereParameter 
			Get
				If _NumVendPrc_Rea_W Is Nothing Then
					_NumVendPrc_Rea_W = TearOff.NumVendPrc_Rea
				End If
				Return _NumVendPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property Agrupado_Rea() As WhereParameter 
			Get
				If _Agrupado_Rea_W Is Nothing Then
					_Agrupado_Rea_W = TearOff.Agrupado_Rea
				End If
				Return _Agrupado_Rea_W
			End Get
		End Property

		''' <summary>
		''' Typical range use: read DataEmis_Rea here for one bound and TearOff.DataEmis_Rea for the
		''' other. Reading this property twice would return the same single condition, so the second
		''' bound would replace the first.
		''' </summary>
		Public ReadOnly Property DataEmis_Rea() As WhereParameter 
			Get
				If _DataEmis_Rea_W Is Nothing Then
					_DataEmis_Rea_W = TearOff.DataEmis_Rea
				End If
				Return _DataEmis_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValorPar_Rea() As WhereParameter 
			Get
				If _ValorPar_Rea_W Is Nothing Then
					_ValorPar_Rea_W = TearOff.ValorPar_Rea
				End If
				Return _ValorPar_Rea_W
			End Get
		End Property

		Public ReadOnly Property Status_Rea() As WhereParameter 
			Get
				If _Status_Rea_W Is Nothing Then
					_Status_Rea_W = TearOff.Status_Rea
				End If
				Return _Status_Rea_W
			End Get
		End Property

		Public ReadOnly Property ComRes_Rea() As WhereParameter 
			Get
				If _ComRes_Rea_W Is Nothing Then
					_ComRes_Rea_W = TearOff.ComRes_Rea
				End If
				Return _ComRes_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValRes_Rea() As WhereParameter 
			Get
				If _ValRes_Rea_W Is Nothing Then
					_ValRes_Rea_W = TearOff.ValRes_Rea
				End If
				Return _ValRes_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataGera_REa() As WhereParameter 
			Get
				If _DataGera_REa_W Is Nothing Then
					_DataGera_REa_W = TearOff.DataGera_REa
				End If
				Return _DataGera_REa_W
			End Get
		End Property

		Public ReadOnly Property NumArq_Rea() As WhereParameter 
			Get
				If _NumArq_Rea_W Is Nothing Then
					_NumArq_Rea_W = TearOff.NumArq_Rea
				End If
				Return _NumArq_Rea_W
			End Get
		End Property

		Public ReadOnly Property Antecipado_Rea() As WhereParameter 
			Get
				If _Antecipado_Rea_W Is Nothing Then
					_Antecipado_Rea_W = TearOff.Antecipado_Rea
				End If
				Return _Antecipado_Rea_W
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_Rea() As WhereParameter 
			Get
				If _StatusCarteira_Rea_W Is Nothing Then
					_StatusCarteira_Rea_W = TearOff.StatusCarteira_Rea
				End If
				Return _StatusCarteira_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValDesc_Rea() As WhereParameter 
			Get
				If _ValDesc_Rea_W Is Nothing Then
					_ValDesc_Rea_W = TearOff.ValDesc_Rea
				End If
				Return _ValDesc_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValRecebido_Rea() As WhereParameter 
			Get
				If _ValRecebido_Rea_W Is Nothing Then
					_ValRecebido_Rea_W = TearOff.ValRecebido_Rea
				End If
				Return _ValRecebido_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_Rea() As WhereParameter 
			Get
				If _ValDescontoCondicional_Rea_W Is Nothing Then
					_ValDescontoCondicional_Rea_W = TearOff.ValDescontoCondicional_Rea
				End If
				Return _ValDescontoCondicional_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_Rea() As WhereParameter 
			Get
				If _DataLimiteDescCond_Rea_W Is Nothing Then
					_DataLimiteDescCond_Rea_W = TearOff.DataLimiteDescCond_Rea
				End If
				Return _DataLimiteDescCond_Rea_W
			End Get
		End Property

		''' <summary>
		''' The cached conditions and the query's registered ones are cleared together. Clearing
		''' only the cache would leave old conditions in the query, and clearing only the query
		''' would let the cached properties hand back conditions the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		' The list here has to name every _W field declared below. A field left out would keep
		' handing back its old condition after the flush, and that condition would no longer be in
		' the query.
		_SeuNum_Rea_W = Nothing
		_Banco_Rea_W = Nothing
		_NumParcPrc_Rea_W = Nothing
		_TipoPrc_Rea_W = Nothing
		_NumParcGerPrc_Rea_W = Nothing
		_Empresa_rea_W = Nothing
		_ObraPrc_Rea_W = Nothing
		_NumVendPrc_Rea_W = Nothing
		_Agrupado_Rea_W = Nothing
		_DataEmis_Rea_W = Nothing
		_ValorPar_Rea_W = Nothing
		_Status_Rea_W = Nothing
		_ComRes_Rea_W = Nothing
		_ValRes_Rea_W = Nothing
		_DataGera_REa_W = Nothing
		_NumArq_Rea_W = Nothing
		_Antecipado_Rea_W = Nothing
		_StatusCarteira_Rea_W = Nothing
		_ValDesc_Rea_W = Nothing
		_ValRecebido_Rea_W = Nothing
		_ValDescontoCondicional_Rea_W = Nothing
		_DataLimiteDescCond_Rea_W = Nothing
			' _tearOff is not cleared. It holds no per-column state, so it stays valid after the
			' flush and keeps registering into the same query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' One cache slot per column, paired by name with the property above that fills it.
		''' </summary>
		Private _SeuNum_Rea_W As WhereParameter = Nothing
		Private _Banco_Rea_W As WhereParameter = Nothing
		Private _NumParcPrc_Rea_W As WhereParameter = Nothing
		Private _TipoPrc_Rea_W As WhereParameter = Nothing
		Private _NumParcGerPrc_Rea_W As WhereParameter = Nothing
		Private _Empresa_rea_W As WhereParameter = Nothing
		Private _ObraPrc_Rea_W As WhereParameter = Nothing
		Private _NumVendPrc_Rea_W As WhereParameter = Nothing
		Private _Agrupado_Rea_W As WhereParameter = Nothing
		Private _DataEmis_Rea_W As WhereParameter = Nothing
		Private _ValorPar_Rea_W As WhereParameter = Nothing
		Private _Status_Rea_W As WhereParameter = Nothing
		Private _ComRes_Rea_W As WhereParameter = Nothing
		Private _ValRes_Rea_W As WhereParameter = Nothing
		Private _DataGera_REa_W As WhereParameter = Nothing
		Private _NumArq_Rea_W As WhereParameter = Nothing
		Private _Antecipado_Rea_W As WhereParameter = Nothing
		Private _StatusCarteira_Rea_W As WhereParameter = Nothing
		Private _ValDesc_Rea_W As WhereParameter = Nothing
		Private _ValRecebido_Rea_W As WhereParameter = Nothing
		Private _ValDescontoCondicional_Rea_W As WhereParameter = Nothing
		Private _DataLimiteDescCond_Rea_W As WhereParameter = Nothing


		''' <summary>
		''' Private, yet TearOffWhereParameter reads it through _clause._entity. VB allows this
		''' because that class is nested inside this one.
		''' </summary>
		Private _entity As BusinessEntity

		''' <summary>
		''' Backing field for TearOff. It is Nothing until first read and is never reset.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	
	''' <summary>
	''' Every property read creates a WhereParameter and adds it to the query under QuerySource.
	''' Reading one twice adds two conditions.
	''' </summary>
	<ComVisible(False)>Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the clause only to reach its entity. No condition is cached in this class.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property SeuNum_Rea() As WhereParameter
			Get
				' The column name comes from ColumnNames and the parameter from a fresh Parameters
				' read, so each condition owns its own parameter object.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNum_Rea, Parameters.SeuNum_Rea)
				' Registered against QuerySource, which the _RecebAuto constructor set to
				' "RecebAuto". The condition is added to the query as soon as this property is
				' read, before the caller sets anything on it.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_Rea, Parameters.Banco_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcPrc_Rea, Parameters.NumParcPrc_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPrc_Rea, Parameters.TipoPrc_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGerPrc_Rea, Parameters.NumParcGerPrc_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rea, Parameters.Empresa_rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraPrc_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraPrc_Rea, Parameters.ObraPrc_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVendPrc_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVendPrc_Rea, Parameters.NumVendPrc_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Agrupado_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Agrupado_Rea, Parameters.Agrupado_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEmis_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEmis_Rea, Parameters.DataEmis_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorPar_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPar_Rea, Parameters.ValorPar_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_Rea, Parameters.Status_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ComRes_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ComRes_Rea, Parameters.ComRes_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValRes_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRes_Rea, Parameters.ValRes_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataGera_REa() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataGera_REa, Parameters.DataGera_REa)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumArq_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumArq_Rea, Parameters.NumArq_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Antecipado_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Antecipado_Rea, Parameters.Antecipado_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusCarteira_Rea, Parameters.StatusCarteira_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDesc_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDesc_Rea, Parameters.ValDesc_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValRecebido_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecebido_Rea, Parameters.ValRecebido_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDescontoCondicional_Rea, Parameters.ValDescontoCondicional_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_Rea() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataLimiteDescCond_Rea, Parameters.DataLimiteDescCond_Rea)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


			Private _clause as WhereClause
		End Class
		End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, for aggregate columns. A column property registers once and is
    ''' then cached; TearOff registers a new aggregate on every read.
    ''' </summary>
    <ComVisible(False)>Public Class AggregateClause

        ''' <summary>
        ''' Holds the entity whose Query receives every aggregate registered through this clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Like the where TearOff, this holds only a back-reference, so one lazily created
				' instance is shared by all reads.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property SeuNum_Rea() As AggregateParameter 
			Get
				' The first read registers the aggregate through TearOff. Later reads return the
				' cached one until AggregateClauseReset runs.
				If _SeuNum_Rea_W Is Nothing Then
					_SeuNum_Rea_W = TearOff.SeuNum_Rea
				End If
				Return _SeuNum_Rea_W
			End Get
		End Property

		Public ReadOnly Property Banco_Rea() As AggregateParameter 
			Get
				If _Banco_Rea_W Is Nothing Then
					_Banco_Rea_W = TearOff.Banco_Rea
				End If
				Return _Banco_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Rea() As AggregateParameter 
			Get
				If _NumParcPrc_Rea_W Is Nothing Then
					_NumParcPrc_Rea_W = TearOff.NumParcPrc_Rea
				End If
				Return _NumParcPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Rea() As AggregateParameter 
			Get
				If _TipoPrc_Rea_W Is Nothing Then
					_TipoPrc_Rea_W = TearOff.TipoPrc_Rea
				End If
				Return _TipoPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Rea() As AggregateParameter 
			Get
				If _NumParcGerPrc_Rea_W Is Nothing Then
					_NumParcGerPrc_Rea_W = TearOff.NumParcGerPrc_Rea
				End If
				Return _NumParcGerPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property Empresa_rea() As AggregateParameter 
			Get
				If _Empresa_rea_W Is Nothing Then
					_Empresa_rea_W = TearOff.Empresa_rea
				End If
				Return _Empresa_rea_W
			End Get
		End Property

		Public ReadOnly Property ObraPrc_Rea() As AggregateParameter 
			Get
				If _ObraPrc_Rea_W Is Nothing Then
					_ObraPrc_Rea_W = TearOff.ObraPrc_Rea
				End If
				Return _ObraPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumVendPrc_Rea() As AggregateParameter 
			Get
				If _NumVendPrc_Rea_W Is Nothing Then
					_NumVendPrc_Rea_W = TearOff.NumVendPrc_Rea
				End If
				Return _NumVendPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property Agrupado_Rea() As AggregateParameter 
			Get
				If _Agrupado_Rea_W Is Nothing Then
					_Agrupado_Rea_W = TearOff.Agrupado_Rea
				End If
				Return _Agrupado_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataEmis_Rea() As AggregateParameter 
			Get
				If _DataEmis_Rea_W Is Nothing Then
					_DataEmis_Rea_W = TearOff.DataEmis_Rea
				End If
				Return _DataEmis_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValorPar_Rea() As AggregateParameter 
			Get
				If _ValorPar_Rea_W Is Nothing Then
					_ValorPar_Rea_W = TearOff.ValorPar_Rea
				End If
				Return _ValorPar_Rea_W
			End Get
		End Property

		Public ReadOnly Property Status_Rea() As AggregateParameter 
			Get
				If _Status_Rea_W Is Nothing Then
					_Status_Rea_W = TearOff.Status_Rea
				End If
				Return _Status_Rea_W
			End Get
		End Property

		Public ReadOnly Property ComRes_Rea() As AggregateParameter 
			Get
				If _ComRes_Rea_W Is Nothing Then
					_ComRes_Rea_W = TearOff.ComRes_Rea
				End If
				Return _ComRes_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValRes_Rea() As AggregateParameter 
			Get
				If _ValRes_Rea_W Is Nothing Then
					_ValRes_Rea_W = TearOff.ValRes_Rea
				End If
				Return _ValRes_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataGera_REa() As AggregateParameter 
			Get
				If _DataGera_REa_W Is Nothing Then
					_DataGera_REa_W = TearOff.DataGera_REa
				End If
				Return _DataGera_REa_W
			End Get
		End Property

		Public ReadOnly Property NumArq_Rea() As AggregateParameter 
			Get
				If _NumArq_Rea_W Is Nothing Then
					_NumArq_Rea_W = TearOff.NumArq_Rea
				End If
				Return _NumArq_Rea_W
			End Get
		End Property

		Public ReadOnly Property Antecipado_Rea() As AggregateParameter 
			Get
				If _Antecipado_Rea_W Is Nothing Then
					_Antecipado_Rea_W = TearOff.Antecipado_Rea
				End If
				Return _Antecipado_Rea_W
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_Rea() As AggregateParameter 
			Get
				If _StatusCarteira_Rea_W Is Nothing Then
					_StatusCarteira_Rea_W = TearOff.StatusCarteira_Rea
				End If
				Return _StatusCarteira_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValDesc_Rea() As AggregateParameter 
			Get
				If _ValDesc_Rea_W Is Nothing Then
					_ValDesc_Rea_W = TearOff.ValDesc_Rea
				End If
				Return _ValDesc_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValRecebido_Rea() As AggregateParameter 
			Get
				If _ValRecebido_Rea_W Is Nothing Then
					_ValRecebido_Rea_W = TearOff.ValRecebido_Rea
				End If
				Return _ValRecebido_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_Rea() As AggregateParameter 
			Get
				If _ValDescontoCondicional_Rea_W Is Nothing Then
					_ValDescontoCondicional_Rea_W = TearOff.ValDescontoCondicional_Rea
				End If
				Return _ValDescontoCondicional_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_Rea() As AggregateParameter 
			Get
				If _DataLimiteDescCond_Rea_W Is Nothing Then
					_DataLimiteDescCond_Rea_W = TearOff.DataLimiteDescCond_Rea
				End If
				Return _DataLimiteDescCond_Rea_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregates and flushes them from the query together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Must list every _W field declared below, as in WhereClauseReset. An omitted field would
		' keep returning its cached aggregate after the flush.
		_SeuNum_Rea_W = Nothing
		_Banco_Rea_W = Nothing
		_NumParcPrc_Rea_W = Nothing
		_TipoPrc_Rea_W = Nothing
		_NumParcGerPrc_Rea_W = Nothing
		_Empresa_rea_W = Nothing
		_ObraPrc_Rea_W = Nothing
		_NumVendPrc_Rea_W = Nothing
		_Agrupado_Rea_W = Nothing
		_DataEmis_Rea_W = Nothing
		_ValorPar_Rea_W = Nothing
		_Status_Rea_W = Nothing
		_ComRes_Rea_W = Nothing
		_ValRes_Rea_W = Nothing
		_DataGera_REa_W = Nothing
		_NumArq_Rea_W = Nothing
		_Antecipado_Rea_W = Nothing
		_StatusCarteira_Rea_W = Nothing
		_ValDesc_Rea_W = Nothing
		_ValRecebido_Rea_W = Nothing
		_ValDescontoCondicional_Rea_W = Nothing
		_DataLimiteDescCond_Rea_W = Nothing
			' Only aggregate state is touched here. The where caches and the joins list are left
			' as they are.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' These use the _W suffix like the where caches but hold AggregateParameter objects.
		''' </summary>
		Private _SeuNum_Rea_W As AggregateParameter = Nothing
		Private _Banco_Rea_W As AggregateParameter = Nothing
		Private _NumParcPrc_Rea_W As AggregateParameter = Nothing
		Private _TipoPrc_Rea_W As AggregateParameter = Nothing
		Private _NumParcGerPrc_Rea_W As AggregateParameter = Nothing
		Private _Empresa_rea_W As AggregateParameter = Nothing
		Private _ObraPrc_Rea_W As AggregateParameter = Nothing
		Private _NumVendPrc_Rea_W As AggregateParameter = Nothing
		Private _Agrupado_Rea_W As AggregateParameter = Nothing
		Private _DataEmis_Rea_W As AggregateParameter = Nothing
		Private _ValorPar_Rea_W As AggregateParameter = Nothing
		Private _Status_Rea_W As AggregateParameter = Nothing
		Private _ComRes_Rea_W As AggregateParameter = Nothing
		Private _ValRes_Rea_W As AggregateParameter = Nothing
		Private _DataGera_REa_W As AggregateParameter = Nothing
		Private _NumArq_Rea_W As AggregateParameter = Nothing
		Private _Antecipado_Rea_W As AggregateParameter = Nothing
		Private _StatusCarteira_Rea_W As AggregateParameter = Nothing
		Private _ValDesc_Rea_W As AggregateParameter = Nothing
		Private _ValRecebido_Rea_W As AggregateParameter = Nothing
		Private _ValDescontoCondicional_Rea_W As AggregateParameter = Nothing
		Private _DataLimiteDescCond_Rea_W As AggregateParameter = Nothing


		''' <summary>
		''' Read by the nested TearOffAggregateParameter through _clause._entity.
		''' </summary>
		Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter

	''' <summary>
	''' Every property read creates an AggregateParameter and adds it to the query. Unlike where
	''' conditions, these are added without the QuerySource argument.
	''' </summary>
	<ComVisible(False)>Public Class TearOffAggregateParameter

			''' <summary>
			''' Stores the owning clause. Each property below goes through it to reach the entity's
			''' Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property SeuNum_Rea() As AggregateParameter
			Get
				' Built from the same ColumnNames constant and a fresh Parameters object as the
				' where version. No QuerySource is passed when it is registered on the next line.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNum_Rea, Parameters.SeuNum_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_Rea, Parameters.Banco_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcPrc_Rea, Parameters.NumParcPrc_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPrc_Rea, Parameters.TipoPrc_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGerPrc_Rea, Parameters.NumParcGerPrc_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rea, Parameters.Empresa_rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraPrc_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraPrc_Rea, Parameters.ObraPrc_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVendPrc_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVendPrc_Rea, Parameters.NumVendPrc_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Agrupado_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Agrupado_Rea, Parameters.Agrupado_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEmis_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEmis_Rea, Parameters.DataEmis_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorPar_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPar_Rea, Parameters.ValorPar_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_Rea, Parameters.Status_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ComRes_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComRes_Rea, Parameters.ComRes_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValRes_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRes_Rea, Parameters.ValRes_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataGera_REa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataGera_REa, Parameters.DataGera_REa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumArq_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumArq_Rea, Parameters.NumArq_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Antecipado_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Antecipado_Rea, Parameters.Antecipado_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusCarteira_Rea, Parameters.StatusCarteira_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDesc_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDesc_Rea, Parameters.ValDesc_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValRecebido_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecebido_Rea, Parameters.ValRecebido_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDescontoCondicional_Rea, Parameters.ValDescontoCondicional_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_Rea() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataLimiteDescCond_Rea, Parameters.DataLimiteDescCond_Rea)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		End Class
#End Region	

	''' <summary>
	''' Builds a positional INSERT covering every column that CreateParameters appends, in that same
	''' order. The "?" markers bind by position, so the column list and the parameter collection
	''' must stay in step.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command 
		' A new Command on each call, so the parameters CreateParameters appends never mix with
		' those of an earlier command.
		Dim cmd As UAUADODB.Command = New CommandClass
		Dim sbParameterNames As StringBuilder = New StringBuilder
		Dim sbParameterValues As StringBuilder = New StringBuilder
		' adCmdText makes the provider treat CommandText as SQL text rather than as a table or
		' procedure name.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Must run before the loop, because the loop builds both lists from the parameters the
		' command already holds.
		CreateParameters(cmd)

		' Each parameter name becomes a column name by dropping "@". For example, "@SeuNum_Rea"
		' yields "[SeuNum_Rea]," and adds "?," to the values list.
		For Each p As UAUADODB.Parameter in cmd.Parameters
			' Brackets quote each column name. After the 22 passes, the names list starts
			' "[SeuNum_Rea],[Banco_Rea]," and ends "[DataLimiteDescCond_Rea],", and the values
			' list is 22 copies of "?,".
			sbParameterNames.Append("[")
			sbParameterNames.Append(p.Name.Replace("@",""))
			sbParameterNames.Append("],")
			sbParameterValues.Append("?,")
		Next

		' ToString(0, Length - 1) cuts the trailing comma from both lists. This relies on at least
		' one parameter being present; CreateParameters always appends 22, giving 22 columns and
		' 22 markers.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource , _
				sbParameterNames.ToString(0, sbParameterNames.Length -1) , _
				sbParameterValues.ToString(0, sbParameterValues.Length-1)) 

		Return cmd
	End Function


	''' <summary>
	''' Uses the same full parameter set as the insert, so the UPDATE text built by the base class
	''' receives all 22 values in the CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The same 22 parameters as the insert are appended before the text is built, because
		' GetSQLUpdate receives the filled collection.
		CreateParameters(cmd)
		' The UPDATE text comes from the base class. This method supplies only the command type
		' and the parameters.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' The delete needs only the eight key parameters, appended in the same order as the first
	''' eight in CreateParameters and as the dictionary in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sbParms As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New CommandClass
		Dim p As UAUADODB.Parameter 

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the eight key parameters are appended, SeuNum_Rea first. CriaDeclaracaoParametros
		' below reads them from the command, so they must be in place before that call.
		cmd.Parameters.Append(Parameters.SeuNum_Rea)
		cmd.Parameters.Append(Parameters.Banco_Rea)
		cmd.Parameters.Append(Parameters.NumParcPrc_Rea)
		cmd.Parameters.Append(Parameters.TipoPrc_Rea)
		cmd.Parameters.Append(Parameters.NumParcGerPrc_Rea)
		cmd.Parameters.Append(Parameters.Empresa_rea)
		cmd.Parameters.Append(Parameters.ObraPrc_Rea)
		cmd.Parameters.Append(Parameters.NumVendPrc_Rea)
		' The text from CriaDeclaracaoParametros is placed first, and the DELETE statement is
		' appended after it in one command text.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The key condition comes from the same base method that LoadByPrimaryKey uses, joined
		' after "WHERE " in the same way.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey() 

		Return (cmd)
	End Function

	''' <summary>
	''' Fixes the parameter order for insert and update: the eight key columns first, then the rest.
	''' Adding a column means adding a line here, and its position sets its place in the INSERT
	''' column list.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' The order of these Append calls is the one place that fixes parameter order for insert
		' and update. Moving a line reorders the INSERT column list and the positional markers
		' together.
		cmd.Parameters.Append(Parameters.SeuNum_Rea)
		cmd.Parameters.Append(Parameters.Banco_Rea)
		cmd.Parameters.Append(Parameters.NumParcPrc_Rea)
		cmd.Parameters.Append(Parameters.TipoPrc_Rea)
		cmd.Parameters.Append(Parameters.NumParcGerPrc_Rea)
		cmd.Parameters.Append(Parameters.Empresa_rea)
		cmd.Parameters.Append(Parameters.ObraPrc_Rea)
		cmd.Parameters.Append(Parameters.NumVendPrc_Rea)
		' The non-key columns start here. Each line's position also sets its place in the
		' collection passed to GetSQLUpdate.
		cmd.Parameters.Append(Parameters.Agrupado_Rea)
		cmd.Parameters.Append(Parameters.DataEmis_Rea)
		cmd.Parameters.Append(Parameters.ValorPar_Rea)
		cmd.Parameters.Append(Parameters.Status_Rea)
		cmd.Parameters.Append(Parameters.ComRes_Rea)
		cmd.Parameters.Append(Parameters.ValRes_Rea)
		cmd.Parameters.Append(Parameters.DataGera_REa)
		cmd.Parameters.Append(Parameters.NumArq_Rea)
		cmd.Parameters.Append(Parameters.Antecipado_Rea)
		cmd.Parameters.Append(Parameters.StatusCarteira_Rea)
		cmd.Parameters.Append(Parameters.ValDesc_Rea)
		cmd.Parameters.Append(Parameters.ValRecebido_Rea)
		cmd.Parameters.Append(Parameters.ValDescontoCondicional_Rea)
		cmd.Parameters.Append(Parameters.DataLimiteDescCond_Rea)
	End Sub

	''' <summary>
	''' Dim keys(7) gives eight slots, 0 to 7, because VB array bounds are inclusive. This list is
	''' in alphabetical order, which differs from the parameter order in CreateParameters and
	''' GetDeleteCommand; it matches the argument order of LoadByPrimaryKey and Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Bounds 0 to 7 must stay in step with the eight keys. A ninth key would need Dim keys(8)
		' and another assignment.
		Dim keys(7) As String 
		keys(0) = "Banco_Rea"
		keys(1) = "Empresa_rea"
		keys(2) = "NumParcGerPrc_Rea"
		keys(3) = "NumParcPrc_Rea"
		keys(4) = "NumVendPrc_Rea"
		keys(5) = "ObraPrc_Rea"
		keys(6) = "SeuNum_Rea"
		keys(7) = "TipoPrc_Rea"
        ' A new array is built on each call, so a caller changing the returned array does not
        ' affect the next call.
        Return keys
	End Function

	''' <summary>
	''' Moves the cursor by stepping from the first row, so the cost grows with Index. Index is
	''' zero-based: 0 or any negative value leaves the cursor on the first row, 2 calls MoveNext
	''' twice and lands on the third row. Any Index at or past RowCount steps RowCount - 1 times,
	''' which leaves the cursor on the last row. For example, with 5 rows, Item(7) makes 4 moves.
	''' </summary>
	Public Sub Item( Index As Integer )
        ' This branch is checked first, so with zero rows every Index lands here. The loop then
        ' runs no times and the cursor stays where Rewind put it.
        If Index >= Me.RowCount Then
            ' Rewind comes first, then the steps, so the result does not depend on where the
            ' cursor was before the call.
            Me.Rewind()
            ' The bound RowCount - 2 is evaluated once, when the loop starts. With one row it is
            ' -1, so no moves are made and the cursor stays on the only row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Reached only when Index is below RowCount. Zero and negative values both stop at the
            ' first row after Rewind.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Makes Index moves, one row each. Index 1 makes one MoveNext and lands on the
                ' second row, and Index 4 with 5 rows lands on the fifth.
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
	End Sub
	
		''' <summary>
		''' Created once per entity and registered with the query on first access. Later reads
		''' return the same list, so joins added through it are the ones the query uses.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				' The proxy is created and handed to the query in the same step, so the query
				' holds the same list object that this property returns.
				If _joins Is Nothing Then
					_joins = new JoinsProxy()
					' Runs once per entity, on first access. Later reads skip it and return the
					' stored proxy.
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property
		
		''' <summary>
		''' Nothing until Joins is first read.
		''' </summary>
		Private _joins As JoinsProxy = Nothing
		
		''' <summary>
		''' Wraps one JoinParameter so that conditions can be added per column by name. All state
		''' that matters is kept in the wrapped JoinParameter.
		''' </summary>
		<ComVisible(False)>Public class JoinClause
			''' <summary>
			''' The wrapped JoinParameter is the shared state. This wrapper adds only per-column
			''' caches and the TearOff.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				_joinparameter = JParameter
			End Sub
		
		''' <summary>
		''' Built once per wrapper around the same JoinParameter, so it sees every condition already
		''' stored there.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' Built around the same JoinParameter as this wrapper, so conditions made through
				' TearOff land in that parameter's JoinConditions.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are recorded on the JoinParameter, so they are shared by every wrapper
		''' for the same alias.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears the result columns on the wrapped JoinParameter, which every wrapper for the same
		''' alias shares.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Removes every condition from the wrapped JoinParameter. The per-column caches of this
		''' wrapper are also set back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clears the whole dictionary, including alias-qualified entries added through
			' AddJoinCondition, not only the per-column ones cached below. Other JoinClause
			' wrappers around the same JoinParameter keep their own caches, and this call does not
			' reset them.
			_joinparameter.JoinConditions.Clear()
			_SeuNum_Rea_J = Nothing
			_Banco_Rea_J = Nothing
			_NumParcPrc_Rea_J = Nothing
			_TipoPrc_Rea_J = Nothing
			_NumParcGerPrc_Rea_J = Nothing
			_Empresa_rea_J = Nothing
			_ObraPrc_Rea_J = Nothing
			_NumVendPrc_Rea_J = Nothing
			_Agrupado_Rea_J = Nothing
			_DataEmis_Rea_J = Nothing
			_ValorPar_Rea_J = Nothing
			_Status_Rea_J = Nothing
			_ComRes_Rea_J = Nothing
			_ValRes_Rea_J = Nothing
			_DataGera_REa_J = Nothing
			_NumArq_Rea_J = Nothing
			_Antecipado_Rea_J = Nothing
			_StatusCarteira_Rea_J = Nothing
			_ValDesc_Rea_J = Nothing
			_ValRecebido_Rea_J = Nothing
			_ValDescontoCondicional_Rea_J = Nothing
			_DataLimiteDescCond_Rea_J = Nothing
		End Sub
		
		''' <summary>
		''' Returns the condition for the column, creating and registering one only if its key is
		''' not yet present in the wrapped JoinParameter.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim cond As JoinCondition
			Dim columnName As String

			' Without a source clause, the key is the bare column name, the same key the TearOff
			' properties use, so both paths share one condition per column. For example,
			' Parameters.Banco_Rea gives "Banco_Rea".
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@","")
			Else
				' With a source clause, the key is qualified by that clause's alias. For
				' JoinedAlias "R2" and Parameters.Banco_Rea it is "[R2].[Banco_Rea]", which
				' differs from the bare key, so it gets a separate condition.
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			' An existing entry is returned as it is, and the Operand argument has no effect on
			' it. Calling twice with different operands therefore yields the condition created by
			' the first call.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				cond = _joinparameter.JoinConditions(columnName)
			Else
				' New conditions here are created with the given operand.
				cond = New JoinCondition(columnName, ColumnParameter , "" , Operand, False, Nothing, Nothing)
				' The last JoinCondition argument is Nothing on this path, while the TearOff
				' properties pass "RecebAuto".
				_joinparameter.AddJoinCondition(cond)
			End If

			Return cond
			
					
		End Function
		
		Public ReadOnly Property SeuNum_Rea() As JoinCondition 
			Get
				' There are two levels of reuse: this wrapper's cache, and below it the dictionary
				' lookup in TearOff. A new wrapper with an empty cache still gets the stored
				' condition from the dictionary.
				If _SeuNum_Rea_J Is Nothing Then
					_SeuNum_Rea_J = TearOff.SeuNum_Rea
				End If
				Return _SeuNum_Rea_J
			End Get
		End Property

		Public ReadOnly Property Banco_Rea() As JoinCondition 
			Get
				If _Banco_Rea_J Is Nothing Then
					_Banco_Rea_J = TearOff.Banco_Rea
				End If
				Return _Banco_Rea_J
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Rea() As JoinCondition 
			Get
				If _NumParcPrc_Rea_J Is Nothing Then
					_NumParcPrc_Rea_J = TearOff.NumParcPrc_Rea
				End If
				Return _NumParcPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Rea() As JoinCondition 
			Get
				If _TipoPrc_Rea_J Is Nothing Then
					_TipoPrc_Rea_J = TearOff.TipoPrc_Rea
				End If
				Return _TipoPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Rea() As JoinCondition 
			Get
				If _NumParcGerPrc_Rea_J Is Nothing Then
					_NumParcGerPrc_Rea_J = TearOff.NumParcGerPrc_Rea
				End If
				Return _NumParcGerPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property Empresa_rea() As JoinCondition 
			Get
				If _Empresa_rea_J Is Nothing Then
					_Empresa_rea_J = TearOff.Empresa_rea
				End If
				Return _Empresa_rea_J
			End Get
		End Property

		Public ReadOnly Property ObraPrc_Rea() As JoinCondition 
			Get
				If _ObraPrc_Rea_J Is Nothing Then
					_ObraPrc_Rea_J = TearOff.ObraPrc_Rea
				End If
				Return _ObraPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property NumVendPrc_Rea() As JoinCondition 
			Get
				If _NumVendPrc_Rea_J Is Nothing Then
					_NumVendPrc_Rea_J = TearOff.NumVendPrc_Rea
				End If
				Return _NumVendPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property Agrupado_Rea() As JoinCondition 
			Get
				If _Agrupado_Rea_J Is Nothing Then
					_Agrupado_Rea_J = TearOff.Agrupado_Rea
				End If
				Return _Agrupado_Rea_J
			End Get
		End Property

		Public ReadOnly Property DataEmis_Rea() As JoinCondition 
			Get
				If _DataEmis_Rea_J Is Nothing Then
					_DataEmis_Rea_J = TearOff.DataEmis_Rea
				End If
				Return _DataEmis_Rea_J
			End Get
		End Property

		Public ReadOnly Property ValorPar_Rea() As JoinCondition 
			Get
				If _ValorPar_Rea_J Is Nothing Then
					_ValorPar_Rea_J = TearOff.ValorPar_Rea
				End If
				Return _ValorPar_Rea_J
			End Get
		End Property

		Public ReadOnly Property Status_Rea() As JoinCondition 
			Get
				If _Status_Rea_J Is Nothing Then
					_Status_Rea_J = TearOff.Status_Rea
				End If
				Return _Status_Rea_J
			End Get
		End Property

		Public ReadOnly Property ComRes_Rea() As JoinCondition 
			Get
				If _ComRes_Rea_J Is Nothing Then
					_ComRes_Rea_J = TearOff.ComRes_Rea
				End If
				Return _ComRes_Rea_J
			End Get
		End Property

		Public ReadOnly Property ValRes_Rea() As JoinCondition 
			Get
				If _ValRes_Rea_J Is Nothing Then
					_ValRes_Rea_J = TearOff.ValRes_Rea
				End If
				Return _ValRes_Rea_J
			End Get
		End Property

		Public ReadOnly Property DataGera_REa() As JoinCondition 
			Get
				If _DataGera_REa_J Is Nothing Then
					_DataGera_REa_J = TearOff.DataGera_REa
				End If
				Return _DataGera_REa_J
			End Get
		End Property

		Public ReadOnly Property NumArq_Rea() As JoinCondition 
			Get
				If _NumArq_Rea_J Is Nothing Then
					_NumArq_Rea_J = TearOff.NumArq_Rea
				End If
				Return _NumArq_Rea_J
			End Get
		End Property

		Public ReadOnly Property Antecipado_Rea() As JoinCondition 
			Get
				If _Antecipado_Rea_J Is Nothing Then
					_Antecipado_Rea_J = TearOff.Antecipado_Rea
				End If
				Return _Antecipado_Rea_J
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_Rea() As JoinCondition 
			Get
				If _StatusCarteira_Rea_J Is Nothing Then
					_StatusCarteira_Rea_J = TearOff.StatusCarteira_Rea
				End If
				Return _StatusCarteira_Rea_J
			End Get
		End Property

		Public ReadOnly Property ValDesc_Rea() As JoinCondition 
			Get
				If _ValDesc_Rea_J Is Nothing Then
					_ValDesc_Rea_J = TearOff.ValDesc_Rea
				End If
				Return _ValDesc_Rea_J
			End Get
		End Property

		Public ReadOnly Property ValRecebido_Rea() As JoinCondition 
			Get
				If _ValRecebido_Rea_J Is Nothing Then
					_ValRecebido_Rea_J = TearOff.ValRecebido_Rea
				End If
				Return _ValRecebido_Rea_J
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_Rea() As JoinCondition 
			Get
				If _ValDescontoCondicional_Rea_J Is Nothing Then
					_ValDescontoCondicional_Rea_J = TearOff.ValDescontoCondicional_Rea
				End If
				Return _ValDescontoCondicional_Rea_J
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_Rea() As JoinCondition 
			Get
				If _DataLimiteDescCond_Rea_J Is Nothing Then
					_DataLimiteDescCond_Rea_J = TearOff.DataLimiteDescCond_Rea
				End If
				Return _DataLimiteDescCond_Rea_J
			End Get
		End Property


			''' <summary>
			''' Per-wrapper caches. JoinsProxy builds a new JoinClause on each lookup, so these
			''' start empty every time.
			''' </summary>
			Private _SeuNum_Rea_J As JoinCondition = Nothing
			Private _Banco_Rea_J As JoinCondition = Nothing
			Private _NumParcPrc_Rea_J As JoinCondition = Nothing
			Private _TipoPrc_Rea_J As JoinCondition = Nothing
			Private _NumParcGerPrc_Rea_J As JoinCondition = Nothing
			Private _Empresa_rea_J As JoinCondition = Nothing
			Private _ObraPrc_Rea_J As JoinCondition = Nothing
			Private _NumVendPrc_Rea_J As JoinCondition = Nothing
			Private _Agrupado_Rea_J As JoinCondition = Nothing
			Private _DataEmis_Rea_J As JoinCondition = Nothing
			Private _ValorPar_Rea_J As JoinCondition = Nothing
			Private _Status_Rea_J As JoinCondition = Nothing
			Private _ComRes_Rea_J As JoinCondition = Nothing
			Private _ValRes_Rea_J As JoinCondition = Nothing
			Private _DataGera_REa_J As JoinCondition = Nothing
			Private _NumArq_Rea_J As JoinCondition = Nothing
			Private _Antecipado_Rea_J As JoinCondition = Nothing
			Private _StatusCarteira_Rea_J As JoinCondition = Nothing
			Private _ValDesc_Rea_J As JoinCondition = Nothing
			Private _ValRecebido_Rea_J As JoinCondition = Nothing
			Private _ValDescontoCondicional_Rea_J As JoinCondition = Nothing
			Private _DataLimiteDescCond_Rea_J As JoinCondition = Nothing


			''' <summary>
			''' Set once in the constructor and never replaced.
			''' </summary>
			Private _joinparameter As JoinParameter

			''' <summary>
			''' Backing field for TearOff. It is Nothing until first read.
			''' </summary>
			Private _tearOff As TearOffJoinParameter

			''' <summary>
			''' Each column property looks up its bare column name in JoinConditions before creating
			''' anything. Repeated reads, even through different JoinClause wrappers, therefore
			''' yield one condition per column.
			''' </summary>
			<ComVisible(False)>Public Class TearOffJoinParameter

				''' <summary>
				''' The constructor parameter named clause is a JoinParameter, not a JoinClause.
				''' Lookups and additions go straight to it.
				''' </summary>
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
			
			
		Public ReadOnly Property SeuNum_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				' Looked up by the ColumnNames constant, so an entry stored by AddJoinCondition
				' without a source clause under the same bare name is found here too.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.SeuNum_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.SeuNum_Rea)
				Else
					' Created with Operand.Equal and "RecebAuto" as the last argument. The key
					' stored is the bare column name, unlike the alias-qualified keys built by
					' AddJoinCondition with a FromJoinClause.
					where = New JoinCondition(ColumnNames.SeuNum_Rea, Parameters.SeuNum_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.Banco_Rea)
				Else
					where = New JoinCondition(ColumnNames.Banco_Rea, Parameters.Banco_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcPrc_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.NumParcPrc_Rea)
				Else
					where = New JoinCondition(ColumnNames.NumParcPrc_Rea, Parameters.NumParcPrc_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPrc_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.TipoPrc_Rea)
				Else
					where = New JoinCondition(ColumnNames.TipoPrc_Rea, Parameters.TipoPrc_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGerPrc_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.NumParcGerPrc_Rea)
				Else
					where = New JoinCondition(ColumnNames.NumParcGerPrc_Rea, Parameters.NumParcGerPrc_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_rea) Then
					where = Me._clause.JoinConditions(ColumnNames.Empresa_rea)
				Else
					where = New JoinCondition(ColumnNames.Empresa_rea, Parameters.Empresa_rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraPrc_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraPrc_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.ObraPrc_Rea)
				Else
					where = New JoinCondition(ColumnNames.ObraPrc_Rea, Parameters.ObraPrc_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVendPrc_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVendPrc_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.NumVendPrc_Rea)
				Else
					where = New JoinCondition(ColumnNames.NumVendPrc_Rea, Parameters.NumVendPrc_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Agrupado_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Agrupado_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.Agrupado_Rea)
				Else
					where = New JoinCondition(ColumnNames.Agrupado_Rea, Parameters.Agrupado_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEmis_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataEmis_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.DataEmis_Rea)
				Else
					where = New JoinCondition(ColumnNames.DataEmis_Rea, Parameters.DataEmis_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorPar_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorPar_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.ValorPar_Rea)
				Else
					where = New JoinCondition(ColumnNames.ValorPar_Rea, Parameters.ValorPar_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.Status_Rea)
				Else
					where = New JoinCondition(ColumnNames.Status_Rea, Parameters.Status_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ComRes_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ComRes_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.ComRes_Rea)
				Else
					where = New JoinCondition(ColumnNames.ComRes_Rea, Parameters.ComRes_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValRes_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValRes_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.ValRes_Rea)
				Else
					where = New JoinCondition(ColumnNames.ValRes_Rea, Parameters.ValRes_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataGera_REa() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataGera_REa) Then
					where = Me._clause.JoinConditions(ColumnNames.DataGera_REa)
				Else
					where = New JoinCondition(ColumnNames.DataGera_REa, Parameters.DataGera_REa ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumArq_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumArq_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.NumArq_Rea)
				Else
					where = New JoinCondition(ColumnNames.NumArq_Rea, Parameters.NumArq_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Antecipado_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Antecipado_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.Antecipado_Rea)
				Else
					where = New JoinCondition(ColumnNames.Antecipado_Rea, Parameters.Antecipado_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusCarteira_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.StatusCarteira_Rea)
				Else
					where = New JoinCondition(ColumnNames.StatusCarteira_Rea, Parameters.StatusCarteira_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDesc_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValDesc_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.ValDesc_Rea)
				Else
					where = New JoinCondition(ColumnNames.ValDesc_Rea, Parameters.ValDesc_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValRecebido_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValRecebido_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.ValRecebido_Rea)
				Else
					where = New JoinCondition(ColumnNames.ValRecebido_Rea, Parameters.ValRecebido_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValDescontoCondicional_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.ValDescontoCondicional_Rea)
				Else
					where = New JoinCondition(ColumnNames.ValDescontoCondicional_Rea, Parameters.ValDescontoCondicional_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_Rea() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataLimiteDescCond_Rea) Then
					where = Me._clause.JoinConditions(ColumnNames.DataLimiteDescCond_Rea)
				Else
					where = New JoinCondition(ColumnNames.DataLimiteDescCond_Rea, Parameters.DataLimiteDescCond_Rea ,  "" , WhereParameter.Operand.Equal, False, Nothing, "RecebAuto")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

			''' <summary>
			''' The only state in this class. All conditions live in its JoinConditions.
			''' </summary>
			Private  _clause as JoinParameter
			End Class
		End Class
		
		''' <summary>
		''' Derives from ListJoinsParameter, which holds the JoinParameter entries. This class adds
		''' only the alias indexer that wraps them.
		''' </summary>
		<ComVisible(False)>Public Class JoinsProxy
			Inherits ListJoinsParameter
			
			''' <summary>
			''' Each lookup wraps the stored JoinParameter in a new JoinClause. Per-column caches on
			''' an earlier wrapper therefore do not carry over, but the conditions themselves live
			''' in the JoinParameter and remain. An alias not in the list returns Nothing, so
			''' callers must check before use.
			''' </summary>
			Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
				Get
					' Contains is checked first, so a missing alias yields Nothing without
					' reaching MyBase.Item.
					If MyBase.Contains(JoinedAlias) Then
						' MyBase.Item reaches the base indexer. A plain Item call here would
						' resolve to this property and call itself.
						Return New JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
				End Get
			End Property
		End Class
	
	''' <summary>
	''' The single validation entry point for AddNew, Insert and Alter. Currently it runs only the
	''' not-null check.
	''' </summary>
	Private Sub ValidaDados(ByVal objRecebAutoInfo As RecebAutoInfo)
		' Throw with no argument rethrows the caught exception with its original stack, so this
		' Try adds no handling, and exceptions from the check reach the caller unchanged.
		Try
			ValidaDadosNotNull(objRecebAutoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Banco_Rea As Int16, ByVal Empresa_rea As Int16, ByVal NumParcGerPrc_Rea As Int32, ByVal NumParcPrc_Rea As Int32, ByVal NumVendPrc_Rea As Int32, ByVal ObraPrc_Rea As String, ByVal SeuNum_Rea As Int64, ByVal TipoPrc_Rea As String)
	End Sub

	''' <summary>
	''' Only the two string key columns are checked against Nothing. The failing names are collected
	''' and reported in one exception. For example, with both missing the message text is
	''' "TipoPrc_Rea,ObraPrc_Rea," with a trailing comma. An empty string passes this check.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRecebAutoInfo As RecebAutoInfo)
		' Names of failing columns accumulate here. It stays empty when both checks pass.
		Dim MsgErro As String = ""
		Try
			' TipoPrc_Rea is tested before ObraPrc_Rea, which fixes the order of names in the
			' message.
			If objRecebAutoInfo.TipoPrc_Rea Is Nothing Then
				MsgErro = MsgErro & "TipoPrc_Rea,"
			End If
		    If objRecebAutoInfo.ObraPrc_Rea Is Nothing Then
				MsgErro = MsgErro & "ObraPrc_Rea,"
		    End If
            ' MsgErro is non-empty exactly when at least one of the two checks above failed.
            If MsgErro <> "" Then
                ' Thrown inside the Try and rethrown by its Catch, so callers receive this
                ' ExceptionValoresInvalidos itself, with the accumulated names as its second
                ' argument.
                Throw New ExceptionValoresInvalidos("", MsgErro)
            End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Fills a row of the loaded set from an Info object, adding a row only when no loaded row has
	''' the same key. Validation runs first, so a missing TipoPrc_Rea or ObraPrc_Rea stops the
	''' method before any row is added or changed.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRecebAutoInfo As RecebAutoInfo)
		Try
			ValidaDados(objRecebAutoInfo)

			' With rows already loaded, the method first looks for a row with the same eight key
			' values. If one is found, no row is added and the assignments below overwrite that
			' row in memory, so calling AddNew twice with the same key leaves one row. With
			' nothing loaded, a new row is always added and no lookup is made.
			If MyBase.RowCount <> 0 Then
				' Receives the whole Info. The EOF test below reads where this lookup left the
				' default view.
				Me.FindByPrimaryKey(objRecebAutoInfo)
				' EOF after FindByPrimaryKey means no loaded row matched the key, so only then is
				' a new row appended.
				If Me.DefaultView.EOF Then
					' MyBase.AddNew calls the base implementation directly, skipping the
					' parameterless override above.
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
				
				' Key columns and Agrupado_Rea are copied without the IsColumnNull check used for
				' the columns further down. Only the columns wrapped in that check can be written
				' as NULL through this method.
				Me.SeuNum_Rea = objRecebAutoInfo.SeuNum_Rea					
				Me.Banco_Rea = objRecebAutoInfo.Banco_Rea					
				Me.NumParcPrc_Rea = objRecebAutoInfo.NumParcPrc_Rea					
				Me.TipoPrc_Rea = objRecebAutoInfo.TipoPrc_Rea					
				Me.NumParcGerPrc_Rea = objRecebAutoInfo.NumParcGerPrc_Rea					
				Me.Empresa_rea = objRecebAutoInfo.Empresa_rea					
				Me.ObraPrc_Rea = objRecebAutoInfo.ObraPrc_Rea					
				Me.NumVendPrc_Rea = objRecebAutoInfo.NumVendPrc_Rea					
				Me.Agrupado_Rea = objRecebAutoInfo.Agrupado_Rea					
				' The column name comes from the Info's ColumnNames() and is then passed to this
				' entity's SetColumnNull, so both classes must spell each column the same way,
				' including cases like DataGera_REa.
				If objRecebAutoInfo.IsColumnNull(objRecebAutoInfo.ColumnNames().DataEmis_Rea) Then
					MyBase.SetColumnNull( objRecebAutoInfo.ColumnNames().DataEmis_Rea)
				Else
					Me.DataEmis_Rea = objRecebAutoInfo.DataEmis_Rea					
				End If
				If objRecebAutoInfo.IsColumnNull(objRecebAutoInfo.ColumnNames().ValorPar_Rea) Then
					MyBase.SetColumnNull( objRecebAutoInfo.ColumnNames().ValorPar_Rea)
				Else
					Me.ValorPar_Rea = objRecebAutoInfo.ValorPar_Rea					
				End If
				If objRecebAutoInfo.IsColumnNull(objRecebAutoInfo.ColumnNames().Status_Rea) Then
					MyBase.SetColumnNull( objRecebAutoInfo.ColumnNames().Status_Rea)
				Else
					Me.Status_Rea = objRecebAutoInfo.Status_Rea					
				End If
					
				' ComRes_Rea and ValRes_Rea are copied without a null check, unlike the columns
				' around them.
				Me.ComRes_Rea = objRecebAutoInfo.ComRes_Rea					
					
				Me.ValRes_Rea = objRecebAutoInfo.ValRes_Rea					
				If objRecebAutoInfo.IsColumnNull(objRecebAutoInfo.ColumnNames().DataGera_REa) Then
					MyBase.SetColumnNull( objRecebAutoInfo.ColumnNames().DataGera_REa)
				Else
					Me.DataGera_REa = objRecebAutoInfo.DataGera_REa					
				End If
				If objRecebAutoInfo.IsColumnNull(objRecebAutoInfo.ColumnNames().NumArq_Rea) Then
					MyBase.SetColumnNull( objRecebAutoInfo.ColumnNames().NumArq_Rea)
				Else
					Me.NumArq_Rea = objRecebAutoInfo.NumArq_Rea					
				End If
					
				' Antecipado_Rea and StatusCarteira_Rea are copied without a null check.
				Me.Antecipado_Rea = objRecebAutoInfo.Antecipado_Rea					
					
				Me.StatusCarteira_Rea = objRecebAutoInfo.StatusCarteira_Rea					
				If objRecebAutoInfo.IsColumnNull(objRecebAutoInfo.ColumnNames().ValDesc_Rea) Then
					MyBase.SetColumnNull( objRecebAutoInfo.ColumnNames().ValDesc_Rea)
				Else
					Me.ValDesc_Rea = objRecebAutoInfo.ValDesc_Rea					
				End If
				If objRecebAutoInfo.IsColumnNull(objRecebAutoInfo.ColumnNames().ValRecebido_Rea) Then
					MyBase.SetColumnNull( objRecebAutoInfo.ColumnNames().ValRecebido_Rea)
				Else
					Me.ValRecebido_Rea = objRecebAutoInfo.ValRecebido_Rea					
				End If
					
				' ValDescontoCondicional_Rea is copied without a null check, while
				' DataLimiteDescCond_Rea just below has one.
				Me.ValDescontoCondicional_Rea = objRecebAutoInfo.ValDescontoCondicional_Rea					
				If objRecebAutoInfo.IsColumnNull(objRecebAutoInfo.ColumnNames().DataLimiteDescCond_Rea) Then
					MyBase.SetColumnNull( objRecebAutoInfo.ColumnNames().DataLimiteDescCond_Rea)
				Else
					Me.DataLimiteDescCond_Rea = objRecebAutoInfo.DataLimiteDescCond_Rea					
				End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base insert, so an object failing the not-null check never
	''' reaches the database.
	''' </summary>
	Public Sub Insert(ByVal objRecebAutoInfo As RecebAutoInfo)
		Try
			ValidaDados(objRecebAutoInfo)
			' MyBase.Insert receives the same Info. Validation is the only step this override
			' adds.
			MyBase.Insert(objRecebAutoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert, applied before the base class writes the changes.
	''' </summary>
	Public Sub Alter(ByVal objRecebAutoInfo As RecebAutoInfo)
		Try
			ValidaDados(objRecebAutoInfo)
			' Same pattern as Insert: a failed check throws before MyBase.Alter is called.
			MyBase.Alter(objRecebAutoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info holding only the eight key values and hands it to the Info-based overload.
	''' All database and in-memory removal therefore happens in one place.
	''' </summary>
	Public Sub Delete(ByVal Banco_Rea As Int16, ByVal Empresa_rea As Int16, ByVal NumParcGerPrc_Rea As Int32, ByVal NumParcPrc_Rea As Int32, ByVal NumVendPrc_Rea As Int32, ByVal ObraPrc_Rea As String, ByVal SeuNum_Rea As Int64, ByVal TipoPrc_Rea As String)
		' Only the key members are set on this Info. All other members keep the values a new
		' RecebAutoInfo starts with.
		Dim objRecebAutoInfo As RecebAutoInfo = new RecebAutoInfo 

		Try
			' Receives the eight keys in the same alphabetical order as this method's parameters.
			ValidaDELETE(Banco_Rea, Empresa_rea, NumParcGerPrc_Rea, NumParcPrc_Rea, NumVendPrc_Rea, ObraPrc_Rea, SeuNum_Rea, TipoPrc_Rea) 
 
			 objRecebAutoInfo.SeuNum_Rea = SeuNum_Rea
 			 objRecebAutoInfo.Banco_Rea = Banco_Rea
 			 objRecebAutoInfo.NumParcPrc_Rea = NumParcPrc_Rea
 			 objRecebAutoInfo.TipoPrc_Rea = TipoPrc_Rea
 			 objRecebAutoInfo.NumParcGerPrc_Rea = NumParcGerPrc_Rea
 			 objRecebAutoInfo.Empresa_rea = Empresa_rea
 			 objRecebAutoInfo.ObraPrc_Rea = ObraPrc_Rea
 			 objRecebAutoInfo.NumVendPrc_Rea = NumVendPrc_Rea
 
			' Overload resolution picks Delete(RecebAutoInfo), since the argument is an Info.
			Me.Delete(objRecebAutoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes by key in the database and then removes the matching loaded row, if any, leaving the
	''' caller's position and filter as they were.
	''' </summary>
	Public Sub Delete(ByVal objRecebAutoInfo As RecebAutoInfo)
		Dim objRecebAuto As RecebAuto = new RecebAuto 

		Try
			' Called with the Info's key members in the alphabetical order of the key-based
			' signature.
			ValidaDELETE(objRecebAutoInfo.Banco_Rea, objRecebAutoInfo.Empresa_rea, objRecebAutoInfo.NumParcGerPrc_Rea, objRecebAutoInfo.NumParcPrc_Rea, objRecebAutoInfo.NumVendPrc_Rea, objRecebAutoInfo.ObraPrc_Rea, objRecebAutoInfo.SeuNum_Rea, objRecebAutoInfo.TipoPrc_Rea) 
 
			' The row is removed from the database first. The block below then drops the same row
			' from the rows held in memory, so the loaded set matches the table without a reload.
			MyBase.Delete(objRecebAutoInfo)
	
			' With nothing loaded there is no in-memory copy to remove, so the position and filter
			' handling is skipped entirely.
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored at the end. The caller's current row and filter are then the same as
				' before the delete.
				MyBase.ArmazenarPosicaoEFiltro()
			
 				' A fresh Info holding only the eight key values is used for the lookup, so
 				' non-key values in the caller's object play no part in finding the row.
 				Dim objRecebAutoInfoFind = new RecebAutoInfo			
				objRecebAutoInfoFind.SeuNum_Rea = objRecebAutoInfo.SeuNum_Rea
 				objRecebAutoInfoFind.Banco_Rea = objRecebAutoInfo.Banco_Rea
 				objRecebAutoInfoFind.NumParcPrc_Rea = objRecebAutoInfo.NumParcPrc_Rea
 				objRecebAutoInfoFind.TipoPrc_Rea = objRecebAutoInfo.TipoPrc_Rea
 				objRecebAutoInfoFind.NumParcGerPrc_Rea = objRecebAutoInfo.NumParcGerPrc_Rea
 				objRecebAutoInfoFind.Empresa_rea = objRecebAutoInfo.Empresa_rea
 				objRecebAutoInfoFind.ObraPrc_Rea = objRecebAutoInfo.ObraPrc_Rea
 				objRecebAutoInfoFind.NumVendPrc_Rea = objRecebAutoInfo.NumVendPrc_Rea
 				' Same kind of lookup as in AddNew. EOF afterwards means the key is not among the
 				' loaded rows.
 				Me.FindByPrimaryKey(objRecebAutoInfoFind)

				' If the row was never loaded or was already removed, EOF is true and nothing in
				' memory is touched.
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits the delete to the row the view is positioned on,
					' which is the one FindByPrimaryKey found.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting the change right after the view delete marks the row as settled. A
					' later batch update therefore does not send a second DELETE for a row already
					' removed above.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Must run on the same path as ArmazenarPosicaoEFiltro. Skipping it would leave
				' the cursor on the lookup position and the filter changed.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new RecebAutoInfo. For NULL columns the Info property is left
	''' at its initial value.
	''' </summary>
	Public Function GetInfoData() As RecebAutoInfo 
		' Created before the position check, so a filled or a default Info is returned either way,
		' and never Nothing.
		Dim objRecebAutoInfo As RecebAutoInfo = new RecebAutoInfo 
		' The condition is false when EOF or BOF is set, which is how ADO reports that there is
		' no current row. In that case the returned Info holds only the values a new
		' RecebAutoInfo starts with. That includes a cursor past the last row of a non-empty set.
		If Not(Me.DefaultView.EOF) AndAlso Not(Me.DefaultView.BOF) then
			objRecebAutoInfo.SeuNum_Rea = Me.SeuNum_Rea
			objRecebAutoInfo.Banco_Rea = Me.Banco_Rea
			objRecebAutoInfo.NumParcPrc_Rea = Me.NumParcPrc_Rea
			objRecebAutoInfo.TipoPrc_Rea = Me.TipoPrc_Rea
			objRecebAutoInfo.NumParcGerPrc_Rea = Me.NumParcGerPrc_Rea
			objRecebAutoInfo.Empresa_rea = Me.Empresa_rea
			objRecebAutoInfo.ObraPrc_Rea = Me.ObraPrc_Rea
			objRecebAutoInfo.NumVendPrc_Rea = Me.NumVendPrc_Rea
			objRecebAutoInfo.Agrupado_Rea = Me.Agrupado_Rea
			' For a NULL column the matching Info property is left untouched, so the caller sees
			' the new RecebAutoInfo's initial value, not a NULL marker. Columns read without this
			' check (ComRes_Rea, ValRes_Rea, Antecipado_Rea, StatusCarteira_Rea,
			' ValDescontoCondicional_Rea, the key columns and Agrupado_Rea) go through the typed
			' getter whatever the stored value is.
			If Not IsColumnNull("DataEmis_Rea") Then
				objRecebAutoInfo.DataEmis_Rea = Me.DataEmis_Rea
			End If 
			If Not IsColumnNull("ValorPar_Rea") Then
				objRecebAutoInfo.ValorPar_Rea = Me.ValorPar_Rea
			End If 
			If Not IsColumnNull("Status_Rea") Then
				objRecebAutoInfo.Status_Rea = Me.Status_Rea
			End If 
			objRecebAutoInfo.ComRes_Rea = Me.ComRes_Rea
			objRecebAutoInfo.ValRes_Rea = Me.ValRes_Rea
			If Not IsColumnNull("DataGera_REa") Then
				objRecebAutoInfo.DataGera_REa = Me.DataGera_REa
			End If 
			If Not IsColumnNull("NumArq_Rea") Then
				objRecebAutoInfo.NumArq_Rea = Me.NumArq_Rea
			End If 
			objRecebAutoInfo.Antecipado_Rea = Me.Antecipado_Rea
			objRecebAutoInfo.StatusCarteira_Rea = Me.StatusCarteira_Rea
			If Not IsColumnNull("ValDesc_Rea") Then
				objRecebAutoInfo.ValDesc_Rea = Me.ValDesc_Rea
			End If 
			If Not IsColumnNull("ValRecebido_Rea") Then
				objRecebAutoInfo.ValRecebido_Rea = Me.ValRecebido_Rea
			End If 
			objRecebAutoInfo.ValDescontoCondicional_Rea = Me.ValDescontoCondicional_Rea
			If Not IsColumnNull("DataLimiteDescCond_Rea") Then
				objRecebAutoInfo.DataLimiteDescCond_Rea = Me.DataLimiteDescCond_Rea
			End If 
		End If
		' The returned Info is a separate object holding copied values, so later changes to it are
		' not seen in the row, and changes to the row are not seen in it.
		Return objRecebAutoInfo 

	End Function
	
End Class
