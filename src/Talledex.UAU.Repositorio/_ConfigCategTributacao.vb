' Maps one database table to an entity built on SqlClientEntity. Typed and string accessors read
' and write the seven columns of the current row, while LoadAll and LoadByPrimaryKey fill the rows
' with SELECT statements against QuerySource. The Where, Aggregate and Joins properties hand out
' nested helper objects that register conditions, aggregates and join conditions on the entity's
' Query, and most of these helpers cache one object per column until the matching reset.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build ADO commands. Their value binding
' order comes from CreateParameters, and the key order comes from GetPrimaryKeyFields. The
' persistence methods check a ConfigCategTributacaoInfo before passing it to the base Insert,
' Alter, AddNew and Delete, and GetInfoData copies the current row back into a new Info.
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery



''' <summary>
''' The class is MustInherit, so it is used through a derived class, and every Overridable accessor
''' and LoadByPrimaryKey can be replaced there.
''' </summary>
Public MustInherit Class _ConfigCategTributacao
	Inherits SqlClientEntity

	''' <summary>
	''' There is one MyFields holder per entity instance. Each typed property passes its own slot
	''' from it, together with the column's name, to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields

	''' <summary>
	''' This backing field for ColumnNamesCOM stays Nothing until the wrapper is first requested.
	''' </summary>
	Private _columnNamesCOM As ConfigCategTributacaoColumnNames

	Public Sub New()
		' QuerySource is the table name used by every SQL statement this class builds.
		Me.QuerySource = "ConfigCategTributacao"
	End Sub

	''' <summary>
	''' This override adds nothing to the base call. The AddNew overload that takes an Info is the
	''' one that validates the data, reuses a row with the same key when one is found, and fills the
	''' fields.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Nothing is passed for the parameters because the statement has no placeholders. The table
	''' name is not bracketed here, unlike in LoadByPrimaryKey and the command builders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The two key parameters are declared, and then every column is selected from the rows whose
	''' key matches. The Boolean result is whatever LoadFromSql returns. The same params list feeds
	''' both the declaration text and the values bound by LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodTipoTrib_cctrib As Byte, ByVal TipoImposto_cctrib As Byte) As Boolean
		Dim params As ListDictionary = New ListDictionary
		Dim sqlWhere As String = ""

		' The parameters are added in the same order as GetPrimaryKeyFields, CodTipoTrib_cctrib
		' then TipoImposto_cctrib.
		params.Add(Parameters.CodTipoTrib_cctrib, CodTipoTrib_cctrib)
		params.Add(Parameters.TipoImposto_cctrib, TipoImposto_cctrib)

		' The declaration prefix is built from the same params collection that is passed to
		' LoadFromSql below, so the declared names and the bound values come from one list.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' sqlWhere is still empty at this point, so the text ends in "WHERE ". The key condition
		' from GetWherePrimaryKey is only appended in the LoadFromSql call below.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & sqlWhere, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The wrapper is created on first call and the same instance is returned afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigCategTributacaoColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ConfigCategTributacaoColumnNames
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"

	''' <summary>
	''' This is the first of the two key columns, in the order GetPrimaryKeyFields lists them. The
	''' getter and the setter both go through GetField with this column's slot and name, so both act
	''' on whichever row is current.
	''' </summary>
	Public Overridable Property CodTipoTrib_cctrib() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CodTipoTrib_cctrib, "CodTipoTrib_cctrib"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CodTipoTrib_cctrib, "CodTipoTrib_cctrib"), Value)
		End Set
	End Property

	''' <summary>
	''' This is the second key column. Together with CodTipoTrib_cctrib, it identifies a row in
	''' LoadByPrimaryKey, in both Delete overloads and in AddNew(Info).
	''' </summary>
	Public Overridable Property TipoImposto_cctrib() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoImposto_cctrib, "TipoImposto_cctrib"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoImposto_cctrib, "TipoImposto_cctrib"), Value)
		End Set
	End Property

	''' <summary>
	''' This Double column is not checked by ValidaDadosNotNull. To tell a null in this column apart
	''' from a number, read s_AliqImposto_cctrib, which returns String.Empty for null.
	''' </summary>
	Public Overridable Property AliqImposto_cctrib() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.AliqImposto_cctrib, "AliqImposto_cctrib"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.AliqImposto_cctrib, "AliqImposto_cctrib"), Value)
		End Set
	End Property

	''' <summary>
	''' This string column has a VarChar parameter of size 30. ValidaDadosNotNull rejects an Info
	''' whose value is Nothing, but an empty string passes that check.
	''' </summary>
	Public Overridable Property CodCatViab_cctrib() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCatViab_cctrib, "CodCatViab_cctrib"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCatViab_cctrib, "CodCatViab_cctrib"), Value)
		End Set
	End Property

	''' <summary>
	''' Its parameter is VarChar of size 5. As with the other two string columns, Nothing in an Info
	''' fails ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property CodigoTv_cctrib() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoTv_cctrib, "CodigoTv_cctrib"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoTv_cctrib, "CodigoTv_cctrib"), Value)
		End Set
	End Property

	''' <summary>
	''' Its parameter is VarChar of size 8, and ValidaDadosNotNull requires it in every Info that
	''' goes to AddNew, Insert or Alter.
	''' </summary>
	Public Overridable Property UsrAlt_cctrib() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_cctrib, "UsrAlt_cctrib"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_cctrib, "UsrAlt_cctrib"), Value)
		End Set
	End Property

	''' <summary>
	''' This DateTime column is the only non-string field that ValidaDadosNotNull checks.
	''' </summary>
	Public Overridable Property DataAlt_cctrib() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_cctrib, "DataAlt_cctrib"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_cctrib, "DataAlt_cctrib"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' A null column reads as String.Empty, and setting String.Empty stores null. So in these
	''' string accessors an empty value and null cannot be told apart.
	''' </summary>
	Public Overridable Property s_CodTipoTrib_cctrib() As String
		Get
			' The null test runs before GetByteAsString, so a null column is never converted. The
			' test uses the column name alone, without the field slot.
			If MyBase.IsColumnNull("CodTipoTrib_cctrib") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CodTipoTrib_cctrib, "CodTipoTrib_cctrib"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string is never passed to SetByteAsString; it always becomes null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodTipoTrib_cctrib")
			Else
				' Non-empty text is converted by SetByteAsString and then assigned through the
				' typed CodTipoTrib_cctrib property, so the typed setter's path runs exactly as it
				' does for a Byte assignment.
				Me.CodTipoTrib_cctrib = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property uses the same null and empty-string mapping as s_CodTipoTrib_cctrib, applied
	''' to the second key column.
	''' </summary>
	Public Overridable Property s_TipoImposto_cctrib() As String
		Get
			If MyBase.IsColumnNull("TipoImposto_cctrib") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoImposto_cctrib, "TipoImposto_cctrib"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoImposto_cctrib")
			Else
				Me.TipoImposto_cctrib = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is the text form of the Double column. GetDoubleAsString and SetDoubleAsString do the
	''' conversion in each direction, and the null mapping above them is the same as for the other
	''' s_ properties.
	''' </summary>
	Public Overridable Property s_AliqImposto_cctrib() As String
		Get
			If MyBase.IsColumnNull("AliqImposto_cctrib") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AliqImposto_cctrib, "AliqImposto_cctrib"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("AliqImposto_cctrib")
			Else
				Me.AliqImposto_cctrib = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, the s_ form differs from the typed property only in mapping null to
	''' String.Empty and String.Empty to null.
	''' </summary>
	Public Overridable Property s_CodCatViab_cctrib() As String
		Get
			If MyBase.IsColumnNull("CodCatViab_cctrib") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCatViab_cctrib, "CodCatViab_cctrib"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodCatViab_cctrib")
			Else
				' SetStringAsString is still called on the text before the typed setter stores it,
				' keeping the same shape as the numeric s_ setters.
				Me.CodCatViab_cctrib = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoTv_cctrib() As String
		Get
			If MyBase.IsColumnNull("CodigoTv_cctrib") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTv_cctrib, "CodigoTv_cctrib"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodigoTv_cctrib")
			Else
				Me.CodigoTv_cctrib = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_cctrib() As String
		Get
			If MyBase.IsColumnNull("UsrAlt_cctrib") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_cctrib, "UsrAlt_cctrib"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrAlt_cctrib")
			Else
				Me.UsrAlt_cctrib = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is the text form of the date column. Non-empty text is turned into a Date by
	''' SetDateTimeAsString before the typed DataAlt_cctrib setter stores it.
	''' </summary>
	Public Overridable Property s_DataAlt_cctrib() As String
		Get
			If MyBase.IsColumnNull("DataAlt_cctrib") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_cctrib, "DataAlt_cctrib"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataAlt_cctrib")
			Else
				Me.DataAlt_cctrib = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
#Disable Warning BC30300
	''' <summary>
	''' This class holds per-column equality conditions for one entity. The entity's Where property
	''' creates it once and keeps it, so its cached conditions last until WhereClauseReset runs.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause
#Enable Warning BC30300

		''' <summary>
		''' The entity is kept so that the tear-off can reach its Query and QuerySource through this
		''' clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Disable Warning BC30300
		''' <summary>
		''' A single TearOffWhereParameter is created lazily and reused. Its properties register a
		''' new condition on every read, unlike the cached properties of this class.
		''' </summary>
		Public ReadOnly Property TearOff As WhereClause.TearOffWhereParameter
#Enable Warning BC30300
			Get
				If _tearOff Is Nothing Then
					_tearOff = new WhereClause.TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "CodTipoTrib_cctrib"
		''' <summary>
		''' The first read creates and registers one condition through the tear-off. Later reads
		''' return that same object, so a second value set on it changes the existing condition
		''' instead of adding another. Read through TearOff instead to put two conditions on this
		''' column.
		''' </summary>
		Public ReadOnly Property CodTipoTrib_cctrib() As WhereParameter
			Get
				If _CodTipoTrib_cctrib_W Is Nothing Then
					_CodTipoTrib_cctrib_W = TearOff.CodTipoTrib_cctrib
				End If
				Return _CodTipoTrib_cctrib_W
			End Get
		End Property

		Private _CodTipoTrib_cctrib_W As WhereParameter = Nothing
		#End Region

		#Region "TipoImposto_cctrib"
		''' <summary>
		''' This uses the same caching pattern as CodTipoTrib_cctrib: one registered condition per
		''' clause until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property TipoImposto_cctrib() As WhereParameter
			Get
				If _TipoImposto_cctrib_W Is Nothing Then
					_TipoImposto_cctrib_W = TearOff.TipoImposto_cctrib
				End If
				Return _TipoImposto_cctrib_W
			End Get
		End Property

		Private _TipoImposto_cctrib_W As WhereParameter = Nothing
		#End Region

		#Region "AliqImposto_cctrib"
		''' <summary>
		''' It is cached like the other columns. An equality condition on a Double column compares
		''' the exact stored value.
		''' </summary>
		Public ReadOnly Property AliqImposto_cctrib() As WhereParameter
			Get
				If _AliqImposto_cctrib_W Is Nothing Then
					_AliqImposto_cctrib_W = TearOff.AliqImposto_cctrib
				End If
				Return _AliqImposto_cctrib_W
			End Get
		End Property

		Private _AliqImposto_cctrib_W As WhereParameter = Nothing
		#End Region

		#Region "CodCatViab_cctrib"
		Public ReadOnly Property CodCatViab_cctrib() As WhereParameter
			Get
				If _CodCatViab_cctrib_W Is Nothing Then
					_CodCatViab_cctrib_W = TearOff.CodCatViab_cctrib
				End If
				Return _CodCatViab_cctrib_W
			End Get
		End Property

		Private _CodCatViab_cctrib_W As WhereParameter = Nothing
		#End Region

		#Region "CodigoTv_cctrib"
		Public ReadOnly Property CodigoTv_cctrib() As WhereParameter
			Get
				If _CodigoTv_cctrib_W Is Nothing Then
					_CodigoTv_cctrib_W = TearOff.CodigoTv_cctrib
				End If
				Return _CodigoTv_cctrib_W
			End Get
		End Property

		Private _CodigoTv_cctrib_W As WhereParameter = Nothing
		#End Region

		#Region "UsrAlt_cctrib"
		Public ReadOnly Property UsrAlt_cctrib() As WhereParameter
			Get
				If _UsrAlt_cctrib_W Is Nothing Then
					_UsrAlt_cctrib_W = TearOff.UsrAlt_cctrib
				End If
				Return _UsrAlt_cctrib_W
			End Get
		End Property

		Private _UsrAlt_cctrib_W As WhereParameter = Nothing
		#End Region

		#Region "DataAlt_cctrib"
		''' <summary>
		''' The cached condition is created through the tear-off on first read only, like every
		''' other column in this clause.
		''' </summary>
		Public ReadOnly Property DataAlt_cctrib() As WhereParameter
			Get
				If _DataAlt_cctrib_W Is Nothing Then
					_DataAlt_cctrib_W = TearOff.DataAlt_cctrib
				End If
				Return _DataAlt_cctrib_W
			End Get
		End Property

		Private _DataAlt_cctrib_W As WhereParameter = Nothing
		#End Region

#Disable Warning BC30300
		''' <summary>
		''' The cached parameters and the query's registered parameters must be cleared together.
		''' Clearing only the cache would leave old conditions in the query. Clearing only the query
		''' would make the properties return parameters the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()
#Enable Warning BC30300

			_CodTipoTrib_cctrib_W = Nothing
			_TipoImposto_cctrib_W = Nothing
			_AliqImposto_cctrib_W = Nothing
			_CodCatViab_cctrib_W = Nothing
			_CodigoTv_cctrib_W = Nothing
			_UsrAlt_cctrib_W = Nothing
			_DataAlt_cctrib_W = Nothing

			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' This is set once in the constructor. The nested tear-off reads it through its own
		''' _clause reference to get at Query and QuerySource.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' It stays Nothing until TearOff is first read. WhereClauseReset does not clear it,
		''' because the tear-off holds no per-column state.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	
#Disable Warning BC30300
		''' <summary>
		''' This class is a factory for conditions that are not cached. Each property registers its
		''' new WhereParameter on the owning entity's Query under that entity's QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter
#Enable Warning BC30300

			''' <summary>
			''' The clause is kept instead of the entity, so the entity is reached through the
			''' clause's private _entity field, which a nested class may read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	#Region "CodTipoTrib_cctrib"
			''' <summary>
			''' Every read creates and registers a new condition. This is what allows several
			''' conditions on one column, such as both ends of a range.
			''' </summary>
			Public ReadOnly Property CodTipoTrib_cctrib() As WhereParameter
				Get
					' The column name comes from ColumnNames and the parameter from a fresh
					' Parameters read, so every condition has its own parameter object. The
					' operand starts as Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipoTrib_cctrib, Parameters.CodTipoTrib_cctrib, WhereParameter.Operand.Equal)
					' The condition is registered before it is returned, so it stays in the query
					' even if the caller discards the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	#End Region

	#Region "TipoImposto_cctrib"
			Public ReadOnly Property TipoImposto_cctrib() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoImposto_cctrib, Parameters.TipoImposto_cctrib, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	#End Region

	#Region "AliqImposto_cctrib"
			Public ReadOnly Property AliqImposto_cctrib() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AliqImposto_cctrib, Parameters.AliqImposto_cctrib, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	#End Region

	#Region "CodCatViab_cctrib"
			Public ReadOnly Property CodCatViab_cctrib() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCatViab_cctrib, Parameters.CodCatViab_cctrib, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	#End Region

	#Region "CodigoTv_cctrib"
			Public ReadOnly Property CodigoTv_cctrib() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoTv_cctrib, Parameters.CodigoTv_cctrib, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	#End Region

	#Region "UsrAlt_cctrib"
			Public ReadOnly Property UsrAlt_cctrib() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_cctrib, Parameters.UsrAlt_cctrib, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	#End Region

	#Region "DataAlt_cctrib"
			Public ReadOnly Property DataAlt_cctrib() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_cctrib, Parameters.DataAlt_cctrib, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	#End Region

			Private _clause as WhereClause
		End Class
	End Class

#Disable Warning BC30300
	''' <summary>
	''' The clause is created on first read with this entity and then reused. Its cached per-column
	''' conditions therefore last as long as the entity, or until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
#Enable Warning BC30300
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
#Disable Warning BC30300
	''' <summary>
	''' This mirrors WhereClause for aggregate parameters: cached per-column properties over a
	''' tear-off that registers a new AggregateParameter on each read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause
#Enable Warning BC30300

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
#Disable Warning BC30300
		Public ReadOnly Property TearOff As AggregateClause.TearOffAggregateParameter
#Enable Warning BC30300
			Get
				If _tearOff Is Nothing Then
					_tearOff = new AggregateClause.TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "CodTipoTrib_cctrib"
		''' <summary>
		''' It is cached the same way as the Where properties. The backing fields keep the _W
		''' suffix, but they hold AggregateParameter objects.
		''' </summary>
		Public ReadOnly Property CodTipoTrib_cctrib() As AggregateParameter
			Get
				If _CodTipoTrib_cctrib_W Is Nothing Then
					_CodTipoTrib_cctrib_W = TearOff.CodTipoTrib_cctrib
				End If
				Return _CodTipoTrib_cctrib_W
			End Get
		End Property

		Private _CodTipoTrib_cctrib_W As AggregateParameter = Nothing
		#End Region

		#Region "TipoImposto_cctrib"
		Public ReadOnly Property TipoImposto_cctrib() As AggregateParameter
			Get
				If _TipoImposto_cctrib_W Is Nothing Then
					_TipoImposto_cctrib_W = TearOff.TipoImposto_cctrib
				End If
				Return _TipoImposto_cctrib_W
			End Get
		End Property

		Private _TipoImposto_cctrib_W As AggregateParameter = Nothing
		#End Region

		#Region "AliqImposto_cctrib"
		Public ReadOnly Property AliqImposto_cctrib() As AggregateParameter
			Get
				If _AliqImposto_cctrib_W Is Nothing Then
					_AliqImposto_cctrib_W = TearOff.AliqImposto_cctrib
				End If
				Return _AliqImposto_cctrib_W
			End Get
		End Property

		Private _AliqImposto_cctrib_W As AggregateParameter = Nothing
		#End Region

		#Region "CodCatViab_cctrib"
		Public ReadOnly Property CodCatViab_cctrib() As AggregateParameter
			Get
				If _CodCatViab_cctrib_W Is Nothing Then
					_CodCatViab_cctrib_W = TearOff.CodCatViab_cctrib
				End If
				Return _CodCatViab_cctrib_W
			End Get
		End Property

		Private _CodCatViab_cctrib_W As AggregateParameter = Nothing
		#End Region

		#Region "CodigoTv_cctrib"
		Public ReadOnly Property CodigoTv_cctrib() As AggregateParameter
			Get
				If _CodigoTv_cctrib_W Is Nothing Then
					_CodigoTv_cctrib_W = TearOff.CodigoTv_cctrib
				End If
				Return _CodigoTv_cctrib_W
			End Get
		End Property

		Private _CodigoTv_cctrib_W As AggregateParameter = Nothing
		#End Region

		#Region "UsrAlt_cctrib"
		Public ReadOnly Property UsrAlt_cctrib() As AggregateParameter
			Get
				If _UsrAlt_cctrib_W Is Nothing Then
					_UsrAlt_cctrib_W = TearOff.UsrAlt_cctrib
				End If
				Return _UsrAlt_cctrib_W
			End Get
		End Property

		Private _UsrAlt_cctrib_W As AggregateParameter = Nothing
		#End Region

		#Region "DataAlt_cctrib"
		''' <summary>
		''' The aggregate for the date column is created once per clause and returned until
		''' AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property DataAlt_cctrib() As AggregateParameter
			Get
				If _DataAlt_cctrib_W Is Nothing Then
					_DataAlt_cctrib_W = TearOff.DataAlt_cctrib
				End If
				Return _DataAlt_cctrib_W
			End Get
		End Property

		Private _DataAlt_cctrib_W As AggregateParameter = Nothing
		#End Region

#Disable Warning BC30300
		''' <summary>
		''' The cache and the query's aggregate list are reset together for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
#Enable Warning BC30300

			_CodTipoTrib_cctrib_W = Nothing
			_TipoImposto_cctrib_W = Nothing
			_AliqImposto_cctrib_W = Nothing
			_CodCatViab_cctrib_W = Nothing
			_CodigoTv_cctrib_W = Nothing
			_UsrAlt_cctrib_W = Nothing
			_DataAlt_cctrib_W = Nothing

			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' This is set once in the constructor and reached by the aggregate tear-off through its
		''' _clause field.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' It stays Nothing until TearOff is first read. AggregateClauseReset leaves it in place.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	
#Disable Warning BC30300
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter
#Enable Warning BC30300

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	#Region "CodTipoTrib_cctrib"
			Public ReadOnly Property CodTipoTrib_cctrib() As AggregateParameter
				Get
					' Unlike the where tear-off, no operand and no QuerySource are passed.
					' AddAggregateParameter receives only the new parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTipoTrib_cctrib, Parameters.CodTipoTrib_cctrib)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	#End Region

	#Region "TipoImposto_cctrib"
			Public ReadOnly Property TipoImposto_cctrib() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImposto_cctrib, Parameters.TipoImposto_cctrib)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	#End Region

	#Region "AliqImposto_cctrib"
			Public ReadOnly Property AliqImposto_cctrib() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliqImposto_cctrib, Parameters.AliqImposto_cctrib)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	#End Region

	#Region "CodCatViab_cctrib"
			Public ReadOnly Property CodCatViab_cctrib() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCatViab_cctrib, Parameters.CodCatViab_cctrib)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	#End Region

	#Region "CodigoTv_cctrib"
			Public ReadOnly Property CodigoTv_cctrib() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTv_cctrib, Parameters.CodigoTv_cctrib)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	#End Region

	#Region "UsrAlt_cctrib"
			Public ReadOnly Property UsrAlt_cctrib() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_cctrib, Parameters.UsrAlt_cctrib)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	#End Region

	#Region "DataAlt_cctrib"
			Public ReadOnly Property DataAlt_cctrib() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_cctrib, Parameters.DataAlt_cctrib)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	#End Region

			Private _clause as AggregateClause
		End Class
	End Class

#Disable Warning BC30300
	''' <summary>
	''' The clause is created on first read and kept, so every caller of Aggregate shares the same
	''' cache of per-column aggregates.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
#Enable Warning BC30300
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' This builds a positional INSERT covering all seven columns appended by CreateParameters. The
	''' column names are derived from the parameter names, not from ColumnNames.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim columnNames As StringBuilder = New StringBuilder
		Dim parameterNames As StringBuilder = New StringBuilder

		' A new command is built on each call. This method sets only its type and text, and no
		' values.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		
		' Each parameter adds one bracketed column name and one marker. Removing the @ turns
		' "@CodTipoTrib_cctrib" into "[CodTipoTrib_cctrib],".
		For Each p In cmd.Parameters
			columnNames.Append("[")
			columnNames.Append(p.Name.Replace("@", ""))
			columnNames.Append("],")

			parameterNames.Append("?,")
		Next

		' The columns and the "?" markers come from the same parameter loop, so the Nth column
		' always lines up with the Nth positional value. With the seven parameters from
		' CreateParameters this gives "([CodTipoTrib_cctrib],...,[DataAlt_cctrib]) VALUES
		' (?,?,?,?,?,?,?)". ToString(0, Length - 1) drops the trailing comma, and it relies on at
		' least one parameter being present.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnNames.ToString(0, columnNames.Length - 1), parameterNames.ToString(0, parameterNames.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Unlike the insert and delete builders, this one takes its SQL text from GetSQLUpdate, which
	''' receives the parameters in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The update text is built from the full parameter collection, which includes the two key
		' columns as well as the data columns.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' This builds a DELETE that matches one row by its two key columns. No data columns are bound.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sql As StringBuilder = New StringBuilder

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the two key parameters are bound, in primary-key order. The prefix from
        ' CriaDeclaracaoParametros is built from this same collection.
        cmd.Parameters.Append(Parameters.CodTipoTrib_cctrib)
        cmd.Parameters.Append(Parameters.TipoImposto_cctrib)

        ' The declaration prefix is assigned first and the DELETE is then appended with +=, so the
        ' declarations come before the statement in the command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The key condition comes from GetWherePrimaryKey, whose column order is given by
        ' GetPrimaryKeyFields, the same order in which the key parameters were appended above.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' The append order here is the binding order for the positional INSERT and for GetSQLUpdate.
	''' Reordering, adding or removing a line changes which value goes to which column.
	''' </summary>
	Private Sub CreateParameters(cmd as UAUADODB.Command)

        ' The two key columns come first, in the same order as GetPrimaryKeyFields, followed by
        ' the data columns.
        cmd.Parameters.Append(Parameters.CodTipoTrib_cctrib)

        cmd.Parameters.Append(Parameters.TipoImposto_cctrib)

        cmd.Parameters.Append(Parameters.AliqImposto_cctrib)

        cmd.Parameters.Append(Parameters.CodCatViab_cctrib)

        cmd.Parameters.Append(Parameters.CodigoTv_cctrib)

        cmd.Parameters.Append(Parameters.UsrAlt_cctrib)

        cmd.Parameters.Append(Parameters.DataAlt_cctrib)

    End Sub

#Disable Warning BC30300
	''' <summary>
	''' The array is assigned to the function name, which VB returns as the result, so each call
	''' gets a new two-element array.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
#Enable Warning BC30300
	
		' The two key columns appear in the same order as the key parameters appended in
		' LoadByPrimaryKey and GetDeleteCommand.
		GetPrimaryKeyFields = New String(){"CodTipoTrib_cctrib","TipoImposto_cctrib"}
	
	End Function

#Disable Warning BC30300
	''' <summary>
	''' This positions the cursor on the zero-based row Index. For example, Index 2 means two
	''' MoveNext calls from the first row, landing on the third. Index 0 or below stays on the first
	''' row. Index at or past RowCount makes RowCount - 1 moves, which leaves the cursor on the last
	''' row.
	''' </summary>
	Sub Item(ByVal Index As Integer)
#Enable Warning BC30300

		' This test comes first, so with RowCount 0 any Index takes this branch, and after Rewind
		' the loop runs zero times.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer

			' For RowCount 5 and Index 9, i runs from 0 to 3, which makes four MoveNext calls and
			' ends on the fifth row.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i

		ElseIf Index <= 0 Then
			' Negative indexes are treated like 0, so they never move the cursor backwards past
			' the first row.
			Me.Rewind()
		Else
			Me.Rewind()
			Dim j As Integer

			' For Index 3, j runs from 0 to 2, which makes three moves from the first row and
			' lands on the fourth.
			For j = 0 To Index - 1
				Me.MoveNext()
			Next j
		End If

	End Sub
	
	#Region "Joined Table(s) Related Collections"
	
	''' <summary>
	''' The Joins property creates this lazily and passes it to Query.SetJoins when it does.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	#Region "ConfigCategTributacao"
	
#Disable Warning BC30300
	''' <summary>
	''' This class wraps one JoinParameter from the joins list and gives per-column access to its
	''' join conditions. Instances come from JoinsProxy.Item.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
#Enable Warning BC30300

		''' <summary>
		''' The JoinParameter is shared, not copied: the properties, AddJoinCondition and
		''' ClearJoinConditions all change the same object that sits in the joins list.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
#Disable Warning BC30300
		''' <summary>
		''' The tear-off is given the JoinParameter itself, not this clause, so it reads and adds to
		''' the same JoinConditions collection.
		''' </summary>
		Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
#Enable Warning BC30300
			Get
				If _tearOff Is Nothing Then
					_tearOff = new JoinClause.TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "CodTipoTrib_cctrib"
		''' <summary>
		''' The first read fetches the condition from the tear-off and keeps it. ClearJoinConditions
		''' is the only method here that drops the cached value.
		''' </summary>
		Public ReadOnly Property CodTipoTrib_cctrib() As JoinCondition
			Get
				If _CodTipoTrib_cctrib_J Is Nothing Then
					_CodTipoTrib_cctrib_J = TearOff.CodTipoTrib_cctrib
				End If
				Return _CodTipoTrib_cctrib_J
			End Get
		End Property

		Private _CodTipoTrib_cctrib_J As JoinCondition = Nothing
		#End Region

		#Region "TipoImposto_cctrib"
		Public ReadOnly Property TipoImposto_cctrib() As JoinCondition
			Get
				If _TipoImposto_cctrib_J Is Nothing Then
					_TipoImposto_cctrib_J = TearOff.TipoImposto_cctrib
				End If
				Return _TipoImposto_cctrib_J
			End Get
		End Property

		Private _TipoImposto_cctrib_J As JoinCondition = Nothing
		#End Region

		#Region "AliqImposto_cctrib"
		Public ReadOnly Property AliqImposto_cctrib() As JoinCondition
			Get
				If _AliqImposto_cctrib_J Is Nothing Then
					_AliqImposto_cctrib_J = TearOff.AliqImposto_cctrib
				End If
				Return _AliqImposto_cctrib_J
			End Get
		End Property

		Private _AliqImposto_cctrib_J As JoinCondition = Nothing
		#End Region

		#Region "CodCatViab_cctrib"
		Public ReadOnly Property CodCatViab_cctrib() As JoinCondition
			Get
				If _CodCatViab_cctrib_J Is Nothing Then
					_CodCatViab_cctrib_J = TearOff.CodCatViab_cctrib
				End If
				Return _CodCatViab_cctrib_J
			End Get
		End Property

		Private _CodCatViab_cctrib_J As JoinCondition = Nothing
		#End Region

		#Region "CodigoTv_cctrib"
		Public ReadOnly Property CodigoTv_cctrib() As JoinCondition
			Get
				If _CodigoTv_cctrib_J Is Nothing Then
					_CodigoTv_cctrib_J = TearOff.CodigoTv_cctrib
				End If
				Return _CodigoTv_cctrib_J
			End Get
		End Property

		Private _CodigoTv_cctrib_J As JoinCondition = Nothing
		#End Region

		#Region "UsrAlt_cctrib"
		Public ReadOnly Property UsrAlt_cctrib() As JoinCondition
			Get
				If _UsrAlt_cctrib_J Is Nothing Then
					_UsrAlt_cctrib_J = TearOff.UsrAlt_cctrib
				End If
				Return _UsrAlt_cctrib_J
			End Get
		End Property

		Private _UsrAlt_cctrib_J As JoinCondition = Nothing
		#End Region

		#Region "DataAlt_cctrib"
		''' <summary>
		''' This is cached like the other join columns. It resolves to the date column's condition
		''' in the shared JoinConditions collection.
		''' </summary>
		Public ReadOnly Property DataAlt_cctrib() As JoinCondition
			Get
				If _DataAlt_cctrib_J Is Nothing Then
					_DataAlt_cctrib_J = TearOff.DataAlt_cctrib
				End If
				Return _DataAlt_cctrib_J
			End Get
		End Property

		Private _DataAlt_cctrib_J As JoinCondition = Nothing
		#End Region

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

#Disable Warning BC30300
		''' <summary>
		''' This adds a column of the joined table to the result. ClearResultColumn empties that
		''' list on the same JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
#Enable Warning BC30300
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' The shared collection and all seven cached conditions are cleared together, so no
		''' property can hand back a condition the collection no longer holds. The method is
		''' Protected, so only JoinClause and classes derived from it can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodTipoTrib_cctrib_J = Nothing
			Me._TipoImposto_cctrib_J = Nothing
			Me._AliqImposto_cctrib_J = Nothing
			Me._CodCatViab_cctrib_J = Nothing
			Me._CodigoTv_cctrib_J = Nothing
			Me._UsrAlt_cctrib_J = Nothing
			Me._DataAlt_cctrib_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
						Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim mycol As String 
			
			If FromJoinClause Is Nothing
				mycol = ColumnParameter.Name.Replace("@","")
			Else
				mycol = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			
			' An existing condition with the same key is returned unchanged, so the Operand passed
			' on a repeated call has no effect.
			If Me._joinparameter.JoinConditions.ContainsKey(mycol) 
				return Me._joinparameter.JoinConditions.Item(mycol)
			End If
			
			' Unlike the tear-off conditions, the last argument here is Nothing instead of the
			' table name.
			Dim where As JoinCondition = New JoinCondition(mycol, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(where)

			return where
		End Function
		
#Disable Warning BC30300
		''' <summary>
		''' This class creates or fetches join conditions by column name directly on a
		''' JoinParameter, for use by JoinClause's cached properties.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
#Enable Warning BC30300

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	#Region "CodTipoTrib_cctrib"
			''' <summary>
			''' An existing condition for this column in JoinConditions is returned as-is, so a
			''' column is never added twice to one join.
			''' </summary>
			Public ReadOnly Property CodTipoTrib_cctrib() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodTipoTrib_cctrib") Then
						where = Me._clause.JoinConditions("CodTipoTrib_cctrib")
					Else
						' The last argument is the table name ConfigCategTributacao, the same text
						' the constructor puts in QuerySource.
						where = New JoinCondition(ColumnNames.CodTipoTrib_cctrib, Parameters.CodTipoTrib_cctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCategTributacao" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
	#End Region

	#Region "TipoImposto_cctrib"
			Public ReadOnly Property TipoImposto_cctrib() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoImposto_cctrib") Then
						where = Me._clause.JoinConditions("TipoImposto_cctrib")
					Else
						where = New JoinCondition(ColumnNames.TipoImposto_cctrib, Parameters.TipoImposto_cctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCategTributacao" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
	#End Region

	#Region "AliqImposto_cctrib"
			Public ReadOnly Property AliqImposto_cctrib() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AliqImposto_cctrib") Then
						where = Me._clause.JoinConditions("AliqImposto_cctrib")
					Else
						where = New JoinCondition(ColumnNames.AliqImposto_cctrib, Parameters.AliqImposto_cctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCategTributacao" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
	#End Region

	#Region "CodCatViab_cctrib"
			Public ReadOnly Property CodCatViab_cctrib() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodCatViab_cctrib") Then
						where = Me._clause.JoinConditions("CodCatViab_cctrib")
					Else
						where = New JoinCondition(ColumnNames.CodCatViab_cctrib, Parameters.CodCatViab_cctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCategTributacao" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
	#End Region

	#Region "CodigoTv_cctrib"
			Public ReadOnly Property CodigoTv_cctrib() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodigoTv_cctrib") Then
						where = Me._clause.JoinConditions("CodigoTv_cctrib")
					Else
						where = New JoinCondition(ColumnNames.CodigoTv_cctrib, Parameters.CodigoTv_cctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCategTributacao" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
	#End Region

	#Region "UsrAlt_cctrib"
			Public ReadOnly Property UsrAlt_cctrib() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_cctrib") Then
						where = Me._clause.JoinConditions("UsrAlt_cctrib")
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_cctrib, Parameters.UsrAlt_cctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCategTributacao" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
	#End Region

	#Region "DataAlt_cctrib"
			Public ReadOnly Property DataAlt_cctrib() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataAlt_cctrib") Then
						where = Me._clause.JoinConditions("DataAlt_cctrib")
					Else
						where = New JoinCondition(ColumnNames.DataAlt_cctrib, Parameters.DataAlt_cctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCategTributacao" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
	#End Region

			Private _clause as JoinParameter
		End Class
	End Class
	#End Region

#Disable Warning BC30300
	''' <summary>
	''' This class extends ListJoinsParameter to return typed JoinClause wrappers from its default
	''' property. Shadows hides the base Item for calls made through this type.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
#Enable Warning BC30300

		#Region "ConfigCategTributacao"
		
#Disable Warning BC30300
		''' <summary>
		''' A new JoinClause is built on each lookup, so its per-instance cache does not carry over
		''' between calls. Repeated access still reuses conditions because TearOffJoinParameter
		''' looks them up in JoinConditions by column name. An alias not in the list returns
		''' Nothing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) as JoinClause
#Enable Warning BC30300
			Get
				' The alias is checked before indexing, so an unknown alias returns Nothing
				' instead of reaching MyBase.Item.
				If ( MyBase.Contains(JoinedAlias) ) Then
					Return New JoinClause( MyBase.Item(JoinedAlias) )
				Else
					Return Nothing
				End If
			End Get
		End Property
		#End Region

	End Class
	
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only once, so the query and this property
	''' always share the same list.
	''' </summary>
	Public ReadOnly Property Joins() as JoinsProxy
		Get
			If ( _joins is Nothing ) Then
				_joins = new JoinsProxy
				MyBase.Query.SetJoins ( _joins )
			End If
			
			Return _joins
		End Get
	End Property
	
	#End Region	

#Region "Validation and Persistence"

	''' <summary>
	''' AddNew, Insert and Alter each call this method before touching the row or the base class. It
	''' passes the Info straight to ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(ByVal objConfigCategTributacaoInfo As ConfigCategTributacaoInfo)
		' Throw with no argument rethrows the original exception with its stack intact; these Try
		' blocks add no handling of their own.
		Try
			ValidaDadosNotNull(objConfigCategTributacaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodTipoTrib_cctrib As Byte, ByVal TipoImposto_cctrib As Byte)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objConfigCategTributacaoInfo As ConfigCategTributacaoInfo)
		' Every missing field is collected before throwing, so one exception lists them all. For
		' example, "CodCatViab_cctrib,UsrAlt_cctrib," includes a trailing comma.
		Dim camposInvalidos As String = ""
		Try
			' Is Nothing catches only null, so an empty string passes this check.
			If objConfigCategTributacaoInfo.CodCatViab_cctrib Is Nothing Then
				camposInvalidos &= "CodCatViab_cctrib,"
			End If
			If objConfigCategTributacaoInfo.CodigoTv_cctrib Is Nothing Then
				camposInvalidos &= "CodigoTv_cctrib,"
			End If
			If objConfigCategTributacaoInfo.UsrAlt_cctrib Is Nothing Then
				camposInvalidos &= "UsrAlt_cctrib,"
			End If
			' Byte and Double fields cannot be Nothing, so they are never reported, and a zero
			' rate passes. For the date, the midnight value with no date part, which an unassigned
			' Date holds, counts as missing.
			If objConfigCategTributacaoInfo.DataAlt_cctrib = CDate("#12:00:00 AM#") Then
				camposInvalidos &= "DataAlt_cctrib,"
			End If
			If camposInvalidos <> "" Then
				' The exception receives an empty first argument and the comma-ended list of field
				' names as its second argument.
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' If rows are loaded and one already has the same key, that row is overwritten rather than
	''' duplicated. A new row is added only when the search ends at EOF or nothing is loaded. The
	''' field assignments below then land on whichever row is current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigCategTributacaoInfo As ConfigCategTributacaoInfo)
		Try
			ValidaDados(objConfigCategTributacaoInfo)
			' RowCount decides whether a search for an existing row is worthwhile. With no rows
			' loaded, a row is always added.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objConfigCategTributacaoInfo)
				' DefaultView is cast to the ADO recordset class to read EOF. After
				' FindByPrimaryKey, EOF means that no loaded row had this key.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' All seven fields are written, keys included. An overwritten row is given the same
			' key again, and a new row receives it here.
			Me.CodTipoTrib_cctrib = objConfigCategTributacaoInfo.CodTipoTrib_cctrib
			Me.TipoImposto_cctrib = objConfigCategTributacaoInfo.TipoImposto_cctrib
			Me.AliqImposto_cctrib = objConfigCategTributacaoInfo.AliqImposto_cctrib
			Me.CodCatViab_cctrib = objConfigCategTributacaoInfo.CodCatViab_cctrib
			Me.CodigoTv_cctrib = objConfigCategTributacaoInfo.CodigoTv_cctrib
			Me.UsrAlt_cctrib = objConfigCategTributacaoInfo.UsrAlt_cctrib
			Me.DataAlt_cctrib = objConfigCategTributacaoInfo.DataAlt_cctrib
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so an Info that fails ValidaDadosNotNull never
	''' reaches the base call.
	''' </summary>
	Public Overloads Sub Insert(ByVal objConfigCategTributacaoInfo As ConfigCategTributacaoInfo)
		Try
			ValidaDados(objConfigCategTributacaoInfo)
			MyBase.Insert(objConfigCategTributacaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' As with Insert, validation comes first, and the base Alter receives the same Info unchanged.
	''' </summary>
	Public Overloads Sub Alter(ByVal objConfigCategTributacaoInfo As ConfigCategTributacaoInfo)
		Try
			ValidaDados(objConfigCategTributacaoInfo)
			MyBase.Alter(objConfigCategTributacaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Only the two key fields are set on the Info passed on; all other fields keep their defaults.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodTipoTrib_cctrib As Byte, ByVal TipoImposto_cctrib As Byte)
		Try
			ValidaDELETE(CodTipoTrib_cctrib, TipoImposto_cctrib)
			Dim objConfigCategTributacaoInfo As New ConfigCategTributacaoInfo
			objConfigCategTributacaoInfo.CodTipoTrib_cctrib = CodTipoTrib_cctrib
			objConfigCategTributacaoInfo.TipoImposto_cctrib = TipoImposto_cctrib
			' This calls the Info overload, which runs ValidaDELETE again with the same two key
			' values.
			Delete(objConfigCategTributacaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' First the row is deleted through the base class. Then, if rows are loaded, the matching
	''' local row is removed and accepted so the loaded set no longer shows it. The state saved by
	''' ArmazenarPosicaoEFiltro is restored afterwards, whether or not the key was found.
	''' </summary>
	Public Overloads Sub Delete(ByVal objConfigCategTributacaoInfo As ConfigCategTributacaoInfo)
		Dim objConfigCategTributacao As New ConfigCategTributacao
		Try
			ValidaDELETE(objConfigCategTributacaoInfo.CodTipoTrib_cctrib, objConfigCategTributacaoInfo.TipoImposto_cctrib)
			' The base delete runs before the local search. If it throws, the loaded rows and
			' their position are left untouched.
			MyBase.Delete(objConfigCategTributacaoInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A key-only Info is used for the search, so the other fields of the caller's Info
				' have no part in it.
				Dim objChave As New ConfigCategTributacaoInfo
				objChave.CodTipoTrib_cctrib = objConfigCategTributacaoInfo.CodTipoTrib_cctrib
				objChave.TipoImposto_cctrib = objConfigCategTributacaoInfo.TipoImposto_cctrib
				MyBase.FindByPrimaryKey(objChave)
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' adAffectCurrent limits both the delete and the accept to the one row that
					' was found.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As ConfigCategTributacaoInfo
		Dim objConfigCategTributacaoInfo As New ConfigCategTributacaoInfo
		' The fields are copied unless the recordset is at BOF or EOF, which means it has no
		' current row. In that case the returned Info keeps its default values.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			objConfigCategTributacaoInfo.CodTipoTrib_cctrib = Me.CodTipoTrib_cctrib
			objConfigCategTributacaoInfo.TipoImposto_cctrib = Me.TipoImposto_cctrib
			objConfigCategTributacaoInfo.AliqImposto_cctrib = Me.AliqImposto_cctrib
			objConfigCategTributacaoInfo.CodCatViab_cctrib = Me.CodCatViab_cctrib
			objConfigCategTributacaoInfo.CodigoTv_cctrib = Me.CodigoTv_cctrib
			objConfigCategTributacaoInfo.UsrAlt_cctrib = Me.UsrAlt_cctrib
			objConfigCategTributacaoInfo.DataAlt_cctrib = Me.DataAlt_cctrib
		End If
		Return objConfigCategTributacaoInfo
	End Function

#End Region

#Disable Warning BC30300
    ''' <summary>
    ''' These are shared factories for the ADO parameters. The names carry the @ that
    ''' GetInsertCommand and AddJoinCondition strip to get column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters 
#Enable Warning BC30300
		
		#Region "CodTipoTrib_cctrib"
		''' <summary>
		''' Each read builds a new Parameter object, so every command appends its own instances.
		''' TinyInt matches the Byte key properties, which cover 0 to 255.
		''' </summary>
		Public Shared ReadOnly Property CodTipoTrib_cctrib() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTipoTrib_cctrib", SqlDbType.TinyInt, 0)
			End Get
		End Property
		#End Region	
		
		#Region "TipoImposto_cctrib"
		''' <summary>
		''' This uses the same TinyInt, size-0 form as the first key, in line with the Byte typed
		''' property.
		''' </summary>
		Public Shared ReadOnly Property TipoImposto_cctrib() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoImposto_cctrib", SqlDbType.TinyInt, 0)
			End Get
		End Property
		#End Region	
		
		#Region "AliqImposto_cctrib"
		Public Shared ReadOnly Property AliqImposto_cctrib() As UAUADODB.Parameter
			Get
				' Unlike the other columns, this one is created with an ADO data type and two
				' numeric arguments instead of a SqlDbType and a size.
				Return UAUADODBUtil.CriaADODBAParameter("@AliqImposto_cctrib", UAUADODB.DataTypeEnum.adDouble, 9, 6) 
			End Get
		End Property
		#End Region	
		
		#Region "CodCatViab_cctrib"
		Public Shared ReadOnly Property CodCatViab_cctrib() As UAUADODB.Parameter
			Get
				' The VarChar sizes here (30, 5 and 8) give the declared lengths for the string
				' columns.
				Return UAUADODBUtil.CriaADODBAParameter("@CodCatViab_cctrib", SqlDbType.VarChar, 30)
			End Get
		End Property
		#End Region	
		
		#Region "CodigoTv_cctrib"
		Public Shared ReadOnly Property CodigoTv_cctrib() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoTv_cctrib", SqlDbType.VarChar, 5)
			End Get
		End Property
		#End Region	
		
		#Region "UsrAlt_cctrib"
		Public Shared ReadOnly Property UsrAlt_cctrib() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_cctrib", SqlDbType.VarChar, 8)
			End Get
		End Property
		#End Region	
		
		#Region "DataAlt_cctrib"
		Public Shared ReadOnly Property DataAlt_cctrib() As UAUADODB.Parameter
			Get
				' This is DateTime with size 0, matching the Date typed property.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_cctrib", SqlDbType.DateTime, 0)
			End Get
		End Property
		#End Region	
		
	End Class

    ''' <summary>
    ''' ColumnNames is hidden from COM, so this class re-exposes the same names as properties for
    ''' COM callers.
    ''' </summary>
    <ComClass()> _
	Public Class ConfigCategTributacaoColumnNames
		
		''' <summary>
		''' Each property returns the matching ColumnNames constant, so the COM-visible names and
		''' the constants always agree.
		''' </summary>
		Public ReadOnly Property CodTipoTrib_cctrib() As String
			Get
				Return ColumnNames.CodTipoTrib_cctrib
			End Get
		End Property

		Public ReadOnly Property TipoImposto_cctrib() As String
			Get
				Return ColumnNames.TipoImposto_cctrib
			End Get
		End Property

		Public ReadOnly Property AliqImposto_cctrib() As String
			Get
				Return ColumnNames.AliqImposto_cctrib
			End Get
		End Property

		Public ReadOnly Property CodCatViab_cctrib() As String
			Get
				Return ColumnNames.CodCatViab_cctrib
			End Get
		End Property

		Public ReadOnly Property CodigoTv_cctrib() As String
			Get
				Return ColumnNames.CodigoTv_cctrib
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cctrib() As String
			Get
				Return ColumnNames.UsrAlt_cctrib
			End Get
		End Property

		Public ReadOnly Property DataAlt_cctrib() As String
			Get
				Return ColumnNames.DataAlt_cctrib
			End Get
		End Property

	End Class

#Disable Warning BC30300
	''' <summary>
	''' The where, aggregate and join builders use these constants. The typed and s_ accessors spell
	''' the same names as literals, so renaming a column means changing both places.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
#Enable Warning BC30300

		Public Const CodTipoTrib_cctrib As String = "CodTipoTrib_cctrib" 
		Public Const TipoImposto_cctrib As String = "TipoImposto_cctrib" 
		Public Const AliqImposto_cctrib As String = "AliqImposto_cctrib" 
		Public Const CodCatViab_cctrib As String = "CodCatViab_cctrib" 
		Public Const CodigoTv_cctrib As String = "CodigoTv_cctrib" 
		Public Const UsrAlt_cctrib As String = "UsrAlt_cctrib" 
		Public Const DataAlt_cctrib As String = "DataAlt_cctrib" 

	End Class

#Disable Warning BC30300
	''' <summary>
	''' There is one slot per column, each passed to GetField together with that column's name.
	''' </summary>
	Private Class MyFields
#Enable Warning BC30300

		''' <summary>
		''' These auto-properties start as Nothing. Each typed accessor hands its matching slot to
		''' GetField along with the column's name.
		''' </summary>
		Public Property CodTipoTrib_cctrib As UAUADODB.Field

		Public Property TipoImposto_cctrib As UAUADODB.Field

		Public Property AliqImposto_cctrib As UAUADODB.Field

		Public Property CodCatViab_cctrib As UAUADODB.Field

		Public Property CodigoTv_cctrib As UAUADODB.Field

		Public Property UsrAlt_cctrib As UAUADODB.Field

		Public Property DataAlt_cctrib As UAUADODB.Field

	End Class

End Class
