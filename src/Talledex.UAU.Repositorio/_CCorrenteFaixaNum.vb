' Maps one database table to a row-cursor entity built on SqlClientEntity and adds typed and
' string accessors for its ten columns. Nested Where, Aggregate and Join clause classes register
' filter, aggregate and join conditions on the shared Query object. Each registration goes through
' a "tear-off" that creates and registers a condition, while the outer clause caches that
' condition so repeated reads don't register it twice. Info-object methods (AddNew, Insert, Alter,
' Delete, GetInfoData) validate and copy values between a CCorrenteFaixaNumInfo and the current
' row. The INSERT, UPDATE and DELETE commands bind positional parameters, so the order of
' CreateParameters and of the five-column key must stay aligned.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Encapsulates the 'CCorrenteFaixaNum' table
''' </summary>
Public MustInherit Class _CCorrenteFaixaNum
	Inherits SqlClientEntity

	''' <summary>
	''' One UAUADODB.Field slot per column. Every typed and string accessor passes its slot and the
	''' column name to GetField, so all access to a column goes through the same slot.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' QuerySource is read by LoadAll, LoadByPrimaryKey, the insert and delete command
		' builders, and every WhereParameter registration. It must therefore hold the table name
		' before any load or command is built.
		Me.QuerySource = "CCorrenteFaixaNum"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds filters on the owning entity by property access. It keeps one cached WhereParameter
	''' per column, and the underlying registration happens in TearOffWhereParameter.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then reused for the life of this WhereClause, so all cached
		''' column filters register through the same tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here builds a new
		''' Equal-operand WhereParameter and registers it on entity.Query under QuerySource. Reading
		''' Banco_cfn twice therefore adds two conditions, which lets one column carry two filters
		''' such as a lower and an upper bound.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_cfn() As WhereParameter
				Get
					' The column name comes from ColumnNames and the typed parameter from
					' Parameters, so the filter value is bound with the same SQL type and size
					' that the insert and update commands use.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cfn, Parameters.Empresa_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_cfn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_cfn, Parameters.Banco_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_cfn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaBanco_cfn, Parameters.ContaBanco_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobrancaCbp_cfn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCobrancaCbp_cfn, Parameters.TipoCobrancaCbp_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaInicial_cfn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FaixaInicial_cfn, Parameters.FaixaInicial_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaFinal_cfn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FaixaFinal_cfn, Parameters.FaixaFinal_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAviso_cfn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAviso_cfn, Parameters.NumAviso_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cfn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cfn, Parameters.UsrCad_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cfn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cfn, Parameters.DataCad_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_cfn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cfn, Parameters.Num_cfn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back reference to the owning clause, used to reach its entity, that entity's Query
			''' and its QuerySource.
			''' </summary>
			Private _clause As WhereClause
		End Class

		''' <summary>
		''' The first read delegates to TearOff, which registers the filter. Later reads return the
		''' same object without registering again until WhereClauseReset clears the cache. Setting a
		''' value on it therefore edits the one registered condition.
		''' </summary>
		Public ReadOnly Property Empresa_cfn() As WhereParameter
			Get
				If _Empresa_cfn_W Is Nothing Then
					_Empresa_cfn_W = TearOff.Empresa_cfn
				End If
				Return _Empresa_cfn_W
			End Get
		End Property

		Public ReadOnly Property Banco_cfn() As WhereParameter
			Get
				If _Banco_cfn_W Is Nothing Then
					_Banco_cfn_W = TearOff.Banco_cfn
				End If
				Return _Banco_cfn_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_cfn() As WhereParameter
			Get
				If _ContaBanco_cfn_W Is Nothing Then
					_ContaBanco_cfn_W = TearOff.ContaBanco_cfn
				End If
				Return _ContaBanco_cfn_W
			End Get
		End Property

		Public ReadOnly Property TipoCobrancaCbp_cfn() As WhereParameter
			Get
				If _TipoCobrancaCbp_cfn_W Is Nothing Then
					_TipoCobrancaCbp_cfn_W = TearOff.TipoCobrancaCbp_cfn
				End If
				Return _TipoCobrancaCbp_cfn_W
			End Get
		End Property

		Public ReadOnly Property FaixaInicial_cfn() As WhereParameter
			Get
				If _FaixaInicial_cfn_W Is Nothing Then
					_FaixaInicial_cfn_W = TearOff.FaixaInicial_cfn
				End If
				Return _FaixaInicial_cfn_W
			End Get
		End Property

		Public ReadOnly Property FaixaFinal_cfn() As WhereParameter
			Get
				If _FaixaFinal_cfn_W Is Nothing Then
					_FaixaFinal_cfn_W = TearOff.FaixaFinal_cfn
				End If
				Return _FaixaFinal_cfn_W
			End Get
		End Property

		Public ReadOnly Property NumAviso_cfn() As WhereParameter
			Get
				If _NumAviso_cfn_W Is Nothing Then
					_NumAviso_cfn_W = TearOff.NumAviso_cfn
				End If
				Return _NumAviso_cfn_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cfn() As WhereParameter
			Get
				If _UsrCad_cfn_W Is Nothing Then
					_UsrCad_cfn_W = TearOff.UsrCad_cfn
				End If
				Return _UsrCad_cfn_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cfn() As WhereParameter
			Get
				If _DataCad_cfn_W Is Nothing Then
					_DataCad_cfn_W = TearOff.DataCad_cfn
				End If
				Return _DataCad_cfn_W
			End Get
		End Property

		Public ReadOnly Property Num_cfn() As WhereParameter
			Get
				If _Num_cfn_W Is Nothing Then
					_Num_cfn_W = TearOff.Num_cfn
				End If
				Return _Num_cfn_W
			End Get
		End Property

		''' <summary>
		''' Cache of the registered filter for each column. Nothing means the column has not been
		''' registered since construction or the last WhereClauseReset.
		''' </summary>
		Private _Empresa_cfn_W As WhereParameter = Nothing
		Private _Banco_cfn_W As WhereParameter = Nothing
		Private _ContaBanco_cfn_W As WhereParameter = Nothing
		Private _TipoCobrancaCbp_cfn_W As WhereParameter = Nothing
		Private _FaixaInicial_cfn_W As WhereParameter = Nothing
		Private _FaixaFinal_cfn_W As WhereParameter = Nothing
		Private _NumAviso_cfn_W As WhereParameter = Nothing
		Private _UsrCad_cfn_W As WhereParameter = Nothing
		Private _DataCad_cfn_W As WhereParameter = Nothing
		Private _Num_cfn_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Flushing the query alone would leave stale cached objects, so the
		''' next read would return a parameter that is no longer in the query and never re-register
		''' it. Clearing the cache alone would leave the old conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_cfn_W = Nothing
			_Banco_cfn_W = Nothing
			_ContaBanco_cfn_W = Nothing
			_TipoCobrancaCbp_cfn_W = Nothing
			_FaixaInicial_cfn_W = Nothing
			_FaixaFinal_cfn_W = Nothing
			_NumAviso_cfn_W = Nothing
			_UsrCad_cfn_W = Nothing
			_DataCad_cfn_W = Nothing
			_Num_cfn_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Lazily created once per entity and then reused. Cached filters therefore survive between
	''' loads until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same caching scheme as WhereClause, but for AggregateParameter objects. These are registered
	''' with AddAggregateParameter, which takes no QuerySource.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property read creates a fresh AggregateParameter and adds it to the query. Repeated
		''' reads here add repeated aggregates, while the cached properties of AggregateClause add
		''' one.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_cfn() As AggregateParameter
				Get
					' The local is named "where" but holds an aggregate parameter; it is
					' registered immediately so the caller can adjust it afterwards.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cfn, Parameters.Empresa_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_cfn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cfn, Parameters.Banco_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_cfn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaBanco_cfn, Parameters.ContaBanco_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobrancaCbp_cfn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCobrancaCbp_cfn, Parameters.TipoCobrancaCbp_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaInicial_cfn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FaixaInicial_cfn, Parameters.FaixaInicial_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaFinal_cfn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FaixaFinal_cfn, Parameters.FaixaFinal_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAviso_cfn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAviso_cfn, Parameters.NumAviso_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cfn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cfn, Parameters.UsrCad_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cfn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cfn, Parameters.DataCad_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_cfn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cfn, Parameters.Num_cfn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' First read registers through TearOff and caches the result, and later reads return the
		''' cached aggregate until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_cfn() As AggregateParameter
			Get
				If _Empresa_cfn_W Is Nothing Then
					_Empresa_cfn_W = TearOff.Empresa_cfn
				End If
				Return _Empresa_cfn_W
			End Get
		End Property

		Public ReadOnly Property Banco_cfn() As AggregateParameter
			Get
				If _Banco_cfn_W Is Nothing Then
					_Banco_cfn_W = TearOff.Banco_cfn
				End If
				Return _Banco_cfn_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_cfn() As AggregateParameter
			Get
				If _ContaBanco_cfn_W Is Nothing Then
					_ContaBanco_cfn_W = TearOff.ContaBanco_cfn
				End If
				Return _ContaBanco_cfn_W
			End Get
		End Property

		Public ReadOnly Property TipoCobrancaCbp_cfn() As AggregateParameter
			Get
				If _TipoCobrancaCbp_cfn_W Is Nothing Then
					_TipoCobrancaCbp_cfn_W = TearOff.TipoCobrancaCbp_cfn
				End If
				Return _TipoCobrancaCbp_cfn_W
			End Get
		End Property

		Public ReadOnly Property FaixaInicial_cfn() As AggregateParameter
			Get
				If _FaixaInicial_cfn_W Is Nothing Then
					_FaixaInicial_cfn_W = TearOff.FaixaInicial_cfn
				End If
				Return _FaixaInicial_cfn_W
			End Get
		End Property

		Public ReadOnly Property FaixaFinal_cfn() As AggregateParameter
			Get
				If _FaixaFinal_cfn_W Is Nothing Then
					_FaixaFinal_cfn_W = TearOff.FaixaFinal_cfn
				End If
				Return _FaixaFinal_cfn_W
			End Get
		End Property

		Public ReadOnly Property NumAviso_cfn() As AggregateParameter
			Get
				If _NumAviso_cfn_W Is Nothing Then
					_NumAviso_cfn_W = TearOff.NumAviso_cfn
				End If
				Return _NumAviso_cfn_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cfn() As AggregateParameter
			Get
				If _UsrCad_cfn_W Is Nothing Then
					_UsrCad_cfn_W = TearOff.UsrCad_cfn
				End If
				Return _UsrCad_cfn_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cfn() As AggregateParameter
			Get
				If _DataCad_cfn_W Is Nothing Then
					_DataCad_cfn_W = TearOff.DataCad_cfn
				End If
				Return _DataCad_cfn_W
			End Get
		End Property

		Public ReadOnly Property Num_cfn() As AggregateParameter
			Get
				If _Num_cfn_W Is Nothing Then
					_Num_cfn_W = TearOff.Num_cfn
				End If
				Return _Num_cfn_W
			End Get
		End Property

		Private _Empresa_cfn_W As AggregateParameter = Nothing
		Private _Banco_cfn_W As AggregateParameter = Nothing
		Private _ContaBanco_cfn_W As AggregateParameter = Nothing
		Private _TipoCobrancaCbp_cfn_W As AggregateParameter = Nothing
		Private _FaixaInicial_cfn_W As AggregateParameter = Nothing
		Private _FaixaFinal_cfn_W As AggregateParameter = Nothing
		Private _NumAviso_cfn_W As AggregateParameter = Nothing
		Private _UsrCad_cfn_W As AggregateParameter = Nothing
		Private _DataCad_cfn_W As AggregateParameter = Nothing
		Private _Num_cfn_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes them from the query together, for the same
		''' reason as WhereClauseReset: the two stores must stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_cfn_W = Nothing
			_Banco_cfn_W = Nothing
			_ContaBanco_cfn_W = Nothing
			_TipoCobrancaCbp_cfn_W = Nothing
			_FaixaInicial_cfn_W = Nothing
			_FaixaFinal_cfn_W = Nothing
			_NumAviso_cfn_W = Nothing
			_UsrCad_cfn_W = Nothing
			_DataCad_cfn_W = Nothing
			_Num_cfn_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first access and shared by all later callers.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region

	''' <summary>
	''' The parameterless form only opens a new row. The overload taking a CCorrenteFaixaNumInfo
	''' validates the values, may reuse an existing row, and fills every column.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' The statement below has no placeholders, so no parameter list is passed.
		Dim paramList As ListDictionary = Nothing

		' Selects every row of the table. The Boolean result is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row identified by the five key columns. The values go into paramList in the
	''' order of GetPrimaryKeyFields (Banco, ContaBanco, Empresa, Num, TipoCobrancaCbp), and the SQL
	''' text is the declaration text built from that list, then the SELECT, then the key condition
	''' from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Banco_cfn As System.Int16, ByVal ContaBanco_cfn As System.String, ByVal Empresa_cfn As System.Int16, ByVal Num_cfn As System.Int16, ByVal TipoCobrancaCbp_cfn As System.Byte) As Boolean

		Dim paramList As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		paramList.Add(_CCorrenteFaixaNum.Parameters.Banco_cfn, Banco_cfn)
		paramList.Add(_CCorrenteFaixaNum.Parameters.ContaBanco_cfn, ContaBanco_cfn)
		paramList.Add(_CCorrenteFaixaNum.Parameters.Empresa_cfn, Empresa_cfn)
		paramList.Add(_CCorrenteFaixaNum.Parameters.Num_cfn, Num_cfn)
		paramList.Add(_CCorrenteFaixaNum.Parameters.TipoCobrancaCbp_cfn, TipoCobrancaCbp_cfn)

		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' wherePrimaryKey is still empty at this point, so the text ends at "WHERE ". The key
		' condition is fetched on the next line and joined on when LoadFromSql is called.
		query = query + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(query + wherePrimaryKey, paramList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Lazily creates and caches the COM-visible column-name holder, so COM callers receive the
	''' same instance on every call.
	''' </summary>
	Public Function ColumnNamesCOM() As CCorrenteFaixaNumColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New CCorrenteFaixaNumColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	Private _columnNamesCOM As CCorrenteFaixaNumColumnNames

#Region "Parameters"
	''' <summary>
	''' Each shared property calls CriaADODBAParameter on every read instead of returning a stored
	''' object. Every name is "@" plus the column name, which GetInsertCommand relies on when it
	''' strips "@" to recover column names.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_cfn As UAUADODB.Parameter
			Get
				' SmallInt matches the Int16 property, and Banco_cfn, NumAviso_cfn and Num_cfn use
				' the same pairing.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cfn", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_cfn As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_cfn", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContaBanco_cfn As UAUADODB.Parameter
			Get
				' VarChar with size 20, matching the String property. UsrCad_cfn below uses the
				' same type with size 8.
				Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_cfn", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property TipoCobrancaCbp_cfn As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte type of TipoCobrancaCbp_cfn in the typed property,
				' LoadByPrimaryKey and Delete.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCobrancaCbp_cfn", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property FaixaInicial_cfn As UAUADODB.Parameter
			Get
				' Uses a different overload: the ADO DataTypeEnum.adDouble, a size of 15 and an
				' extra Short argument of 0, matching the Double property. FaixaFinal_cfn is built
				' the same way.
				Return UAUADODBUtil.CriaADODBAParameter("@FaixaInicial_cfn", DataTypeEnum.adDouble, 15, CShort(0))
			End Get
		End Property

		Public Shared ReadOnly Property FaixaFinal_cfn As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FaixaFinal_cfn", DataTypeEnum.adDouble, 15, CShort(0))
			End Get
		End Property

		Public Shared ReadOnly Property NumAviso_cfn As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAviso_cfn", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_cfn As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cfn", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_cfn As UAUADODB.Parameter
			Get
				' DateTime parameter for the registration-date column that ValidaDadosNotNull
				' requires.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cfn", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_cfn As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cfn", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' Appends all ten column parameters. Their order becomes the column order and the positional
	''' "?" order of the INSERT, so a reorder here changes both lists together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_cfn)
		cmd.Parameters.Append(Parameters.Banco_cfn)
		cmd.Parameters.Append(Parameters.ContaBanco_cfn)
		cmd.Parameters.Append(Parameters.TipoCobrancaCbp_cfn)
		cmd.Parameters.Append(Parameters.FaixaInicial_cfn)
		cmd.Parameters.Append(Parameters.FaixaFinal_cfn)
		cmd.Parameters.Append(Parameters.NumAviso_cfn)
		cmd.Parameters.Append(Parameters.UsrCad_cfn)
		cmd.Parameters.Append(Parameters.DataCad_cfn)
		cmd.Parameters.Append(Parameters.Num_cfn)
	End Sub

#Region "ColumnNames"
	''' <summary>
	''' COM-facing copy of the column names, exposed as instance properties. It returns the same
	''' strings as the ColumnNames constants and is reached through ColumnNamesCOM.
	''' </summary>
	<ComClass()>
	Public Class CCorrenteFaixaNumColumnNames

		Public ReadOnly Property Empresa_cfn As String
			Get
				Return "Empresa_cfn"
			End Get
		End Property

		Public ReadOnly Property Banco_cfn As String
			Get
				Return "Banco_cfn"
			End Get
		End Property

		Public ReadOnly Property ContaBanco_cfn As String
			Get
				Return "ContaBanco_cfn"
			End Get
		End Property

		Public ReadOnly Property TipoCobrancaCbp_cfn As String
			Get
				Return "TipoCobrancaCbp_cfn"
			End Get
		End Property

		Public ReadOnly Property FaixaInicial_cfn As String
			Get
				Return "FaixaInicial_cfn"
			End Get
		End Property

		Public ReadOnly Property FaixaFinal_cfn As String
			Get
				Return "FaixaFinal_cfn"
			End Get
		End Property

		Public ReadOnly Property NumAviso_cfn As String
			Get
				Return "NumAviso_cfn"
			End Get
		End Property

		Public ReadOnly Property UsrCad_cfn As String
			Get
				Return "UsrCad_cfn"
			End Get
		End Property

		Public ReadOnly Property DataCad_cfn As String
			Get
				Return "DataCad_cfn"
			End Get
		End Property

		Public ReadOnly Property Num_cfn As String
			Get
				Return "Num_cfn"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constant column names used as keys by GetField, IsColumnNull and SetColumnNull, by the where
	''' and aggregate parameters, and by the join-condition dictionary lookups.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Empresa_cfn As String = "Empresa_cfn"
		Public Const Banco_cfn As String = "Banco_cfn"
		Public Const ContaBanco_cfn As String = "ContaBanco_cfn"
		Public Const TipoCobrancaCbp_cfn As String = "TipoCobrancaCbp_cfn"
		Public Const FaixaInicial_cfn As String = "FaixaInicial_cfn"
		Public Const FaixaFinal_cfn As String = "FaixaFinal_cfn"
		Public Const NumAviso_cfn As String = "NumAviso_cfn"
		Public Const UsrCad_cfn As String = "UsrCad_cfn"
		Public Const DataCad_cfn As String = "DataCad_cfn"
		Public Const Num_cfn As String = "Num_cfn"

	End Class
#End Region

	''' <summary>
	''' Plain holder for one Field reference per column. Its only instance is the fields member,
	''' which the typed accessors pass to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_cfn As UAUADODB.Field
		Public Property Banco_cfn As UAUADODB.Field
		Public Property ContaBanco_cfn As UAUADODB.Field
		Public Property TipoCobrancaCbp_cfn As UAUADODB.Field
		Public Property FaixaInicial_cfn As UAUADODB.Field
		Public Property FaixaFinal_cfn As UAUADODB.Field
		Public Property NumAviso_cfn As UAUADODB.Field
		Public Property UsrCad_cfn As UAUADODB.Field
		Public Property DataCad_cfn As UAUADODB.Field
		Public Property Num_cfn As UAUADODB.Field
	End Class

#Region "Properties"
	''' <summary>
	''' Reads and writes the current row through the base typed helpers. Each CLR type matches its
	''' parameter's SQL type, as with Int16 for SmallInt here.
	''' </summary>
	Public Overridable Property Empresa_cfn As System.Int16
		Get
			Return Me.GetShort(Me.GetField(fields.Empresa_cfn, ColumnNames.Empresa_cfn))
		End Get
		Set(ByVal Value As System.Int16)
			Me.SetShort(Me.GetField(fields.Empresa_cfn, ColumnNames.Empresa_cfn), Value)
		End Set
	End Property


	Public Overridable Property Banco_cfn As System.Int16
		Get
			Return Me.GetShort(Me.GetField(fields.Banco_cfn, ColumnNames.Banco_cfn))
		End Get
		Set(ByVal Value As System.Int16)
			Me.SetShort(Me.GetField(fields.Banco_cfn, ColumnNames.Banco_cfn), Value)
		End Set
	End Property


	Public Overridable Property ContaBanco_cfn As System.String
		Get
			Return Me.GetString(Me.GetField(fields.ContaBanco_cfn, ColumnNames.ContaBanco_cfn))
		End Get
		Set(ByVal Value As System.String)
			Me.SetString(Me.GetField(fields.ContaBanco_cfn, ColumnNames.ContaBanco_cfn), Value)
		End Set
	End Property


	''' <summary>
	''' Byte accessor for the TinyInt column, going through GetByte and SetByte.
	''' </summary>
	Public Overridable Property TipoCobrancaCbp_cfn As System.Byte
		Get
			Return Me.GetByte(Me.GetField(fields.TipoCobrancaCbp_cfn, ColumnNames.TipoCobrancaCbp_cfn))
		End Get
		Set(ByVal Value As System.Byte)
			Me.SetByte(Me.GetField(fields.TipoCobrancaCbp_cfn, ColumnNames.TipoCobrancaCbp_cfn), Value)
		End Set
	End Property


	''' <summary>
	''' Double accessor for FaixaInicial_cfn, whose parameter is declared as adDouble.
	''' </summary>
	Public Overridable Property FaixaInicial_cfn As System.Double
		Get
			Return Me.GetDouble(Me.GetField(fields.FaixaInicial_cfn, ColumnNames.FaixaInicial_cfn))
		End Get
		Set(ByVal Value As System.Double)
			Me.SetDouble(Me.GetField(fields.FaixaInicial_cfn, ColumnNames.FaixaInicial_cfn), Value)
		End Set
	End Property


	Public Overridable Property FaixaFinal_cfn As System.Double
		Get
			Return Me.GetDouble(Me.GetField(fields.FaixaFinal_cfn, ColumnNames.FaixaFinal_cfn))
		End Get
		Set(ByVal Value As System.Double)
			Me.SetDouble(Me.GetField(fields.FaixaFinal_cfn, ColumnNames.FaixaFinal_cfn), Value)
		End Set
	End Property


	Public Overridable Property NumAviso_cfn As System.Int16
		Get
			Return Me.GetShort(Me.GetField(fields.NumAviso_cfn, ColumnNames.NumAviso_cfn))
		End Get
		Set(ByVal Value As System.Int16)
			Me.SetShort(Me.GetField(fields.NumAviso_cfn, ColumnNames.NumAviso_cfn), Value)
		End Set
	End Property


	Public Overridable Property UsrCad_cfn As System.String
		Get
			Return Me.GetString(Me.GetField(fields.UsrCad_cfn, ColumnNames.UsrCad_cfn))
		End Get
		Set(ByVal Value As System.String)
			Me.SetString(Me.GetField(fields.UsrCad_cfn, ColumnNames.UsrCad_cfn), Value)
		End Set
	End Property


	''' <summary>
	''' DateTime accessor. ValidaDadosNotNull checks this value when it arrives through an Info
	''' object, not when it is set here.
	''' </summary>
	Public Overridable Property DataCad_cfn As System.DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataCad_cfn, ColumnNames.DataCad_cfn))
		End Get
		Set(ByVal Value As System.DateTime)
			Me.SetDateTime(Me.GetField(fields.DataCad_cfn, ColumnNames.DataCad_cfn), Value)
		End Set
	End Property


	Public Overridable Property Num_cfn As System.Int16
		Get
			Return Me.GetShort(Me.GetField(fields.Num_cfn, ColumnNames.Num_cfn))
		End Get
		Set(ByVal Value As System.Int16)
			Me.SetShort(Me.GetField(fields.Num_cfn, ColumnNames.Num_cfn), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' Maps database null to String.Empty both ways. In VB the "=" comparison treats Nothing as
	''' equal to String.Empty, so assigning either one nulls the column. Any other text is converted
	''' by SetShortAsString and then stored through the typed setter, so "12" stores 12 in
	''' Empresa_cfn.
	''' </summary>
	Public Overridable Property s_Empresa_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_cfn) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Empresa_cfn, ColumnNames.Empresa_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_cfn)
			Else
				Me.Empresa_cfn = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Banco_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Banco_cfn) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Banco_cfn, ColumnNames.Banco_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Banco_cfn)
			Else
				Me.Banco_cfn = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A string column still goes through GetStringAsString and SetStringAsString. Because of the
	''' empty check, an empty account value is stored as null rather than as an empty string.
	''' </summary>
	Public Overridable Property s_ContaBanco_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.ContaBanco_cfn) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ContaBanco_cfn, ColumnNames.ContaBanco_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ContaBanco_cfn)
			Else
				Me.ContaBanco_cfn = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The null/empty mapping is the same; the conversion uses the Byte helpers, so text is turned
	''' into a Byte before TipoCobrancaCbp_cfn is set.
	''' </summary>
	Public Overridable Property s_TipoCobrancaCbp_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.TipoCobrancaCbp_cfn) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TipoCobrancaCbp_cfn, ColumnNames.TipoCobrancaCbp_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoCobrancaCbp_cfn)
			Else
				Me.TipoCobrancaCbp_cfn = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text is converted with SetDoubleAsString and stored through the Double setter, while a null
	''' column reads back as an empty string.
	''' </summary>
	Public Overridable Property s_FaixaInicial_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.FaixaInicial_cfn) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.FaixaInicial_cfn, ColumnNames.FaixaInicial_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.FaixaInicial_cfn)
			Else
				Me.FaixaInicial_cfn = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_FaixaFinal_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.FaixaFinal_cfn) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.FaixaFinal_cfn, ColumnNames.FaixaFinal_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.FaixaFinal_cfn)
			Else
				Me.FaixaFinal_cfn = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumAviso_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumAviso_cfn) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.NumAviso_cfn, ColumnNames.NumAviso_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumAviso_cfn)
			Else
				Me.NumAviso_cfn = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_cfn) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_cfn, ColumnNames.UsrCad_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_cfn)
			Else
				Me.UsrCad_cfn = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text is converted with SetDateTimeAsString, and non-null values are formatted by
	''' GetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataCad_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_cfn) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_cfn, ColumnNames.DataCad_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_cfn)
			Else
				Me.DataCad_cfn = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null/empty mapping for the key column Num_cfn, using the Short helpers.
	''' </summary>
	Public Overridable Property s_Num_cfn As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Num_cfn) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Num_cfn, ColumnNames.Num_cfn))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_cfn)
			Else
				Me.Num_cfn = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

#End Region

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()
		Dim columnList As New StringBuilder
		Dim parameterList As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters
			columnList.Append("[")
			columnList.Append(p.Name.Replace("@", ""))
			columnList.Append("],")
			parameterList.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. For example,
		' "[Empresa_cfn],[Banco_cfn]," becomes "[Empresa_cfn],[Banco_cfn]".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), parameterList.ToString(0, parameterList.Length - 1))
		Return cmd

	End Function

	''' <summary>
	''' Uses all ten parameters, and the UPDATE text comes from GetSQLUpdate, which receives the
	''' same parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Only the five key parameters are appended, in the same order as GetPrimaryKeyFields and
	''' LoadByPrimaryKey, so values bind to the matching key columns.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_CCorrenteFaixaNum.Parameters.Banco_cfn)
		cmd.Parameters.Append(_CCorrenteFaixaNum.Parameters.ContaBanco_cfn)
		cmd.Parameters.Append(_CCorrenteFaixaNum.Parameters.Empresa_cfn)
		cmd.Parameters.Append(_CCorrenteFaixaNum.Parameters.Num_cfn)
		cmd.Parameters.Append(_CCorrenteFaixaNum.Parameters.TipoCobrancaCbp_cfn)

		' The command text starts with the declaration text built from the key parameters, and the
		' DELETE with the key condition from GetWherePrimaryKey is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	Protected Overrides Function GetPrimaryKeyFields() As String()

		' pk(4) declares upper bound 4, giving five slots for the five key columns.
		Dim pk(4) As String
		pk(0) = "Banco_cfn"
		pk(1) = "ContaBanco_cfn"
		pk(2) = "Empresa_cfn"
		pk(3) = "Num_cfn"
		pk(4) = "TipoCobrancaCbp_cfn"

		Return pk

	End Function

	Public Sub Item(Index As Int32)

		' An index at or past RowCount leaves the cursor on the last row. For example,
		' with 3 rows, Item(5) rewinds and then moves 2 times.
		If Index >= Me.RowCount Then
			Dim i As Int32
			Me.Rewind()
			' Looping to RowCount - 2 makes RowCount - 1 moves. With zero rows any Index of 0 or
			' more lands in this branch, the loop body never runs, and only Rewind happens.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		ElseIf Index <= 0 Then
			' Zero or a negative index leaves the cursor on the first row.
			Me.Rewind()
			Return
		End If

		' Index is zero-based. Item(2) rewinds and moves twice, ending on the third row.
		Me.Rewind()
		Dim j As Int32
		For j = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub

	''' <summary>
	''' Single entry point for validating an Info object before AddNew, Insert or Alter. Any
	''' exception from the not-null check propagates unchanged to the caller.
	''' </summary>
	Private Sub ValidaDados(objCCorrenteFaixaNumInfo As CCorrenteFaixaNumInfo)
		Try
			Me.ValidaDadosNotNull(objCCorrenteFaixaNumInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Banco_cfn As System.Int16, ContaBanco_cfn As System.String, Empresa_cfn As System.Int16, _
	  Num_cfn As System.Int16, TipoCobrancaCbp_cfn As System.Byte)
	End Sub

	''' <summary>
	''' Collects every missing required value before throwing, so one exception names all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(objCCorrenteFaixaNumInfo As CCorrenteFaixaNumInfo)
		Dim camposNuloELiteral As String
		camposNuloELiteral = ""
		Try

			' A string counts as missing only when it is Nothing.
			If (objCCorrenteFaixaNumInfo.ContaBanco_cfn Is Nothing) Then
				camposNuloELiteral += "ContaBanco_cfn,"
			End If

			If (objCCorrenteFaixaNumInfo.UsrCad_cfn Is Nothing) Then
				camposNuloELiteral += "UsrCad_cfn,"
			End If

			' DataCad_cfn counts as missing when it equals the value converted from this midnight
			' literal.
			If (objCCorrenteFaixaNumInfo.DataCad_cfn = CDate("#12:00:00 AM#")) Then
				camposNuloELiteral += "DataCad_cfn,"
			End If

			' The list is comma-terminated. If both strings are Nothing it reads
			' "ContaBanco_cfn,UsrCad_cfn,", and it is passed as the second argument with an empty
			' first argument.
			If (camposNuloELiteral <> "") Then
				Throw New ExceptionValoresInvalidos("", camposNuloELiteral)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Upserts into the loaded rows. After validation, if rows are loaded, FindByPrimaryKey looks
	''' for the key, and a new row is added only when the search ends at EOF; otherwise the found
	''' row is overwritten. With no rows loaded a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objCCorrenteFaixaNumInfo As CCorrenteFaixaNumInfo)
		Try
			Me.ValidaDados(objCCorrenteFaixaNumInfo)
			If Not (MyBase.RowCount = 0) Then
				MyBase.FindByPrimaryKey(objCCorrenteFaixaNumInfo)
				If (DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' All ten columns are copied, key columns included, into whichever row is now current,
			' whether new or found.
			Me.Empresa_cfn = objCCorrenteFaixaNumInfo.Empresa_cfn
			Me.Banco_cfn = objCCorrenteFaixaNumInfo.Banco_cfn
			Me.ContaBanco_cfn = objCCorrenteFaixaNumInfo.ContaBanco_cfn
			Me.TipoCobrancaCbp_cfn = objCCorrenteFaixaNumInfo.TipoCobrancaCbp_cfn
			Me.FaixaInicial_cfn = objCCorrenteFaixaNumInfo.FaixaInicial_cfn
			Me.FaixaFinal_cfn = objCCorrenteFaixaNumInfo.FaixaFinal_cfn
			Me.NumAviso_cfn = objCCorrenteFaixaNumInfo.NumAviso_cfn
			Me.UsrCad_cfn = objCCorrenteFaixaNumInfo.UsrCad_cfn
			Me.DataCad_cfn = objCCorrenteFaixaNumInfo.DataCad_cfn
			Me.Num_cfn = objCCorrenteFaixaNumInfo.Num_cfn
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, so a missing ContaBanco_cfn, UsrCad_cfn or DataCad_cfn stops the call
	''' before the base Insert.
	''' </summary>
	Public Overloads Sub Insert(objCCorrenteFaixaNumInfo As CCorrenteFaixaNumInfo)
		Try
			Me.ValidaDados(objCCorrenteFaixaNumInfo)
			MyBase.Insert(objCCorrenteFaixaNumInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the Info object and then hands it to the base Alter. Validation failures prevent
	''' the base call.
	''' </summary>
	Public Overloads Sub Alter(objCCorrenteFaixaNumInfo As CCorrenteFaixaNumInfo)
		Try
			Me.ValidaDados(objCCorrenteFaixaNumInfo)
			MyBase.Alter(objCCorrenteFaixaNumInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the five key values in an Info object, with every non-key field left at its default,
	''' and delegates to the Info overload.
	''' </summary>
	Public Overloads Sub Delete(Banco_cfn As System.Int16, ContaBanco_cfn As System.String, Empresa_cfn As System.Int16, _
	  Num_cfn As System.Int16, TipoCobrancaCbp_cfn As System.Byte)
		Try
			Me.ValidaDELETE(Banco_cfn, ContaBanco_cfn, Empresa_cfn, Num_cfn, TipoCobrancaCbp_cfn)
			Dim objCCorrenteFaixaNumInfo As New CCorrenteFaixaNumInfo
			objCCorrenteFaixaNumInfo.Banco_cfn = Banco_cfn
			objCCorrenteFaixaNumInfo.ContaBanco_cfn = ContaBanco_cfn
			objCCorrenteFaixaNumInfo.Empresa_cfn = Empresa_cfn
			objCCorrenteFaixaNumInfo.Num_cfn = Num_cfn
			objCCorrenteFaixaNumInfo.TipoCobrancaCbp_cfn = TipoCobrancaCbp_cfn

			Me.Delete(objCCorrenteFaixaNumInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then also removes the matching row from the loaded rows if
	''' any are loaded, so the cursor does not keep showing a deleted row.
	''' </summary>
	Public Overloads Sub Delete(objCCorrenteFaixaNumInfo As CCorrenteFaixaNumInfo)
		Dim objCCorrenteFaixaNum As New CCorrenteFaixaNum
		Try
			Me.ValidaDELETE(objCCorrenteFaixaNumInfo.Banco_cfn, objCCorrenteFaixaNumInfo.ContaBanco_cfn, objCCorrenteFaixaNumInfo.Empresa_cfn, _
			  objCCorrenteFaixaNumInfo.Num_cfn, objCCorrenteFaixaNumInfo.TipoCobrancaCbp_cfn)
			MyBase.Delete(objCCorrenteFaixaNumInfo)
			If (Not (MyBase.RowCount = 0)) Then
				' Saves the cursor position and filter, because FindByPrimaryKey below moves the
				' cursor. RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()
				' Only the five key values are copied, which is all FindByPrimaryKey is given to
				' locate the row.
				Dim CCorrenteFaixaNumPKInfo As New CCorrenteFaixaNumInfo
				CCorrenteFaixaNumPKInfo.Banco_cfn = objCCorrenteFaixaNumInfo.Banco_cfn
				CCorrenteFaixaNumPKInfo.ContaBanco_cfn = objCCorrenteFaixaNumInfo.ContaBanco_cfn
				CCorrenteFaixaNumPKInfo.Empresa_cfn = objCCorrenteFaixaNumInfo.Empresa_cfn
				CCorrenteFaixaNumPKInfo.Num_cfn = objCCorrenteFaixaNumInfo.Num_cfn
				CCorrenteFaixaNumPKInfo.TipoCobrancaCbp_cfn = objCCorrenteFaixaNumInfo.TipoCobrancaCbp_cfn
				MyBase.FindByPrimaryKey(CCorrenteFaixaNumPKInfo)
				If Not (DefaultView.EOF) Then
					' Deletes only the current row from the view and accepts that change for the
					' current row alone, leaving other pending edits in place.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info object only when the cursor is on a row. At BOF or
	''' EOF the returned object keeps every field at its default.
	''' </summary>
	Public Function GetInfoData() As CCorrenteFaixaNumInfo

		Dim objCCorrenteFaixaNumInfo As New CCorrenteFaixaNumInfo

		If (DefaultView.EOF = False) AndAlso (DefaultView.BOF = False) Then

			objCCorrenteFaixaNumInfo.Empresa_cfn = Me.Empresa_cfn
			objCCorrenteFaixaNumInfo.Banco_cfn = Me.Banco_cfn
			objCCorrenteFaixaNumInfo.ContaBanco_cfn = Me.ContaBanco_cfn
			objCCorrenteFaixaNumInfo.TipoCobrancaCbp_cfn = Me.TipoCobrancaCbp_cfn
			objCCorrenteFaixaNumInfo.FaixaInicial_cfn = Me.FaixaInicial_cfn
			objCCorrenteFaixaNumInfo.FaixaFinal_cfn = Me.FaixaFinal_cfn
			objCCorrenteFaixaNumInfo.NumAviso_cfn = Me.NumAviso_cfn
			objCCorrenteFaixaNumInfo.UsrCad_cfn = Me.UsrCad_cfn
			objCCorrenteFaixaNumInfo.DataCad_cfn = Me.DataCad_cfn
			objCCorrenteFaixaNumInfo.Num_cfn = Me.Num_cfn
		End If

		Return objCCorrenteFaixaNumInfo

	End Function

#Region "Join Clause"

	''' <summary>
	''' Adds join conditions and result columns to one JoinParameter, which comes from the Joins
	''' proxy by alias. It caches conditions per column the same way WhereClause caches filters.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first use and bound to the same JoinParameter as this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		' Class provided to support add columns from joined table
		<ComVisible(False)>
		Public Class TearOffJoinParameter
			''' <summary>
			''' Unlike the tear-offs for where and aggregate, each property first looks for an
			''' existing condition under the column name and reuses it. A new one is created and
			''' added only when none exists, so repeated reads never duplicate a join condition.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_cfn)
					Else
						' A new condition uses the column name, the typed parameter, an empty
						' string, the Equal operand, False, Nothing, and the table name
						' "CCorrenteFaixaNum".
						where = New JoinCondition(ColumnNames.Empresa_cfn, _CCorrenteFaixaNum.Parameters.Empresa_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.Banco_cfn)
					Else
						where = New JoinCondition(ColumnNames.Banco_cfn, _CCorrenteFaixaNum.Parameters.Banco_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaBanco_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.ContaBanco_cfn)
					Else
						where = New JoinCondition(ColumnNames.ContaBanco_cfn, _CCorrenteFaixaNum.Parameters.ContaBanco_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobrancaCbp_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoCobrancaCbp_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoCobrancaCbp_cfn)
					Else
						where = New JoinCondition(ColumnNames.TipoCobrancaCbp_cfn, _CCorrenteFaixaNum.Parameters.TipoCobrancaCbp_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaInicial_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.FaixaInicial_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.FaixaInicial_cfn)
					Else
						where = New JoinCondition(ColumnNames.FaixaInicial_cfn, _CCorrenteFaixaNum.Parameters.FaixaInicial_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaFinal_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.FaixaFinal_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.FaixaFinal_cfn)
					Else
						where = New JoinCondition(ColumnNames.FaixaFinal_cfn, _CCorrenteFaixaNum.Parameters.FaixaFinal_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAviso_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAviso_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.NumAviso_cfn)
					Else
						where = New JoinCondition(ColumnNames.NumAviso_cfn, _CCorrenteFaixaNum.Parameters.NumAviso_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_cfn)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_cfn, _CCorrenteFaixaNum.Parameters.UsrCad_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_cfn)
					Else
						where = New JoinCondition(ColumnNames.DataCad_cfn, _CCorrenteFaixaNum.Parameters.DataCad_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_cfn() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_cfn)) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_cfn)
					Else
						where = New JoinCondition(ColumnNames.Num_cfn, _CCorrenteFaixaNum.Parameters.Num_cfn, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteFaixaNum")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary is searched and extended.
			''' </summary>
			Private _clause As JoinParameter

		End Class

#Region "Where Clause"
		''' <summary>
		''' Passes the column name through to the JoinParameter, which adds it from the joined table
		''' to the result.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		''' <summary>
		''' Removes every result column added through AddResultColumn on this JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		Protected Sub ClearJoinConditions()
			' This removes every join condition, including those cached in this
			' wrapper's fields, and then sets those fields back to Nothing.
			_joinparameter.JoinConditions.Clear()
			_Empresa_cfn_J = Nothing
			_Banco_cfn_J = Nothing
			_ContaBanco_cfn_J = Nothing
			_TipoCobrancaCbp_cfn_J = Nothing
			_FaixaInicial_cfn_J = Nothing
			_FaixaFinal_cfn_J = Nothing
			_NumAviso_cfn_J = Nothing
			_UsrCad_cfn_J = Nothing
			_DataCad_cfn_J = Nothing
			_Num_cfn_J = Nothing
		End Sub
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim Column As String
			If FromJoinClause Is Nothing Then 'Project Table
				Column = ColumnParameter.Name.Replace("@", "")
			Else 'JoinTable
				Column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			Dim cond As JoinCondition
			If _joinparameter.JoinConditions.ContainsKey(Column) Then
				cond = _joinparameter.JoinConditions(Column)
			Else
				' No table name is given here, unlike the tear-off conditions that name
				' "CCorrenteFaixaNum".
				cond = New JoinCondition(Column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(cond)
			End If
			Return cond
		End Function

		''' <summary>
		''' Caches the tear-off result per JoinClause instance. JoinsProxy builds a new JoinClause
		''' on every indexer read, so the cache lasts only for that instance, but the dictionary
		''' lookup in the tear-off still prevents duplicates.
		''' </summary>
		Public ReadOnly Property Empresa_cfn() As JoinCondition
			Get
				If _Empresa_cfn_J Is Nothing Then
					_Empresa_cfn_J = TearOff.Empresa_cfn
				End If
				Return _Empresa_cfn_J
			End Get
		End Property

		Public ReadOnly Property Banco_cfn() As JoinCondition
			Get
				If _Banco_cfn_J Is Nothing Then
					_Banco_cfn_J = TearOff.Banco_cfn
				End If
				Return _Banco_cfn_J
			End Get
		End Property

		Public ReadOnly Property ContaBanco_cfn() As JoinCondition
			Get
				If _ContaBanco_cfn_J Is Nothing Then
					_ContaBanco_cfn_J = TearOff.ContaBanco_cfn
				End If
				Return _ContaBanco_cfn_J
			End Get
		End Property

		Public ReadOnly Property TipoCobrancaCbp_cfn() As JoinCondition
			Get
				If _TipoCobrancaCbp_cfn_J Is Nothing Then
					_TipoCobrancaCbp_cfn_J = TearOff.TipoCobrancaCbp_cfn
				End If
				Return _TipoCobrancaCbp_cfn_J
			End Get
		End Property

		Public ReadOnly Property FaixaInicial_cfn() As JoinCondition
			Get
				If _FaixaInicial_cfn_J Is Nothing Then
					_FaixaInicial_cfn_J = TearOff.FaixaInicial_cfn
				End If
				Return _FaixaInicial_cfn_J
			End Get
		End Property

		Public ReadOnly Property FaixaFinal_cfn() As JoinCondition
			Get
				If _FaixaFinal_cfn_J Is Nothing Then
					_FaixaFinal_cfn_J = TearOff.FaixaFinal_cfn
				End If
				Return _FaixaFinal_cfn_J
			End Get
		End Property

		Public ReadOnly Property NumAviso_cfn() As JoinCondition
			Get
				If _NumAviso_cfn_J Is Nothing Then
					_NumAviso_cfn_J = TearOff.NumAviso_cfn
				End If
				Return _NumAviso_cfn_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cfn() As JoinCondition
			Get
				If _UsrCad_cfn_J Is Nothing Then
					_UsrCad_cfn_J = TearOff.UsrCad_cfn
				End If
				Return _UsrCad_cfn_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cfn() As JoinCondition
			Get
				If _DataCad_cfn_J Is Nothing Then
					_DataCad_cfn_J = TearOff.DataCad_cfn
				End If
				Return _DataCad_cfn_J
			End Get
		End Property

		Public ReadOnly Property Num_cfn() As JoinCondition
			Get
				If _Num_cfn_J Is Nothing Then
					_Num_cfn_J = TearOff.Num_cfn
				End If
				Return _Num_cfn_J
			End Get
		End Property

		''' <summary>
		''' Per-instance cache of join conditions. ClearJoinConditions resets it together with the
		''' dictionary.
		''' </summary>
		Private _Empresa_cfn_J As JoinCondition = Nothing
		Private _Banco_cfn_J As JoinCondition = Nothing
		Private _ContaBanco_cfn_J As JoinCondition = Nothing
		Private _TipoCobrancaCbp_cfn_J As JoinCondition = Nothing
		Private _FaixaInicial_cfn_J As JoinCondition = Nothing
		Private _FaixaFinal_cfn_J As JoinCondition = Nothing
		Private _NumAviso_cfn_J As JoinCondition = Nothing
		Private _UsrCad_cfn_J As JoinCondition = Nothing
		Private _DataCad_cfn_J As JoinCondition = Nothing
		Private _Num_cfn_J As JoinCondition = Nothing

#End Region

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

	''' <summary>
	''' Join list that wraps each stored JoinParameter in a JoinClause when it is read by alias.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias, and a new JoinClause wrapper on every successful
		''' read.
		''' </summary>
		Default Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' Created together with its registration on the query the first time Joins is read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' Registers the proxy with the query only once, when it is created, so every later
				' join added through Joins lands in the same list the query uses.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region

End Class
