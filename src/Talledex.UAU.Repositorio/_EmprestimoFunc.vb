' Maps rows of the EmprestimoFunc table onto an ADO-backed entity. Typed and string properties
' read and write the current row through the base class, and the insert, update and delete
' builders produce command text from one shared list of column parameters. Query building goes
' through three helpers, Where, Aggregate and Joins. Each is created on first read, and each
' column property registers a condition on the base Query the first time it is read, then returns
' the cached one until the matching reset. The Info-based methods run ValidaDados before AddNew,
' Insert or Alter. Delete removes the row by its three-column key and then drops the matching
' loaded row.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Abstract base for the concrete EmprestimoFunc class. It holds the column mapping, the query
''' helpers and the SQL builders, and leaves connection handling, row storage and the SQL runtime to
''' SqlClientEntity.
''' </summary>
Public MustInherit Class _EmprestimoFunc
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column for this instance. Every typed and string accessor passes
	''' its column's slot to GetField together with the column name, so all accessors for a column
	''' share the same slot.
	''' </summary>
	Private fields As New MyFields
	''' <summary>
	''' Created on the first read of Where and kept for the object's lifetime. Conditions registered
	''' through it therefore accumulate until WhereClauseReset clears them.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and kept until the object goes away.
	''' AggregateClauseReset clears its cache but leaves the instance in place.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Stays Nothing, and no joins list is set on the query, until Joins is first read. That first
	''' read creates the proxy and hands it to Query.SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

#Region "Constructor"

	''' <summary>
	''' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert and delete text, and
	''' the source under which Where conditions are registered. Changing it in a subclass redirects
	''' all of them at once.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "EmprestimoFunc"
	End Sub

	''' <summary>
	''' Adds an empty row through the base class. The Overloads modifier lets this parameterless
	''' form sit beside AddNew(EmprestimoFuncInfo), which calls MyBase.AddNew directly rather than
	''' this override.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with a query that takes no parameters, and returns the Boolean from
	''' LoadFromSql unchanged. Here the table name is written without brackets, while the other
	''' statements in this class bracket it.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal CodProvDesc_timo As Short, ByVal NumCapRH_timo As Int32, ByVal Num_timo As Short) As Boolean

		Dim success As Boolean

		' The dictionary keys are the Parameter objects themselves, so each key's name and type go
		' along with its value.
		Dim wheres As New ListDictionary()
		Dim pkWhere As String = ""

		' Each Parameters property is read only once here, so the Parameter object used as a key
		' is the same one that reaches the declaration builder and LoadFromSql. This matters
		' because every read of a Parameters property calls the factory again.
		wheres.Add(Parameters.CodProvDesc_timo, CodProvDesc_timo)
		wheres.Add(Parameters.Num_timo, Num_timo)
		wheres.Add(Parameters.NumCapRH_timo, NumCapRH_timo)
		' The text the utility builds from the dictionary starts the SQL string. The SELECT is
		' appended after it in the same batch.
		Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(wheres)

		' When this concatenation runs, pkWhere still holds the empty string, so the text ends
		' with "WHERE ". The key predicate is appended in the LoadFromSql call below. Moving the
		' GetWherePrimaryKey assignment above this line would put the predicate in twice, because
		' that call also appends it.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & pkWhere
		pkWhere = MyBase.GetWherePrimaryKey()

		' The dictionary goes along with the SQL so that the base can bind the three key values.
		' The Boolean from LoadFromSql is passed back unchanged.
		success = MyBase.LoadFromSql(sql & pkWhere, wheres)

		Return success
	End Function

	''' <summary>
	''' Gives COM callers an EmprestimoFuncColumnNames object. A Static local in an instance method
	''' lives per instance in VB, so each entity creates one object on its first call and returns
	''' that same object on later calls.
	''' </summary>
	Public Function ColumnNamesCOM() As EmprestimoFuncColumnNames
		Static columnNamesInstance As EmprestimoFuncColumnNames
		If columnNamesInstance Is Nothing Then
			columnNamesInstance = New EmprestimoFuncColumnNames()
		End If
		Return columnNamesInstance
	End Function

#End Region

#Region "Parameters"

	''' <summary>
	''' Parameter factories, one per column. Each name carries an @ prefix, which the insert builder
	''' and AddJoinCondition strip off again to get the bare column name. Every property calls
	''' CriaADODBAParameter on each read instead of keeping a result.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_timo() As Parameter
			Get
				' Fixed-width types (SmallInt, Int, TinyInt and DateTime) are created with a size
				' of 0. Only the VarChar columns pass a length. The SmallInt columns back the
				' Short properties, which hold values from -32768 to 32767.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_timo", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH_timo() As Parameter
			Get
				' NumCapRH_timo is an Int, unlike the other two key columns. This is why
				' LoadByPrimaryKey, Delete and ValidaDELETE take it as Int32 while the other two
				' are Short.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_timo", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_timo", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_timo() As Parameter
			Get
				' The three Valor columns (Valor, ValorCobr and ValorParc) use the ADO adDouble
				' type with the values 18 and 6, not a SqlDbType. They pair with the Double
				' properties that read and write them.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_timo", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorCobr_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorCobr_timo", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeParc_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeParc_timo", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorParc_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorParc_timo", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataInicio_timo() As Parameter
			Get
				' The four date columns are declared the same way. ValidaDadosNotNull requires
				' every one of them to be set before AddNew, Insert or Alter proceeds.
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_timo", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFim_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFim_timo", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_timo", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_timo() As Parameter
			Get
				' UsrCad_timo is VarChar with a length of 8. ObraProc_timo uses 5 and
				' NumContrato_timo uses 15. No accessor in this class checks string lengths
				' against these limits.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_timo", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_timo() As Parameter
			Get
				' Anexos_timo and Tipo_timo are TinyInt and back Byte properties, so they hold
				' values from 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_timo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_timo", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_timo", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_timo", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDescAcresc_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDescAcresc_timo", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_timo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataInicioParc_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicioParc_timo", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property InstitFinanceira_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InstitFinanceira_timo", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumContrato_timo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumContrato_timo", SqlDbType.VarChar, 15)
			End Get
		End Property

	End Class

#End Region

#Region "Lista de Colunas"

	#Region "ColumnNames"

	''' <summary>
	''' Column-name constants used by every accessor, null check, where condition and aggregate.
	''' Each value must equal the matching parameter name without its @. Inserts take their column
	''' names from the parameters, while reads and writes use these constants, so a mismatch would
	''' send the two to different columns.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_timo As String = "Num_timo"
		Public Const NumCapRH_timo As String = "NumCapRH_timo"
		Public Const CodProvDesc_timo As String = "CodProvDesc_timo"
		Public Const Valor_timo As String = "Valor_timo"
		Public Const ValorCobr_timo As String = "ValorCobr_timo"
		Public Const QtdeParc_timo As String = "QtdeParc_timo"
		Public Const ValorParc_timo As String = "ValorParc_timo"
		Public Const DataInicio_timo As String = "DataInicio_timo"
		Public Const DataFim_timo As String = "DataFim_timo"
		Public Const DataCad_timo As String = "DataCad_timo"
		Public Const UsrCad_timo As String = "UsrCad_timo"
		Public Const Anexos_timo As String = "Anexos_timo"
		Public Const EmpresaProc_timo As String = "EmpresaProc_timo"
		Public Const NumProc_timo As String = "NumProc_timo"
		Public Const ObraProc_timo As String = "ObraProc_timo"
		Public Const CodProvDescAcresc_timo As String = "CodProvDescAcresc_timo"
		Public Const Tipo_timo As String = "Tipo_timo"
		Public Const DataInicioParc_timo As String = "DataInicioParc_timo"
		Public Const InstitFinanceira_timo As String = "InstitFinanceira_timo"
		Public Const NumContrato_timo As String = "NumContrato_timo"
	End Class

	''' <summary>
	''' Repeats the ColumnNames values as read-only properties on a ComClass, which ColumnNamesCOM
	''' returns. COM callers read names through properties because constants are not part of a COM
	''' interface.
	''' </summary>
	<ComClass()> _
	Public Class EmprestimoFuncColumnNames

		Public ReadOnly Property Num_timo As String
			Get
				Return "Num_timo"
			End Get
		End Property
		Public ReadOnly Property NumCapRH_timo As String
			Get
				Return "NumCapRH_timo"
			End Get
		End Property
		Public ReadOnly Property CodProvDesc_timo As String
			Get
				Return "CodProvDesc_timo"
			End Get
		End Property
		Public ReadOnly Property Valor_timo As String
			Get
				Return "Valor_timo"
			End Get
		End Property
		Public ReadOnly Property ValorCobr_timo As String
			Get
				Return "ValorCobr_timo"
			End Get
		End Property
		Public ReadOnly Property QtdeParc_timo As String
			Get
				Return "QtdeParc_timo"
			End Get
		End Property
		Public ReadOnly Property ValorParc_timo As String
			Get
				Return "ValorParc_timo"
			End Get
		End Property
		Public ReadOnly Property DataInicio_timo As String
			Get
				Return "DataInicio_timo"
			End Get
		End Property
		Public ReadOnly Property DataFim_timo As String
			Get
				Return "DataFim_timo"
			End Get
		End Property
		Public ReadOnly Property DataCad_timo As String
			Get
				Return "DataCad_timo"
			End Get
		End Property
		Public ReadOnly Property UsrCad_timo As String
			Get
				Return "UsrCad_timo"
			End Get
		End Property
		Public ReadOnly Property Anexos_timo As String
			Get
				Return "Anexos_timo"
			End Get
		End Property
		Public ReadOnly Property EmpresaProc_timo As String
			Get
				Return "EmpresaProc_timo"
			End Get
		End Property
		Public ReadOnly Property NumProc_timo As String
			Get
				Return "NumProc_timo"
			End Get
		End Property
		Public ReadOnly Property ObraProc_timo As String
			Get
				Return "ObraProc_timo"
			End Get
		End Property
		Public ReadOnly Property CodProvDescAcresc_timo As String
			Get
				Return "CodProvDescAcresc_timo"
			End Get
		End Property
		Public ReadOnly Property Tipo_timo As String
			Get
				Return "Tipo_timo"
			End Get
		End Property
		Public ReadOnly Property DataInicioParc_timo As String
			Get
				Return "DataInicioParc_timo"
			End Get
		End Property
		Public ReadOnly Property InstitFinanceira_timo As String
			Get
				Return "InstitFinanceira_timo"
			End Get
		End Property
		Public ReadOnly Property NumContrato_timo As String
			Get
				Return "NumContrato_timo"
			End Get
		End Property

	End Class
	#End Region

#End Region

#Region "Fields"

	''' <summary>
	''' One Field slot per column, each starting as Nothing. The only use of these slots in this
	''' class is as the first argument to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_timo As Field
		Public Property NumCapRH_timo As Field
		Public Property CodProvDesc_timo As Field
		Public Property Valor_timo As Field
		Public Property ValorCobr_timo As Field
		Public Property QtdeParc_timo As Field
		Public Property ValorParc_timo As Field
		Public Property DataInicio_timo As Field
		Public Property DataFim_timo As Field
		Public Property DataCad_timo As Field
		Public Property UsrCad_timo As Field
		Public Property Anexos_timo As Field
		Public Property EmpresaProc_timo As Field
		Public Property NumProc_timo As Field
		Public Property ObraProc_timo As Field
		Public Property CodProvDescAcresc_timo As Field
		Public Property Tipo_timo As Field
		Public Property DataInicioParc_timo As Field
		Public Property InstitFinanceira_timo As Field
		Public Property NumContrato_timo As Field
	End Class

#End Region

#Region "Properties Functions"

	''' <summary>
	''' The typed accessors act on the current row. The getter and the setter each resolve the
	''' column with GetField, then convert through the base Get and Set pair for the property's
	''' type. Both accessors are Overridable, and the string properties below call them, so an
	''' override also affects string writes.
	''' </summary>
	Public Overridable Property Num_timo As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Num_timo, ColumnNames.Num_timo))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Num_timo, ColumnNames.Num_timo), Value)
		End Set
	End Property

	''' <summary>
	''' NumCapRH_timo and NumProc_timo map to SQL Int, so they use Int32 through GetInteger and
	''' SetInteger. The other numeric codes use Short.
	''' </summary>
	Public Overridable Property NumCapRH_timo As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_timo, ColumnNames.NumCapRH_timo))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_timo, ColumnNames.NumCapRH_timo), Value)
		End Set
	End Property

	Public Overridable Property CodProvDesc_timo As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_timo, ColumnNames.CodProvDesc_timo))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_timo, ColumnNames.CodProvDesc_timo), Value)
		End Set
	End Property

	''' <summary>
	''' The Double columns go through GetDouble and SetDouble. Their parameters are declared as
	''' adDouble with 18 and 6.
	''' </summary>
	Public Overridable Property Valor_timo As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_timo, ColumnNames.Valor_timo))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_timo, ColumnNames.Valor_timo), Value)
		End Set
	End Property

	Public Overridable Property ValorCobr_timo As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorCobr_timo, ColumnNames.ValorCobr_timo))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorCobr_timo, ColumnNames.ValorCobr_timo), Value)
		End Set
	End Property

	Public Overridable Property QtdeParc_timo As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeParc_timo, ColumnNames.QtdeParc_timo))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.QtdeParc_timo, ColumnNames.QtdeParc_timo), Value)
		End Set
	End Property

	Public Overridable Property ValorParc_timo As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorParc_timo, ColumnNames.ValorParc_timo))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorParc_timo, ColumnNames.ValorParc_timo), Value)
		End Set
	End Property

	''' <summary>
	''' The date columns round-trip as DateTime. ValidaDadosNotNull compares these same values
	''' against its midnight value before saving.
	''' </summary>
	Public Overridable Property DataInicio_timo As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_timo, ColumnNames.DataInicio_timo))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_timo, ColumnNames.DataInicio_timo), Value)
		End Set
	End Property

	Public Overridable Property DataFim_timo As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_timo, ColumnNames.DataFim_timo))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFim_timo, ColumnNames.DataFim_timo), Value)
		End Set
	End Property

	Public Overridable Property DataCad_timo As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_timo, ColumnNames.DataCad_timo))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_timo, ColumnNames.DataCad_timo), Value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString and SetString unchanged. Nothing here trims the text or
	''' checks it against the VarChar length in Parameters.
	''' </summary>
	Public Overridable Property UsrCad_timo As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_timo, ColumnNames.UsrCad_timo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_timo, ColumnNames.UsrCad_timo), Value)
		End Set
	End Property

	''' <summary>
	''' Byte columns accept only 0 to 255. The string form below parses its text through
	''' SetByteAsString before this setter runs.
	''' </summary>
	Public Overridable Property Anexos_timo As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_timo, ColumnNames.Anexos_timo))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_timo, ColumnNames.Anexos_timo), Value)
		End Set
	End Property

	Public Overridable Property EmpresaProc_timo As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_timo, ColumnNames.EmpresaProc_timo))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_timo, ColumnNames.EmpresaProc_timo), Value)
		End Set
	End Property

	Public Overridable Property NumProc_timo As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_timo, ColumnNames.NumProc_timo))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_timo, ColumnNames.NumProc_timo), Value)
		End Set
	End Property

	Public Overridable Property ObraProc_timo As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc_timo, ColumnNames.ObraProc_timo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraProc_timo, ColumnNames.ObraProc_timo), Value)
		End Set
	End Property

	Public Overridable Property CodProvDescAcresc_timo As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDescAcresc_timo, ColumnNames.CodProvDescAcresc_timo))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodProvDescAcresc_timo, ColumnNames.CodProvDescAcresc_timo), Value)
		End Set
	End Property

	Public Overridable Property Tipo_timo As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_timo, ColumnNames.Tipo_timo))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_timo, ColumnNames.Tipo_timo), Value)
		End Set
	End Property

	Public Overridable Property DataInicioParc_timo As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicioParc_timo, ColumnNames.DataInicioParc_timo))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicioParc_timo, ColumnNames.DataInicioParc_timo), Value)
		End Set
	End Property

	Public Overridable Property InstitFinanceira_timo As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.InstitFinanceira_timo, ColumnNames.InstitFinanceira_timo))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.InstitFinanceira_timo, ColumnNames.InstitFinanceira_timo), Value)
		End Set
	End Property

	Public Overridable Property NumContrato_timo As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumContrato_timo, ColumnNames.NumContrato_timo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NumContrato_timo, ColumnNames.NumContrato_timo), Value)
		End Set
	End Property

#End Region

#Region "String Property Functions"

	''' <summary>
	''' String views of the columns. A null column reads as String.Empty. Setting String.Empty, or
	''' Nothing (which VB's = operator treats as equal to String.Empty), stores a null instead of a
	''' value. Any other text goes through SetShortAsString and then the typed setter, so the text
	''' "42" stores the number 42.
	''' </summary>
	Public Overridable Property s_Num_timo As String
		Get
			' The null check comes first, so GetShortAsString is reached only when the column
			' holds a value.
			If MyBase.IsColumnNull(ColumnNames.Num_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_timo, ColumnNames.Num_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_timo)
			Else
				' Writing through Me.Num_timo, not a direct base call, keeps any override of the
				' typed property in effect for string writes too.
				Me.Num_timo = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCapRH_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_timo, ColumnNames.NumCapRH_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumCapRH_timo)
			Else
				' The Int32 columns use the Integer conversion pair. For example, the text "1200"
				' becomes 1200 in NumCapRH_timo, and an empty string makes the column null.
				Me.NumCapRH_timo = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodProvDesc_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodProvDesc_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_timo, ColumnNames.CodProvDesc_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodProvDesc_timo)
			Else
				Me.CodProvDesc_timo = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Valor_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_timo, ColumnNames.Valor_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Valor_timo)
			Else
				' SetDoubleAsString converts the text to a Double before the typed setter stores
				' it. A null column reads back as String.Empty, never as "0".
				Me.Valor_timo = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorCobr_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorCobr_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorCobr_timo, ColumnNames.ValorCobr_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorCobr_timo)
			Else
				Me.ValorCobr_timo = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeParc_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QtdeParc_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.QtdeParc_timo, ColumnNames.QtdeParc_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QtdeParc_timo)
			Else
				Me.QtdeParc_timo = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorParc_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorParc_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorParc_timo, ColumnNames.ValorParc_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorParc_timo)
			Else
				Me.ValorParc_timo = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicio_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataInicio_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_timo, ColumnNames.DataInicio_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataInicio_timo)
			Else
				' Date text is converted by SetDateTimeAsString. As with the other columns, an
				' empty string clears the column to null instead of storing a default date.
				Me.DataInicio_timo = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFim_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataFim_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_timo, ColumnNames.DataFim_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataFim_timo)
			Else
				Me.DataFim_timo = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_timo, ColumnNames.DataCad_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_timo)
			Else
				Me.DataCad_timo = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_timo, ColumnNames.UsrCad_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_timo)
			Else
				' For string columns the text passes through SetStringAsString. Because the
				' empty-string branch comes first, these properties cannot store an empty string:
				' "" always becomes a null.
				Me.UsrCad_timo = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_timo, ColumnNames.Anexos_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_timo)
			Else
				' Anexos_timo and Tipo_timo share this Byte pattern, so the text "255" is the
				' largest value the setter can hold.
				Me.Anexos_timo = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaProc_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpresaProc_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_timo, ColumnNames.EmpresaProc_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EmpresaProc_timo)
			Else
				Me.EmpresaProc_timo = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumProc_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_timo, ColumnNames.NumProc_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumProc_timo)
			Else
				Me.NumProc_timo = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProc_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ObraProc_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_timo, ColumnNames.ObraProc_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObraProc_timo)
			Else
				Me.ObraProc_timo = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodProvDescAcresc_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodProvDescAcresc_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDescAcresc_timo, ColumnNames.CodProvDescAcresc_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodProvDescAcresc_timo)
			Else
				Me.CodProvDescAcresc_timo = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_timo, ColumnNames.Tipo_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_timo)
			Else
				Me.Tipo_timo = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicioParc_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataInicioParc_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicioParc_timo, ColumnNames.DataInicioParc_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataInicioParc_timo)
			Else
				Me.DataInicioParc_timo = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InstitFinanceira_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.InstitFinanceira_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.InstitFinanceira_timo, ColumnNames.InstitFinanceira_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.InstitFinanceira_timo)
			Else
				Me.InstitFinanceira_timo = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumContrato_timo As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumContrato_timo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumContrato_timo, ColumnNames.NumContrato_timo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumContrato_timo)
			Else
				Me.NumContrato_timo = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Functions"

	''' <summary>
	''' Builds equality filters on the entity's Query. Each column property returns a WhereParameter
	''' that the tear-off creates on the first read and that is cached after that. Reading
	''' Where.Num_timo twice therefore adds one condition, not two.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

	#Region "TearOff's"

		''' <summary>
		''' Builder with no cache. Every read of one of its properties creates a new WhereParameter
		''' with the Equal operand and registers it with the entity's Query under QuerySource.
		''' Reading TearOff.Num_timo twice therefore adds two conditions for the same column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_timo() As WhereParameter
				Get
					' The condition pairs the column name with a parameter from Parameters. It
					' starts with the Equal operand, and the getter returns the same object it has
					' just passed to AddWhereParemeter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_timo, Parameters.Num_timo, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' changes the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_timo, Parameters.NumCapRH_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_timo, Parameters.CodProvDesc_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_timo, Parameters.Valor_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCobr_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorCobr_timo, Parameters.ValorCobr_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeParc_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeParc_timo, Parameters.QtdeParc_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorParc_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorParc_timo, Parameters.ValorParc_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_timo, Parameters.DataInicio_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_timo, Parameters.DataFim_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_timo, Parameters.DataCad_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_timo, Parameters.UsrCad_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_timo, Parameters.Anexos_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_timo, Parameters.EmpresaProc_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_timo, Parameters.NumProc_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_timo, Parameters.ObraProc_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDescAcresc_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDescAcresc_timo, Parameters.CodProvDescAcresc_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_timo, Parameters.Tipo_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicioParc_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioParc_timo, Parameters.DataInicioParc_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InstitFinanceira_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InstitFinanceira_timo, Parameters.InstitFinanceira_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrato_timo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContrato_timo, Parameters.NumContrato_timo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back reference to the owning WhereClause. The getters reach the entity and its
			''' QuerySource through it.
			''' </summary>
			Private _clause as WhereClause
		End Class
	#End Region

		''' <summary>
		''' Returns the cached condition. It goes through TearOff, creating and registering a
		''' condition, only while the cache slot is Nothing.
		''' </summary>
		Public ReadOnly Property Num_timo() As WhereParameter
			Get
				If _Num_timo_W Is Nothing Then
					_Num_timo_W = TearOff.Num_timo
				End If
				Return _Num_timo_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_timo() As WhereParameter
			Get
				If _NumCapRH_timo_W Is Nothing Then
					_NumCapRH_timo_W = TearOff.NumCapRH_timo
				End If
				Return _NumCapRH_timo_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_timo() As WhereParameter
			Get
				If _CodProvDesc_timo_W Is Nothing Then
					_CodProvDesc_timo_W = TearOff.CodProvDesc_timo
				End If
				Return _CodProvDesc_timo_W
			End Get
		End Property

		Public ReadOnly Property Valor_timo() As WhereParameter
			Get
				If _Valor_timo_W Is Nothing Then
					_Valor_timo_W = TearOff.Valor_timo
				End If
				Return _Valor_timo_W
			End Get
		End Property

		Public ReadOnly Property ValorCobr_timo() As WhereParameter
			Get
				If _ValorCobr_timo_W Is Nothing Then
					_ValorCobr_timo_W = TearOff.ValorCobr_timo
				End If
				Return _ValorCobr_timo_W
			End Get
		End Property

		Public ReadOnly Property QtdeParc_timo() As WhereParameter
			Get
				If _QtdeParc_timo_W Is Nothing Then
					_QtdeParc_timo_W = TearOff.QtdeParc_timo
				End If
				Return _QtdeParc_timo_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_timo() As WhereParameter
			Get
				If _ValorParc_timo_W Is Nothing Then
					_ValorParc_timo_W = TearOff.ValorParc_timo
				End If
				Return _ValorParc_timo_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_timo() As WhereParameter
			Get
				If _DataInicio_timo_W Is Nothing Then
					_DataInicio_timo_W = TearOff.DataInicio_timo
				End If
				Return _DataInicio_timo_W
			End Get
		End Property

		Public ReadOnly Property DataFim_timo() As WhereParameter
			Get
				If _DataFim_timo_W Is Nothing Then
					_DataFim_timo_W = TearOff.DataFim_timo
				End If
				Return _DataFim_timo_W
			End Get
		End Property

		Public ReadOnly Property DataCad_timo() As WhereParameter
			Get
				If _DataCad_timo_W Is Nothing Then
					_DataCad_timo_W = TearOff.DataCad_timo
				End If
				Return _DataCad_timo_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_timo() As WhereParameter
			Get
				If _UsrCad_timo_W Is Nothing Then
					_UsrCad_timo_W = TearOff.UsrCad_timo
				End If
				Return _UsrCad_timo_W
			End Get
		End Property

		Public ReadOnly Property Anexos_timo() As WhereParameter
			Get
				If _Anexos_timo_W Is Nothing Then
					_Anexos_timo_W = TearOff.Anexos_timo
				End If
				Return _Anexos_timo_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_timo() As WhereParameter
			Get
				If _EmpresaProc_timo_W Is Nothing Then
					_EmpresaProc_timo_W = TearOff.EmpresaProc_timo
				End If
				Return _EmpresaProc_timo_W
			End Get
		End Property

		Public ReadOnly Property NumProc_timo() As WhereParameter
			Get
				If _NumProc_timo_W Is Nothing Then
					_NumProc_timo_W = TearOff.NumProc_timo
				End If
				Return _NumProc_timo_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_timo() As WhereParameter
			Get
				If _ObraProc_timo_W Is Nothing Then
					_ObraProc_timo_W = TearOff.ObraProc_timo
				End If
				Return _ObraProc_timo_W
			End Get
		End Property

		Public ReadOnly Property CodProvDescAcresc_timo() As WhereParameter
			Get
				If _CodProvDescAcresc_timo_W Is Nothing Then
					_CodProvDescAcresc_timo_W = TearOff.CodProvDescAcresc_timo
				End If
				Return _CodProvDescAcresc_timo_W
			End Get
		End Property

		Public ReadOnly Property Tipo_timo() As WhereParameter
			Get
				If _Tipo_timo_W Is Nothing Then
					_Tipo_timo_W = TearOff.Tipo_timo
				End If
				Return _Tipo_timo_W
			End Get
		End Property

		Public ReadOnly Property DataInicioParc_timo() As WhereParameter
			Get
				If _DataInicioParc_timo_W Is Nothing Then
					_DataInicioParc_timo_W = TearOff.DataInicioParc_timo
				End If
				Return _DataInicioParc_timo_W
			End Get
		End Property

		Public ReadOnly Property InstitFinanceira_timo() As WhereParameter
			Get
				If _InstitFinanceira_timo_W Is Nothing Then
					_InstitFinanceira_timo_W = TearOff.InstitFinanceira_timo
				End If
				Return _InstitFinanceira_timo_W
			End Get
		End Property

		Public ReadOnly Property NumContrato_timo() As WhereParameter
			Get
				If _NumContrato_timo_W Is Nothing Then
					_NumContrato_timo_W = TearOff.NumContrato_timo
				End If
				Return _NumContrato_timo_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the column conditions. Each is Nothing until its property is first read,
		''' and WhereClauseReset sets them back to Nothing.
		''' </summary>
		Private _Num_timo_W As WhereParameter = Nothing
		Private _NumCapRH_timo_W As WhereParameter = Nothing
		Private _CodProvDesc_timo_W As WhereParameter = Nothing
		Private _Valor_timo_W As WhereParameter = Nothing
		Private _ValorCobr_timo_W As WhereParameter = Nothing
		Private _QtdeParc_timo_W As WhereParameter = Nothing
		Private _ValorParc_timo_W As WhereParameter = Nothing
		Private _DataInicio_timo_W As WhereParameter = Nothing
		Private _DataFim_timo_W As WhereParameter = Nothing
		Private _DataCad_timo_W As WhereParameter = Nothing
		Private _UsrCad_timo_W As WhereParameter = Nothing
		Private _Anexos_timo_W As WhereParameter = Nothing
		Private _EmpresaProc_timo_W As WhereParameter = Nothing
		Private _NumProc_timo_W As WhereParameter = Nothing
		Private _ObraProc_timo_W As WhereParameter = Nothing
		Private _CodProvDescAcresc_timo_W As WhereParameter = Nothing
		Private _Tipo_timo_W As WhereParameter = Nothing
		Private _DataInicioParc_timo_W As WhereParameter = Nothing
		Private _InstitFinanceira_timo_W As WhereParameter = Nothing
		Private _NumContrato_timo_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cache slot and then the query's where list. Clearing only the slots would
		''' leave the old conditions in the query while the next read registered new ones beside
		''' them. Flushing only the query would keep returning conditions the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_timo_W = Nothing
			_NumCapRH_timo_W = Nothing
			_CodProvDesc_timo_W = Nothing
			_Valor_timo_W = Nothing
			_ValorCobr_timo_W = Nothing
			_QtdeParc_timo_W = Nothing
			_ValorParc_timo_W = Nothing
			_DataInicio_timo_W = Nothing
			_DataFim_timo_W = Nothing
			_DataCad_timo_W = Nothing
			_UsrCad_timo_W = Nothing
			_Anexos_timo_W = Nothing
			_EmpresaProc_timo_W = Nothing
			_NumProc_timo_W = Nothing
			_ObraProc_timo_W = Nothing
			_CodProvDescAcresc_timo_W = Nothing
			_Tipo_timo_W = Nothing
			_DataInicioParc_timo_W = Nothing
			_InstitFinanceira_timo_W = Nothing
			_NumContrato_timo_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub

		''' <summary>
		''' The entity whose Query receives every condition. It is set once by the constructor and
		''' never changed.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' One tear-off per clause, created on first use and given Me, so its getters can reach
		''' _entity through the back reference.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

#End Region

#Region "Aggregate Clause"

	''' <summary>
	''' Follows the same pattern as WhereClause, but for aggregates. Each column's
	''' AggregateParameter is created and added to the Query on the first read, and cached until
	''' AggregateClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Aggregate builder with no cache. Each property read creates and adds a new
	''' AggregateParameter, so the cached properties of the outer class are the ones to use for a
	''' single entry per column.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

	Public ReadOnly Property Num_timo() As AggregateParameter
		Get
			' An AggregateParameter takes only the column name and a parameter, and no operand is
			' set here. AddAggregateParameter is also called without QuerySource, unlike the where
			' registration.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_timo, Parameters.Num_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumCapRH_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_timo, Parameters.NumCapRH_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodProvDesc_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_timo, Parameters.CodProvDesc_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Valor_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_timo, Parameters.Valor_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorCobr_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorCobr_timo, Parameters.ValorCobr_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property QtdeParc_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeParc_timo, Parameters.QtdeParc_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorParc_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorParc_timo, Parameters.ValorParc_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataInicio_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_timo, Parameters.DataInicio_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataFim_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_timo, Parameters.DataFim_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_timo, Parameters.DataCad_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_timo, Parameters.UsrCad_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Anexos_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_timo, Parameters.Anexos_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property EmpresaProc_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_timo, Parameters.EmpresaProc_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumProc_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_timo, Parameters.NumProc_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ObraProc_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_timo, Parameters.ObraProc_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodProvDescAcresc_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDescAcresc_timo, Parameters.CodProvDescAcresc_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Tipo_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_timo, Parameters.Tipo_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataInicioParc_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicioParc_timo, Parameters.DataInicioParc_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property InstitFinanceira_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InstitFinanceira_timo, Parameters.InstitFinanceira_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumContrato_timo() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContrato_timo, Parameters.NumContrato_timo)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

		''' <summary>
		''' Back reference used to reach the entity's Query from each getter.
		''' </summary>
		Private _clause as AggregateClause
	End Class
	#End Region

	''' <summary>
	''' Lazily fills the cache slot from the tear-off. Later reads return the same
	''' AggregateParameter without adding anything to the query.
	''' </summary>
	Public ReadOnly Property Num_timo() As AggregateParameter
		Get
			If _Num_timo_W Is Nothing Then
				_Num_timo_W = TearOff.Num_timo
			End If
			Return _Num_timo_W
		End Get
	End Property

	Public ReadOnly Property NumCapRH_timo() As AggregateParameter
		Get
			If _NumCapRH_timo_W Is Nothing Then
				_NumCapRH_timo_W = TearOff.NumCapRH_timo
			End If
			Return _NumCapRH_timo_W
		End Get
	End Property

	Public ReadOnly Property CodProvDesc_timo() As AggregateParameter
		Get
			If _CodProvDesc_timo_W Is Nothing Then
				_CodProvDesc_timo_W = TearOff.CodProvDesc_timo
			End If
			Return _CodProvDesc_timo_W
		End Get
	End Property

	Public ReadOnly Property Valor_timo() As AggregateParameter
		Get
			If _Valor_timo_W Is Nothing Then
				_Valor_timo_W = TearOff.Valor_timo
			End If
			Return _Valor_timo_W
		End Get
	End Property

	Public ReadOnly Property ValorCobr_timo() As AggregateParameter
		Get
			If _ValorCobr_timo_W Is Nothing Then
				_ValorCobr_timo_W = TearOff.ValorCobr_timo
			End If
			Return _ValorCobr_timo_W
		End Get
	End Property

	Public ReadOnly Property QtdeParc_timo() As AggregateParameter
		Get
			If _QtdeParc_timo_W Is Nothing Then
				_QtdeParc_timo_W = TearOff.QtdeParc_timo
			End If
			Return _QtdeParc_timo_W
		End Get
	End Property

	Public ReadOnly Property ValorParc_timo() As AggregateParameter
		Get
			If _ValorParc_timo_W Is Nothing Then
				_ValorParc_timo_W = TearOff.ValorParc_timo
			End If
			Return _ValorParc_timo_W
		End Get
	End Property

	Public ReadOnly Property DataInicio_timo() As AggregateParameter
		Get
			If _DataInicio_timo_W Is Nothing Then
				_DataInicio_timo_W = TearOff.DataInicio_timo
			End If
			Return _DataInicio_timo_W
		End Get
	End Property

	Public ReadOnly Property DataFim_timo() As AggregateParameter
		Get
			If _DataFim_timo_W Is Nothing Then
				_DataFim_timo_W = TearOff.DataFim_timo
			End If
			Return _DataFim_timo_W
		End Get
	End Property

	Public ReadOnly Property DataCad_timo() As AggregateParameter
		Get
			If _DataCad_timo_W Is Nothing Then
				_DataCad_timo_W = TearOff.DataCad_timo
			End If
			Return _DataCad_timo_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_timo() As AggregateParameter
		Get
			If _UsrCad_timo_W Is Nothing Then
				_UsrCad_timo_W = TearOff.UsrCad_timo
			End If
			Return _UsrCad_timo_W
		End Get
	End Property

	Public ReadOnly Property Anexos_timo() As AggregateParameter
		Get
			If _Anexos_timo_W Is Nothing Then
				_Anexos_timo_W = TearOff.Anexos_timo
			End If
			Return _Anexos_timo_W
		End Get
	End Property

	Public ReadOnly Property EmpresaProc_timo() As AggregateParameter
		Get
			If _EmpresaProc_timo_W Is Nothing Then
				_EmpresaProc_timo_W = TearOff.EmpresaProc_timo
			End If
			Return _EmpresaProc_timo_W
		End Get
	End Property

	Public ReadOnly Property NumProc_timo() As AggregateParameter
		Get
			If _NumProc_timo_W Is Nothing Then
				_NumProc_timo_W = TearOff.NumProc_timo
			End If
			Return _NumProc_timo_W
		End Get
	End Property

	Public ReadOnly Property ObraProc_timo() As AggregateParameter
		Get
			If _ObraProc_timo_W Is Nothing Then
				_ObraProc_timo_W = TearOff.ObraProc_timo
			End If
			Return _ObraProc_timo_W
		End Get
	End Property

	Public ReadOnly Property CodProvDescAcresc_timo() As AggregateParameter
		Get
			If _CodProvDescAcresc_timo_W Is Nothing Then
				_CodProvDescAcresc_timo_W = TearOff.CodProvDescAcresc_timo
			End If
			Return _CodProvDescAcresc_timo_W
		End Get
	End Property

	Public ReadOnly Property Tipo_timo() As AggregateParameter
		Get
			If _Tipo_timo_W Is Nothing Then
				_Tipo_timo_W = TearOff.Tipo_timo
			End If
			Return _Tipo_timo_W
		End Get
	End Property

	Public ReadOnly Property DataInicioParc_timo() As AggregateParameter
		Get
			If _DataInicioParc_timo_W Is Nothing Then
				_DataInicioParc_timo_W = TearOff.DataInicioParc_timo
			End If
			Return _DataInicioParc_timo_W
		End Get
	End Property

	Public ReadOnly Property InstitFinanceira_timo() As AggregateParameter
		Get
			If _InstitFinanceira_timo_W Is Nothing Then
				_InstitFinanceira_timo_W = TearOff.InstitFinanceira_timo
			End If
			Return _InstitFinanceira_timo_W
		End Get
	End Property

	Public ReadOnly Property NumContrato_timo() As AggregateParameter
		Get
			If _NumContrato_timo_W Is Nothing Then
				_NumContrato_timo_W = TearOff.NumContrato_timo
			End If
			Return _NumContrato_timo_W
		End Get
	End Property

		''' <summary>
		''' Per-column cache slots, all Nothing until first read and cleared by
		''' AggregateClauseReset.
		''' </summary>
		Private _Num_timo_W As AggregateParameter = Nothing
		Private _NumCapRH_timo_W As AggregateParameter = Nothing
		Private _CodProvDesc_timo_W As AggregateParameter = Nothing
		Private _Valor_timo_W As AggregateParameter = Nothing
		Private _ValorCobr_timo_W As AggregateParameter = Nothing
		Private _QtdeParc_timo_W As AggregateParameter = Nothing
		Private _ValorParc_timo_W As AggregateParameter = Nothing
		Private _DataInicio_timo_W As AggregateParameter = Nothing
		Private _DataFim_timo_W As AggregateParameter = Nothing
		Private _DataCad_timo_W As AggregateParameter = Nothing
		Private _UsrCad_timo_W As AggregateParameter = Nothing
		Private _Anexos_timo_W As AggregateParameter = Nothing
		Private _EmpresaProc_timo_W As AggregateParameter = Nothing
		Private _NumProc_timo_W As AggregateParameter = Nothing
		Private _ObraProc_timo_W As AggregateParameter = Nothing
		Private _CodProvDescAcresc_timo_W As AggregateParameter = Nothing
		Private _Tipo_timo_W As AggregateParameter = Nothing
		Private _DataInicioParc_timo_W As AggregateParameter = Nothing
		Private _InstitFinanceira_timo_W As AggregateParameter = Nothing
		Private _NumContrato_timo_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the column cache so that the next read creates a new aggregate entry.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Num_timo_W = Nothing
	_NumCapRH_timo_W = Nothing
	_CodProvDesc_timo_W = Nothing
	_Valor_timo_W = Nothing
	_ValorCobr_timo_W = Nothing
	_QtdeParc_timo_W = Nothing
	_ValorParc_timo_W = Nothing
	_DataInicio_timo_W = Nothing
	_DataFim_timo_W = Nothing
	_DataCad_timo_W = Nothing
	_UsrCad_timo_W = Nothing
	_Anexos_timo_W = Nothing
	_EmpresaProc_timo_W = Nothing
	_NumProc_timo_W = Nothing
	_ObraProc_timo_W = Nothing
	_CodProvDescAcresc_timo_W = Nothing
	_Tipo_timo_W = Nothing
	_DataInicioParc_timo_W = Nothing
	_InstitFinanceira_timo_W = Nothing
	_NumContrato_timo_W = Nothing
			' The query's aggregate list is flushed after the slots are cleared. Both steps are
			' needed to start a new aggregate, for the same reason as in WhereClauseReset.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once on demand and given this clause, so every aggregate getter adds to the same
		''' entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
	End Class

#End Region

#Region "Propriedades do DynamicQuery"

	''' <summary>
	''' Lazily builds the WhereClause bound to Me. Every later read returns the same instance, with
	''' its cached conditions.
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
	''' Same lazy creation for aggregates. The clause keeps its cache until AggregateClauseReset
	''' runs.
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
	''' The first read creates the proxy and passes it to Query.SetJoins. Later reads return it
	''' without calling SetJoins again, so the query keeps the list it was given on that first read.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region

#Region "Join"
	#Region "JoinConditions"

	''' <summary>
	''' Wraps one JoinParameter from the joins list. The column properties add an equality join
	''' condition for that column, or reuse one already stored under the same key. AddJoinCondition
	''' covers columns that belong to other joined aliases.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

	#Region "TearOff's"
		''' <summary>
		''' Holds the JoinParameter directly, not the JoinClause. The conditions therefore live in
		''' the shared JoinParameter and outlast the JoinClause wrapper that created them.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					' The lookup by column name comes first. Repeated reads, even through
					' different JoinClause wrappers over the same JoinParameter, return the one
					' stored condition instead of adding a duplicate.
					If _clause.JoinConditions.ContainsKey("Num_timo") Then
						where = _clause.JoinConditions("Num_timo")
					Else
						' A new condition is keyed by the bare column name and carries the literal
						' table name EmprestimoFunc as its last argument. It is added to the
						' JoinParameter before it is returned.
						where = New JoinCondition("Num_timo", Parameters.Num_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("NumCapRH_timo") Then
						where = _clause.JoinConditions("NumCapRH_timo")
					Else
						where = New JoinCondition("NumCapRH_timo", Parameters.NumCapRH_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("CodProvDesc_timo") Then
						where = _clause.JoinConditions("CodProvDesc_timo")
					Else
						where = New JoinCondition("CodProvDesc_timo", Parameters.CodProvDesc_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("Valor_timo") Then
						where = _clause.JoinConditions("Valor_timo")
					Else
						where = New JoinCondition("Valor_timo", Parameters.Valor_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCobr_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("ValorCobr_timo") Then
						where = _clause.JoinConditions("ValorCobr_timo")
					Else
						where = New JoinCondition("ValorCobr_timo", Parameters.ValorCobr_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeParc_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("QtdeParc_timo") Then
						where = _clause.JoinConditions("QtdeParc_timo")
					Else
						where = New JoinCondition("QtdeParc_timo", Parameters.QtdeParc_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValorParc_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("ValorParc_timo") Then
						where = _clause.JoinConditions("ValorParc_timo")
					Else
						where = New JoinCondition("ValorParc_timo", Parameters.ValorParc_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("DataInicio_timo") Then
						where = _clause.JoinConditions("DataInicio_timo")
					Else
						where = New JoinCondition("DataInicio_timo", Parameters.DataInicio_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("DataFim_timo") Then
						where = _clause.JoinConditions("DataFim_timo")
					Else
						where = New JoinCondition("DataFim_timo", Parameters.DataFim_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("DataCad_timo") Then
						where = _clause.JoinConditions("DataCad_timo")
					Else
						where = New JoinCondition("DataCad_timo", Parameters.DataCad_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("UsrCad_timo") Then
						where = _clause.JoinConditions("UsrCad_timo")
					Else
						where = New JoinCondition("UsrCad_timo", Parameters.UsrCad_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("Anexos_timo") Then
						where = _clause.JoinConditions("Anexos_timo")
					Else
						where = New JoinCondition("Anexos_timo", Parameters.Anexos_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("EmpresaProc_timo") Then
						where = _clause.JoinConditions("EmpresaProc_timo")
					Else
						where = New JoinCondition("EmpresaProc_timo", Parameters.EmpresaProc_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("NumProc_timo") Then
						where = _clause.JoinConditions("NumProc_timo")
					Else
						where = New JoinCondition("NumProc_timo", Parameters.NumProc_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("ObraProc_timo") Then
						where = _clause.JoinConditions("ObraProc_timo")
					Else
						where = New JoinCondition("ObraProc_timo", Parameters.ObraProc_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDescAcresc_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("CodProvDescAcresc_timo") Then
						where = _clause.JoinConditions("CodProvDescAcresc_timo")
					Else
						where = New JoinCondition("CodProvDescAcresc_timo", Parameters.CodProvDescAcresc_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("Tipo_timo") Then
						where = _clause.JoinConditions("Tipo_timo")
					Else
						where = New JoinCondition("Tipo_timo", Parameters.Tipo_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicioParc_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("DataInicioParc_timo") Then
						where = _clause.JoinConditions("DataInicioParc_timo")
					Else
						where = New JoinCondition("DataInicioParc_timo", Parameters.DataInicioParc_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property InstitFinanceira_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("InstitFinanceira_timo") Then
						where = _clause.JoinConditions("InstitFinanceira_timo")
					Else
						where = New JoinCondition("InstitFinanceira_timo", Parameters.InstitFinanceira_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrato_timo() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey("NumContrato_timo") Then
						where = _clause.JoinConditions("NumContrato_timo")
					Else
						where = New JoinCondition("NumContrato_timo", Parameters.NumContrato_timo, "", WhereParameter.Operand.Equal, False, Nothing, "EmprestimoFunc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The joined entry that every condition built by this tear-off is read from and added
			''' to.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	#End Region

#Region "JoinCondition TearOff's"

		''' <summary>
		''' JParameter is the entry that JoinsProxy found for an alias. Everything this wrapper adds
		''' goes into it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Created on first use and given the same JoinParameter, so conditions from the tear-off
		''' and from AddJoinCondition share one dictionary.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards a column name to the JoinParameter, to be returned from the joined table.
		''' ClearResultColumn below empties that list again.
		''' </summary>
		Public Overloads Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears only the result-column list. The join conditions stay in place.
		''' </summary>
		Public Overloads Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

#End Region

		''' <summary>
		''' Empties the JoinParameter's condition list. The _J fields of this wrapper are set
		''' back to Nothing as well.
		''' </summary>
		Protected Overloads Sub ClearJoinConditions()
			' Emptying the shared dictionary first means the next column read through the tear-off
			' adds a new condition rather than finding an old one.
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_timo_J = Nothing
			Me._NumCapRH_timo_J = Nothing
			Me._CodProvDesc_timo_J = Nothing
			Me._Valor_timo_J = Nothing
			Me._ValorCobr_timo_J = Nothing
			Me._QtdeParc_timo_J = Nothing
			Me._ValorParc_timo_J = Nothing
			Me._DataInicio_timo_J = Nothing
			Me._DataFim_timo_J = Nothing
			Me._DataCad_timo_J = Nothing
			Me._UsrCad_timo_J = Nothing
			Me._Anexos_timo_J = Nothing
			Me._EmpresaProc_timo_J = Nothing
			Me._NumProc_timo_J = Nothing
			Me._ObraProc_timo_J = Nothing
			Me._CodProvDescAcresc_timo_J = Nothing
			Me._Tipo_timo_J = Nothing
			Me._DataInicioParc_timo_J = Nothing
			Me._InstitFinanceira_timo_J = Nothing
			Me._NumContrato_timo_J = Nothing
		End Sub

		Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim ret__ As JoinCondition

				Dim Reference As String

				' With no source clause, the key is the bare column name. This is the same key the
				' tear-off uses, so both paths find each other's condition for this table's
				' columns.
				If FromJoinClause Is Nothing Then
					Reference = ColumnParameter.Name.Replace("@", "")
				Else
					' Both the alias and the column are bracketed, so the qualified reference
					' reads as one alias-and-column pair even when a name needs quoting.
					Reference = "[" & FromJoinClause._joinparameter.JoinedAlias & "]"  & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If

				If _joinparameter.JoinConditions.ContainsKey(Reference) Then
					ret__ = _joinparameter.JoinConditions(Reference)
				Else
					' Unlike the tear-off conditions, this one passes Nothing as its last argument
					' instead of the table name.
					ret__ = new JoinCondition(Reference, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(ret__)
				End If

				Return ret__
		End Function

		''' <summary>
		''' Cached like the Where properties, but the cache belongs to this JoinClause object. The
		''' JoinsProxy indexer creates a new JoinClause on every read, so across reads it is the
		''' JoinConditions lookup in the tear-off that prevents duplicates.
		''' </summary>
		Public ReadOnly Property Num_timo() As JoinCondition
			Get
				If _Num_timo_J Is Nothing Then
					_Num_timo_J = TearOff.Num_timo
				End If
				Return _Num_timo_J
			End Get
		End Property

		Public ReadOnly Property NumCapRH_timo() As JoinCondition
			Get
				If _NumCapRH_timo_J Is Nothing Then
					_NumCapRH_timo_J = TearOff.NumCapRH_timo
				End If
				Return _NumCapRH_timo_J
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_timo() As JoinCondition
			Get
				If _CodProvDesc_timo_J Is Nothing Then
					_CodProvDesc_timo_J = TearOff.CodProvDesc_timo
				End If
				Return _CodProvDesc_timo_J
			End Get
		End Property

		Public ReadOnly Property Valor_timo() As JoinCondition
			Get
				If _Valor_timo_J Is Nothing Then
					_Valor_timo_J = TearOff.Valor_timo
				End If
				Return _Valor_timo_J
			End Get
		End Property

		Public ReadOnly Property ValorCobr_timo() As JoinCondition
			Get
				If _ValorCobr_timo_J Is Nothing Then
					_ValorCobr_timo_J = TearOff.ValorCobr_timo
				End If
				Return _ValorCobr_timo_J
			End Get
		End Property

		Public ReadOnly Property QtdeParc_timo() As JoinCondition
			Get
				If _QtdeParc_timo_J Is Nothing Then
					_QtdeParc_timo_J = TearOff.QtdeParc_timo
				End If
				Return _QtdeParc_timo_J
			End Get
		End Property

		Public ReadOnly Property ValorParc_timo() As JoinCondition
			Get
				If _ValorParc_timo_J Is Nothing Then
					_ValorParc_timo_J = TearOff.ValorParc_timo
				End If
				Return _ValorParc_timo_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_timo() As JoinCondition
			Get
				If _DataInicio_timo_J Is Nothing Then
					_DataInicio_timo_J = TearOff.DataInicio_timo
				End If
				Return _DataInicio_timo_J
			End Get
		End Property

		Public ReadOnly Property DataFim_timo() As JoinCondition
			Get
				If _DataFim_timo_J Is Nothing Then
					_DataFim_timo_J = TearOff.DataFim_timo
				End If
				Return _DataFim_timo_J
			End Get
		End Property

		Public ReadOnly Property DataCad_timo() As JoinCondition
			Get
				If _DataCad_timo_J Is Nothing Then
					_DataCad_timo_J = TearOff.DataCad_timo
				End If
				Return _DataCad_timo_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_timo() As JoinCondition
			Get
				If _UsrCad_timo_J Is Nothing Then
					_UsrCad_timo_J = TearOff.UsrCad_timo
				End If
				Return _UsrCad_timo_J
			End Get
		End Property

		Public ReadOnly Property Anexos_timo() As JoinCondition
			Get
				If _Anexos_timo_J Is Nothing Then
					_Anexos_timo_J = TearOff.Anexos_timo
				End If
				Return _Anexos_timo_J
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_timo() As JoinCondition
			Get
				If _EmpresaProc_timo_J Is Nothing Then
					_EmpresaProc_timo_J = TearOff.EmpresaProc_timo
				End If
				Return _EmpresaProc_timo_J
			End Get
		End Property

		Public ReadOnly Property NumProc_timo() As JoinCondition
			Get
				If _NumProc_timo_J Is Nothing Then
					_NumProc_timo_J = TearOff.NumProc_timo
				End If
				Return _NumProc_timo_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_timo() As JoinCondition
			Get
				If _ObraProc_timo_J Is Nothing Then
					_ObraProc_timo_J = TearOff.ObraProc_timo
				End If
				Return _ObraProc_timo_J
			End Get
		End Property

		Public ReadOnly Property CodProvDescAcresc_timo() As JoinCondition
			Get
				If _CodProvDescAcresc_timo_J Is Nothing Then
					_CodProvDescAcresc_timo_J = TearOff.CodProvDescAcresc_timo
				End If
				Return _CodProvDescAcresc_timo_J
			End Get
		End Property

		Public ReadOnly Property Tipo_timo() As JoinCondition
			Get
				If _Tipo_timo_J Is Nothing Then
					_Tipo_timo_J = TearOff.Tipo_timo
				End If
				Return _Tipo_timo_J
			End Get
		End Property

		Public ReadOnly Property DataInicioParc_timo() As JoinCondition
			Get
				If _DataInicioParc_timo_J Is Nothing Then
					_DataInicioParc_timo_J = TearOff.DataInicioParc_timo
				End If
				Return _DataInicioParc_timo_J
			End Get
		End Property

		Public ReadOnly Property InstitFinanceira_timo() As JoinCondition
			Get
				If _InstitFinanceira_timo_J Is Nothing Then
					_InstitFinanceira_timo_J = TearOff.InstitFinanceira_timo
				End If
				Return _InstitFinanceira_timo_J
			End Get
		End Property

		Public ReadOnly Property NumContrato_timo() As JoinCondition
			Get
				If _NumContrato_timo_J Is Nothing Then
					_NumContrato_timo_J = TearOff.NumContrato_timo
				End If
				Return _NumContrato_timo_J
			End Get
		End Property

		''' <summary>
		''' Cache slots for this wrapper only. ClearJoinConditions resets them together with the
		''' JoinParameter's dictionary.
		''' </summary>
		Private _Num_timo_J As JoinCondition = Nothing
		Private _NumCapRH_timo_J As JoinCondition = Nothing
		Private _CodProvDesc_timo_J As JoinCondition = Nothing
		Private _Valor_timo_J As JoinCondition = Nothing
		Private _ValorCobr_timo_J As JoinCondition = Nothing
		Private _QtdeParc_timo_J As JoinCondition = Nothing
		Private _ValorParc_timo_J As JoinCondition = Nothing
		Private _DataInicio_timo_J As JoinCondition = Nothing
		Private _DataFim_timo_J As JoinCondition = Nothing
		Private _DataCad_timo_J As JoinCondition = Nothing
		Private _UsrCad_timo_J As JoinCondition = Nothing
		Private _Anexos_timo_J As JoinCondition = Nothing
		Private _EmpresaProc_timo_J As JoinCondition = Nothing
		Private _NumProc_timo_J As JoinCondition = Nothing
		Private _ObraProc_timo_J As JoinCondition = Nothing
		Private _CodProvDescAcresc_timo_J As JoinCondition = Nothing
		Private _Tipo_timo_J As JoinCondition = Nothing
		Private _DataInicioParc_timo_J As JoinCondition = Nothing
		Private _InstitFinanceira_timo_J As JoinCondition = Nothing
		Private _NumContrato_timo_J As JoinCondition = Nothing

	End Class
	#End Region

	''' <summary>
	''' Typed view of the query's joins list. Indexing by alias wraps the stored JoinParameter in a
	''' JoinClause.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

	Default Public ReadOnly Property JoinClause(ByVal JoinedAlias As String) as JoinClause
		Get
			' An alias that is not in the list returns Nothing. Reading a column property on that
			' result raises a NullReferenceException.
			If MyBase.Contains (JoinedAlias) Then
				' A new wrapper is built on each read. Keep the returned JoinClause if you want to
				' reuse its cached conditions.
				Return New JoinClause(MyBase.Item (JoinedAlias))
			End If

			Return Nothing
		End Get
	End Property

	End Class
#End Region

#Region "SQL Functions"

	''' <summary>
	''' Builds a text INSERT that covers every column, in CreateParameters order, with one ?
	''' placeholder per parameter. With the 20 parameters, the column list reads
	''' [Num_timo],[NumCapRH_timo],...,[NumContrato_timo] and the values read ?,? and so on, 20
	''' marks in all.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command
		Dim w1 As New StringBuilder
		Dim w2 As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' The parameters are appended before the loop because the column list is read back from
		' cmd.Parameters. The INSERT's column order therefore always matches the parameter order.
		Me.CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			w1.Append("[")
			' The column name is taken from the parameter name with its @ removed, so @Valor_timo
			' becomes [Valor_timo].
			w1.Append(p.Name.Replace("@", ""))
			w1.Append("],")

			w2.Append("?,")
		Next

		' ToString(0, Length - 1) cuts the trailing comma from each builder. CreateParameters
		' always adds 20 parameters, so neither builder is empty when it is trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, w1.ToString(0, w1.Length - 1), w2.ToString(0, w2.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same 20 parameters as the insert and lets GetSQLUpdate write the statement text
	''' from them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' A delete needs only the key, so just the three key parameters are appended. They go in
		' the order CodProvDesc_timo, Num_timo, NumCapRH_timo, the same order LoadByPrimaryKey
		' uses for its dictionary.
		cmd.Parameters.Append(Parameters.CodProvDesc_timo)
		cmd.Parameters.Append(Parameters.Num_timo)
		cmd.Parameters.Append(Parameters.NumCapRH_timo)

		' The text built from the command's parameters starts CommandText. The DELETE is added
		' with &=, so it follows that text instead of replacing it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE part comes from GetWherePrimaryKey, the same call LoadByPrimaryKey uses, so
		' loading and deleting filter the same way.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Shared by the insert and update builders. It appends one parameter per column in declaration
	''' order. A new column must be added here as well as to Parameters, ColumnNames and the
	''' accessors, or it will be left out of both statements.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Num_timo)
		cmd.Parameters.Append(Parameters.NumCapRH_timo)
		cmd.Parameters.Append(Parameters.CodProvDesc_timo)
		cmd.Parameters.Append(Parameters.Valor_timo)
		cmd.Parameters.Append(Parameters.ValorCobr_timo)
		cmd.Parameters.Append(Parameters.QtdeParc_timo)
		cmd.Parameters.Append(Parameters.ValorParc_timo)
		cmd.Parameters.Append(Parameters.DataInicio_timo)
		cmd.Parameters.Append(Parameters.DataFim_timo)
		cmd.Parameters.Append(Parameters.DataCad_timo)
		cmd.Parameters.Append(Parameters.UsrCad_timo)
		cmd.Parameters.Append(Parameters.Anexos_timo)
		cmd.Parameters.Append(Parameters.EmpresaProc_timo)
		cmd.Parameters.Append(Parameters.NumProc_timo)
		cmd.Parameters.Append(Parameters.ObraProc_timo)
		cmd.Parameters.Append(Parameters.CodProvDescAcresc_timo)
		cmd.Parameters.Append(Parameters.Tipo_timo)
		cmd.Parameters.Append(Parameters.DataInicioParc_timo)
		cmd.Parameters.Append(Parameters.InstitFinanceira_timo)
		cmd.Parameters.Append(Parameters.NumContrato_timo)
	End Sub

	''' <summary>
	''' Reports the key columns to the base class: CodProvDesc_timo, NumCapRH_timo and Num_timo. A
	''' key change must also reach LoadByPrimaryKey, GetDeleteCommand, both Delete methods and the
	''' key copy used for the lookup in Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim pkFields() As String = { ColumnNames.CodProvDesc_timo, ColumnNames.NumCapRH_timo, ColumnNames.Num_timo }
		Return pkFields
	End Function

#End Region

#Region "Navigation Functions"

	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An index at or beyond RowCount moves to the last row, because RowCount - 1 calls
		' to MoveNext from the start reach it. For example, with 5 rows, Item(9) makes 4
		' moves and ends on the fifth row.
		If Index >= MyBase.RowCount Then
			' With no rows loaded, every non-negative Index takes this branch. The recordset is
			' rewound and the loop from 0 to -2 never runs.
			MyBase.Rewind()

			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' An index of zero or below stays on the first row.
			MyBase.Rewind()
		Else
			' Otherwise, Index calls to MoveNext from the first row reach the row at that
			' zero-based position. For example, Item(2) moves twice and ends on the third row.
			MyBase.Rewind()

			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#End Region

#Region "Private Functions"

	''' <summary>
	''' Single validation entry point for AddNew, Insert and Alter. It runs only the not-null
	''' checks, so any rule added here applies to all three methods.
	''' </summary>
	Private Sub ValidaDados(ByVal objEmprestimoFuncInfo As EmprestimoFuncInfo)
		Try
			ValidaDadosNotNull(objEmprestimoFuncInfo)
		Catch Exp As Exception
			' Throw with no argument rethrows the caught exception with its stack trace intact.
			' The Try blocks in the Info methods therefore pass every error on to the caller
			' unchanged.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodProvDesc_timo As Short, ByVal NumCapRH_timo As Int32, ByVal Num_timo As Short)
	End Sub

	''' <summary>
	''' Collects the names of every required column left unset and reports them together in one
	''' ExceptionValoresInvalidos, instead of failing on the first one. A date counts as unset when
	''' it equals the value that CDate returns for the midnight literal. UsrCad_timo counts as unset
	''' when it is Nothing.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEmprestimoFuncInfo As EmprestimoFuncInfo)
		Dim strColuna As String = ""

		Try
			' The checks only append text. For example, if DataFim_timo and UsrCad_timo are both
			' unset, strColuna ends as "DataFim_timo,UsrCad_timo," with the trailing comma, and
			' that text is what the exception receives.
			If objEmprestimoFuncInfo.DataInicio_timo = CDate("#12:00:00 AM#") Then strColuna = strColuna & "DataInicio_timo,"
			If objEmprestimoFuncInfo.DataFim_timo = CDate("#12:00:00 AM#") Then strColuna = strColuna & "DataFim_timo,"
			If objEmprestimoFuncInfo.DataCad_timo = CDate("#12:00:00 AM#") Then strColuna = strColuna & "DataCad_timo,"
			' Only Nothing is rejected here. An empty string passes this check.
			If objEmprestimoFuncInfo.UsrCad_timo Is Nothing Then strColuna = strColuna & "UsrCad_timo,"
			If objEmprestimoFuncInfo.DataInicioParc_timo = CDate("#12:00:00 AM#") Then strColuna = strColuna & "DataInicioParc_timo,"

			If strColuna <> "" Then
				' The exception is thrown only after all five checks have run, so the message
				' lists every missing column at once.
				Throw New ExceptionValoresInvalidos("", strColuna)
			End If
		Catch Exp As Exception
			Throw
		End Try

	End Sub

#End Region

#Region "Add Functions"

	''' <summary>
	''' Fills a row from an Info after validation. When rows are already loaded, it first looks for
	''' the Info's key. If FindByPrimaryKey leaves the view on a row, no row is added and the
	''' assignments below overwrite that row in memory. For example, if key (3, 1200, 7) is already
	''' loaded, that row takes the new values instead of gaining a duplicate.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEmprestimoFuncInfo As EmprestimoFuncInfo)
		Try
			ValidaDados(objEmprestimoFuncInfo)

			' With nothing loaded there is nothing to search, so the else branch adds a new row
			' directly.
			If MyBase.RowCount <> 0 Then
				'Verifica se já existe um item no banco
				MyBase.FindByPrimaryKey(objEmprestimoFuncInfo)

				' EOF after the search means no loaded row has this key, so a new row is added and
				' the assignments below fill it.
				If Me.DefaultView.EOF Then 'Se o dataset de retorno, não estiver preenchido, executa o AddNew abaixo.
					MyBase.AddNew()
				End If
			Else
				'Se o dataset não estiver preenchido, apenas executa o AddNew
				MyBase.AddNew()
			End If

			' The key columns and the required columns are copied without a null check.
			' ValidaDados has already rejected unset required dates and a Nothing UsrCad_timo.
			Me.Num_timo = objEmprestimoFuncInfo.Num_timo
			Me.NumCapRH_timo = objEmprestimoFuncInfo.NumCapRH_timo
			Me.CodProvDesc_timo = objEmprestimoFuncInfo.CodProvDesc_timo
			Me.Valor_timo = objEmprestimoFuncInfo.Valor_timo
			Me.ValorCobr_timo = objEmprestimoFuncInfo.ValorCobr_timo
			Me.QtdeParc_timo = objEmprestimoFuncInfo.QtdeParc_timo
			Me.ValorParc_timo = objEmprestimoFuncInfo.ValorParc_timo
			Me.DataInicio_timo = objEmprestimoFuncInfo.DataInicio_timo
			Me.DataFim_timo = objEmprestimoFuncInfo.DataFim_timo
			Me.DataCad_timo = objEmprestimoFuncInfo.DataCad_timo
			Me.UsrCad_timo = objEmprestimoFuncInfo.UsrCad_timo
			' Optional columns carry over the Info's null state. A null in the Info becomes a null
			' here rather than the type's default value, such as 0 for Anexos_timo.
			If objEmprestimoFuncInfo.IsColumnNull(objEmprestimoFuncInfo.ColumnNames.Anexos_timo) Then
				MyBase.SetColumnNull(objEmprestimoFuncInfo.ColumnNames.Anexos_timo)
			Else
				Me.Anexos_timo = objEmprestimoFuncInfo.Anexos_timo
			End If
			If objEmprestimoFuncInfo.IsColumnNull(objEmprestimoFuncInfo.ColumnNames.EmpresaProc_timo) Then
				MyBase.SetColumnNull(objEmprestimoFuncInfo.ColumnNames.EmpresaProc_timo)
			Else
				Me.EmpresaProc_timo = objEmprestimoFuncInfo.EmpresaProc_timo
			End If
			If objEmprestimoFuncInfo.IsColumnNull(objEmprestimoFuncInfo.ColumnNames.NumProc_timo) Then
				MyBase.SetColumnNull(objEmprestimoFuncInfo.ColumnNames.NumProc_timo)
			Else
				Me.NumProc_timo = objEmprestimoFuncInfo.NumProc_timo
			End If
			If objEmprestimoFuncInfo.IsColumnNull(objEmprestimoFuncInfo.ColumnNames.ObraProc_timo) Then
				MyBase.SetColumnNull(objEmprestimoFuncInfo.ColumnNames.ObraProc_timo)
			Else
				Me.ObraProc_timo = objEmprestimoFuncInfo.ObraProc_timo
			End If
			If objEmprestimoFuncInfo.IsColumnNull(objEmprestimoFuncInfo.ColumnNames.CodProvDescAcresc_timo) Then
				MyBase.SetColumnNull(objEmprestimoFuncInfo.ColumnNames.CodProvDescAcresc_timo)
			Else
				Me.CodProvDescAcresc_timo = objEmprestimoFuncInfo.CodProvDescAcresc_timo
			End If
			' Tipo_timo and DataInicioParc_timo are written without the null check used for the
			' optional columns, so whatever the Info returns for them is stored.
			Me.Tipo_timo = objEmprestimoFuncInfo.Tipo_timo
			Me.DataInicioParc_timo = objEmprestimoFuncInfo.DataInicioParc_timo
			If objEmprestimoFuncInfo.IsColumnNull(objEmprestimoFuncInfo.ColumnNames.InstitFinanceira_timo) Then
				MyBase.SetColumnNull(objEmprestimoFuncInfo.ColumnNames.InstitFinanceira_timo)
			Else
				Me.InstitFinanceira_timo = objEmprestimoFuncInfo.InstitFinanceira_timo
			End If
			If objEmprestimoFuncInfo.IsColumnNull(objEmprestimoFuncInfo.ColumnNames.NumContrato_timo) Then
				MyBase.SetColumnNull(objEmprestimoFuncInfo.ColumnNames.NumContrato_timo)
			Else
				Me.NumContrato_timo = objEmprestimoFuncInfo.NumContrato_timo
			End If

		Catch Exp As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the Info and then hands it to the base Insert. Nothing in this method changes the
	''' rows this object has loaded.
	''' </summary>
	Public Sub Insert(ByVal objEmprestimoFuncInfo As EmprestimoFuncInfo)

		Try

			ValidaDados(objEmprestimoFuncInfo)

			MyBase.Insert(objEmprestimoFuncInfo)

		Catch Exp As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the same validation as Insert before the base Alter receives the Info, so an Info
	''' missing a required date never reaches the base class.
	''' </summary>
	Public Sub Alter(ByVal objEmprestimoFuncInfo As EmprestimoFuncInfo)

		Try

			ValidaDados(objEmprestimoFuncInfo)

			MyBase.Alter(objEmprestimoFuncInfo)

		Catch Exp As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Delete Functions"

	''' <summary>
	''' Builds an Info that holds only the three key values and passes it to the Info overload. Both
	''' paths therefore share one delete and one clean-up of the loaded rows.
	''' </summary>
	Public Sub Delete(ByVal CodProvDesc_timo As Short, ByVal NumCapRH_timo As Int32, ByVal Num_timo As Short)

		Try

			ValidaDELETE(CodProvDesc_timo, NumCapRH_timo, Num_timo)

			Dim objEmprestimoFuncInfo As New EmprestimoFuncInfo

			objEmprestimoFuncInfo.CodProvDesc_timo = CodProvDesc_timo
			objEmprestimoFuncInfo.Num_timo = Num_timo
			objEmprestimoFuncInfo.NumCapRH_timo = NumCapRH_timo
			' Calls the overload below, which deletes through the base class and then removes the
			' matching loaded row.
			Delete(objEmprestimoFuncInfo)

		Catch Exp As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes by the Info's key through the base class. If rows are loaded, it then removes the
	''' matching loaded row, so the object no longer shows a record that was deleted.
	''' </summary>
	Public Sub Delete(ByVal objEmprestimoFuncInfo As EmprestimoFuncInfo)

		Dim rs As New EmprestimoFunc

		Try

			ValidaDELETE(objEmprestimoFuncInfo.CodProvDesc_timo, objEmprestimoFuncInfo.NumCapRH_timo, objEmprestimoFuncInfo.Num_timo)

			' The base delete runs first. If it throws, the loaded rows, cursor and filter are
			' left untouched.
			MyBase.Delete(objEmprestimoFuncInfo)

			'Verifica se tem itens no dataset
			If MyBase.RowCount <> 0 Then

				'Armazeno o Filtro do Dataset e o Cursor no atual momento
				MyBase.ArmazenarPosicaoEFiltro()

				' A separate Info holding only the key is used for the lookup, so only the key
				' values go into the search.
				Dim eif As New EmprestimoFuncInfo

				eif.CodProvDesc_timo = objEmprestimoFuncInfo.CodProvDesc_timo
				eif.Num_timo = objEmprestimoFuncInfo.Num_timo
				eif.NumCapRH_timo = objEmprestimoFuncInfo.NumCapRH_timo

				' The search moves the cursor. This is why the position and filter are saved
				' before it and restored after it.
				MyBase.FindByPrimaryKey(eif)

				' A miss leaves EOF true and nothing is removed, but the saved position and filter
				' are still restored below.
				If Not Me.DefaultView.EOF Then
					' Both calls use adAffectCurrent, so only the record found by the key is
					' affected. Other loaded rows with pending edits are left as they are.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				'Retorno com o Filtro do Dataset e o Cursor conforme o armazenado antes da exclusão
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch Exp As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Get Functions"

	Public Function GetInfoData() As EmprestimoFuncInfo
		Dim objEmprestimoFuncInfo As New EmprestimoFuncInfo

		' Fields are copied unless EOF or BOF is true, which ADO reports when there is no current
		' row. With no current row, the returned Info keeps all the values a new Info starts with.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The key and required columns are copied straight from the typed properties, in the
			' same order AddNew writes them.
			objEmprestimoFuncInfo.Num_timo = Me.Num_timo
			objEmprestimoFuncInfo.NumCapRH_timo = Me.NumCapRH_timo
			objEmprestimoFuncInfo.CodProvDesc_timo = Me.CodProvDesc_timo
			objEmprestimoFuncInfo.Valor_timo = Me.Valor_timo
			objEmprestimoFuncInfo.ValorCobr_timo = Me.ValorCobr_timo
			objEmprestimoFuncInfo.QtdeParc_timo = Me.QtdeParc_timo
			objEmprestimoFuncInfo.ValorParc_timo = Me.ValorParc_timo
			objEmprestimoFuncInfo.DataInicio_timo = Me.DataInicio_timo
			objEmprestimoFuncInfo.DataFim_timo = Me.DataFim_timo
			objEmprestimoFuncInfo.DataCad_timo = Me.DataCad_timo
			objEmprestimoFuncInfo.UsrCad_timo = Me.UsrCad_timo
			' Optional columns are copied only when they are not null. A null column leaves the
			' Info's starting value in place for that field.
			If Not MyBase.IsColumnNull(ColumnNames.Anexos_timo) Then
				objEmprestimoFuncInfo.Anexos_timo = Me.Anexos_timo
			End If
			If Not MyBase.IsColumnNull(ColumnNames.EmpresaProc_timo) Then
				objEmprestimoFuncInfo.EmpresaProc_timo = Me.EmpresaProc_timo
			End If
			If Not MyBase.IsColumnNull(ColumnNames.NumProc_timo) Then
				objEmprestimoFuncInfo.NumProc_timo = Me.NumProc_timo
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ObraProc_timo) Then
				objEmprestimoFuncInfo.ObraProc_timo = Me.ObraProc_timo
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CodProvDescAcresc_timo) Then
				objEmprestimoFuncInfo.CodProvDescAcresc_timo = Me.CodProvDescAcresc_timo
			End If
			' Tipo_timo and DataInicioParc_timo are read without a null check, mirroring the way
			' AddNew writes them.
			objEmprestimoFuncInfo.Tipo_timo = Me.Tipo_timo
			objEmprestimoFuncInfo.DataInicioParc_timo = Me.DataInicioParc_timo
			If Not MyBase.IsColumnNull(ColumnNames.InstitFinanceira_timo) Then
				objEmprestimoFuncInfo.InstitFinanceira_timo = Me.InstitFinanceira_timo
			End If
			If Not MyBase.IsColumnNull(ColumnNames.NumContrato_timo) Then
				objEmprestimoFuncInfo.NumContrato_timo = Me.NumContrato_timo
			End If
		End If

		Return objEmprestimoFuncInfo

	End Function

#End Region

End Class
